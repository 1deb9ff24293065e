Imports ClosedXML.Excel
Imports Spielerliste

''' <summary>
''' Datei > Steuerdatei speichern unter / laden. The file dialogs can't be driven, so the tests call
''' what MenSaveAs_Control_Click and MenLoad_Control_Click do after them: UpdateControlData and
''' ClsXml.WriteFile, and ReadControlFile.
''' </summary>
Public Class ControlFileTests
    Inherits GermanCultureTest

    ''' <summary>
    ''' A real template, so that ReadControlFile finds it and lists its sheets.
    ''' </summary>
    Private Shared Function NewTemplate() As String
        ' The template goes into a folder from NewUserFolders and holds two sheets, Deckblatt then
        ' Spielbericht, so the sheet list the loaded form shows can be compared in this order.
        Dim strFile As String = Path.Combine(NewUserFolders(), "Vorlage.xlsx")
        Using wb As New XLWorkbook()
            wb.AddWorksheet("Deckblatt")
            wb.AddWorksheet("Spielbericht")
            wb.SaveAs(strFile)
        End Using
        Return strFile
    End Function

    ''' <summary>
    ''' The text boxes holding the Excel cell addresses of both teams.
    ''' </summary>
    Private Shared Function CellBoxes(ctl As Control) As IEnumerable(Of Control)
        ' Walks the control tree depth first: each child comes before its own descendants, so
        ' boxes nested in tab pages or group boxes are found too. Only names with the Heim or Gast
        ' prefix pass, in the order of the Controls collections, which both forms share.
        Return ctl.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(CellBoxes(c))).
            Where(Function(c) c.Name.StartsWith("Txt_Einst_Heim_") OrElse c.Name.StartsWith("Txt_Einst_Gast_"))
    End Function

    Private Shared Function Settings(frm As MainForm) As String()
        ' The twelve settings in a fixed order. The SelectedIndex values are Integers and become
        ' their decimal text in the String array, which is why the expected arrays hold "0", "2"
        ' and so on.
        Return New String() {frm.Cb_Einst_Filetype.SelectedIndex, frm.Txt_Einst_Filename.Text, frm.Cb_Einst_ExcelSheet.Text, frm.Txt_Einst_Kategorie.Text,
            frm.Cb_Einst_Altersprüfung.SelectedIndex, frm.Txt_Einst_Stichtag.Text, frm.Txt_Einst_TeamCount.Text, frm.Txt_Einst_AnzSpieler.Text,
            frm.Txt_Einst_AnzReserve.Text, frm.Cb_Einst_Spielernamen.SelectedIndex, frm.Cb_Einst_MarkCaptain.SelectedIndex, frm.Cb_Einst_MarkGoalie.SelectedIndex}
    End Function

    <Fact>
    Sub SettingsSavedAndReadBackIntoFreshForm()
        Dim frmA = ShowMainForm()
        Dim strTemplate As String = NewTemplate()
        ' The template and its sheet are set first, so the control data written later names an
        ' existing file whose sheets ReadControlFile can list.
        frmA.UpdateFile(strTemplate, "Spielbericht", False)
        frmA.Txt_Einst_Kategorie.Text = "D-Junioren"
        frmA.Cb_Einst_Altersprüfung.SelectedIndex = 2
        frmA.Txt_Einst_Stichtag.Text = "01.01.2013"
        frmA.Txt_Einst_TeamCount.Text = "2"
        frmA.Txt_Einst_AnzSpieler.Text = "9"
        frmA.Txt_Einst_AnzReserve.Text = "3"
        frmA.Cb_Einst_Spielernamen.SelectedIndex = 1
        frmA.Cb_Einst_MarkCaptain.SelectedIndex = 4
        frmA.Cb_Einst_MarkGoalie.SelectedIndex = 2
        Dim lstCells = CellBoxes(frmA).ToList()
        ' Each cell box gets its own address (B10, B11, ... in tree order), so a value read back
        ' into the wrong box breaks the name=text comparison.
        For i As Integer = 0 To lstCells.Count - 1
            lstCells(i).Text = "B" & (i + 10)
        Next
        Dim strCtrl As String = Path.Combine(NewUserFolders(), "test.ctrl")

        ' The same two steps as the save menu after its dialog: UpdateControlData gathers the form
        ' into mXml, and mXml is then written to the file.
        CallPrivate(frmA, "UpdateControlData")
        CType(CallPrivate(frmA, "mXml"), ClsXml).WriteFile(strCtrl)
        ' A second, freshly shown form, so the values checked below can only have come from the
        ' file.
        Dim frmB = ShowMainForm()
        Assert.True(CallPrivate(frmB, "ReadControlFile", strCtrl))

        Assert.Equal({"0", strTemplate, "Spielbericht", "D-Junioren", "2", "01.01.2013", "2", "9", "3", "1", "4", "2"}, Settings(frmB))
        ' Guards the comparison below: with 42 boxes found, an empty walk can't pass it.
        Assert.Equal(42, lstCells.Count)
        Assert.Equal(lstCells.Select(Function(c) c.Name & "=" & c.Text), CellBoxes(frmB).Select(Function(c) c.Name & "=" & c.Text))
        Assert.Equal({"Deckblatt", "Spielbericht"}, frmB.Cb_Einst_ExcelSheet.Items.Cast(Of String))
        ' The file names two teams, and the loaded form ends with three tabs.
        Assert.Equal(3, frmB.SSTab.TabCount)
        frmA.Hide()
        frmB.Hide()
    End Sub

    <Fact>
    Sub Version1FileStillLoads()
        Dim strTemplate As String = NewTemplate()
        Dim strCtrl As String = Path.Combine(NewUserFolders(), "alt.ctrl")
        Dim strTeam As String = "<VEREIN><NAME>B2</NAME><NUMMER>C2</NUMMER></VEREIN><TRAINER><NAME>B4</NAME></TRAINER>" &
            "<SPIELER><TRIKOTNUMMER>A10</TRIKOTNUMMER><NAME>B10</NAME></SPIELER>"
        ' A hand-written version 1 file: type XLS, no category, age check, cut-off date or goalie
        ' mark, and a single SF_MARKIERUNG value.
        File.WriteAllText(strCtrl, "<EINSTELLUNGEN><VERSION>1</VERSION><ALLGEMEIN><DATEITYP>XLS</DATEITYP>" &
            "<DATEI>" & strTemplate & "</DATEI><TABELLE>Spielbericht</TABELLE><MANNSCHAFTEN>2</MANNSCHAFTEN>" &
            "<SPIELER>11</SPIELER><RESERVE>5</RESERVE><SPIELER_SCHREIBWEISE>1</SPIELER_SCHREIBWEISE><SF_MARKIERUNG>3</SF_MARKIERUNG>" &
            "</ALLGEMEIN><EXCEL><HEIM>" & strTeam & "</HEIM><GAST>" & strTeam.Replace("B", "H") & "</GAST></EXCEL></EINSTELLUNGEN>")
        Dim frm = ShowMainForm()

        Assert.True(CallPrivate(frm, "ReadControlFile", strCtrl))

        ' Traced against the file: DATEITYP XLS gives index 0, the missing category and cut-off
        ' date come back empty, the age check and goalie mark come back as index 0, and
        ' SF_MARKIERUNG 3 lands on the captain mark.
        Assert.Equal({"0", strTemplate, "Spielbericht", "", "0", "", "2", "11", "5", "1", "3", "0"}, Settings(frm))
        Assert.Equal({"B2", "C2", "B4", "A10", "B10"}, {frm.Txt_Einst_Heim_Teamname.Text, frm.Txt_Einst_Heim_Vereinsnr.Text,
            frm.Txt_Einst_Heim_Trainer_Name.Text, frm.Txt_Einst_Heim_Spieler_TricotNr.Text, frm.Txt_Einst_Heim_Spieler_Name.Text})
        ' The guest team's text is the home text with every B replaced by H, so B2, B4 and B10
        ' become H2, H4 and H10.
        Assert.Equal({"H2", "H4", "H10"}, {frm.Txt_Einst_Gast_Teamname.Text, frm.Txt_Einst_Gast_Trainer_Name.Text, frm.Txt_Einst_Gast_Spieler_Name.Text})
        frm.Hide()
    End Sub
End Class
