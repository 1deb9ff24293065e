Public Class StartTests
    <Fact>
    Sub StartCreatesIniAndOpensWithOneTeam()
        Dim frm = ShowMainForm()
        Dim strIni As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Spielerliste", "Spielerliste.ini")
        Assert.True(File.Exists(strIni), strIni)
        Assert.Contains("Kennwort=0000", File.ReadAllText(strIni))
        Assert.Equal(2, frm.SSTab.TabCount)
        Assert.Equal("Mannschaft", frm.SSTab.TabPages(1).Text)
        Assert.Equal(1, frm.SSTab.SelectedIndex)
        Assert.False(frm.CmdPrint.Enabled)
        frm.Hide()
    End Sub
End Class
