' Handles the settings side of the main form: it reads and writes the .ctrl control file through
' mXml and fills the settings, Excel and Word mapping controls from it. It also saves team files,
' puts a password dialog in front of the control tab, and limits the numeric settings when their
' text boxes lose focus. Finally, it keeps the check box columns of the home and guest grids
' consistent. Three pieces of form state link these steps. While blnInit is True, SSTab_Selecting
' asks for no password. pwChecked lets a menu action that already asked switch to the control tab
' without asking again. SSTabPrevIndex tells the tab handler that the control tab is being left,
' so that UpdateControlData runs.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.ComponentModel

Partial Friend Class MainForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Returns False by default and sets True only at the end. An empty name, a missing file or a
	''' failed ReadFile therefore return False before any control is touched, and the caller then
	''' keeps its old control file.
	''' </summary>
	Private Function ReadControlFile(ByRef strFile As String) As Boolean
		
		'Read the control data from a xml file
		
		If mXml Is Nothing Then mXml = New ClsXml
		
		With mXml
			
			' An empty name returns False without any message, unlike a missing file.
			If strFile.Length = 0 Then
				Exit Function
				
			ElseIf Not File.Exists(strFile) Then 
				System.Windows.Forms.MessageBox.Show("Ohne Steuerdatei kann nur der eigene Mannschaftskader bearbeitet werden.", "Fehlende Steuerdatei")
				Exit Function
				
			ElseIf strFile.Length > 0 Then 
				If .ReadFile(strFile) = False Then Exit Function
			End If
			
			' blnInit is True only while LoadAllgemein fills the general settings, so handlers
			' that test it treat those changes as loading, not user input.
			blnInit = True
			
			' allgemein
			.LoadAllgemein(Cb_Einst_Filetype, Txt_Einst_Filename, Cb_Einst_ExcelSheet, Txt_Einst_Kategorie, Cb_Einst_Altersprüfung, Txt_Einst_Stichtag, Txt_Einst_TeamCount, Txt_Einst_AnzSpieler, Txt_Einst_AnzReserve, Cb_Einst_Spielernamen, Cb_Einst_MarkCaptain, Cb_Einst_MarkGoalie)
			
			blnInit = False
			
			' Runs after LoadAllgemein because it needs the file name just put into
			' Txt_Einst_Filename and the ExcelSheet value just read by mXml.
			UpdateFile(Txt_Einst_Filename.Text, .ExcelSheet, False)
			
			' The Excel mapping is loaded separately for home and guest into text boxes.
			With .Excel
				
				' Team_Heim
				.LoadTeam_Heim(Txt_Einst_Heim_Teamname, Txt_Einst_Heim_Vereinsnr, Txt_Einst_Heim_Kategorie)
				
				' Trainer_Heim
				.LoadTrainer_Heim(Txt_Einst_Heim_Trainer_Name, Txt_Einst_Heim_Trainer_Strasse, Txt_Einst_Heim_Trainer_PLZ, Txt_Einst_Heim_Trainer_Ort)
				
				' Betreuer_Heim
				.LoadBetreuer_Heim(Txt_Einst_Heim_Betreuer_Name, Txt_Einst_Heim_Betreuer_Strasse, Txt_Einst_Heim_Betreuer_PLZ, Txt_Einst_Heim_Betreuer_Ort)
				
				' Spieler_Heim
				.LoadSpieler1_Heim(Txt_Einst_Heim_Spieler_TricotNr, Txt_Einst_Heim_Spieler_Name, Txt_Einst_Heim_Spieler_Birthday, Txt_Einst_Heim_Spieler_ID_Nr, Txt_Einst_Heim_Spieler_Bemerkung)
				
				' Reserve_Heim
				.LoadReserve1_Heim(Txt_Einst_Heim_Reserve_TricotNr, Txt_Einst_Heim_Reserve_Name, Txt_Einst_Heim_Reserve_Birthday, Txt_Einst_Heim_Reserve_ID_Nr, Txt_Einst_Heim_Reserve_Bemerkung)
				
				' Team_Gast
				.LoadTeam_Gast(Txt_Einst_Gast_Teamname, Txt_Einst_Gast_Vereinsnr, Txt_Einst_Gast_Kategorie)
				
				' Trainer_Gast
				.LoadTrainer_Gast(Txt_Einst_Gast_Trainer_Name, Txt_Einst_Gast_Trainer_Strasse, Txt_Einst_Gast_Trainer_PLZ, Txt_Einst_Gast_Trainer_Ort)
				
				' Betreuer_Gast
				.LoadBetreuer_Gast(Txt_Einst_Gast_Betreuer_Name, Txt_Einst_Gast_Betreuer_Strasse, Txt_Einst_Gast_Betreuer_PLZ, Txt_Einst_Gast_Betreuer_Ort)
				
				' Spieler_Gast
				.LoadSpieler1_Gast(Txt_Einst_Gast_Spieler_TricotNr, Txt_Einst_Gast_Spieler_Name, Txt_Einst_Gast_Spieler_Birthday, Txt_Einst_Gast_Spieler_ID_Nr, Txt_Einst_Gast_Spieler_Bemerkung)
				
				' Reserve_Gast
				.LoadReserve1_Gast(Txt_Einst_Gast_Reserve_TricotNr, Txt_Einst_Gast_Reserve_Name, Txt_Einst_Gast_Reserve_Birthday, Txt_Einst_Gast_Reserve_ID_Nr, Txt_Einst_Gast_Reserve_Bemerkung)
				
			End With
			' The Word mapping fills combo boxes, with one set covering both home and guest.
			With .Word
				' Team
				.LoadTeam(Cb_Word_Team_Name, Cb_Word_Team_Vereinsnr, Cb_Word_Team_Kategorie)
				
				' Trainer (Heim / Gast)
				.LoadTrainer(Cb_Word_Trainer_Name, Cb_Word_Trainer_Strasse, Cb_Word_Trainer_PLZ, Cb_Word_Trainer_Ort)
				
				' Betreuer (Heim / Gast)
				.LoadBetreuer(Cb_Word_Betreuer_Name, Cb_Word_Betreuer_Strasse, Cb_Word_Betreuer_PLZ, Cb_Word_Betreuer_Ort)
				
				' Spieler (Heim / Gast)
				.LoadSpieler(Cb_Word_Spieler_TricotNr, Cb_Word_Spieler_Name, Cb_Word_Spieler_GebDatum, Cb_Word_Spieler_ID_Nr, Cb_Word_Spieler_Notes)
				
				' Reserve (Heim / Gast)
				.LoadReserve(Cb_Word_Einst_Reserve_TricotNr, Cb_Word_Einst_Reserve_Name, Cb_Word_Einst_Reserve_GebDatum, Cb_Word_Einst_Reserve_ID_Nr, Cb_Word_Einst_Reserve_Notes)
			End With
			
		End With
		
		' Reached only when the file was read, so the form is refreshed only after a successful
		' load.
		UpdateGUI()
		
		ReadControlFile = True
		
	End Function
	
	''' <summary>
	''' Outside the control tab the password is asked first. pwChecked = True then lets the tab
	''' switch near the end pass SSTab_Selecting without a second prompt.
	''' </summary>
	Public Sub MenLoad_Control_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenLoad_Control.Click
		
		' Öffnen der Steuerdatei
		
		' check password
		If SSTab.SelectedIndex <> EnSSTAB.C_TAB_CONTROL Then
			CheckPassword()
			If FrmPwInput.PwOkay = False Then Exit Sub
			pwChecked = True
		End If
		
		' The dialog starts at the folder and name of the current control file, or at the default
		' data path when that file has no folder.
		Dim udtFI As FileInfo2 = LibSplitFilename_2(mobjAll.CtrlFile)
		If udtFI.strDir.Length = 0 Then udtFI.strDir = LibGetDefaultDataPath()
		
		Using dlgOpenFile As New OpenFileDialog
			With dlgOpenFile
				.Title = "Steuerdatei öffnen"
				.Filter = "Einstellungen (*.CTRL)|*.ctrl"
				.InitialDirectory = udtFI.strDir
				.FileName = udtFI.strFilename
				' Steuerdatei anzeigen
				' Cancelling also resets pwChecked, so the control tab asks for the password again.
				If .ShowDialog <> Windows.Forms.DialogResult.OK OrElse .FileName.Length = 0 Then pwChecked = False : Exit Sub
				' Steuerdatei lesen; only a file that was read becomes the current control file
				If ReadControlFile(.FileName) Then mobjAll.CtrlFile = .FileName
			End With
		End Using
		
		' Switches to the control tab even when reading failed. pwChecked is cleared afterwards so
		' that later tab switches ask again.
		SSTab.SelectedIndex = EnSSTAB.C_TAB_CONTROL
		pwChecked = False
	End Sub
	
	Public Sub MenManual_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenManual.Click
		' Handbuch öffnen
        OpenDoc("Spielerliste.pdf")
	End Sub
	
	''' <summary>
	''' Writes the given team XML to a .team file chosen in a dialog that starts from
	''' strDefaultFile, or from the default data path when that has no folder.
	''' </summary>
	Private Sub SaveAs(ByRef xml As ClsXmlMannschaft, ByVal strDefaultFile As String)
		
		' Inhalt einer Mannschaftsdatei in eine andere Mannschaftsdatei "Speichern unter..."
		
		' Speichern unter Dialog anzeigen
		
		Dim udtFI As FileInfo2 = LibSplitFilename_2(strDefaultFile)
		If udtFI.strDir.Length = 0 Then udtFI.strDir = LibGetDefaultDataPath()
		
		Using dlgSaveFile As New SaveFileDialog
			With dlgSaveFile
				.Title = "Mannschaftsdatei speichern"
				.Filter = "Mannschaftsdatei (*.TEAM)|*.team"
				.InitialDirectory = udtFI.strDir
				.FileName = udtFI.strFilename
				If .ShowDialog <> Windows.Forms.DialogResult.OK OrElse .FileName.Length = 0 Then Exit Sub
				' Mannschaftsdatei speichern
				xml.WriteFile(.FileName)
			End With
		End Using
		
		' blnInit is cleared only after a save; cancelling the dialog leaves it unchanged.
		blnInit = False
	End Sub
	
	' File / Save_As
	Public Sub MenSaveAs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenSaveAs.Click
		
		' TeamDaten auf ControlDaten übertragen
		
		UpdateTeamData(False)
		
		' Only the home and guest tabs save a team file, each with its own XML object and default
		' file. On any other tab only the team data update above runs.
		If SSTab.SelectedIndex = EnSSTAB.C_TAB_HOME Then
			SaveAs(mXmlHeim, strFileTeamH)
		ElseIf SSTab.SelectedIndex = EnSSTAB.C_TAB_GUEST Then 
			SaveAs(mXmlGast, strFileTeamG)
		End If
	End Sub
	
	' File / MenSaveAs_Control
	Public Sub MenSaveAs_Control_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenSaveAs_Control.Click
		
		' check password
		If SSTab.SelectedIndex <> EnSSTAB.C_TAB_CONTROL Then
			' Unlike loading, no pwChecked is set here, because this action does not switch tabs.
			CheckPassword()
			If FrmPwInput.PwOkay = False Then Exit Sub
		End If
		
		' Each missing part falls back separately: folder to the default data path, name to the
		' application title, extension to ".ctrl". LibFilename then builds the suggested name from
		' name and extension.
		Dim udtFI As FileInfo3 = LibSplitFilename_3(mobjAll.CtrlFile)
		If udtFI.strDir.Length = 0 Then udtFI.strDir = LibGetDefaultDataPath()
		If udtFI.strFName.Length = 0 Then udtFI.strFName = My.Application.Info.Title
		If udtFI.strFType.Length = 0 Then udtFI.strFType = ".ctrl"
		
		Using dlgSaveFile As New SaveFileDialog
			With dlgSaveFile
				.Title = "Steuerdatei speichern"
				.Filter = "Einstellungen (*.CTRL)|*.ctrl"
				.InitialDirectory = udtFI.strDir
				.FileName = LibFilename(udtFI.strFName, udtFI.strFType)
				If .ShowDialog <> Windows.Forms.DialogResult.OK OrElse .FileName.Length = 0 Then Exit Sub
				
				' Steuerdatei speichern
				
				blnInit = True
				
				' Control data is copied from the form into mXml before WriteFile, so the file
				' holds the values currently on screen.
				UpdateControlData()
				mXml.WriteFile(.FileName)
				' The stored control file is the result of LibRelPath, not the full dialog path.
				mobjAll.CtrlFile = LibRelPath(.FileName)
				
				blnInit = False
				
			End With
		End Using
	End Sub
	
	''' <summary>
	''' Clears PwOkay before showing the modal dialog, so closing it without a valid entry counts as
	''' failure. Callers read PwOkay afterwards.
	''' </summary>
	Private Sub CheckPassword()
		' check password
		FrmPwInput.PwOkay = False
		FrmPwInput.ShowDialog(Me)
	End Sub
	
	' wenn die Anzahl der Spieler geändert wurde....
	Private Sub Txt_Einst_AnzSpieler_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Txt_Einst_AnzSpieler.Leave
		' Clamps the player count to 1..99 and writes it back to the box, e.g. 0 becomes 1 and 150
		' becomes 99. The result goes straight into mXml, which is created if needed.
		Dim lngCount As Integer
		
		With Txt_Einst_AnzSpieler
			lngCount = LibCvtToInt(.Text)
			If lngCount < 1 Then
				.Text = "1"
				lngCount = 1
			ElseIf lngCount > 99 Then 
				.Text = "99"
				lngCount = 99
			End If
			
			' Anzahl der Spieler setzen
			If mXml Is Nothing Then mXml = New ClsXml
			mXml.PlayerCount = lngCount
			
		End With
	End Sub
	
	Private Sub Txt_Einst_Filename_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Txt_Einst_Filename.Leave
		
		' UpdateFile runs only when the text differs from strOldExcelFile, so leaving the box
		' unchanged does no work. It passes an empty sheet name, unlike the call in
		' ReadControlFile.
		With Txt_Einst_Filename
			If .Text <> strOldExcelFile Then
				strOldExcelFile = .Text
				UpdateFile(strOldExcelFile, "", False)
			End If
		End With
	End Sub
	
	' bei Änderung der Anzahl der Mannschaften..
	Private Sub Txt_Einst_TeamCount_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Txt_Einst_TeamCount.Leave
		Dim lngCount As Integer
		
		' Any value outside 1..2 resets the box to "2", e.g. 0 or 3. A value of 1 or 2 stays as
		' typed, and UpdateGUI runs either way.
		lngCount = LibCvtToInt(Txt_Einst_TeamCount.Text)
		If lngCount < 1 Or lngCount > 2 Then Txt_Einst_TeamCount.Text = "2"
		UpdateGUI()
	End Sub
	
	' bei Änderung der Anzahl der Reserve-Spieler
	Private Sub Txt_Einst_AnzReserve_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Txt_Einst_AnzReserve.Leave
		Dim lngCount As Integer
		
		' Clamps the reserve count to 0..99 in the box only. Unlike the player count, nothing is
		' written to mXml here.
		lngCount = LibCvtToInt(Txt_Einst_AnzReserve.Text)
		If lngCount <= 0 Then
			Txt_Einst_AnzReserve.Text = "0"
		ElseIf lngCount > 99 Then 
			Txt_Einst_AnzReserve.Text = "99"
		End If
		UpdateGUI()
	End Sub
	
    ''' <summary>
    ''' The code treats SSTab.SelectedIndex as the tab being entered and SSTabPrevIndex as the tab
    ''' being left.
    ''' </summary>
    Private Sub SSTab_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles SSTab.Selecting
		
		If SSTab.SelectedIndex = EnSSTAB.C_TAB_CONTROL Then
			
			' CONTROL ===============================================
			If blnInit = False And pwChecked = False Then
				CheckPassword()
                If FrmPwInput.PwOkay = False Then
                    ' Cancelling keeps the previous tab. Exiting here also skips the update of
                    ' SSTabPrevIndex, which still names that tab.
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            If Txt_Einst_TeamCount.Enabled = True Then
                Txt_Einst_TeamCount.Focus()
            Else
                Txt_Einst_Filename.Focus()
            End If

            ' On the control tab only the control-file menus, the password change and the test are
            ' available. Team loading, saving, importing and printing are off.
            MenLoad_Control.Enabled = True
			MenSaveAs_Control.Enabled = True
			MenLoad.Enabled = False
			MenSaveAs.Enabled = False
			MenImportTeamData.Enabled = False
			MenChangePw.Enabled = True
			CmdPrint.Enabled = False
			CmdTest.Enabled = True
			
		Else
			
			' DOCASSEMBLIES ===============================================
			MenLoad_Control.Enabled = False
			MenSaveAs_Control.Enabled = False
			MenLoad.Enabled = True
			MenSaveAs.Enabled = True
			MenImportTeamData.Enabled = True
			MenChangePw.Enabled = False
			' Printing needs a template that UpdateFile found, with its Excel or Word settings shown.
			If TemplateExists() Then
				CmdPrint.Enabled = True
			Else
				CmdPrint.Enabled = False
			End If
			CmdTest.Enabled = False

            ' Leaving the control tab copies its edits into the control data. A switch between
            ' home and guest skips this.
            If (SSTabPrevIndex = EnSSTAB.C_TAB_CONTROL) Then
                UpdateControlData()
            End If

            End If

        ' Recorded for the next switch, so the next call knows which tab is being left.
        SSTabPrevIndex = SSTab.SelectedIndex

    End Sub
	
	Private Sub DGV_CurrentCellDirtyStateChanged(sender As Object, e As System.EventArgs) Handles DataGridView_Heim.CurrentCellDirtyStateChanged, DataGridView_Gast.CurrentCellDirtyStateChanged
		
		Dim dgv As DataGridView = CType(sender, DataGridView)
		
		' Checkboxen umgehend reagieren lassen (CellValueChanged wird dann im selben Augenblick aufgerufen)
		With dgv
			' Commit checkbox edits in the four check box columns at once, so CellValueChanged runs on
			' the click itself rather than only when the cell is left.
			If .IsCurrentCellDirty AndAlso (.CurrentCell.ColumnIndex = C_COL_IS_PLAYER _
			Or .CurrentCell.ColumnIndex = C_COL_IS_SUBSTITUDE _
			Or .CurrentCell.ColumnIndex = C_COL_IS_CAPTAIN _
			Or .CurrentCell.ColumnIndex = C_COL_IS_KEEPER) Then
				.CommitEdit(DataGridViewDataErrorContexts.Commit)
			End If
		End With
		
	End Sub
	
	''' <summary>
	''' Enforces three rules per grid: Spieler and Reserve exclude each other, only one captain, and
	''' at most one keeper among the players. Example: row 2 is keeper and player and row 5 is
	''' keeper and reserve. Checking Spieler on row 5 clears its Reserve, and row 2 becomes a
	''' reserve. Values set here raise this handler again for the changed cells, and those nested
	''' calls apply the same rules.
	''' </summary>
	Private Sub DGV_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_Heim.CellValueChanged, DataGridView_Gast.CellValueChanged

        With CType(sender, DataGridView)

            ' Changes that arrive while the grid has no current cell are ignored.
            If .CurrentCell Is Nothing Then Exit Sub

            If e.ColumnIndex = C_COL_IS_PLAYER Then ' Caption "Spieler"
                ' A row can't be both Spieler and Reserve.
                If .Rows(e.RowIndex).Cells(e.ColumnIndex).Value Then
                    .Rows(e.RowIndex).Cells(C_COL_IS_SUBSTITUDE).Value = False
                    ' Wenn "Spieler" angeklickt wird, muss innerhalb des DGV "Reserve" == false werden
                    ' und ein anderer "Torwart" unter den Spielern wird Reservespieler
                    If .Rows(e.RowIndex).Cells(C_COL_IS_KEEPER).Value Then
                        Dim i As Integer
                        For i = 0 To .RowCount - 1
                            If i <> e.RowIndex Then
                                If CBool(.Rows(i).Cells(C_COL_IS_KEEPER).Value) And CBool(.Rows(i).Cells(C_COL_IS_PLAYER).Value) Then
                                    .Rows(i).Cells(C_COL_IS_PLAYER).Value = False
                                    .Rows(i).Cells(C_COL_IS_SUBSTITUDE).Value = True
                                End If
                            End If
                        Next i
                    End If
                End If
            ElseIf e.ColumnIndex = C_COL_IS_SUBSTITUDE Then ' Caption "Reserve"
                If .Rows(e.RowIndex).Cells(e.ColumnIndex).Value Then
                    ' Wenn "Reserve" angeklickt wird, muss innerhalb des DGV "Spieler" == false werden
                    .Rows(e.RowIndex).Cells(C_COL_IS_PLAYER).Value = False
                End If
            ElseIf e.ColumnIndex = C_COL_IS_CAPTAIN Then ' Caption "Captain"
                ' Only one captain per grid: checking one row clears the captain in all other
                ' rows.
                If .Rows(e.RowIndex).Cells(e.ColumnIndex).Value Then
                    ' Alle anderen Zeilen auf "Captain" = false stellen
                    Dim i As Integer
                    For i = 0 To .RowCount - 1
                        If i <> e.RowIndex Then
                            .Rows(i).Cells(C_COL_IS_CAPTAIN).Value = False
                        End If
                    Next
                End If
            ElseIf e.ColumnIndex = C_COL_IS_KEEPER Then ' Caption "Torwart"
                ' Other keepers are only displaced when this row is a player too. Checking Torwart
                ' on a reserve row changes no other row.
                With .Rows(e.RowIndex)
                    ' Wenn "Torwart" bei einem Spieler angeklickt wird, wird ein anderer "Torwart"
                    ' unter den Spielern Reservespieler
                    If CBool(.Cells(e.ColumnIndex).Value) And CBool(.Cells(C_COL_IS_PLAYER).Value) Then
                        Dim i As Integer
                        For i = 0 To .DataGridView.RowCount - 1
                            If i <> e.RowIndex Then
                                If CBool(.DataGridView.Rows(i).Cells(C_COL_IS_KEEPER).Value) And CBool(.DataGridView.Rows(i).Cells(C_COL_IS_PLAYER).Value) Then
                                    .DataGridView.Rows(i).Cells(C_COL_IS_PLAYER).Value = False
                                    .DataGridView.Rows(i).Cells(C_COL_IS_SUBSTITUDE).Value = True
                                End If
                            End If
                        Next i
                    End If
                End With
            End If

        End With

    End Sub
	
	''' <summary>
	''' A grid counts as empty with no rows, or with only the placeholder row for new entries.
	''' </summary>
	Private Shared Function DgvIsEmpty(ByRef dgv As DataGridView) As Boolean
		If dgv.RowCount = 0 Then
			DgvIsEmpty = True
		ElseIf dgv.RowCount = 1 And dgv.Rows(0).IsNewRow = True Then 
			DgvIsEmpty = True
		Else
			DgvIsEmpty = False
		End If
	End Function
	
	' PASSWORT WECHSELN
	Private Sub MenChangePw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenChangePw.Click
		FrmPwChange.ShowDialog(Me)
	End Sub
	
	' Excel-Datei prüfen
	Private Sub CmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdTest.Click
        ' Errors do not stop the handler; execution resumes at the next statement. The wait cursor
        ' is therefore still restored at the end, and a failed test leaves stsb at its abort
        ' default.
        On Error Resume Next
		
		' A test that fails with an error leaves this block: aborted, with one error.
		Dim stsb As New ClsStatusblock With {.Rtc = DialogResult.Abort, .ErrCount = 1}
		Dim savCur As System.Windows.Forms.Cursor
		
		savCur = Windows.Forms.Cursor.Current
		Windows.Forms.Cursor.Current = Cursors.WaitCursor
		
		' The current settings are copied first, so the test checks what is on screen rather than
		' the last saved state.
		UpdateControlData()
		
		' CONTROL message
		
		If Cb_Einst_Filetype.SelectedIndex = EnFileType.C_CB_IDX_EXCEL Then
			stsb = TestExcelSheet()
		Else
			stsb = TestWordDoc
		End If
		
		' OK with 0 errors reports success, and OK with errors reports the count. Any other result
		' reports an abort. Str adds a leading space for positive numbers, e.g. 3 gives " 3",
		' which makes two spaces after the period.
		If stsb.Rtc = DialogResult.OK Then
			If stsb.ErrCount = 0 Then
				MessageBox.Show("Prüfung erfolgreich beendet.")
			Else
				MessageBox.Show("Prüfung beendet. " & Str(stsb.ErrCount) & " Fehler")
			End If
		Else
			MessageBox.Show("Prüfung abgebrochen. " & Str(stsb.ErrCount) & " Fehler")
		End If
		
		Windows.Forms.Cursor.Current = savCur
		
	End Sub
	
	' Kategorie bzw Titel des Fensters anzeigen
	Private Sub TxtKategorie_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Txt_Einst_Kategorie.Validating
		
		Dim strKat As String
		
		' The window title is the application title, with the trimmed category appended after ": "
		' when not empty; e.g. " U12 " gives "Title: U12". Validation is never cancelled.
		strKat = Txt_Einst_Kategorie.Text.Trim
		
		If strKat.Length = 0 Then
			Me.Text = My.Application.Info.Title
		Else
			Me.Text = My.Application.Info.Title & ": " & strKat
		End If
		
	End Sub
End Class
