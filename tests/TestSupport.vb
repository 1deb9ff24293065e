Imports System.Runtime.CompilerServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Points the user's application-data and documents folders at a fresh temporary folder, so no
''' test touches the user's own INI, control or team files.
''' </summary>
Module TestSupport
    Function NewUserFolders() As String
        Dim strHome As String = Path.Combine(Path.GetTempPath(), "spl-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strHome)
        Environment.SetEnvironmentVariable("HOME", strHome)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(strHome, ".config"))
        Return strHome
    End Function

    ''' <summary>
    ''' A new MainForm, shown and loaded, with empty user folders.
    ''' </summary>
    Function ShowMainForm() As Spielerliste.MainForm
        NewUserFolders()
        Dim frm As New Spielerliste.MainForm
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function
End Module
