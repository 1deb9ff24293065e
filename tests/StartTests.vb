Imports ClosedXML.Excel

Public Class StartTests
    <Fact>
    Sub StartCreatesIniAndOpensWithOneTeam()
        Dim frm = ShowMainForm()
        ' NewUserFolders points HOME and XDG_CONFIG_HOME at the temporary folder. On a Unix
        ' runtime, ApplicationData therefore resolves inside it, and the INI checked here was
        ' created by this start.
        Dim strIni As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Spielerliste", "Spielerliste.ini")
        Assert.True(File.Exists(strIni), strIni)
        Assert.Contains("Kennwort=0000", File.ReadAllText(strIni))
        Assert.Equal(2, frm.SSTab.TabCount)
        Assert.Equal("Mannschaft", frm.SSTab.TabPages(1).Text)
        ' Without a control file, the form opens on the single team tab and printing stays off.
        Assert.Equal(1, frm.SSTab.SelectedIndex)
        Assert.False(frm.CmdPrint.Enabled)
        frm.Hide()
    End Sub

    <Fact>
    Sub StartLoadsControlFileFromIniAndEnablesPrinting()
        ' NewUserFolders is called directly because the INI and control file must exist before the
        ' form is created.
        Dim strHome As String = NewUserFolders()
        Dim strTemplate As String = Path.Combine(strHome, "Vorlage.xlsx")
        Using wb As New XLWorkbook()
            ' The sheet name matches the TABELLE attribute of the control file written next.
            wb.AddWorksheet("Spielbericht")
            wb.SaveAs(strTemplate)
        End Using
        Dim strCtrl As String = Path.Combine(strHome, "start.ctrl")
        ' The control file asks for two teams with 7 players and 3 substitutes, using the .xlsx
        ' template just saved.
        File.WriteAllText(strCtrl, "<EINSTELLUNGEN><VERSION>2</VERSION><ALLGEMEIN><DATEI TYP=""XLSX"" NAME=""" & strTemplate &
            """ TABELLE=""Spielbericht"" /><KATEGORIE NAME=""E"" ALTERSPRÜFUNG=""0"" STICHTAG="""" /><MANNSCHAFTEN ANZAHL=""2"" SPIELER=""7"" RESERVE=""3"" " &
            "NAMEN_SCHREIBWEISE=""0"" SF_MARKIERUNG=""0"" TW_MARKIERUNG=""0"" /></ALLGEMEIN><EXCEL><HEIM /><GAST /></EXCEL></EINSTELLUNGEN>")
        Dim strIniDir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Spielerliste")
        Directory.CreateDirectory(strIniDir)
        ' The INI names the control file, so the program loads it while starting.
        File.WriteAllText(Path.Combine(strIniDir, "Spielerliste.ini"), "[Allgemein]" & vbCrLf & "Steuerdatei=" & strCtrl & vbCrLf & "Kennwort=0000" & vbCrLf)

        ' The form is created directly, not through ShowMainForm. ShowMainForm would call
        ' NewUserFolders and swap in empty folders, losing this INI.
        Dim frm As New Spielerliste.MainForm
        frm.Show()

        Assert.Equal({"Heim", "Gast"}, {frm.SSTab.TabPages(1).Text, frm.SSTab.TabPages(2).Text})
        Assert.Equal(1, frm.SSTab.SelectedIndex)
        Assert.Equal("7", frm.Txt_Einst_AnzSpieler.Text)
        ' Loading a control file with a readable template enables printing, unlike the bare start
        ' above.
        Assert.True(frm.CmdPrint.Enabled)
        frm.Hide()
    End Sub
End Class
