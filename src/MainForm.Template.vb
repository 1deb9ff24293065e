' Manages the template-file settings of the form and the printing through Excel or Word. A change
' of file type, a click on the search button or a call to UpdateFile all lead into UpdateFile.
' UpdateFile rebuilds the settings layout for an existing file and otherwise opens a file dialog
' or hides the settings. The Find*Template dialogs call UpdateFile again with blnReqNewFile False,
' so a missing file never reopens the dialog. The shared flag blnInit makes the file-type handler
' do nothing while it is set, and DelPlayer sets it around row removal.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms.DataGridView

Imports VB = Microsoft.VisualBasic

Partial Class MainForm
	Inherits System.Windows.Forms.Form

    Private WithEvents ClsXmlSpielerBindingSourceHeim As BindingSource
    Private WithEvents ClsXmlSpielerBindingSourceGast As BindingSource

    ' Globale Variablen

#Region "Event-Handler"
	Private Sub Cb_Einst_Filetype_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cb_Einst_Filetype.SelectedIndexChanged
        Dim fiFilename As FileInfo3
        Dim strNewName As String

		' While blnInit is True, a change of the file type only updates the combo box and leaves
		' the file name as it is.
		If Not blnInit Then
            fiFilename = LibSplitFilename_3(Txt_Einst_Filename.Text.Trim())
			If Cb_Einst_Filetype.SelectedIndex = EnFileType.C_CB_IDX_EXCEL Then
                ' Contains(".do") also matches ".doc", ".dot" and ".dotx", so any Word-style
                ' extension is switched. For example, ".docx" becomes ".xlsx", while a name with
                ' ".xlsm" keeps its extension.
                If fiFilename.strFType.Contains(".do") Then
                    fiFilename.strFType = ".xlsx"
                End If
			Else
                If fiFilename.strFType.Contains(".xl") Then
                    fiFilename.strFType = ".docx"
				End If
			End If
            strNewName = LibRelPath(fiFilename)
            ' blnReqNewFile is True here, so a renamed file that does not exist opens the file
            ' dialog instead of showing the not-found message.
            UpdateFile(strNewName, "", True)
		End If
	End Sub

    Private Sub CmdDelPlayerGast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdDelPlayerGast.Click
        DelPlayer(DataGridView_Gast)
    End Sub

	Private Sub CmdDelPlayerHeim_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdDelPlayerHeim.Click
        DelPlayer(DataGridView_Heim)
    End Sub

    ''' <summary>
    ''' Expects a grid bound to a BindingSource. Without a current player row (an empty grid, or
    ''' the new-entry row) nothing is removed. blnInit stays True during the removal so that
    ''' handlers checking it ignore any events raised meanwhile.
    ''' </summary>
    Private Sub DelPlayer(ByRef dgv As DataGridView)
        Dim bindSource As BindingSource

        blnInit = True
        bindSource = dgv.DataSource
        ' The new-entry row has an index equal to Count. With three players that row has index 3,
        ' and 3 < 3 fails, so nothing is removed.
        If dgv.CurrentRow IsNot Nothing AndAlso dgv.CurrentRow.Index < bindSource.Count Then bindSource.RemoveAt(dgv.CurrentRow.Index)
        blnInit = False
    End Sub

    Private Sub UpdExcelFile(ByVal strDefSheetName As String)
        With Cb_Einst_ExcelSheet
            Dim arSheets As ArrayList
            Dim i As Integer
            Dim pos As Integer
            Dim strName As String

            ' Vorbelegen
            pos = -1

            .Visible = True
            .Items.Clear()

            Dim objXls As New ClsExcel

            ' The sheet names come from the file named in the text box. The comparison with the
            ' default name is case-sensitive.
            arSheets = objXls.SheetNames(Txt_Einst_Filename.Text)
            For i = 0 To arSheets.Count - 1
                strName = arSheets(i).ToString()
                If strName.Equals(strDefSheetName, StringComparison.CurrentCulture) Then
                    pos = i
                End If
                ' Inserting at i, which always equals the current item count, appends the names in
                ' workbook order.
                .Items.Insert(i, strName)
            Next

            ' If the default sheet is found, it is selected. Otherwise the first sheet is
            ' selected, and a workbook with no sheets leaves nothing selected.
            If (pos >= 0) Then
                .SelectedIndex = pos
            ElseIf (arSheets.Count() > 0) Then
                .SelectedIndex = 0
            End If

        End With

        ' Excel layout: the Word team frame is hidden, and the sheet label and home frame are
        ' shown.
        Frame_Word_Einst_Mannschaft.Visible = False
        Lbl_ExcelSheet.Visible = True
        Frame_Excel_Einst_Heim.Visible = True

        ' The guest frame is shown only for more than one team, and hidden otherwise.
        Frame_Excel_Einst_Gast.Visible = LibCvtToInt(Txt_Einst_TeamCount.Text) > 1
    End Sub

    ''' <summary>
    ''' Inverse of the Excel part of the layout; the Word team frame is the only settings frame left
    ''' visible.
    ''' </summary>
    Private Sub UpdDocFile()
        Frame_Word_Einst_Mannschaft.Visible = True
        Lbl_ExcelSheet.Visible = False
        Cb_Einst_ExcelSheet.Visible = False
        Frame_Excel_Einst_Heim.Visible = False
        Frame_Excel_Einst_Gast.Visible = False
    End Sub


    ''' <summary>
    ''' The path in the text box may be relative and is resolved with LibAbsPath only for the
    ''' existence check. The count fields are enabled only when the file exists.
    ''' </summary>
    Public Sub UpdateFile(ByRef strFilename As String, ByRef strDefSheet As String, ByRef blnReqNewFile As Boolean)
        Txt_Einst_Filename.Text = strFilename
        If System.IO.File.Exists(LibAbsPath(Txt_Einst_Filename.Text)) Then
            Txt_Einst_TeamCount.Enabled = True
            Txt_Einst_AnzSpieler.Enabled = True
            Txt_Einst_AnzReserve.Enabled = True

            If Cb_Einst_Filetype.SelectedIndex = EnFileType.C_CB_IDX_EXCEL Then
                UpdExcelFile(strDefSheet)
            Else
                UpdDocFile()
            End If
        Else
            If blnReqNewFile Then
                ' If the dialog is cancelled, the text box keeps the missing name and the other
                ' controls keep their previous state.
                FindFile()
            Else
                Lbl_ExcelSheet.Visible = False
                Cb_Einst_ExcelSheet.Visible = False
                Frame_Word_Einst_Mannschaft.Visible = False
                Frame_Excel_Einst_Heim.Visible = False
                Frame_Excel_Einst_Gast.Visible = False
                Txt_Einst_TeamCount.Enabled = False
                Txt_Einst_AnzSpieler.Enabled = False
                Txt_Einst_AnzReserve.Enabled = False

                ' A blank name counts as no file chosen, so the fields are disabled without a
                ' message.
                If strFilename.Trim().Length > 0 Then
                    MessageBox.Show("Datei " & strFilename & " nicht gefunden.")
                End If
            End If
        End If
    End Sub

    Private Sub FindExcelTemplate()
        Dim fiFilename As FileInfo3

        fiFilename = LibSplitFilename_3(Txt_Einst_Filename.Text.Trim())
        ' Without a directory the dialog starts in the default data path. Without a file type,
        ' "xlsx" becomes the default extension and part of the proposed name.
        If fiFilename.strDir.Length() = 0 Then
            fiFilename.strDir = LibGetDefaultDataPath()
        End If
        If fiFilename.strFType.Length() = 0 Then
            fiFilename.strFType = "xlsx"
        End If

        Using ofdAw As New OpenFileDialog
            With ofdAw
                .Title = "Excel-Datei öffnen"
                .Filter = "Microsoft Excel-Dateien (*.xls*;*.xlt*)|*.xls*;*.xlt*"
                .DefaultExt = fiFilename.strFType
                .AddExtension = True
                .InitialDirectory = fiFilename.strDir
                .CheckFileExists = True
                .Multiselect = False
                .FileName = LibFilename(fiFilename.strFName, fiFilename.strFType)

                If (.ShowDialog() = Windows.Forms.DialogResult.OK) _
                 AndAlso (.FileName.Length > 0) Then
                    ' CheckFileExists ensures the chosen file exists. Passing False keeps
                    ' UpdateFile from opening another dialog.
                    UpdateFile(LibRelPath(.FileName), "", False)
                End If

            End With
        End Using
    End Sub

    Private Sub FindDocTemplate()
        Dim fiFilename As FileInfo3

        ' Same preparation as the Excel search, with "docx" as the fallback type.
        fiFilename = LibSplitFilename_3(Txt_Einst_Filename.Text.Trim())
        If fiFilename.strDir.Length() = 0 Then
            fiFilename.strDir = LibGetDefaultDataPath()
        End If
        If fiFilename.strFType.Length() = 0 Then
            fiFilename.strFType = "docx"
        End If

        Using ofdAw As New OpenFileDialog
            With ofdAw
                .Title = "Word-Datei öffnen"
                .Filter = "Microsoft Word-Dateien (*.doc;*.doc*;*.dot;*.dotx)|*.doc;*.doc*;*.dot;*.dotx"
                .DefaultExt = fiFilename.strFType
                .AddExtension = True
                .InitialDirectory = fiFilename.strDir
                .CheckFileExists = True
                .Multiselect = False
                .FileName = LibFilename(fiFilename.strFName, fiFilename.strFType)

                If (.ShowDialog() = Windows.Forms.DialogResult.OK) _
                 AndAlso (.FileName.Length > 0) Then
                    ' As with Excel, the path is stored in relative form and no further dialog is
                    ' requested.
                    UpdateFile(LibRelPath(.FileName), "", False)
                End If

            End With
        End Using
    End Sub

    Private Sub FindFile()
        ' Any index other than the Excel entry, including -1 when nothing is selected, leads to
        ' the Word dialog.
        If Cb_Einst_Filetype.SelectedIndex = EnFileType.C_CB_IDX_EXCEL Then FindExcelTemplate() Else FindDocTemplate()
    End Sub

    Private Sub CmdFindFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdFindFile.Click
        FindFile()
    End Sub

#End Region

#Region "Drucken/Schreiben"

    ''' <summary>
    ''' Runs the check on the Excel settings and closes the workbook afterwards, with False in both
    ''' flag arguments.
    ''' </summary>
    Private Function TestExcelSheet() As ClsStatusblock
        Dim objXls As New ClsExcel

        TestExcelSheet = objXls.TestSheet(mXml.Excel, Me)
        objXls.CloseWorkbook(False, False, "")
    End Function

	Private Sub PrintWithExcel()
        Dim objXls As New ClsExcel
        Dim blnSaveWorkbook As Boolean

        ' The Boolean from FillSheet becomes CloseWorkbook's first argument, so whether the
        ' workbook is saved depends on the fill.
        blnSaveWorkbook = objXls.FillSheet(mXml.Excel, mXmlHeim, mXmlGast, Me)
        objXls.CloseWorkbook(blnSaveWorkbook, mobjAll.SpecialPassword(), mXmlHeim.Verein.Name)
    End Sub

    ''' <summary>
    ''' Each read of this property creates a ClsWord object, runs the check and closes the document,
    ''' so every access repeats that work.
    ''' </summary>
    Private ReadOnly Property TestWordDoc() As ClsStatusblock
        Get
            Dim objDoc As New ClsWord

            TestWordDoc = objDoc.TestDoc(mXml.Word, Me)
            objDoc.CloseDocument(False, False, "")
        End Get
    End Property

	Private Sub PrintWithWord()
        Dim objDoc As New ClsWord
        Dim blnSaveDocument As Boolean


        ' Mirrors PrintWithExcel: the result of FillDoc becomes the first argument of
        ' CloseDocument.
        blnSaveDocument = objDoc.FillDoc(mXml.Word, mXmlHeim, mXmlGast, Me)
        objDoc.CloseDocument(blnSaveDocument, mobjAll.SpecialPassword(), mXmlHeim.Verein.Name)
    End Sub

#End Region

End Class
