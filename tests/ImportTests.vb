Imports ClosedXML.Excel
Imports Spielerliste

''' <summary>
''' Datei > Mannschaftsdaten importieren, after its file dialog (MainForm's ImportTeamData), from
''' filled forms built here; and Hilfe > Handbuch's folder.
''' </summary>
Public Class ImportTests

    ''' <summary>
    ''' The grid's player rows as "Id|Spieler|Reserve|Nr|Captain|Torwart|Nachname|Vorname".
    ''' </summary>
    Private Shared Function Rows(dgv As DataGridView) As IEnumerable(Of String)
        ' Columns 0 to 7 are joined with "|". CStr of an empty cell gives "", so a missing number
        ' shows as "||".
        Return dgv.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).
            Select(Function(r) String.Join("|", Enumerable.Range(0, 8).Select(Function(c) CStr(r.Cells(c).Value))))
    End Function

    <Fact>
    Sub ExcelFormImportedIntoTeamTab()
        Dim strTemplate As String = ExcelTests.NewTemplate()
        Dim frm = ExcelTests.ShowFormWithCells(strTemplate)
        ' First name before surname, so "Max Muster" splits into Max and Muster. An underline
        ' marks the captain, and the keeper sign sits on the name as "[Tw]".
        frm.Cb_Einst_Spielernamen.SelectedIndex = EnFormatName.C_CB_IDX_NAME_FIRST_SUR
        frm.Cb_Einst_MarkCaptain.SelectedIndex = EnMarkCaptain.UNDERLINED
        frm.Cb_Einst_MarkGoalie.SelectedIndex = EnMarkGoalie.SIGN_NAME
        Dim strFile As String = Path.Combine(Path.GetDirectoryName(strTemplate), "Spiel.xlsx")
        Using wb As New XLWorkbook(strTemplate)
            With wb.Worksheet("Spielbericht")
                .Cell("B2").Value = "FC Import"
                .Cell("B4").Value = "Eva Meier"
                .Cell("A10").Value = "10"
                .Cell("B10").Value = "Max Muster"
                .Cell("B10").Style.Font.Underline = XLFontUnderlineValues.Single
                .Cell("B11").Value = "Tim Tor [Tw]"
                ' The substitute's number is stored as a number, not as text, and it comes back as
                ' "12".
                .Cell("A20").Value = 12
                .Cell("B20").Value = "Ben Bank"
            End With
            wb.SaveAs(strFile)
        End Using
        ' A player typed in before, and a click into the empty last row.
        AddPlayers(frm.DataGridView_Heim, Player("5", "Alt", "Alois", True))
        frm.DataGridView_Heim.CurrentCell = frm.DataGridView_Heim.Rows(1).Cells(3)

        CallPrivate(frm, "ImportTeamData", strFile)

        Assert.Equal({"FC Import", "Eva", "Meier"}, {frm.Txt_Heim_Verein.Text, frm.Txt_Heim_Trainer_Vorname.Text, frm.Txt_Heim_Trainer_Nachname.Text})
        ' Traced: underlined B10 makes Max the captain. "Tim Tor [Tw]" makes Tim the keeper with
        ' the sign removed and no number, since A11 is empty. Row 20 makes Ben a substitute.
        Assert.Equal({"1|True|False|10|True|False|Muster|Max", "2|True|False||False|True|Tor|Tim", "3|False|True|12|False|False|Bank|Ben"},
                     Rows(frm.DataGridView_Heim))
        frm.Hide()
    End Sub

    <Fact>
    Sub ExcelFormImportedWhileTemplateStillOpen()
        Dim strTemplate As String = ExcelTests.NewTemplate()
        Dim frm = ExcelTests.ShowFormWithCells(strTemplate)
        Dim strFile As String = Path.Combine(Path.GetDirectoryName(strTemplate), "Spiel.xlsx")
        Using wb As New XLWorkbook(strTemplate)
            wb.Worksheet("Spielbericht").Cell("B2").Value = "FC Import"
            wb.SaveAs(strFile)
        End Using
        ' A check that ended with an error leaves the template open in the shared Excel.
        CallPrivate(frm, "UpdateControlData")
        Dim objCheck As New ClsExcel
        ' The check leaves the template open in the shared Excel, and the import must still read
        ' the separate file.
        objCheck.TestSheet(CType(CallPrivate(frm, "mXml"), ClsXml).Excel, frm)

        CallPrivate(frm, "ImportTeamData", strFile)

        Assert.Equal("FC Import", frm.Txt_Heim_Verein.Text)
        objCheck.CloseWorkbook(False, False, "")
        frm.Hide()
    End Sub

    <Fact>
    Sub WordFormImportedIntoGuestTab()
        Dim strDir As String = NewTemplateFolder()
        Dim strTemplate As String = Path.Combine(strDir, "Vorlage.docx")
        NewDocx(strTemplate)
        Dim frm = ShowFormWithTemplate(strTemplate, 2)
        ' These boxes choose which Word fields exist. The fields are named with _H_ for the home
        ' team and _G_ for the guest team.
        For Each cb In {frm.Cb_Word_Team_Name, frm.Cb_Word_Trainer_Name, frm.Cb_Word_Spieler_TricotNr, frm.Cb_Word_Spieler_Name,
                        frm.Cb_Word_Einst_Reserve_TricotNr, frm.Cb_Word_Einst_Reserve_Name}
            cb.Checked = True
        Next
        Dim strFile As String = Path.Combine(strDir, "Spiel.docx")
        ' Each argument is field=value. Here names are written "Nachname, Vorname", and the
        ' underscores around "Gast, Gus" mark the captain and are removed on import.
        NewDocx(strFile, "_H_Mannschaft=FC Heim", "_H_Spieler01_Name=Heim, Hugo", "_G_Mannschaft=SV Gast", "_G_Trainer_Name=Meier, Eva",
                "_G_Spieler01_Nr=9", "_G_Spieler01_Name=_Gast, Gus_", "_G_Spieler02_Name=Tor, Tim [Tw]", "_G_Reserve01_Nr=14", "_G_Reserve01_Name=Bank, Ben")
        ' Tab index 2 is the guest tab, so only the _G_ fields are imported and the home club name
        ' stays empty.
        frm.SSTab.SelectedIndex = 2

        CallPrivate(frm, "ImportTeamData", strFile)

        Assert.Equal({"SV Gast", "Eva", "Meier"}, {frm.Txt_Gast_Verein.Text, frm.Txt_Gast_Trainer_Vorname.Text, frm.Txt_Gast_Trainer_Nachname.Text})
        Assert.Equal({"1|True|False|9|True|False|Gast|Gus", "2|True|False||False|True|Tor|Tim", "3|False|True|14|False|False|Bank|Ben"},
                     Rows(frm.DataGridView_Gast))
        Assert.Equal("", frm.Txt_Heim_Verein.Text)
        frm.Hide()
    End Sub

    <Fact>
    Sub ManualLiesInDocsBesideProgramFolder()
        ' The second argument shows the searched folder if the manual is missing.
        Assert.True(File.Exists(Path.Combine(libPaths.LibGetDocPath(), "Spielerliste.pdf")), libPaths.LibGetDocPath())
    End Sub
End Class
