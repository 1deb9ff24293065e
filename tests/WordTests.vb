Imports DocumentFormat.OpenXml.Packaging
Imports Spielerliste
Imports V = DocumentFormat.OpenXml.Vml
Imports W = DocumentFormat.OpenXml.Wordprocessing

''' <summary>
''' The Word jobs through ClsXml and ClsWord as MainForm calls them: the Word choices in the control
''' file, "Prüfen" and "Drucken", on .docx templates built here.
''' </summary>
Public Class WordTests
    Inherits GermanCultureTest

    ''' <summary>
    ''' The bookmarks of the choices ShowWordForm makes, for one team (prefix "") or for "_H"/"_G".
    ''' </summary>
    Private Shared Function Marks(strPrefix As String) As IEnumerable(Of String)
        ' This yields 15 names for each prefix: 2 team names, 3 players with 3 marks each and 2
        ' substitutes with 2 marks each. For example, "_H" gives "_H_Spieler01_Nr" and
        ' "_H_Reserve02_Name", while "" gives "_Mannschaft".
        Return {strPrefix & "_Mannschaft", strPrefix & "_Trainer_Name"}.
            Concat({1, 2, 3}.SelectMany(Function(i) {"_Nr", "_Name", "_Geb"}.Select(Function(s) strPrefix & "_Spieler0" & i & s))).
            Concat({1, 2}.SelectMany(Function(i) {"_Nr", "_Name"}.Select(Function(s) strPrefix & "_Reserve0" & i & s)))
    End Function

    ''' <summary>
    ''' The template chosen, and as bookmarks: club, coach's name, player's number, name and
    ''' birthday, substitute's number and name.
    ''' </summary>
    Private Shared Function ShowWordForm(strTemplate As String, intTeams As Integer) As MainForm
        ' ShowFormWithTemplate sets 3 players and 2 substitutes, which is exactly how many
        ' bookmarks Marks builds.
        Dim frm = ShowFormWithTemplate(strTemplate, intTeams)
        ' These seven boxes correspond to the seven kinds of bookmark that Marks builds.
        For Each cb In {frm.Cb_Word_Team_Name, frm.Cb_Word_Trainer_Name, frm.Cb_Word_Spieler_TricotNr, frm.Cb_Word_Spieler_Name,
                        frm.Cb_Word_Spieler_GebDatum, frm.Cb_Word_Einst_Reserve_TricotNr, frm.Cb_Word_Einst_Reserve_Name}
            cb.Checked = True
        Next
        Return frm
    End Function

    ''' <summary>
    ''' The text of a bookmark in a .docx: bold text as &lt;b&gt;..&lt;/b&gt;, underlined as
    ''' &lt;u&gt;..&lt;/u&gt;, an oval as (o).
    ''' </summary>
    Friend Shared Function ReadBookmark(strFile As String, strName As String) As String
        ' The document is opened read-only, so reading a bookmark never changes the template or
        ' the printed copy.
        Using doc = WordprocessingDocument.Open(strFile, False)
            Dim body As W.Body = doc.MainDocumentPart.Document.Body
            ' First throws if no bookmark has that name, so a missing bookmark fails the test
            ' instead of reading as empty text.
            Dim bmStart = body.Descendants(Of W.BookmarkStart)().First(Function(b) b.Name.Value = strName)
            Dim strText As String = ""
            Dim blnInside As Boolean = False
            ' Descendants come in document order. Runs are collected from the bookmark start until
            ' the BookmarkEnd with the same Id.
            For Each el In body.Descendants()
                If el Is bmStart Then
                    blnInside = True
                ElseIf TypeOf el Is W.BookmarkEnd AndAlso CType(el, W.BookmarkEnd).Id.Value = bmStart.Id.Value Then
                    Exit For
                ElseIf blnInside AndAlso TypeOf el Is W.Run Then
                    Dim objRun As W.Run = el
                    ' A run containing a VML oval is read as "(o)" in place of its text, which is
                    ' how a circled captain number shows up.
                    Dim strRun As String = If(objRun.Descendants(Of V.Oval)().Any(), "(o)", objRun.InnerText)
                    If objRun.RunProperties?.Bold IsNot Nothing Then strRun = "<b>" & strRun & "</b>"
                    ' Underline wraps outside bold, so a run that is both reads as
                    ' "<u><b>text</b></u>".
                    If objRun.RunProperties?.Underline IsNot Nothing Then strRun = "<u>" & strRun & "</u>"
                    strText &= strRun
                End If
            Next
            Return strText
        End Using
    End Function

    <Fact>
    Sub ControlFileKeepsEachWordChoice()
        Dim strTemplate As String = Path.Combine(NewTemplateFolder(), "Vorlage.docx")
        NewDocx(strTemplate)
        Dim frm = ShowFormWithTemplate(strTemplate, 1)
        ' The search goes through nested containers, because the Word checkboxes sit inside tab
        ' pages.
        Dim lstBoxes As List(Of CheckBox) = AllControls(frm).OfType(Of CheckBox).Where(Function(c) c.Name.StartsWith("Cb_Word_")).ToList()
        Dim strCtrl As String = Path.Combine(Path.GetDirectoryName(strTemplate), "word.ctrl")
        Assert.Equal(21, lstBoxes.Count)

        ' For each box, only that box is checked and saved, then every box is flipped. Reading the
        ' file back must restore that single box and clear all the rest, which proves each choice
        ' is stored on its own.
        For Each cbChosen In lstBoxes
            lstBoxes.ForEach(Sub(cb) cb.Checked = cb Is cbChosen)
            CallPrivate(frm, "UpdateControlData")
            CType(CallPrivate(frm, "mXml"), ClsXml).WriteFile(strCtrl)
            lstBoxes.ForEach(Sub(cb) cb.Checked = cb IsNot cbChosen)

            Assert.True(CallPrivate(frm, "ReadControlFile", strCtrl))
            Assert.Equal({cbChosen.Name}, lstBoxes.Where(Function(cb) cb.Checked).Select(Function(cb) cb.Name))
        Next
        ' Reading the control files back must not change the chosen file type away from Word.
        Assert.Equal(1, frm.Cb_Einst_Filetype.SelectedIndex)
        frm.Hide()
    End Sub

    <Fact>
    Sub CheckPassesWithEveryChosenBookmarkAndNamesMissingOne()
        Dim strDir As String = NewTemplateFolder()
        Dim strFull As String = Path.Combine(strDir, "Voll.docx")
        Dim strPart As String = Path.Combine(strDir, "Teil.docx")
        NewDocx(strFull, Marks("_H").Concat(Marks("_G")).ToArray())
        ' This template lacks only "_G_Reserve02_Name", the second guest substitute's name.
        NewDocx(strPart, Marks("_H").Concat(Marks("_G")).Where(Function(m) m <> "_G_Reserve02_Name").ToArray())
        Dim frm = ShowWordForm(strFull, 2)

        Dim checkFull = CheckTemplate(frm)
        ' CheckTemplate first runs UpdateControlData, so the changed file name is taken over
        ' before the second check.
        frm.Txt_Einst_Filename.Text = strPart
        Dim checkPart = CheckTemplate(frm)

        Assert.Empty(checkFull.Boxes)
        ' The full template passes with no box, status OK and an error count of 0.
        Assert.Equal((DialogResult.OK, 0L), (checkFull.Status.Rtc, checkFull.Status.ErrCount))
        Assert.Equal({"Gastmannschaft"}, checkPart.Boxes)
        ' The missing guest bookmark produces one box captioned "Gastmannschaft" and an error
        ' count of 1, yet the status is still OK.
        Assert.Equal((DialogResult.OK, 1L), (checkPart.Status.Rtc, checkPart.Status.ErrCount))
        frm.Hide()
    End Sub

    <Fact>
    Sub PrintFillsBothTeamsAndSpecialPasswordSavesCopy()
        Dim strTemplate As String = Path.Combine(NewTemplateFolder(), "Vorlage.docx")
        NewDocx(strTemplate, Marks("_H").Concat(Marks("_G")).ToArray())
        Dim frm = ShowWordForm(strTemplate, 2)
        ' These choices set names to first name then last name, the captain in bold and the keeper
        ' marked after the name.
        frm.Cb_Einst_Spielernamen.SelectedIndex = EnFormatName.C_CB_IDX_NAME_FIRST_SUR
        frm.Cb_Einst_MarkCaptain.SelectedIndex = EnMarkCaptain.BOLD
        frm.Cb_Einst_MarkGoalie.SelectedIndex = EnMarkGoalie.SIGN_NAME
        frm.Txt_Heim_Verein.Text = "FC Heim"
        frm.Txt_Heim_Trainer_Vorname.Text = "Hans"
        frm.Txt_Heim_Trainer_Nachname.Text = "Muster"
        ' There are two start players and one substitute. The substitute fills "_H_Reserve01", and
        ' the third start-player slot stays empty.
        AddPlayers(frm.DataGridView_Heim, Player("10", "Max", "Muster", True, blnCaptain:=True, strBirthday:="02.05.2012"),
                   Player("12", "Ben", "Bank", False), Player("1", "Tim", "Tor", True, blnKeeper:=True))
        frm.Txt_Gast_Verein.Text = "SV Gast"
        AddPlayers(frm.DataGridView_Gast, Player("9", "Gus", "Gast", True))

        ' PrintTeams sets the special password by default, so a filled copy named after the home
        ' club is saved next to the template.
        Dim print = PrintTeams(frm)

        Assert.Empty(print.Boxes)
        Dim strCopy As String = Path.Combine(Path.GetDirectoryName(strTemplate), "FC Heim.docx")
        ' The captain is bold in both number and name, the keeper's name gets " [Tw]", and the
        ' empty third player slot reads "". The names appear first name first, as chosen above.
        Assert.Equal({"FC Heim", "Hans Muster", "<b>10</b>", "<b>Max Muster</b>", "02.05.2012", "Tim Tor [Tw]", "", "12", "Ben Bank", "SV Gast", "Gus Gast"},
                     {"_H_Mannschaft", "_H_Trainer_Name", "_H_Spieler01_Nr", "_H_Spieler01_Name", "_H_Spieler01_Geb", "_H_Spieler02_Name",
                      "_H_Spieler03_Name", "_H_Reserve01_Nr", "_H_Reserve01_Name", "_G_Mannschaft", "_G_Spieler01_Name"}.Select(Function(m) ReadBookmark(strCopy, m)))
        ' The printed text is captured from the console, which PrintTeams redirects while
        ' printing.
        Assert.Contains("Max Muster", print.Printed)
        ' The template itself must stay unfilled. Only the saved copy receives the team.
        Assert.Equal("", ReadBookmark(strTemplate, "_H_Mannschaft"))
        frm.Hide()
    End Sub

    <Fact>
    Sub OneTeamCopyImportedBackWithCircledCaptainAndKeeper()
        Dim strTemplate As String = Path.Combine(NewTemplateFolder(), "Vorlage.docx")
        NewDocx(strTemplate, Marks("").ToArray())
        Dim frm = ShowWordForm(strTemplate, 1)
        ' With these marks, the captain's number is circled and the keeper sign goes after the
        ' number instead of the name.
        frm.Cb_Einst_MarkCaptain.SelectedIndex = EnMarkCaptain.CIRCLED
        frm.Cb_Einst_MarkGoalie.SelectedIndex = EnMarkGoalie.SIGN_TRICOTNR
        frm.Txt_Heim_Verein.Text = "FC Solo"
        AddPlayers(frm.DataGridView_Heim, Player("7", "Max", "Muster", True, blnCaptain:=True), Player("1", "Tim", "Tor", True, blnKeeper:=True),
                   Player("12", "Ben", "Bank", False))
        Dim strCopy As String = Path.Combine(Path.GetDirectoryName(strTemplate), "FC Solo.docx")
        Assert.Empty(PrintTeams(frm).Boxes)
        Dim objTeam As New ClsXmlMannschaft

        ' The prefix "" matches the single-team bookmarks. The Word choices come from the form's
        ' control data, so the import reads the same bookmarks that printing filled.
        Assert.True(New ClsWord().ImportTeam(strCopy, "", CType(CallPrivate(frm, "mXml"), ClsXml).Word, objTeam, frm))

        ' The printed copy holds the oval before the captain's number 7, and the number 1 followed
        ' by "[Tw]" for the keeper.
        Assert.Equal({"(o)7", "1[Tw]"}, {ReadBookmark(strCopy, "_Spieler01_Nr"), ReadBookmark(strCopy, "_Spieler02_Nr")})
        Assert.Equal("FC Solo", objTeam.Verein.Name)
        ' The import gives record ids 1 to 3 in grid order, recovers the captain and keeper from
        ' their marks, and marks the substitute as not a start player. The names are compared
        ' after trimming.
        Assert.Equal({"1 7 Muster Max True False True", "2 1 Tor Tim False True True", "3 12 Bank Ben False False False"},
                     Enumerable.Range(0, objTeam.PlayerCount).Select(Function(i) objTeam(i)).Select(Function(p) String.Join(" ", p.RecordId, p.TricotNr, p.Nachname.Trim, p.Vorname.Trim, p.IsCaptain, p.IsKeeper, p.IsStartPlayer)))
        frm.Hide()
    End Sub
End Class

''' <summary>
''' Word documents built for the tests.
''' </summary>
Module WordSupport
    ''' <summary>
    ''' A .docx with a paragraph for each bookmark: "name" is empty, "name=text" holds text, and
    ''' "name=_text_" holds it underlined.
    ''' </summary>
    Sub NewDocx(strFile As String, ParamArray marks() As String)
        ' Each entry in marks becomes one paragraph, and no marks gives an empty body, as the
        ' checkbox test uses.
        Using doc = WordprocessingDocument.Create(strFile, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
            Dim body As New W.Body()
            For i As Integer = 0 To marks.Length - 1
                ' Only the first two parts are used, so any text after a second "=" is dropped.
                Dim parts() As String = marks(i).Split("="c)
                ' The mark's index serves as the bookmark Id, which keeps the Ids unique and pairs
                ' each start with its BookmarkEnd.
                Dim para As New W.Paragraph(New W.BookmarkStart With {.Name = parts(0), .Id = CStr(i)})
                If parts.Length > 1 Then
                    ' Trim removes underscores from both ends. For example, "x=_Text_" stores
                    ' "Text".
                    Dim objRun As New W.Run(New W.Text(parts(1).Trim("_"c)))
                    ' The underline depends only on a leading underscore, so "x=_Text" is also
                    ' underlined.
                    If parts(1).StartsWith("_") Then objRun.RunProperties = New W.RunProperties(New W.Underline With {.Val = W.UnderlineValues.Single})
                    para.Append(objRun)
                End If
                para.Append(New W.BookmarkEnd With {.Id = CStr(i)})
                body.Append(para)
            Next
            ' The main part is added only after the body is complete, and the package is written
            ' when the Using block ends.
            doc.AddMainDocumentPart().Document = New W.Document(body)
        End Using
    End Sub

    ''' <summary>
    ''' A control and all controls within it.
    ''' </summary>
    Function AllControls(ctl As Control) As IEnumerable(Of Control)
        ' Each child is followed by its own descendants, depth-first. The control passed in is not
        ' included itself.
        Return ctl.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function
End Module
