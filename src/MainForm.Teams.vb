' Handles the team side of the main form: loading team files into the home and guest tabs,
' importing a team back from a filled Excel or Word form, printing, and setting up the form on
' load. Printing copies the settings controls into mXml (UpdateControlData), then the team tab
' controls into mXmlHeim and mXmlGast (UpdateTeamData), then passes control to PrintWithExcel or
' PrintWithWord according to the file type combobox. Loading and importing go the other way: a
' ClsXmlMannschaft is filled from a file and ShowTeam copies it into the selected tab's controls.
' UpdateGUI adds or removes the guest tab by team count, parking the removed page in tabPageG.
' blnInit is set True while load, team loading and import run, and False again afterwards.
Imports System.IO
Imports Spielerliste.libString
Imports Spielerliste.libGeneral
Imports Spielerliste.libPaths
Imports Spielerliste.libDefinition
Imports VB = Microsoft.VisualBasic
Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies every settings control into mXml: the general settings first, then the Excel cell
    ''' coordinates for home and guest, then the Word field mapping. Print and import call it first,
    ''' so mXml matches what is on screen before any data is read or written.
    ''' </summary>
    Private Sub UpdateControlData()
        ' just in case...
        If mXml Is Nothing Then mXml = New ClsXml()

        With mXml
            Call .UpdateAllgemein(
                Cb_Einst_Filetype, Txt_Einst_Filename, Cb_Einst_ExcelSheet, Txt_Einst_Kategorie, Cb_Einst_Altersprüfung, Txt_Einst_Stichtag, Txt_Einst_TeamCount,
                Txt_Einst_AnzSpieler, Txt_Einst_AnzReserve, Cb_Einst_Spielernamen, Cb_Einst_MarkCaptain, Cb_Einst_MarkGoalie)

            ' Home team coordinates: club, trainer and assistant blocks, the first player row and
            ' the first reserve row, each with its count.
            With .Excel.CoordTeam_Heim
                Call .CoordVerein.UpdateFromDisplay(Txt_Einst_Heim_Teamname, Txt_Einst_Heim_Vereinsnr, Txt_Einst_Heim_Kategorie)
                Call .CoordTrainer.UpdateFromDisplay(Txt_Einst_Heim_Trainer_Name, Txt_Einst_Heim_Trainer_Strasse, Txt_Einst_Heim_Trainer_PLZ, Txt_Einst_Heim_Trainer_Ort)
                Call .CoordBetreuer.UpdateFromDisplay(Txt_Einst_Heim_Betreuer_Name, Txt_Einst_Heim_Betreuer_Strasse, Txt_Einst_Heim_Betreuer_PLZ, Txt_Einst_Heim_Betreuer_Ort)

                Call .CoordSpieler1.UpdateFromDisplay(Txt_Einst_Heim_Spieler_TricotNr, Txt_Einst_Heim_Spieler_Name, Txt_Einst_Heim_Spieler_Birthday, Txt_Einst_Heim_Spieler_ID_Nr, Txt_Einst_Heim_Spieler_Bemerkung)
                ' Home and guest take their player count from the same settings field, and their
                ' reserve count from one shared field too.
                .PlayerCount = LibCvtToInt(Txt_Einst_AnzSpieler.Text)

                Call .CoordReserve1.UpdateFromDisplay(Txt_Einst_Heim_Reserve_TricotNr, Txt_Einst_Heim_Reserve_Name, Txt_Einst_Heim_Reserve_Birthday, Txt_Einst_Heim_Reserve_ID_Nr, Txt_Einst_Heim_Reserve_Bemerkung)
                .SubstituteCount = LibCvtToInt(Txt_Einst_AnzReserve.Text)

            End With

            ' Guest coordinates are copied the same way as home, even when the team count is 1.
            With .Excel.CoordTeam_Gast
                Call .CoordVerein.UpdateFromDisplay(Txt_Einst_Gast_Teamname, Txt_Einst_Gast_Vereinsnr, Txt_Einst_Gast_Kategorie)
                Call .CoordTrainer.UpdateFromDisplay(Txt_Einst_Gast_Trainer_Name, Txt_Einst_Gast_Trainer_Strasse, Txt_Einst_Gast_Trainer_PLZ, Txt_Einst_Gast_Trainer_Ort)
                Call .CoordBetreuer.UpdateFromDisplay(Txt_Einst_Gast_Betreuer_Name, Txt_Einst_Gast_Betreuer_Strasse, Txt_Einst_Gast_Betreuer_PLZ, Txt_Einst_Gast_Betreuer_Ort)

                Call .CoordSpieler1.UpdateFromDisplay(Txt_Einst_Gast_Spieler_TricotNr, Txt_Einst_Gast_Spieler_Name, Txt_Einst_Gast_Spieler_Birthday, Txt_Einst_Gast_Spieler_ID_Nr, Txt_Einst_Gast_Spieler_Bemerkung)
                .PlayerCount = LibCvtToInt(Txt_Einst_AnzSpieler.Text)

                Call .CoordReserve1.UpdateFromDisplay(Txt_Einst_Gast_Reserve_TricotNr, Txt_Einst_Gast_Reserve_Name, Txt_Einst_Gast_Reserve_Birthday, Txt_Einst_Gast_Reserve_ID_Nr, Txt_Einst_Gast_Reserve_Bemerkung)
                .SubstituteCount = LibCvtToInt(Txt_Einst_AnzReserve.Text)

            End With

            ' Word mode has a single set of mapping comboboxes for both teams; home and guest are
            ' told apart by the bookmark prefix (see ImportTeamData).
            With .Word
                Call .UpdateTeam(Cb_Word_Team_Name, Cb_Word_Team_Vereinsnr, Cb_Word_Team_Kategorie)
                Call .UpdateTrainer(Cb_Word_Trainer_Name, Cb_Word_Trainer_Strasse, Cb_Word_Trainer_PLZ, Cb_Word_Trainer_Ort)
                Call .UpdateBetreuer(Cb_Word_Betreuer_Name, Cb_Word_Betreuer_Strasse, Cb_Word_Betreuer_PLZ, Cb_Word_Betreuer_Ort)
                Call .Updatespieler(Cb_Word_Spieler_TricotNr, Cb_Word_Spieler_Name, Cb_Word_Spieler_GebDatum, Cb_Word_Spieler_ID_Nr, Cb_Word_Spieler_Notes)
                Call .UpdateReserve(Cb_Word_Einst_Reserve_TricotNr, Cb_Word_Einst_Reserve_Name, Cb_Word_Einst_Reserve_GebDatum, Cb_Word_Einst_Reserve_ID_Nr, Cb_Word_Einst_Reserve_Notes)

            End With

        End With

    End Sub

    ' *****************************************************************************************
    ' Name..........: UpdateTeamData(updateAll)
    ' Zweck.........: übertragt den Inhalt der Controls u.a. in(to) die Dateninstanzen für
    '                 Heim- und Gastmannschaft (CTlSelect = "Teams")
    ' Parameter.....: updateAll: Logic: (True=update alle Teams, sonst: nur selektierte)
    ' Called by sub.: CmdPrint_Click
    ' *****************************************************************************************
    Private Sub UpdateTeamData(ByVal updAll As Boolean)

        ' Datenübernahme erfolgt nur, wenn explizit (updateAll=True) oder "Teams" gefordert
        If (SSTab.SelectedIndex = EnSSTAB.C_TAB_HOME) OrElse (updAll) Then
            ' UpdateData is given mXml.Altersprüfung and mXml.Stichtag. These hold whatever
            ' UpdateControlData last copied, so call that first, as CmdPrint_Click does.
            Call mXmlHeim.UpdateData(
                Txt_Heim_Verein, Txt_Heim_Vereinsnummer, Txt_Heim_Kategorie, Txt_Heim_Betreuer_Vorname, Txt_Heim_Betreuer_Nachname,
                Txt_Heim_Betreuer_Strasse, Txt_Heim_Betreuer_PLZ, Txt_Heim_Betreuer_Ort, Txt_Heim_Trainer_Vorname,
                Txt_Heim_Trainer_Nachname, Txt_Heim_Trainer_Strasse, Txt_Heim_Trainer_PLZ, Txt_Heim_Trainer_Ort,
                DataGridView_Heim, mXml.Altersprüfung, mXml.Stichtag)
        End If

        ' Zweite Spalte nur übernehmen, wenn 2 Teams zu verarbeiten sind
        If LibCvtToInt(Txt_Einst_TeamCount.Text) = 1 Then Exit Sub

        ' die zweite Mannschaft nur, wenn selektiert oder explizit per updateAll = True
        If (SSTab.SelectedIndex = EnSSTAB.C_TAB_GUEST) OrElse (updAll) Then
            Call mXmlGast.UpdateData(
                Txt_Gast_Verein, Txt_Gast_Vereinsnummer, Txt_Gast_Kategorie, Txt_Gast_Betreuer_Vorname, Txt_Gast_Betreuer_Nachname,
                Txt_Gast_Betreuer_Strasse, Txt_Gast_Betreuer_PLZ, Txt_Gast_Betreuer_Ort, Txt_Gast_Trainer_Vorname,
                Txt_Gast_Trainer_Nachname, Txt_Gast_Trainer_Strasse, Txt_Gast_Trainer_PLZ, Txt_Gast_Trainer_Ort,
                DataGridView_Gast, mXml.Altersprüfung, mXml.Stichtag)
        End If

    End Sub

    ''' <summary>
    ''' Print flow: save the cursor, show the wait cursor, collect settings and both teams, then
    ''' print through Excel or Word.
    ''' </summary>
    Private Sub CmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdPrint.Click
        ' A failing step ends the print with a message, and the cursor saved below is restored
        ' either way.
        On Error GoTo L0

        Dim tmpCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        ' The order matters: UpdateTeamData reads the age check and cut-off date from mXml, which
        ' this call refreshes. Reversing the two would check players against stale settings.
        ' Passing True takes both teams, whatever tab is selected.
        Call UpdateControlData()
        Call UpdateTeamData(True)

        ' Any index other than the Excel one, including none selected, leads to Word.
        If (Cb_Einst_Filetype.SelectedIndex = EnFileType.C_CB_IDX_EXCEL) Then
            Call PrintWithExcel()
        Else
            Call PrintWithWord()
        End If

        Cursor.Current = tmpCursor
        Exit Sub
' Error target: put the cursor back and show the error text.
L0:     Cursor.Current = tmpCursor
        MessageBox.Show("Fehler beim Drucken: " & Err.Description, "Drucken", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' End stops the program at once without raising FormClosed, so this call is the only INI save
    ''' on this path.
    ''' </summary>
    Private Sub CmdQuit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdQuit.Click
        Call mobjAll.SaveIniFile()
        End
    End Sub

    ''' <summary>
    ''' Form setup: fill the comboboxes, create the team objects, read the INI defaults and the
    ''' control file, then set the selected tab, menus and print button from the result.
    ''' </summary>
    Private Sub MainForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' The ClsAll instance is created before the password forms are initialised, because both
        ' receive it.
        mobjAll = New ClsAll
        FrmPwInput.Init(mobjAll)
        FrmPwChange.Init(mobjAll)

        ' blnInit stays True until the end of this method.
        blnInit = True
        pwChecked = False

        ' Each combobox is cleared, gets its first item, selects it, and then gets the rest. Index
        ' 0 stays selected as the default because appending items does not change the selection.
        With Cb_Einst_Filetype
            .Items.Clear()
            .Items.Add("Excel-Datei")
            .SelectedIndex = 0
            .Items.Add("Word-Datei")

        End With

        With Cb_Einst_Altersprüfung
            .Items.Clear()
            .Items.Add("(keine)")
            .SelectedIndex = 0
            .Items.Add("Mindestalter")
            .Items.Add("Höchstalter")
        End With

        With Cb_Einst_Spielernamen
            .Items.Clear()
            .Items.Add("Name, Vorname")
            .SelectedIndex = 0
            .Items.Add("Vor- und Zuname")
        End With

        With Cb_Einst_MarkCaptain
            .Items.Clear()
            .Items.Add("ohne")
            .SelectedIndex = 0
            .Items.Add("einkreisen")
            .Items.Add("unterstreichen")
            .Items.Add("fett schreiben")
            .Items.Add("einklammern")
            .Items.Add("mit Stern(*) markieren")
        End With

        With Cb_Einst_MarkGoalie
            .Items.Clear()
            .Items.Add("ohne")
            .SelectedIndex = 0
            .Items.Add("bei Trikotnummer")
            .Items.Add("beim Spielernamen")
        End With

        ' Einstellungen/Defaults
        Txt_Einst_TeamCount.Text = 2

        ' Printing and the test button start disabled. Only the branch where the control file
        ' reads successfully can enable printing.
        CmdPrint.Enabled = False
        CmdTest.Enabled = False

        ' Both teams start as empty objects, and their grids start with no data bindings.
        mXmlHeim = New ClsXmlMannschaft
        InitSpielerliste(DataGridView_Heim)

        mXmlGast = New ClsXmlMannschaft
        InitSpielerliste(DataGridView_Gast)

        ' Defaults einlesen
        Call mobjAll.ReadIniFile()

        ' Three outcomes. With no control file named, the form switches to one team on the home
        ' tab, with team menus on and control-file menus and printing off. If the named file
        ' reads, the home tab is shown and printing depends on the template. If reading fails, the
        ' control tab is shown with only the control-file and password menus on.
        If mobjAll.CtrlFile.Length = 0 Then
            Txt_Einst_TeamCount.Text = "1"
            SSTab.SelectedIndex = EnSSTAB.C_TAB_HOME
            MenLoad.Enabled = True
            MenSaveAs.Enabled = True
            MenLoad_Control.Enabled = False
            MenSaveAs_Control.Enabled = False
            MenChangePw.Enabled = False
            CmdPrint.Enabled = False
            ' UpdateGUI sees the team count "1" set just above, so it removes the guest tab and
            ' renames the home tab.
            Call UpdateGUI()
        ElseIf ReadControlFile(LibAbsPath(mobjAll.CtrlFile)) And mobjAll.CtrlFile.Length > 0 Then
            SSTab.SelectedIndex = EnSSTAB.C_TAB_HOME
            MenLoad.Enabled = True
            MenSaveAs.Enabled = True
            MenLoad_Control.Enabled = False
            MenSaveAs_Control.Enabled = False
            MenChangePw.Enabled = False
            ' A template that UpdateFile found, with its Excel or Word settings shown, enables
            ' printing.
            If TemplateExists() Then
                CmdPrint.Enabled = True
            Else
                CmdPrint.Enabled = False
            End If
        Else
            SSTab.SelectedIndex = EnSSTAB.C_TAB_CONTROL
            MenLoad.Enabled = False
            MenSaveAs.Enabled = False
            MenLoad_Control.Enabled = True
            MenSaveAs_Control.Enabled = True
            MenChangePw.Enabled = True
        End If

        ' setze den zuletzt aktiven Index der SSTab-Gruppe
        SSTabPrevIndex = SSTab.SelectedIndex

        ' Initialisation ends, and blnInit goes back to False.
        blnInit = False
    End Sub

    ''' <summary>
    ''' Only clears the grid's data bindings; the grid's rows are filled later by LoadSpielerliste.
    ''' </summary>
    Private Shared Sub InitSpielerliste(ByRef dgv As DataGridView)
        dgv.DataBindings.Clear()
    End Sub

    ''' <summary>
    ''' On close, Excel and Word are released before the INI defaults are saved. End then stops the
    ''' program.
    ''' </summary>
    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal args As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Call ClsExcel.ReleaseExcel()
        Call ClsWord.ReleaseWord()

        ' Defaults schreiben!!!
        Call mobjAll.SaveIniFile()

        ' Projekt beenden
        End

    End Sub

    ''' <summary>
    ''' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
    ''' explicitly.
    ''' </summary>
    Public Sub MenAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenAbout.Click
        Dim frmAboutDlg As New FrmAbout

        frmAboutDlg.ShowDialog(Me)
        frmAboutDlg.Dispose()

    End Sub

    Public Sub MenExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenExit.Click
        Call mobjAll.SaveIniFile()
        End
    End Sub

    ''' <summary>
    ''' Looks for the named document in the documentation folder. If it is missing, a message is
    ''' shown and nothing is opened.
    ''' </summary>
    Private Shared Sub OpenDoc(ByRef strDoc As String)
        Dim tmpPath As String = System.IO.Path.Combine(libPaths.LibGetDocPath(), strDoc)

        If Not System.IO.File.Exists(tmpPath) Then
            MessageBox.Show("Datei " & strDoc & " nicht gefunden.", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The file is opened with the program registered for its type. Mono hands no document path
        ' to the desktop's opener, so outside Windows the opener (xdg-open) is started directly.
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' The path is wrapped in quotes so that a path with spaces reaches xdg-open as a
            ' single argument.
            Call Process.Start("xdg-open", """" & tmpPath & """")
        Else
            Call Process.Start(tmpPath)
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick a .team file, starting in the folder and name of strDefaultFilename. A
    ''' name with no folder part starts in the default data folder. Returns False on cancel or an
    ''' empty name. Otherwise the chosen path is written back through strDefaultFilename, even if
    ''' reading it then fails. The result of ReadFile is returned.
    ''' </summary>
    Private Shared Function LoadTeam(ByRef xml As ClsXmlMannschaft, ByRef strDefaultFilename As String) As Boolean

        Dim objFile As FileInfo2 = LibSplitFilename_2(strDefaultFilename)
        If objFile.strDir.Length = 0 Then objFile.strDir = libPaths.LibGetDefaultDataPath()

        ' File-Open Dialog instanzieren und aufrufen
        Using objDlg As New OpenFileDialog
            With objDlg

                .Title = "Mannschaftsdatei öffnen"
                .Filter = "Mannschaftsdatei (*.TEAM)|*.team"
                .InitialDirectory = objFile.strDir
                .FileName = objFile.strFilename

                ' Check if user Cancelled
                If (.ShowDialog <> System.Windows.Forms.DialogResult.OK) OrElse (.FileName.Length = 0) Then
                    Return False
                End If

                ' export filename to config
                strDefaultFilename = .FileName

                ' "lade" die Mannschaftsdatei (Heimmannschaft)
                If (xml Is Nothing) Then xml = New ClsXmlMannschaft
                Return xml.ReadFile(.FileName)

            End With
        End Using
    End Function

    ''' <summary>
    ''' Acts only on the home or guest tab. AndAlso skips the file dialog when the user refuses to
    ''' overwrite, and ShowTeam runs only when the file was read successfully.
    ''' </summary>
    Public Sub MenLoad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenLoad.Click
        blnInit = True

        ' On success, strFileTeamH or strFileTeamG holds the file just chosen and becomes the
        ' default for the next load.
        If SSTab.SelectedIndex = EnSSTAB.C_TAB_HOME Then
            If MayOverwrite() AndAlso LoadTeam(mXmlHeim, strFileTeamH) Then ShowTeam()
        ElseIf SSTab.SelectedIndex = EnSSTAB.C_TAB_GUEST Then
            If MayOverwrite() AndAlso LoadTeam(mXmlGast, strFileTeamG) Then ShowTeam()
        End If
        blnInit = False
    End Sub

    ''' <summary>
    ''' Asks before the player list of the selected team tab is overwritten; True when it may be.
    ''' </summary>
    Private Function MayOverwrite() As Boolean
        Dim strMsg As String

        If SSTab.SelectedIndex = EnSSTAB.C_TAB_HOME Then
            If DgvIsEmpty(DataGridView_Heim) Then Return True
            ' More than two tab pages means the guest tab is present, so the message names the
            ' home team. In single-team mode UpdateGUI has removed that tab, leaving two pages and
            ' the plain wording.
            If SSTab.TabCount > 2 Then
                strMsg = "Die Spielerliste der Heimmannschaft ist nicht leer. "
            Else
                strMsg = "Die Spielerliste ist nicht leer. "
            End If
            strMsg = strMsg & vbCrLf & "Soll die Spielerliste überschrieben werden?"
            If MessageBox.Show(strMsg, "Lade Heimmannschaft...", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.No Then
                MessageBox.Show("Ladevorgang wird nicht ausgeführt.", "Abbruch")
                Return False
            End If
        Else
            ' Every tab other than home ends up here. Callers only call this on the home or guest
            ' tab.
            If DgvIsEmpty(DataGridView_Gast) Then Return True
            strMsg = "Die Spielerliste der Gastmannschaft ist nicht leer. " & vbCrLf &
             "Soll die Spielerliste überschrieben werden?"
            If MessageBox.Show(strMsg, "Lade Gastmannschaft...", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.No Then
                MessageBox.Show("Ladevorgang wird nicht ausgeführt.", "Abbruch")
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Shows the team of the selected tab (1 home or the only team, 2 guest) in its controls.
    ''' </summary>
    Private Sub ShowTeam()
        ' Any tab other than home is treated as guest, so callers must first make sure the home or
        ' guest tab is selected.
        If SSTab.SelectedIndex = EnSSTAB.C_TAB_HOME Then
            ' Kopfdaten aus mXmlmXmlHeim(MannschaftHeim)-Objekt übertragen
            With mXmlHeim
                .LoadVerein(Txt_Heim_Verein, Txt_Heim_Vereinsnummer, Txt_Heim_Kategorie)
                .LoadTrainer(Txt_Heim_Trainer_Vorname, Txt_Heim_Trainer_Nachname, Txt_Heim_Trainer_Strasse, Txt_Heim_Trainer_PLZ, Txt_Heim_Trainer_Ort)
                .LoadBetreuer(Txt_Heim_Betreuer_Vorname, Txt_Heim_Betreuer_Nachname, Txt_Heim_Betreuer_Strasse, Txt_Heim_Betreuer_PLZ, Txt_Heim_Betreuer_Ort)
                Call .LoadSpielerliste(DataGridView_Heim)
            End With
        Else
            ' Kopfdaten aus mXmlmXmlGast(MannschaftGast)-Objekt übertragen
            With mXmlGast
                .LoadVerein(Txt_Gast_Verein, Txt_Gast_Vereinsnummer, Txt_Gast_Kategorie)
                .LoadTrainer(Txt_Gast_Trainer_Vorname, Txt_Gast_Trainer_Nachname, Txt_Gast_Trainer_Strasse, Txt_Gast_Trainer_PLZ, Txt_Gast_Trainer_Ort)
                .LoadBetreuer(Txt_Gast_Betreuer_Vorname, Txt_Gast_Betreuer_Nachname, Txt_Gast_Betreuer_Strasse, Txt_Gast_Betreuer_PLZ, Txt_Gast_Betreuer_Ort)
                Call .LoadSpielerliste(DataGridView_Gast)
            End With
        End If
    End Sub

    Private Sub MenImportTeamData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenImportTeamData.Click
        ' Leaves without a dialog unless the home or guest tab is selected and the user allows an
        ' existing list to be overwritten. The file filter then follows the file type setting.
        If (SSTab.SelectedIndex <> EnSSTAB.C_TAB_HOME AndAlso SSTab.SelectedIndex <> EnSSTAB.C_TAB_GUEST) OrElse Not MayOverwrite() Then Exit Sub

        Using dlgOpenFile As New OpenFileDialog
            With dlgOpenFile
                .Title = "Mannschaftsdaten importieren"
                If Cb_Einst_Filetype.SelectedIndex = EnFileType.C_CB_IDX_EXCEL Then
                    .Filter = C_FILETYPE_EXCEL_FILTER
                Else
                    .Filter = C_FILETYPE_WORD_FILTER
                End If
                If .ShowDialog <> System.Windows.Forms.DialogResult.OK OrElse .FileName.Length = 0 Then Exit Sub
                ImportTeamData(.FileName)
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Reads the team of the selected tab back from a filled form and, on success, shows it.
    ''' </summary>
    Private Sub ImportTeamData(ByVal strFile As String)
        ' blnHeim chooses both the target team object and, below, its coordinates or bookmark
        ' prefix.
        Dim blnHeim As Boolean = (SSTab.SelectedIndex = EnSSTAB.C_TAB_HOME)
        Dim objTeam As ClsXmlMannschaft = If(blnHeim, mXmlHeim, mXmlGast)
        Dim blnOk As Boolean

        blnInit = True
        ' Refreshes mXml so the import reads the cells or bookmarks currently set on the settings
        ' tab.
        Call UpdateControlData()
        If Cb_Einst_Filetype.SelectedIndex = EnFileType.C_CB_IDX_EXCEL Then
            ' Excel import reads at the coordinates of the team being imported, home or guest.
            blnOk = New ClsExcel().ImportTeam(strFile, If(blnHeim, mXml.Excel.CoordTeam_Heim, mXml.Excel.CoordTeam_Gast), objTeam, Me)
        Else
            ' The bookmark prefix is the one FillDoc uses: none for one team, _H and _G for two.
            Dim strPrefix As String = If(LibCvtToInt(Txt_Einst_TeamCount.Text) = 1, "", If(blnHeim, "_H", "_G"))
            ' Example: with team count "2" on the guest tab the prefix is "_G". With count "1" it
            ' is "" on either tab.
            blnOk = New ClsWord().ImportTeam(strFile, strPrefix, mXml.Word, objTeam, Me)
        End If
        ' The controls are updated only when the import succeeded. After a failure they keep their
        ' previous content.
        If blnOk Then ShowTeam()
        blnInit = False
    End Sub

    ''' <summary>
    ''' True when the template named on the settings tab exists: then UpdateFile shows its Excel or
    ''' Word settings. The frames' Visible can't tell, as it reads False while their tab page or the
    ''' form is hidden.
    ''' </summary>
    Private Function TemplateExists() As Boolean
        ' A relative template name is resolved with LibAbsPath before the check, as for the
        ' control file on load.
        Return File.Exists(LibAbsPath(Txt_Einst_Filename.Text))
    End Function

    ''' <summary>
    ''' Brings the layout in line with the settings: clamps the team count, shows or hides the guest
    ''' tab and frame, and shows or hides the reserve frames.
    ''' </summary>
    Private Sub UpdateGUI()

        Dim tmpCount As Integer = LibCvtToInt(Txt_Einst_TeamCount.Text)

        ' The count is clamped to 1..2, and the text box is rewritten to match. For example, "5"
        ' becomes 2 and the text box then shows "2".
        If (tmpCount < 1) Then
            tmpCount = 1
            Txt_Einst_TeamCount.Text = "1"
        ElseIf (tmpCount > 2) Then
            tmpCount = 2
            Txt_Einst_TeamCount.Text = "2"
        End If

        If tmpCount = 1 Then
            Frame_Excel_Einst_Gast.Visible = False
            SSTab.TabPages(EnSSTAB.C_TAB_HOME).Text = "Mannschaft"

            ' The count check keeps repeated calls from removing a second page. The removed guest
            ' page is kept in tabPageG so it can be added back later.
            If (SSTab.TabPages.Count = 3) Then
                tabPageG = SSTab.TabPages(EnSSTAB.C_TAB_GUEST)
                SSTab.TabPages.Remove(SSTab.TabPages(EnSSTAB.C_TAB_GUEST))
            End If
        Else
            If Cb_Einst_Filetype.SelectedIndex = EnFileType.C_CB_IDX_EXCEL Then
                ' In Excel mode the guest frame is shown, as the home frame is, when the template
                ' exists. In Word mode it is left unchanged.
                Frame_Excel_Einst_Gast.Visible = TemplateExists()
            End If

            SSTab.TabPages(EnSSTAB.C_TAB_HOME).Text = "Heim"

            ' Re-adding happens only when the guest page is missing, which means an earlier call
            ' has already stored it in tabPageG.
            If (SSTab.TabPages.Count = 2) Then
                SSTab.TabPages.Add(tabPageG)
            End If

        End If

        ' Reserve frames are shown only when the reserve count is numeric and above 0. Empty text,
        ' text such as "x", or "0" hide all three frames, while "2" shows them.
        If Not IsNumeric(Txt_Einst_AnzReserve.Text) Then
            Frame_Einst_Heim_Reserve1.Visible = False
            Frame_Einst_Gast_Reserve1.Visible = False
            Frame_Word_Einst_Reserve.Visible = False
        Else
            If LibCvtToInt(Txt_Einst_AnzReserve.Text) > 0 Then
                Frame_Einst_Heim_Reserve1.Visible = True
                Frame_Einst_Gast_Reserve1.Visible = True
                Frame_Word_Einst_Reserve.Visible = True
            Else
                Frame_Einst_Heim_Reserve1.Visible = False
                Frame_Einst_Gast_Reserve1.Visible = False
                Frame_Word_Einst_Reserve.Visible = False
            End If
        End If

    End Sub

End Class
