' Holds the control-file path and password, loading them from and saving them to an INI file in
' the user's application-data folder under the application title. The INI file is opened lazily by
' the first read or save. When BuildIniFile returns True, the INI file is seeded with a general
' section holding a default password and an empty control-file entry.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.IO
Imports System.Environment
Imports System.Reflection.Assembly

Public Class ClsAll


    ''' <summary>
    ''' Stays Nothing until OpenIniFile runs, after which every read and save reuses the same
    ''' instance.
    ''' </summary>
    Private mIniFile As ClsIniFile = Nothing

    Private Const C_SECT_GENERAL As String = "Allgemein"
    Private Const C_ITEM_GENERAL_CTRL_FILE As String = "Steuerdatei"
    Private Const C_ITEM_GENERAL_PASSWD As String = "Kennwort"

    Dim mstrCtrlFile As String
    Public Property CtrlFile() As String
        Get
            Return mstrCtrlFile
        End Get
        Set(ByVal Value As String)
            mstrCtrlFile = Value
        End Set
    End Property

    Dim mstrPasswd As String
    Public Property Password() As String
        Get
            Return mstrPasswd
        End Get
        Set(ByVal Value As String)
            mstrPasswd = Value
        End Set
    End Property

    ''' <summary>
    ''' True only for seven characters starting with "*" and ending with "!", e.g. "*abcde!".
    ''' </summary>
    Function SpecialPassword() As Boolean
        If mstrPasswd.Length <> 7 Then
            Return False
        ElseIf LibLeft(mstrPasswd, 1) <> "*" Then
            Return False
        ElseIf LibRight(mstrPasswd, 1) <> "!" Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub OpenIniFile()
        If mIniFile Is Nothing Then

            mIniFile = New ClsIniFile("Spielerliste.ini", _
                Path.Combine(GetFolderPath(SpecialFolder.ApplicationData), My.Application.Info.Title))
            If mIniFile.BuildIniFile = True Then
                mIniFile.AddSection(C_SECT_GENERAL)
                mIniFile.AddSectionItem(C_SECT_GENERAL, C_ITEM_GENERAL_PASSWD, "0000", "")
                mIniFile.AddSectionItem(C_SECT_GENERAL, C_ITEM_GENERAL_CTRL_FILE, "", "")
            End If
        End If

    End Sub

    Sub ReadIniFile()
        OpenIniFile()

        CtrlFile = mIniFile.GetSectionItem(C_SECT_GENERAL, C_ITEM_GENERAL_CTRL_FILE, "")
        If CtrlFile.Length > 0 Then
            ' The stored path may be relative because SaveIniFile writes it through LibRelPath, so
            ' the check uses the absolute form.
            Dim strFile As String = LibAbsPath(CtrlFile)
            If Not File.Exists(strFile) Then
                MessageBox.Show("Steuerdatei " & strFile & " exisitiert nicht.", _
                                "Fehlende Steuerdatei", MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
                ' A missing file clears the path, so a later save stores an empty entry.
                CtrlFile = ""
            End If
        End If

        Password = mIniFile.GetSectionItem(C_SECT_GENERAL, C_ITEM_GENERAL_PASSWD, "")
        ' An empty stored password falls back to the same default that seeding writes.
        If Password.Length = 0 Then
            Password = "0000"
        End If

    End Sub

    Sub SaveIniFile()
        OpenIniFile()

        mIniFile.SetSectionItem(C_SECT_GENERAL, C_ITEM_GENERAL_CTRL_FILE, LibRelPath(CtrlFile), "")
        mIniFile.SetSectionItem(C_SECT_GENERAL, C_ITEM_GENERAL_PASSWD, Password, "")

    End Sub

End Class
