' Resolves, splits and joins file paths, using the folder named after the application title inside
' the user's Documents folder as the default data directory. LibAbsPath and LibRelPath convert
' between absolute paths and paths relative to that directory, and a name with no directory part
' is taken to live there. The FileInfo2 and FileInfo3 overloads rebuild a full name from a
' directory plus a file name, or from a directory plus a name and type joined by LibFilename, and
' pass it to the string versions. LibSplitFilename_2 and _3 go the other way, splitting a path
' into those structures.
Imports System.IO
Imports System.Windows.Forms
Imports System.Drawing.Printing

Module libPaths

    ''' <summary>
    ''' Returns the text before the last directory separator, e.g. "C:\App\bin" gives "C:\App". The
    ''' input must contain one.
    ''' </summary>
    Public Function LibRootDirName(ByRef strFullName As String) As String
        Dim intLastIndex As Integer

        intLastIndex = strFullName.LastIndexOf(Path.DirectorySeparatorChar)
        Return strFullName.Substring(0, intLastIndex)
    End Function

    Public Function LibDir(strFilePath As String) As String
        Dim strDirName As String
        Dim exc As ArgumentException

        ' An empty path returns "" before Path.GetDirectoryName is reached.
        If strFilePath.Length = 0 Then
            LibDir = ""
            Return LibDir
        End If
        Try
            strDirName = Path.GetDirectoryName(strFilePath)
        Catch exc
            strDirName = ""
        End Try
        Return strDirName
    End Function

    Public Function LibAbsDir(strFilePath As String) As String
        Return Path.GetFullPath(LibDir(strFilePath))
    End Function

    Public Function LibGetDocPath() As String
        Dim strRootDir As String = My.Application.Info.DirectoryPath
        ' DirectoryPath is the executable's folder, so docs sits beside it, e.g. C:\App\bin gives
        ' C:\App\docs.
        Return Path.Combine(LibRootDirName(strRootDir), "docs")
    End Function

    Public Function LibGetDefaultDataPath() As String
        Return Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), My.Application.Info.Title)
    End Function

    Public Function LibRelPath(strFilePath As String) As String
        Dim ParentPfad As String, strPath As String

        If strFilePath.Length = 0 Then
            Return strFilePath
        End If
        ParentPfad = LibGetDefaultDataPath()
        ' The trailing backslash stops a sibling such as ...\AppOld from matching the prefix
        ' ...\App, and the remainder then starts without a separator.
        If Not ParentPfad.EndsWith("\") Then ParentPfad &= "\"
        strPath = LibAbsPath(strFilePath)
        ' E.g. with data directory C:\Docs\App, "a.xml" resolves to C:\Docs\App\a.xml and returns
        ' "a.xml", and C:\Docs\App\sub\a.xml returns "sub\a.xml"; paths outside it stay absolute.
        If strPath.StartsWith(ParentPfad, StringComparison.CurrentCulture) Then
            strPath = strPath.Remove(0, ParentPfad.Length)
        End If
        If strPath = "\" Then strPath = ""
        ' If nothing is left, the bare file name of the input is returned.
        If strPath.Length > 0 Then
            Return strPath
        Else
            Return Path.GetFileName(strFilePath)
        End If
    End Function

    Public Function LibRelPath(sFileInfo As libDefinition.FileInfo2) As String
        Return LibRelPath(Path.Combine(sFileInfo.strDir, sFileInfo.strFilename))
    End Function

    Public Function LibRelPath(sFileInfo As libDefinition.FileInfo3) As String
        Return LibRelPath(Path.Combine(sFileInfo.strDir, LibFilename(sFileInfo.strFName, sFileInfo.strFType)))
    End Function

    Public Function LibAbsPath(strFilePath As String) As String
        Dim strDir = LibDir(strFilePath)
        ' A name with no directory part goes into the default data directory instead of the
        ' current one; a relative directory is still resolved against the current directory.
        If strDir.Length = 0 Then strDir = LibGetDefaultDataPath()
        Return Path.GetFullPath(Path.Combine(strDir, Path.GetFileName(strFilePath)))
    End Function

    Public Function LibAbsPath(sFileInfo As libDefinition.FileInfo2) As String
        Return LibAbsPath(Path.Combine(sFileInfo.strDir, sFileInfo.strFilename))
    End Function

    Public Function LibAbsPath(sFileInfo As libDefinition.FileInfo3) As String
        Return LibAbsPath(Path.Combine(sFileInfo.strDir, LibFilename(sFileInfo.strFName, sFileInfo.strFType)))
    End Function
    Public Function LibOutputFilename(strVerein As String, strExt As String) As String
        Return LibFilename(strVerein, strExt)
    End Function

    Public Function LibCheckDir(ByVal strDir As String) As String
        Dim strCheckDir As String = strDir

        ' An empty argument means the default data directory; the directory is created if missing,
        ' and its full path is returned.
        If strCheckDir.Length = 0 Then strCheckDir = LibGetDefaultDataPath()
        strCheckDir = Path.GetFullPath(strCheckDir)
        If Not Directory.Exists(strCheckDir) Then
            Directory.CreateDirectory(strCheckDir)
        End If
        Return strCheckDir
    End Function

    Public Function LibSplitFilename_3(strFileName As String) As libDefinition.FileInfo3
        Dim fi3 As libDefinition.FileInfo3
        Dim fi2 As libDefinition.FileInfo2

        fi2 = LibSplitFilename_2(strFileName)
        fi3.strDir = fi2.strDir
        ' GetExtension keeps the leading dot, e.g. "list.xml" gives FName "list" and FType ".xml",
        ' which LibFilename joins back without doubling the dot.
        fi3.strFName = Path.GetFileNameWithoutExtension(fi2.strFilename)
        fi3.strFType = Path.GetExtension(fi2.strFilename)
        Return fi3
    End Function

    Public Function LibSplitFilename_2(strFileName As String) As libDefinition.FileInfo2
        Dim fi2 As New libDefinition.FileInfo2

        fi2.strDir = LibDir(strFileName)
        fi2.strFilename = Path.GetFileName(strFileName)
        Return fi2
    End Function

    ''' <summary>
    ''' Joins name and type with exactly one dot: ("list","xml"), ("list.","xml") and
    ''' ("list.",".xml") all give "list.xml". An empty name returns "", an empty type the name.
    ''' </summary>
    Public Function LibFilename(strFName As String, strFType As String) As String
        Dim strFileName As String

        If strFName.Length = 0 Then
            Return ""
        End If
        strFileName = strFName
        If strFileName.EndsWith(".") Then
            If strFType.StartsWith(".") Then
                strFileName = strFileName.Substring(0, strFileName.Length - 1)
            End If
        Else
            If strFType.Length > 0 AndAlso Not strFType.StartsWith(".") Then
                strFileName = String.Concat(strFileName, ".")
            End If
        End If
        strFileName = String.Concat(strFileName, strFType)
        Return strFileName

    End Function

End Module
