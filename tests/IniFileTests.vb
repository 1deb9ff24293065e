Imports Spielerliste

''' <summary>
''' Spielerliste.ini as the start reads it and Beenden writes it (ClsAll), and ClsIniFile's deletes.
''' </summary>
Public Class IniFileTests

    Private Shared Function IniFolder() As String
        NewUserFolders()
        ' The ini folder under the user's application data is created, so reading and saving find
        ' it.
        Dim strDir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Spielerliste")
        Directory.CreateDirectory(strDir)
        Return strDir
    End Function

    <Fact>
    Sub ItemsFoundByWholeKeyAfterBlankLineAndOtherKeysKeptOnSave()
        Dim strIni As String = Path.Combine(IniFolder(), "Spielerliste.ini")
        ' KennwortAlt comes before Kennwort, and a blank line lies between them. Matching on the
        ' prefix "Kennwort" alone would return 9999 instead of 1234.
        File.WriteAllText(strIni, "[Allgemein]" & vbCrLf & "KennwortAlt=9999" & vbCrLf & vbCrLf & "Kennwort=1234" & vbCrLf & "Steuerdatei=" & vbCrLf)
        Dim objAll As New ClsAll

        objAll.ReadIniFile()
        Assert.Equal("1234", objAll.Password)
        objAll.Password = "5678"
        ' Saving rewrites only Kennwort, and KennwortAlt keeps its line.
        objAll.SaveIniFile()

        Dim lstLines = File.ReadAllLines(strIni)
        Assert.Contains("KennwortAlt=9999", lstLines)
        Assert.Contains("Kennwort=5678", lstLines)
    End Sub

    <Fact>
    Sub DeletesKeepLinesBeforeFirstSectionAndKeysSharingPrefix()
        Dim strDir As String = IniFolder()
        ' Lines before the first section, and Farbe2 sharing its start with Farbe, test that the
        ' deletes touch only the named key and section.
        File.WriteAllText(Path.Combine(strDir, "t.ini"), "# Kopf" & vbCrLf & "frei=1" & vbCrLf & "[A]" & vbCrLf & "Farbe=rot" & vbCrLf &
            "Farbe2=blau" & vbCrLf & "[B]" & vbCrLf & "x=1" & vbCrLf)
        Dim objIni As New ClsIniFile("t.ini", strDir)

        Assert.True(objIni.DelSectionItem("A", "Farbe"))
        Assert.True(objIni.DelSection("B"))

        ' Lines starting with "# Letzte" are left out of the comparison, so only the kept content
        ' counts.
        Assert.Equal({"# Kopf", "frei=1", "[A]", "Farbe2=blau"}, File.ReadAllLines(Path.Combine(strDir, "t.ini")).Where(Function(l) Not l.StartsWith("# Letzte")))
    End Sub
End Class
