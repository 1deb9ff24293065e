Imports ClosedXML.Excel
Imports Spielerliste

''' <summary>
''' The Excel jobs through ClsExcel as MainForm calls it: the template's sheet list, "Prüfen" and
''' "Drucken", on .xlsx templates built here.
''' </summary>
Public Class ExcelTests

    ''' <summary>
    ''' A template with the sheets Deckblatt, Spielbericht and Notizen. Deckblatt!B2 holds a title,
    ''' so only work on the wrong sheet meets it; strFilled names a cell of Spielbericht to fill.
    ''' </summary>
    Friend Shared Function NewTemplate(Optional strFilled As String = Nothing) As String
        ' Three sheets, so index 1 (Spielbericht) is neither the first nor the last. A cell named
        ' by strFilled gets "alt", so a check or a print finds it already occupied.
        Dim strFile As String = Path.Combine(NewTemplateFolder(), "Vorlage.xlsx")
        Using wb As New XLWorkbook()
            wb.AddWorksheet("Deckblatt").Cell("B2").Value = "Titel"
            Dim ws As IXLWorksheet = wb.AddWorksheet("Spielbericht")
            If strFilled IsNot Nothing Then ws.Cell(strFilled).Value = "alt"
            wb.AddWorksheet("Notizen")
            wb.SaveAs(strFile)
        End Using
        Return strFile
    End Function

    ''' <summary>
    ''' The template chosen, sheet Spielbericht picked, and the home team's cells set: club B2,
    ''' coach B4, his postcode and town both B5, players from A10/B10, substitutes from A20/B20.
    ''' </summary>
    Friend Shared Function ShowFormWithCells(strTemplate As String) As MainForm
        Dim frm = ShowFormWithTemplate(strTemplate, 1)
        ' Index 1 is Spielbericht in the order Deckblatt, Spielbericht, Notizen.
        frm.Cb_Einst_ExcelSheet.SelectedIndex = 1
        frm.Txt_Einst_Heim_Teamname.Text = "B2"
        frm.Txt_Einst_Heim_Trainer_Name.Text = "B4"
        ' Postcode and town share B5, which is why the print test expects "8000 Zürich" in one
        ' cell.
        frm.Txt_Einst_Heim_Trainer_PLZ.Text = "B5"
        frm.Txt_Einst_Heim_Trainer_Ort.Text = "B5"
        ' Starters fill rows from 10 and substitutes rows from 20. The print tests show only rows
        ' 10 to 12 taking starters.
        frm.Txt_Einst_Heim_Spieler_TricotNr.Text = "A10"
        frm.Txt_Einst_Heim_Spieler_Name.Text = "B10"
        frm.Txt_Einst_Heim_Reserve_TricotNr.Text = "A20"
        frm.Txt_Einst_Heim_Reserve_Name.Text = "B20"
        Return frm
    End Function

    ''' <summary>
    ''' FC Muster with coach Hans Muster of 8000 Zürich, and the players.
    ''' </summary>
    Private Shared Sub EnterTeam(frm As MainForm, ParamArray players() As ClsXmlSpieler)
        frm.Txt_Heim_Verein.Text = "FC Muster"
        frm.Txt_Heim_Trainer_Vorname.Text = "Hans"
        frm.Txt_Heim_Trainer_Nachname.Text = "Muster"
        frm.Txt_Heim_Trainer_PLZ.Text = "8000"
        frm.Txt_Heim_Trainer_Ort.Text = "Zürich"
        AddPlayers(frm.DataGridView_Heim, players)
    End Sub

    Private Shared Function Cells(strTemplate As String, ParamArray cellNames() As String) As String()
        ' Reads the filled copy that the print saves beside the template under the club's name,
        ' not the template itself.
        Using wb As New XLWorkbook(Path.Combine(Path.GetDirectoryName(strTemplate), "FC Muster.xlsx"))
            Return cellNames.Select(Function(c) wb.Worksheet("Spielbericht").Cell(c).GetString()).ToArray()
        End Using
    End Function

    <Fact>
    Sub SheetsListedInOrderAndEmptyTemplatePassesCheck()
        Dim frm = ShowFormWithCells(NewTemplate())
        frm.Cb_Einst_MarkCaptain.SelectedIndex = EnMarkCaptain.BOLD

        Dim check = CheckTemplate(frm)

        Assert.Equal({"Deckblatt", "Spielbericht", "Notizen"}, frm.Cb_Einst_ExcelSheet.Items.Cast(Of String))
        ' An empty Spielbericht sheet raises no box and counts no error.
        Assert.Empty(check.Boxes)
        Assert.Equal((DialogResult.OK, 0L), (check.Status.Rtc, check.Status.ErrCount))
        frm.Hide()
    End Sub

    <Fact>
    Sub CheckReportsFilledCellOfLaterPlayerRow()
        ' B12 is the name cell of the third player row (B10, B11, B12), so the check has to look
        ' past the first row to find it.
        Dim frm = ShowFormWithCells(NewTemplate("B12"))

        Dim check = CheckTemplate(frm)

        ' The filled cell raises one box, captioned "Mannschaft", and counts one error, yet Rtc
        ' stays OK.
        Assert.Equal({"Mannschaft"}, check.Boxes)
        Assert.Equal((DialogResult.OK, 1L), (check.Status.Rtc, check.Status.ErrCount))
        frm.Hide()
    End Sub

    <Fact>
    Sub PrintFillsSheetAndSpecialPasswordSavesCopy()
        Dim strTemplate As String = NewTemplate()
        Dim frm = ShowFormWithCells(strTemplate)
        frm.Cb_Einst_MarkCaptain.SelectedIndex = EnMarkCaptain.BOLD
        frm.Cb_Einst_MarkGoalie.SelectedIndex = EnMarkGoalie.SIGN_TRICOTNR
        ' Willi Weg is first created as not a starter, then also marked as no substitute, so he
        ' belongs to neither list and must not be printed.
        Dim objAway = Player("99", "Willi", "Weg", False)
        objAway.IsSubstitude = False
        EnterTeam(frm, Player("10", "Max", "Muster", True, blnCaptain:=True), objAway, Player("12", "Ben", "Bank", False),
                  Player("1", "Tim", "Tor", True, blnKeeper:=True))

        Dim print = PrintTeams(frm)

        Assert.Empty(print.Boxes)
        ' Traced: starters in grid order, Max (10, captain) and Tim (1, keeper), fill rows 10 and
        ' 11. SIGN_TRICOTNR puts the keeper sign on the number, giving "1[Tw]". Names print as
        ' "Nachname, Vorname". Ben, the only substitute, fills row 20, and A12 and A21 stay empty.
        Assert.Equal({"FC Muster", "Muster, Hans", "8000 Zürich", "10", "Muster, Max", "1[Tw]", "Tor, Tim", "", "12", "Bank, Ben", ""},
                     Cells(strTemplate, "B2", "B4", "B5", "A10", "B10", "A11", "B11", "A12", "A20", "B20", "A21"))
        Using wb As New XLWorkbook(Path.Combine(Path.GetDirectoryName(strTemplate), "FC Muster.xlsx"))
            ' BOLD marks both cells of the captain's row and neither cell of the keeper's row.
            Assert.Equal({True, True, False, False}, {"A10", "B10", "A11", "B11"}.Select(Function(c) wb.Worksheet("Spielbericht").Cell(c).Style.Font.Bold))
        End Using
        ' Printed holds address, tab and value per cell written, and the player in neither list is
        ' absent.
        Assert.Contains("B2" & vbTab & "FC Muster", print.Printed)
        Assert.DoesNotContain("Weg", print.Printed)
        Using wb As New XLWorkbook(strTemplate)
            ' The template itself stays untouched; only the copy was filled.
            Assert.True(wb.Worksheet("Spielbericht").Cell("B2").IsEmpty())
        End Using
        frm.Hide()
    End Sub

    <Theory>
    <InlineData(EnMarkCaptain.BOLD, "IsBold")>
    <InlineData(EnMarkCaptain.CIRCLED, "IsCircled")>
    Sub CheckBeforeFillMarksOnlyTheCaptain(enMark As EnMarkCaptain, strIsMarked As String)
        Dim frm = ShowFormWithCells(NewTemplate())
        frm.Cb_Einst_MarkCaptain.SelectedIndex = enMark
        EnterTeam(frm, Player("10", "Max", "Muster", True), Player("7", "Kai", "Kapitän", True, blnCaptain:=True))
        ' Loads mXml, mXmlHeim and mXmlGast from the form in this order, because TestSheet and
        ' FillSheet read them.
        CallPrivate(frm, "UpdateControlData")
        CallPrivate(frm, "UpdateTeamData", True)
        Dim objXml As ClsXml = CallPrivate(frm, "mXml")
        Dim objXls As New ClsExcel

        ' TestSheet runs before FillSheet on the same ClsExcel object. Only Kai's row 11 may be
        ' marked afterwards, so the check must leave no mark on row 10.
        Assert.Equal(DialogResult.OK, objXls.TestSheet(objXml.Excel, frm).Rtc)
        Assert.True(objXls.FillSheet(objXml.Excel, CallPrivate(frm, "mXmlHeim"), CallPrivate(frm, "mXmlGast"), frm))

        ' The private IsBold or IsCircled of ClsExcel is called with each cell address.
        Assert.Equal({False, True}, {"A10", "A11"}.Select(Function(c) CBool(CallPrivate(objXls, strIsMarked, c))))
        objXls.CloseWorkbook(False, False, "")
        frm.Hide()
    End Sub

    <Fact>
    Sub StartersBeyondRowsLeftOutAfterWarning()
        Dim strTemplate As String = NewTemplate()
        Dim frm = ShowFormWithCells(strTemplate)
        ' Four starters against three player rows (10 to 12): one box captioned "FC Muster"
        ' appears, and the fourth starter is left out.
        EnterTeam(frm, Player("1", "A", "Eins", True), Player("2", "B", "Zwei", True), Player("3", "C", "Drei", True), Player("4", "D", "Vier", True))

        Dim print = PrintTeams(frm)

        Assert.Equal({"FC Muster"}, print.Boxes)
        Assert.Equal({"1", "2", "3", ""}, Cells(strTemplate, "A10", "A11", "A12", "A13"))
        frm.Hide()
    End Sub

    <Fact>
    Sub FilledTemplateCellStopsPrintAndPlainPasswordSavesNoCopy()
        Dim strTemplate As String = NewTemplate("B10")
        Dim frm = ShowFormWithCells(strTemplate)
        EnterTeam(frm, Player("10", "Max", "Muster", True))

        ' With "0000" the filled B10 gives a "Parametrierfehler" box and a second box with an
        ' empty caption. Nothing is printed, and the template stays the only file in its folder.
        Dim print = PrintTeams(frm, "0000")

        Assert.Equal({"Parametrierfehler", ""}, print.Boxes)
        Assert.Equal("", print.Printed)
        Assert.Equal({strTemplate}, Directory.GetFiles(Path.GetDirectoryName(strTemplate)))
        frm.Hide()
    End Sub
End Class
