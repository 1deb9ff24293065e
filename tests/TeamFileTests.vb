Imports Spielerliste

''' <summary>
''' Datei > Mannschaft speichern unter / laden. The file dialogs can't be driven, so each test calls
''' what MenSaveAs_Click and MenLoad_Click do after them: UpdateTeamData and WriteFile, ReadFile and
''' ShowTeam.
''' </summary>
Public Class TeamFileTests
    Inherits GermanCultureTest

    Private Shared Function NewFile(strXml As String) As String
        ' Each file gets its own fresh user folder, so tests never read each other's team files.
        Dim strFile As String = Path.Combine(NewUserFolders(), "team.team")
        File.WriteAllText(strFile, strXml)
        Return strFile
    End Function

    ''' <summary>
    ''' This is a version 1.1 team file whose coach and helper each have one NAME element. Reading
    ''' it is expected to split "Hans Muster" into first name "Hans" and last name "Muster".
    ''' </summary>
    Private Const C_V11 As String = "<SPIELERLISTE><VERSION>1.1</VERSION><VEREIN><NAME>FC Alt</NAME></VEREIN>" &
        "<TRAINER><NAME>Hans Muster</NAME><STRASSE>Weg 1</STRASSE></TRAINER><BETREUER><NAME>Eva Meier</NAME></BETREUER>" &
        "<SPIELER><RECID>1</RECID><STAMM>True</STAMM><TRIKOTNUMMER>9</TRIKOTNUMMER><NACHNAME>Alt</NACHNAME>" &
        "<VORNAME>Ali</VORNAME><GEBURTSTAG>03.04.2011</GEBURTSTAG></SPIELER></SPIELERLISTE>"

    <Fact>
    Sub HomeTeamSavedAndLoadedIntoGuestTab()
        Dim frm = ShowMainForm()
        ' The team count is raised to 2 and its Leave handler run so that the guest tab exists to
        ' load into.
        frm.Txt_Einst_TeamCount.Text = "2"
        CallPrivate(frm, "Txt_Einst_TeamCount_Leave", frm, EventArgs.Empty)
        frm.Txt_Heim_Verein.Text = "FC Muster"
        frm.Txt_Heim_Vereinsnummer.Text = "4711"
        frm.Txt_Heim_Kategorie.Text = "D-Junioren"
        frm.Txt_Heim_Trainer_Vorname.Text = "Hans"
        frm.Txt_Heim_Trainer_Nachname.Text = "Trainer"
        frm.Txt_Heim_Trainer_PLZ.Text = "8000"
        frm.Txt_Heim_Betreuer_Nachname.Text = "Betreuer"
        frm.Txt_Heim_Betreuer_Ort.Text = "Zürich"
        AddPlayers(frm.DataGridView_Heim,
            New ClsXmlSpieler With {.IsStartPlayer = True, .IsKeeper = True, .TricotNr = "1", .Nachname = "Tor", .Vorname = "Tim", .Birthday = "02.05.2012", .IDnr = "P1", .Notes = ""},
            New ClsXmlSpieler With {.IsSubstitude = True, .IsCaptain = True, .TricotNr = "7", .Nachname = "Bär", .Vorname = "Ben", .Birthday = "", .IDnr = "", .Notes = "neu"})
        Dim strFile As String = Path.Combine(NewUserFolders(), "heim.team")

        ' UpdateTeamData copies the home tab's fields and grid into mXmlHeim, which WriteFile then
        ' saves.
        CallPrivate(frm, "UpdateTeamData", False)
        CType(CallPrivate(frm, "mXmlHeim"), ClsXmlMannschaft).WriteFile(strFile)
        ' The guest tab is selected before ShowTeam, and the test then expects the file's data in
        ' the guest fields.
        frm.SSTab.SelectedIndex = 2
        Assert.True(CType(CallPrivate(frm, "mXmlGast"), ClsXmlMannschaft).ReadFile(strFile))
        CallPrivate(frm, "ShowTeam")

        Assert.Equal({"FC Muster", "4711", "D-Junioren"}, {frm.Txt_Gast_Verein.Text, frm.Txt_Gast_Vereinsnummer.Text, frm.Txt_Gast_Kategorie.Text})
        Assert.Equal({"Hans", "Trainer", "8000"}, {frm.Txt_Gast_Trainer_Vorname.Text, frm.Txt_Gast_Trainer_Nachname.Text, frm.Txt_Gast_Trainer_PLZ.Text})
        Assert.Equal({"Betreuer", "Zürich"}, {frm.Txt_Gast_Betreuer_Nachname.Text, frm.Txt_Gast_Betreuer_Ort.Text})
        ' Each row except the new-entry row is joined with "|" so that all cells can be compared
        ' at once.
        Dim rows = frm.DataGridView_Gast.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).
            Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))).ToList()
        ' The cell order is record id, start, substitute, number, captain, keeper, last name,
        ' first name, birthday, ID and notes. Tim's row, for example, is
        ' "1|True|False|1|False|True|Tor|Tim|02.05.2012|P1|". The record ids 1 and 2 follow the
        ' order the players were added.
        Assert.Equal({"1|True|False|1|False|True|Tor|Tim|02.05.2012|P1|", "2|False|True|7|True|False|Bär|Ben|||neu"}, rows)
        frm.Hide()
    End Sub

    <Fact>
    Sub Version11FileSplitsCoachNameAndReplacesPlayers()
        Dim frm = ShowMainForm()
        ' This player, added before loading, must be gone afterwards, which shows that reading
        ' replaces the grid instead of appending to it.
        AddPlayers(frm.DataGridView_Heim, New ClsXmlSpieler With {.Nachname = "Vorher"})
        Dim strFile As String = NewFile(C_V11)

        Assert.True(CType(CallPrivate(frm, "mXmlHeim"), ClsXmlMannschaft).ReadFile(strFile))
        CallPrivate(frm, "ShowTeam")

        Assert.Equal("FC Alt", frm.Txt_Heim_Verein.Text)
        Assert.Equal({"Hans", "Muster", "Weg 1"}, {frm.Txt_Heim_Trainer_Vorname.Text, frm.Txt_Heim_Trainer_Nachname.Text, frm.Txt_Heim_Trainer_Strasse.Text})
        Assert.Equal({"Eva", "Meier"}, {frm.Txt_Heim_Betreuer_Vorname.Text, frm.Txt_Heim_Betreuer_Nachname.Text})
        Assert.Equal(2, frm.DataGridView_Heim.RowCount) ' the file's player and the new-entry row, "Vorher" is gone
        ' Columns 3, 6, 7 and 8 hold the number, last name, first name and birthday, matching the
        ' order checked in the save-and-load test.
        Assert.Equal({"9", "Alt", "Ali", "03.04.2011"}, {3, 6, 7, 8}.Select(Function(c) CStr(frm.DataGridView_Heim.Rows(0).Cells(c).Value)).ToArray())
        frm.Hide()
    End Sub

    <Fact>
    Sub FileAboveVersion20IsRefusedAndTeamKept()
        Dim team As New ClsXmlMannschaft
        Assert.True(team.ReadFile(NewFile(C_V11)))
        ' The newer copy also changes "Muster" to "Neu", so any partial read would show up in the
        ' coach's last name.
        Dim strNewer As String = NewFile(C_V11.Replace("1.1", "2.1").Replace("Muster", "Neu"))
        Dim blnRead As Boolean = True

        ' No dialog steps are given. The only modal window is the version box, which is answered
        ' OK.
        Dim lstBoxes = AnswerModals(Sub() blnRead = team.ReadFile(strNewer), DialogResult.OK)

        Assert.False(blnRead)
        Assert.Equal({"Falsche Version"}, lstBoxes)
        ' After the refused file, the team still holds the club, coach and single player read from
        ' the version 1.1 file.
        Assert.Equal({"FC Alt", "Muster"}, {team.Verein.Name, team.Trainer.Nachname})
        Assert.Equal(1, team.PlayerCount)
    End Sub
End Class
