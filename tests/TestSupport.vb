Imports System.Runtime.CompilerServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Points the user's application-data and documents folders at a fresh temporary folder, so no
''' test touches the user's own INI, control or team files.
''' </summary>
Module TestSupport
    Function NewUserFolders() As String
        Dim strHome As String = Path.Combine(Path.GetTempPath(), "spl-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strHome)
        Environment.SetEnvironmentVariable("HOME", strHome)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(strHome, ".config"))
        Return strHome
    End Function

    ''' <summary>
    ''' A new MainForm, shown and loaded, with empty user folders.
    ''' </summary>
    Function ShowMainForm() As Spielerliste.MainForm
        NewUserFolders()
        Dim frm As New Spielerliste.MainForm
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>
    ''' Calls the Private method name of obj with args; without such a method, returns the value of
    ''' its field or property name.
    ''' </summary>
    Function CallPrivate(obj As Object, name As String, ParamArray args() As Object) As Object
        Const flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or
            Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic
        Dim t As Type = obj.GetType()
        Dim mi As Reflection.MethodInfo = t.GetMethod(name, flags)
        If mi IsNot Nothing Then
            Try
                Return mi.Invoke(obj, args)
            Catch ex As Reflection.TargetInvocationException
                Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            End Try
        End If
        Dim fi As Reflection.FieldInfo = t.GetField(name, flags)
        If fi IsNot Nothing Then Return fi.GetValue(obj)
        Return t.GetProperty(name, flags).GetValue(obj, Nothing)
    End Function

    ''' <summary>
    ''' Runs action while a timer answers the modal windows it opens, so no test waits for ever: a
    ''' message box is closed with boxAnswer, any other dialog is handed to the next of dialogSteps
    ''' (and cancelled once none is left). Returns the captions of the message boxes in order.
    ''' </summary>
    Function AnswerModals(action As Action, boxAnswer As DialogResult, ParamArray dialogSteps() As Action(Of Form)) As List(Of String)
        Dim lstBoxes As New List(Of String)
        Dim intStep As Integer = 0
        Dim blnBusy As Boolean = False
        Dim exStep As Exception = Nothing
        Using tmr As New Timer With {.Interval = 100}
            AddHandler tmr.Tick,
                Sub()
                    Dim lstModal As List(Of Form) = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso f.Modal).ToList()
                    Dim frmBox As Form = lstModal.FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                    If frmBox IsNot Nothing Then
                        lstBoxes.Add(frmBox.Text)
                        frmBox.DialogResult = boxAnswer
                    ElseIf lstModal.Count > 0 AndAlso Not blnBusy Then
                        ' Mono fires no tick while one runs, so the step runs later from the
                        ' message queue, where a box it opens can still be answered.
                        Dim frmDlg As Form = lstModal.Last()
                        blnBusy = True
                        frmDlg.BeginInvoke(
                            Sub()
                                Try
                                    If intStep < dialogSteps.Length AndAlso exStep Is Nothing Then
                                        intStep += 1
                                        dialogSteps(intStep - 1)(frmDlg)
                                    Else
                                        frmDlg.DialogResult = DialogResult.Cancel
                                    End If
                                Catch ex As Exception
                                    exStep = ex
                                End Try
                                blnBusy = False
                            End Sub)
                    End If
                End Sub
            tmr.Start()
            action()
        End Using
        If exStep IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(exStep).Throw()
        Return lstBoxes
    End Function

    ''' <summary>
    ''' Adds players to a team grid's list, as if typed in. Mono's grid fails when an item reaches
    ''' its list while the new-entry row is shown, so that row is off meanwhile.
    ''' </summary>
    Sub AddPlayers(dgv As DataGridView, ParamArray players() As Spielerliste.ClsXmlSpieler)
        dgv.AllowUserToAddRows = False
        For Each objPlayer As Spielerliste.ClsXmlSpieler In players
            CType(dgv.DataSource, BindingSource).Add(objPlayer)
        Next
        dgv.AllowUserToAddRows = True
    End Sub
End Module

''' <summary>
''' A test class that inherits this runs under German culture, as the program's users do: dates are
''' typed and shown as dd.MM.yyyy.
''' </summary>
Public MustInherit Class GermanCultureTest
    Implements IDisposable
    Private ReadOnly mCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture

    Protected Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Threading.Thread.CurrentThread.CurrentCulture = mCulture
    End Sub
End Class

''' <summary>
''' The Excel and Word jobs: templates in a folder of their own, chosen on the settings tab as a
''' user chooses them, players as typed into a team grid, and Prüfen and Drucken with their
''' message boxes answered OK.
''' </summary>
Module OfficeSupport
    Function NewTemplateFolder() As String
        Dim strDir As String = Path.Combine(Path.GetTempPath(), "spl-tpl-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strDir)
        Return strDir
    End Function

    ''' <summary>
    ''' A shown MainForm with the template chosen: an .xlsx by typing its name and leaving the box
    ''' (the sheet list fills), a .docx by typing its name and choosing "Word-Datei". Then the team
    ''' count is left, and 3 players and 2 substitutes are set.
    ''' </summary>
    Function ShowFormWithTemplate(strFile As String, intTeams As Integer) As Spielerliste.MainForm
        Dim frm = ShowMainForm()
        frm.Txt_Einst_Filename.Text = strFile
        If strFile.EndsWith(".docx") Then
            frm.Cb_Einst_Filetype.SelectedIndex = 1
        Else
            CallPrivate(frm, "Txt_Einst_Filename_Leave", frm, EventArgs.Empty)
        End If
        frm.Txt_Einst_TeamCount.Text = CStr(intTeams)
        CallPrivate(frm, "Txt_Einst_TeamCount_Leave", frm, EventArgs.Empty)
        frm.Txt_Einst_AnzSpieler.Text = "3"
        frm.Txt_Einst_AnzReserve.Text = "2"
        Return frm
    End Function

    ''' <summary>
    ''' A player as a grid row holds one: a start player, or else a substitute.
    ''' </summary>
    Function Player(strNr As String, strVorname As String, strNachname As String, blnStart As Boolean,
                    Optional blnCaptain As Boolean = False, Optional blnKeeper As Boolean = False,
                    Optional strBirthday As String = "") As Spielerliste.ClsXmlSpieler
        Return New Spielerliste.ClsXmlSpieler With {.TricotNr = strNr, .Vorname = strVorname, .Nachname = strNachname,
            .IsStartPlayer = blnStart, .IsSubstitude = Not blnStart, .IsCaptain = blnCaptain, .IsKeeper = blnKeeper,
            .Birthday = strBirthday, .IDnr = "", .Notes = ""}
    End Function

    ''' <summary>
    ''' "Prüfen" without its closing message: the settings are taken over and the template checked.
    ''' </summary>
    Function CheckTemplate(frm As Spielerliste.MainForm) As (Status As Spielerliste.ClsStatusblock, Boxes As List(Of String))
        Dim objStatus As Spielerliste.ClsStatusblock = Nothing
        CallPrivate(frm, "UpdateControlData")
        Dim lstBoxes = AnswerModals(Sub() objStatus = CallPrivate(frm, If(frm.Cb_Einst_Filetype.SelectedIndex = 0, "TestExcelSheet", "TestWordDoc")), DialogResult.OK)
        Return (objStatus, lstBoxes)
    End Function

    ''' <summary>
    ''' "Drucken", by default with the special password, so that the filled copy is saved. Returns
    ''' what was printed and the captions of the message boxes.
    ''' </summary>
    Function PrintTeams(frm As Spielerliste.MainForm, Optional strPassword As String = "*abcde!") As (Printed As String, Boxes As List(Of String))
        CType(CallPrivate(frm, "mobjAll"), Spielerliste.ClsAll).Password = strPassword
        Dim objOut As TextWriter = Console.Out
        Using swPrinted As New StringWriter
            Console.SetOut(swPrinted)
            Try
                Dim lstBoxes = AnswerModals(Sub() CallPrivate(frm, "CmdPrint_Click", frm, EventArgs.Empty), DialogResult.OK)
                Return (swPrinted.ToString(), lstBoxes)
            Finally
                Console.SetOut(objOut)
            End Try
        End Using
    End Function
End Module
