' Reads and rewrites an INI-style text file, one line at a time, in the Windows-1252 code page.
' The name and folder set through the constructor or properties are joined into one path, and
' IsSetFileName checks that path before each operation, showing a message box when it fails.
' Readers scan the file and match section headers case-insensitively, skipping lines that start
' with "#". Writers copy the file line by line into a MemoryStream, changing or dropping lines on
' the way, then truncate the file and write the buffer back. They finish by appending one
' change-note line, built from LastChangeText and the current time, after removing the earlier
' one. Values can be stored encrypted: StringToMD5 and MD5ToString turn a value into Base64 text
' and back, using an AES key derived from a caller key.
Imports System.Globalization
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Public Class ClsIniFile

    ' 1252 ist die ANSI-Einstellung, die der Notepad von Windows verwendet
    ' 0 verwendet die aktuell festgelegte ANSI-Einstellung
    Private Const C_ENCODING As Integer = 1252

    ''' <summary>
    ''' Holds the file name only. The folder is kept apart in m_IniFilePath, and every file access
    ''' joins the two as m_IniFilePath &amp; m_IniFileName.
    ''' </summary>
    Private m_IniFileName As String = ""
    ''' <summary>
    ''' Once set through the constructor or the property, this always ends in "\", so it can be
    ''' joined directly with the file name.
    ''' </summary>
    Private m_IniFilePath As String = ""

    ''' <summary>
    ''' Marks the change-note line. Every writer drops existing lines that start with this text and
    ''' appends a new one, so the file keeps a single note as long as this text does not change
    ''' between writes.
    ''' </summary>
    Private m_LastChangeText As String = "# Letzte Aenderung am: "

    ''' <summary>
    ''' Caption and message texts for the error dialogs. The file path is shown in upper case after
    ''' the message.
    ''' </summary>
    Private ReadOnly m_Err As String = "Fehler..."
    Private ReadOnly m_ErrFileNotFound As String = "Datei nicht gefunden:"
    Private ReadOnly m_ErrWriteError As String = "In Datei kann nicht geschrieben werden." & vbLf &
                                                 "Datei von anderen Nutzer/Programm gesperrt?"
    Private ReadOnly m_ErrReadError As String = "Aus Datei kann nicht gelesen werden." & vbLf &
                                                "Datei von anderen Nutzer/Programm gesperrt?"
    Private ReadOnly m_ErrPropertysFailed As String = "Name oder Pfad der INI-Datei wurde nicht angegeben."

#Region "ScopeClass"

    ''' <summary>
    ''' Leaves the name and path empty. Until both are set through the properties, IsSetFileName
    ''' fails and every file operation returns its failure value.
    ''' </summary>
    Public Sub New()
        m_IniFileName = ""
        m_IniFilePath = ""
    End Sub

    ''' <summary>
    ''' Both arguments must be non-null. A path without a trailing backslash gets one, so "C:\Daten"
    ''' is stored as "C:\Daten\".
    ''' </summary>
    Public Sub New(IniFileName As String, IniFilePath As String)
        If IniFileName Is Nothing Then Throw New ArgumentNullException(NameOf(IniFileName))
        If IniFilePath Is Nothing Then Throw New ArgumentNullException(NameOf(IniFilePath))

        m_IniFileName = IniFileName
        ' The check looks only for a backslash. A path ending in "/" still gets "\" appended.
        If IniFilePath.EndsWith("\", StringComparison.CurrentCulture) Then
            m_IniFilePath = IniFilePath
        Else
            m_IniFilePath = IniFilePath & "\"
        End If
    End Sub

    ''' <summary>
    ''' Setting Nothing throws. An empty name is accepted here, but IsSetFileName then rejects it.
    ''' </summary>
    Public Property IniFileName As String
        Set(value As String)
            If value Is Nothing Then Throw New ArgumentNullException(NameOf(value))
            m_IniFileName = value
        End Set
        Get
            Return m_IniFileName
        End Get
    End Property

    ''' <summary>
    ''' Setting Nothing throws. An empty string becomes "\", which is not empty, so IsSetFileName's
    ''' path check then passes.
    ''' </summary>
    Public Property IniFilePath As String
        Set(value As String)
            If value Is Nothing Then Throw New ArgumentNullException(NameOf(value))

            ' Same normalisation as in the constructor, so later path joins never need to insert a
            ' separator.
            If value.EndsWith("\", StringComparison.CurrentCulture) Then
                m_IniFilePath = value
            Else
                m_IniFilePath = value & "\"
            End If
        End Set
        Get
            Return m_IniFilePath
        End Get
    End Property

    ''' <summary>
    ''' The note text is forced to start with "#", so the readers treat the note line as a comment
    ''' and skip it. If this text changes, note lines written under the old text no longer match the
    ''' writers' filter and stay in the file.
    ''' </summary>
    Public Property LastChangeText As String
        Set(value As String)
            If value Is Nothing Then Throw New ArgumentNullException(NameOf(value))

            ' "Stand: " becomes "#Stand: ", while "# Stand: " is kept as given.
            If value.StartsWith("#", StringComparison.CurrentCulture) Then
                m_LastChangeText = value
            Else
                m_LastChangeText = "#" & value
            End If
        End Set
        Get
            Return m_LastChangeText
        End Get
    End Property

#End Region

#Region "IniSections"

    ''' <summary>
    ''' Lese alle Einträge einer INI-Section
    ''' </summary>
    ''' <param name="SectionName"></param>
    ''' <returns>
    ''' Key of IniSeetionItems (Key, Value)
    ''' </returns>
    ''' <remarks>Falls bereits ein Key identisch vorhanden ist, wird der Eintrag anschliessend ignoriert.</remarks>
    Public Function GetColSectionComplete(SectionName As String) As Dictionary(Of String, String)
        ' Collects every line of one section into a dictionary: the text before the first "=" is
        ' the key and the text after it is the value. A line with no "=" becomes a key with an
        ' empty value. The result is Nothing when the name or path is not set, the file is
        ' missing, or reading fails with an IOException.
        If SectionName Is Nothing Then Throw New ArgumentNullException(NameOf(SectionName))

        'zum Abspeichern der gefundenen INI-Daten
        Dim colIniValues As Dictionary(Of String, String)
        ' True from the matching header line until the next line that starts with "[".
        Dim blnFoundSection As Boolean

        colIniValues = New Dictionary(Of String, String)()

        Try
            If Not IsSetFileName() Then
                GetColSectionComplete = Nothing
                Exit Function
            End If

            Dim AktString As String
            Dim sSection As String

            ' FileShare.Read lets other readers open the file at the same time, but not writers.
            Dim fsInifile As New FileStream(m_IniFilePath & m_IniFileName, FileMode.Open, FileAccess.Read, FileShare.Read)
            Dim srInifile As New StreamReader(fsInifile, Encoding.GetEncoding(C_ENCODING))
            ' Peek returns -1 at the end of the stream, so an empty file yields an empty
            ' dictionary.
            Do While srInifile.Peek <> -1
                'Datei bis zum Ende durchgehen und auf das Auftreten der Teilzeichenkette SectionName achten
                AktString = srInifile.ReadLine
                ' Only a "#" in the very first column marks a comment. A line with leading blanks
                ' before "#" is trimmed and handled as data.
                If Not AktString.StartsWith("#", StringComparison.CurrentCulture) Then
                    ' Das ist keine Comment-Zeile
                    AktString = AktString.Trim()
                    sSection = AktString
                    AktString = AktString.ToUpper(CultureInfo.CurrentCulture)
                    ' This is a prefix test on the upper-cased line. For SectionName "Farbe", a
                    ' line "[farbe] ; note" matches, but "[Farben]" does not.
                    If AktString.StartsWith("[" & SectionName.ToUpper(CultureInfo.CurrentCulture) & "]", StringComparison.CurrentCulture) Then
                        blnFoundSection = True
                    Else
                        ' Holen des ersten Zeichens; wenn [ dann fertig
                        If AktString.Length > 0 Then
                            ' Any other header ends the section. A repeated header with the same
                            ' name starts collecting again, and keys already present are not
                            ' replaced.
                            If AktString.Substring(0, 1) = "[" And blnFoundSection Then
                                blnFoundSection = False
                            End If
                        End If
                    End If

                    If blnFoundSection Then
                        If Not AktString.StartsWith("[", StringComparison.CurrentCulture) Then
                            Dim sSchluessel As String
                            Dim sWert As String
                            ' Key and value are cut from the trimmed original-case line, and only
                            ' the whole line was trimmed. "Farbe = rot" therefore gives the key
                            ' "Farbe " and the value " rot". An empty line inside the section
                            ' gives an empty key with an empty value.
                            If AktString.IndexOf("=", StringComparison.CurrentCulture) >= 0 Then
                                sSchluessel = sSection.Substring(0, sSection.IndexOf("=", StringComparison.CurrentCulture))
                                sWert = sSection.Substring(sSection.IndexOf("=", StringComparison.CurrentCulture) + 1)
                            Else
                                sSchluessel = sSection
                                sWert = ""
                            End If

                            ' Keys are compared with the dictionary's default case-sensitive
                            ' comparer, so "Farbe" and "FARBE" can both appear.
                            If Not colIniValues.ContainsKey(sSchluessel) Then
                                colIniValues.Add(sSchluessel, sWert)
                            End If
                        End If
                    End If
                End If
            Loop
            srInifile.Close()
            fsInifile.Close()

            ' The streams are closed before returning, which releases the file for the writers,
            ' since they open it with FileShare.None.
            Return colIniValues

        Catch ex As IOException
            ' Only IOException is handled. The dialog shows the message, padded to 90 characters,
            ' then the path and the failing method.
            MessageBox.Show(m_ErrReadError.PadRight(90) & vbLf &
                            "[ " & m_IniFilePath.ToUpper(CultureInfo.CurrentCulture) & m_IniFileName.ToUpper(CultureInfo.CurrentCulture) & " ]" & vbLf & vbLf &
                            "[" & ex.TargetSite.ToString & "] " & ex.Message, m_Err, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Nothing is the failure result, as for a missing file, so callers must check for
            ' Nothing before using the dictionary.
            GetColSectionComplete = Nothing
        End Try
    End Function

    Public Function GetSectionItem(SectionName As String, ItemName As String, Optional sSchluessel As String = "") As String
        ' Returns the value of ItemName in SectionName. When sSchluessel is given, the stored text
        ' is decrypted with MD5ToString. It returns "" when the item is not found, the file cannot
        ' be used, or an IOException occurs. Other exceptions, such as a FormatException from a
        ' stored value that is not Base64, reach the caller.
        If SectionName Is Nothing Then Throw New ArgumentNullException(NameOf(SectionName))
        If ItemName Is Nothing Then Throw New ArgumentNullException(NameOf(ItemName))

        Try
            If Not IsSetFileName() Then
                GetSectionItem = ""
                Exit Function
            End If

            Dim sSection As String
            Dim sItem As String
            Dim blnFoundSection As Boolean

            ' The file is opened for shared reading. Unlike SetSectionItem, ItemName is not
            ' trimmed before the comparison below.
            Dim fsInifile As New FileStream(m_IniFilePath & m_IniFileName, FileMode.Open, FileAccess.Read, FileShare.Read)
            Dim srInifile As New StreamReader(fsInifile, Encoding.GetEncoding(C_ENCODING))
            Do While srInifile.Peek <> -1
                'Datei bis zum Ende durchgehen und auf das Auftreten der Teilzeichenkette SectionName achten
                sSection = srInifile.ReadLine
                ' Lines starting with "#" are skipped, including the change note the writers
                ' append.
                If Not sSection.StartsWith("#", StringComparison.CurrentCulture) Then
                    ' Das ist keine Comment-Zeile
                    sSection = sSection.Trim()
                    sItem = sSection
                    sItem = sItem.ToUpper(CultureInfo.CurrentCulture)
                    If sItem.StartsWith("[" & SectionName.ToUpper(CultureInfo.CurrentCulture) & "]", StringComparison.CurrentCulture) Then
                        blnFoundSection = True
                    Else
                        ' Holen des ersten Zeichens; wenn [ dann fertig
                        ' As in the other readers, an empty line does not end the section.
                        If Not String.IsNullOrEmpty(sItem) Then
                            If sItem.Substring(0, 1) = "[" And blnFoundSection Then
                                blnFoundSection = False
                            End If
                        End If
                    End If

                    If blnFoundSection Then
                        ' The first line in the section whose key, the upper-cased text before
                        ' the first "=", is ItemName is taken; a longer key that shares the
                        ' prefix does not match.
                        If sItem.Split("="c)(0) = ItemName.ToUpper(CultureInfo.CurrentCulture) Then
                            If String.IsNullOrEmpty(sSchluessel) Then
                                ' The start index comes from the upper-cased copy and the text
                                ' from the original. For "Farbe=Rot" the result is "Rot". A
                                ' matching line without "=" gives IndexOf -1, so the start is 0
                                ' and the whole line is returned.
                                sItem = sSection.Substring(sItem.IndexOf("=", StringComparison.CurrentCulture) + 1)
                            Else
                                ' The value is expected to be Base64 text written by StringToMD5
                                ' with the same sSchluessel.
                                sItem = MD5ToString(sSection.Substring(sItem.IndexOf("=", StringComparison.CurrentCulture) + 1),
                                                    sSchluessel)
                            End If

                            ' The file is closed on this early return as well as after the loop.
                            srInifile.Close()
                            fsInifile.Close()

                            Return sItem
                        End If
                    End If
                End If
            Loop

            ' The end of the file was reached without a match, so the empty string is returned.
            sItem = ""

            srInifile.Close()
            fsInifile.Close()

            GetSectionItem = sItem

        Catch ex As IOException
            ' An IOException during reading is reported in a dialog and turned into "".
            MessageBox.Show(m_ErrReadError.PadRight(90) & vbLf &
                            "[ " & m_IniFilePath.ToUpper(CultureInfo.CurrentCulture) & m_IniFileName.ToUpper(CultureInfo.CurrentCulture) & " ]" & vbLf & vbLf &
                            "[" & ex.TargetSite.ToString & "] " & ex.Message, m_Err, MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetSectionItem = ""
        End Try
    End Function

    Public Function GetIniLine(LineNumber As Integer, NurItemWert As Boolean) As String
        ' Gibt zu einer Zeilennummer den [Section] Name einschließlich [] oder
        ' den Schlüssel mit dem Wert aus
        Dim KeyLineNumber As Integer = 0
        ' Starts empty, so an empty file, or a failed open, returns "".
        Dim sSection As String = ""

        Try
            If Not IsSetFileName() Then
                GetIniLine = ""
                Exit Function
            End If

            Dim fsInifile As New FileStream(m_IniFilePath & m_IniFileName, FileMode.Open, FileAccess.Read, FileShare.Read)
            Dim srInifile As New StreamReader(fsInifile, Encoding.GetEncoding(C_ENCODING))
            ' KeyLineNumber counts every physical line from 1, including comments and blank lines.
            Do While srInifile.Peek <> -1
                'Datei bis zum Ende durchgehen
                KeyLineNumber = KeyLineNumber + 1
                If NurItemWert Then
                    sSection = srInifile.ReadLine
                    ' Cuts off everything up to the first "=". "Farbe=rot" gives "rot", while
                    ' "[Allgemein]" and "# Notiz" have no "=", so IndexOf returns -1 and the line
                    ' is returned whole.
                    sSection =
                        sSection.Substring(sSection.IndexOf("=", StringComparison.CurrentCulture) + 1)
                Else
                    sSection = srInifile.ReadLine
                End If

                ' The loop stops once the counter reaches LineNumber. A LineNumber of 0 or less
                ' returns the first line, and a number past the end returns the last line read.
                If KeyLineNumber >= LineNumber Then
                    Exit Do
                End If
            Loop
            srInifile.Close()
            fsInifile.Close()

            ' Returns the raw line, untrimmed and in its original case.
            Return sSection

        Catch ex As IOException
            MessageBox.Show(m_ErrReadError.PadRight(90) & vbLf &
                            "[ " & m_IniFilePath.ToUpper(CultureInfo.CurrentCulture) & m_IniFileName.ToUpper(CultureInfo.CurrentCulture) & " ]" & vbLf & vbLf &
                            "[" & ex.TargetSite.ToString & "] " & ex.Message, m_Err, MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetIniLine = ""
        End Try
    End Function

    ''' <summary>
    ''' Kompletten Eintrag bearbeiten, speichern, hinzufügen bzw. Sektion bearbeiten
    ''' </summary>
    ''' <param name="SectionName">Gruppenname</param>
    ''' <param name="ItemName">Schlüssel/Itemname</param>
    ''' <param name="ItemValue">Value</param>
    ''' <param name="sSchluessel">Falls Key benötigt wird zum Encrypt beim Abspeichern</param>
    ''' <returns>0 = Changed
    ''' <para >1 = NOT Changed</para>
    ''' <para >2 = ERROR</para>
    ''' </returns>
    Public Function SetSectionItem(SectionName As String, ItemName As String, ItemValue As String, Optional sSchluessel As String = "") As Integer
        ' Replaces the value of ItemName in SectionName, with ItemValue encrypted when sSchluessel
        ' is given, and rewrites the whole file. It returns 0 if at least one line was replaced, 1
        ' if no matching item was found (the file is still rewritten with a new change note), and
        ' 2 if the file cannot be used or an IOException occurs.
        If SectionName Is Nothing Then Throw New ArgumentNullException(NameOf(SectionName))
        If ItemName Is Nothing Then Throw New ArgumentNullException(NameOf(ItemName))
        If ItemValue Is Nothing Then Throw New ArgumentNullException(NameOf(ItemValue))

        Dim sLine As String
        Dim sNewEntry As String = ""
        Dim blnFoundSection As Boolean
        ' Lines starting with this text are the earlier change notes. They are left out of the
        ' copy because a new note is appended at the end.
        Dim sOldLine As String = m_LastChangeText
        ' Stays 1 unless a matching key line is found.
        Dim iReturn As Integer = 1

        Try
            If Not IsSetFileName() Then
                SetSectionItem = 2
                Exit Function
            End If

            ' The whole new content is built in memory first, because the file has to be closed
            ' before it can be reopened with FileMode.Truncate.
            Dim msMemStream As New MemoryStream()
            Dim swMemStream As New StreamWriter(msMemStream, Encoding.GetEncoding(C_ENCODING))

            ' FileShare.None keeps other programs from opening the file while it is copied. A lock
            ' held by another program shows up as an IOException and the result 2.
            Dim fsInifile As New FileStream(m_IniFilePath & m_IniFileName, FileMode.Open, FileAccess.Read, FileShare.None)
            Dim srInifile As New StreamReader(fsInifile, Encoding.GetEncoding(C_ENCODING))
            'In die neue Datei lesend einfügen
            Do While srInifile.Peek <> -1
                'Datei bis zum Ende durchgehen
                Dim WriteLine As Boolean = True
                'zeilenweise lesen
                sLine = srInifile.ReadLine
                ' Non-comment lines are written back trimmed, so indentation of keys and headers
                ' is lost on every rewrite. Comment lines are copied unchanged.
                If Not sLine.StartsWith("#", StringComparison.CurrentCulture) Then
                    ' Das ist keine Comment-Zeile
                    sLine = sLine.Trim()
                    sNewEntry = sLine
                    sLine = sLine.ToUpper(CultureInfo.CurrentCulture)
                    ' Uses the same header prefix test as the readers, so a later header with the
                    ' same name turns replacing on again.
                    If sLine.StartsWith("[" & SectionName.ToUpper(CultureInfo.CurrentCulture) & "]", StringComparison.CurrentCulture) Then
                        blnFoundSection = True
                    Else
                        ' Only lines starting with "[" end the section. Blank lines and comments
                        ' inside it do not.
                        If sLine.StartsWith("[", StringComparison.CurrentCulture) And blnFoundSection Then
                            blnFoundSection = False
                        End If
                    End If
                    If blnFoundSection Then
                        ' Matching is by the upper-cased key before the first "=", so "Farbe"
                        ' does not match "Farbe2=...". A missing item is not added here.
                        If sLine.Split("="c)(0) = ItemName.Trim().ToUpper(CultureInfo.CurrentCulture) Then
                            ' Name and value are trimmed before writing, so " Farbe " with " rot "
                            ' is stored as "Farbe=rot". Every matching line in the section is
                            ' rewritten, not only the first.
                            If String.IsNullOrEmpty(sSchluessel) Then
                                sNewEntry = ItemName.Trim() & "=" & ItemValue.Trim()
                            Else
                                ' StringToMD5 uses a new random IV on each call, so saving the
                                ' same value again produces different text.
                                sNewEntry = ItemName.Trim() & "=" & StringToMD5(ItemValue.Trim(), sSchluessel)
                            End If
                            iReturn = 0
                        End If
                    End If
                Else
                    ' Die letzte Zeile war eine Comment-Zeile
                    sNewEntry = sLine
                    ' Only comment lines can be change notes, because sOldLine always starts with
                    ' "#".
                    If sLine.StartsWith(sOldLine, StringComparison.CurrentCulture) Then
                        WriteLine = False
                    End If
                End If
                If WriteLine Then
                    swMemStream.WriteLine(sNewEntry)
                    swMemStream.Flush()
                End If
            Loop
            ' Both handles are closed here. Opening the file again with FileShare.None while they
            ' were still open would fail.
            srInifile.Close()
            fsInifile.Close()

            'erstellen der eigentlichen Inifile zum abspeichern
            msMemStream.Position = 0
            Dim srMemStream As New StreamReader(msMemStream, Encoding.GetEncoding(C_ENCODING))
            ' FileMode.Truncate empties the existing file and needs it to exist. The memory buffer
            ' is then copied back line by line.
            Dim fsFileStream As New FileStream(m_IniFilePath & m_IniFileName, FileMode.Truncate, FileAccess.Write, FileShare.None)
            Dim swInifile As New StreamWriter(fsFileStream, Encoding.GetEncoding(C_ENCODING))
            Do While srMemStream.Peek <> -1
                swInifile.WriteLine(srMemStream.ReadLine)
            Loop
            ' The new note goes last: LastChangeText, two spaces, then the current time formatted
            ' by Format with the current culture.
            swInifile.WriteLine(sOldLine & "  " & Format(Now(), "dd/MMMM yyyy HH:mm"))
            swMemStream.Close()
            srMemStream.Close()
            msMemStream.Close()
            swInifile.Close()
            fsFileStream.Close()

            ' Returns 0 or 1. Exceptions other than IOException leave the method without the file
            ' being rewritten.
            Return iReturn

        Catch ex As IOException
            MessageBox.Show(m_ErrWriteError.PadRight(90) & vbLf &
                            "[ " & m_IniFilePath.ToUpper(CultureInfo.CurrentCulture) & m_IniFileName.ToUpper(CultureInfo.CurrentCulture) & " ]" & vbLf & vbLf &
                            "[" & ex.TargetSite.ToString & "] " & ex.Message, m_Err, MessageBoxButtons.OK, MessageBoxIcon.Error)
            SetSectionItem = 2
        End Try
    End Function

    ''' <summary>
    ''' Section hinzufügen
    ''' </summary>
    ''' <param name="SectionName">Sektion name</param>
    ''' <returns>True = success
    ''' <para>False = error</para>
    ''' </returns>
    Public Function AddSection(SectionName As String) As Boolean
        ' Appends "[SectionName]" at the end of the file, just before the new change note, if no
        ' header with that name exists yet. It returns True only when the header was added, so an
        ' existing section gives False, the same as an error.
        Dim sLine As String
        Dim sNewEntry As String
        Dim blnWriteLine As Boolean
        Dim blnFoundSection As Boolean
        ' Becomes True only when the header is actually written.
        Dim blnAddedSection As Boolean
        Dim sOldLine As String

        ' The file check runs before the null check on SectionName, so with no file set a Nothing
        ' argument returns False instead of throwing.
        If Not IsSetFileName() Then
            AddSection = False
            Exit Function
        End If

        sNewEntry = ""
        sOldLine = m_LastChangeText

        ' The argument check comes after IsSetFileName, which may already have shown its dialog.
        If SectionName Is Nothing Then Throw New ArgumentNullException(NameOf(SectionName))

        Try
            Dim msMemStream As New MemoryStream()
            Dim swMemStream As New StreamWriter(msMemStream, Encoding.GetEncoding(C_ENCODING))

            Dim fsInifile As New FileStream(m_IniFilePath & m_IniFileName, FileMode.Open, FileAccess.Read, FileShare.None)
            Dim srInifile As New StreamReader(fsInifile, Encoding.GetEncoding(C_ENCODING))
            'In die neue Datei lesend einfügen
            Do While srInifile.Peek <> -1
                'Datei bis zum Ende durchgehen
                blnWriteLine = True
                'zeilenweise lesen
                sLine = srInifile.ReadLine
                If Not sLine.StartsWith("#", StringComparison.CurrentCulture) Then
                    ' Das ist keine Comment-Zeile
                    sLine = sLine.Trim()
                    sNewEntry = sLine
                    sLine = sLine.ToUpper(CultureInfo.CurrentCulture)
                    ' Once set, this flag is never cleared, because only the existence of the
                    ' header matters here.
                    If sLine.StartsWith("[" & SectionName.ToUpper(CultureInfo.CurrentCulture) & "]", StringComparison.CurrentCulture) Then
                        blnFoundSection = True
                    End If
                Else
                    ' Die letzte Zeile war eine Comment-Zeile
                    sNewEntry = sLine
                    ' The earlier change note is dropped, just as in the other writers.
                    If sLine.StartsWith(sOldLine, StringComparison.CurrentCulture) Then
                        blnWriteLine = False
                    End If
                End If
                If blnWriteLine Then
                    swMemStream.WriteLine(sNewEntry)
                    swMemStream.Flush()
                End If
            Loop
            srInifile.Close()
            fsInifile.Close()
            'erstellen der eigentlichen Inifile zum abspeichern
            msMemStream.Position = 0
            Dim srMemStream As New StreamReader(msMemStream, Encoding.GetEncoding(C_ENCODING))
            Dim fsFileStream As New FileStream(m_IniFilePath & m_IniFileName, FileMode.Truncate, FileAccess.Write, FileShare.None)
            Dim swInifile As New StreamWriter(fsFileStream, Encoding.GetEncoding(C_ENCODING))
            Do While srMemStream.Peek <> -1
                swInifile.WriteLine(srMemStream.ReadLine)
            Loop
            ' The header is written with the caller's spelling, not upper-cased. Repeated calls
            ' with "Farbe" and "FARBE" add only one header, because the check ignores case.
            If Not blnFoundSection Then
                swInifile.WriteLine("[" & SectionName & "]")
                blnAddedSection = True
            End If
            swInifile.WriteLine(sOldLine & "  " & Format(Now(), "dd/MMMM yyyy HH:mm"))
            swMemStream.Close()
            srMemStream.Close()
            msMemStream.Close()
            swInifile.Close()
            fsFileStream.Close()

            ' The file has been rewritten, with lines trimmed and a new change note, even when the
            ' result is False.
            Return blnAddedSection

        Catch ex As IOException
            MessageBox.Show(m_ErrWriteError.PadRight(90) & vbLf &
                          "[ " & m_IniFilePath.ToUpper(CultureInfo.CurrentCulture) & m_IniFileName.ToUpper(CultureInfo.CurrentCulture) & " ]" & vbLf & vbLf &
                          "[" & ex.TargetSite.ToString & "] " & ex.Message, m_Err, MessageBoxButtons.OK, MessageBoxIcon.Error)
            AddSection = False
        End Try
    End Function

    ''' <summary>
    ''' Section löschen incl. aller Schlüssel
    ''' </summary>
    ''' <param name="SectionName">The name of the section to delete</param>
    ''' <returns>True = success
    ''' <para >False = error</para>
    ''' </returns>
    Public Function DelSection(SectionName As String) As Boolean
        ' Removes the header of SectionName and every line after it up to the next header, then
        ' rewrites the file. It returns True if the section was found, and False if it was not
        ' found or writing failed.
        Dim sLine As String
        Dim sNewEntry As String
        ' Lines before the first header are kept.
        Dim blnWriteLine As Boolean = True
        ' Used only for the return value.
        Dim blnFoundSection As Boolean
        Dim sOldLine As String

        If Not IsSetFileName() Then
            DelSection = False
            Exit Function
        End If

        sNewEntry = ""
        sOldLine = m_LastChangeText

        If SectionName Is Nothing Then Throw New ArgumentNullException(NameOf(SectionName))

        Try
            Dim msMemStream As New MemoryStream()
            Dim swMemStream As New StreamWriter(msMemStream, Encoding.GetEncoding(C_ENCODING))

            Dim fsInifile As New FileStream(m_IniFilePath & m_IniFileName, FileMode.Open, FileAccess.Read, FileShare.None)
            Dim srInifile As New StreamReader(fsInifile, Encoding.GetEncoding(C_ENCODING))
            'In die neue Datei lesend einfügen
            Do While srInifile.Peek <> -1
                'Datei bis zum Ende durchgehen
                'zeilenweise lesen
                sLine = srInifile.ReadLine
                If Not sLine.StartsWith("#", StringComparison.CurrentCulture) Then
                    ' Das ist keine Comment-Zeile
                    sLine = sLine.Trim()
                    sNewEntry = sLine
                    sLine = sLine.ToUpper(CultureInfo.CurrentCulture)
                    ' Dropping starts at the header itself, so the "[Name]" line is removed as
                    ' well.
                    If sLine.StartsWith("[" & SectionName.ToUpper(CultureInfo.CurrentCulture) & "]", StringComparison.CurrentCulture) Then
                        blnWriteLine = False
                        blnFoundSection = True
                    Else
                        ' The next header, of any other section, switches copying back on and is
                        ' written itself.
                        If sLine.StartsWith("[", StringComparison.CurrentCulture) And Not blnWriteLine Then
                            blnWriteLine = True
                        End If
                    End If
                Else
                    ' Die letzte Zeile war eine Comment-Zeile
                    sNewEntry = sLine
                    ' blnWriteLine is not reset per line. Once False, after the header or a change
                    ' note, it stays False until a line starting with "[" is read, so comments
                    ' inside the removed section are dropped as well. Every writer here appends
                    ' the change note as the last line.
                    If sLine.StartsWith(sOldLine, StringComparison.CurrentCulture) Then
                        blnWriteLine = False
                    End If
                End If
                If blnWriteLine Then
                    swMemStream.WriteLine(sNewEntry)
                    swMemStream.Flush()
                End If
            Loop
            srInifile.Close()
            fsInifile.Close()
            'erstellen der eigentlichen Inifile zum abspeichern
            msMemStream.Position = 0
            Dim srMemStream As New StreamReader(msMemStream, Encoding.GetEncoding(C_ENCODING))
            Dim fsFileStream As New FileStream(m_IniFilePath & m_IniFileName, FileMode.Truncate, FileAccess.Write, FileShare.None)
            Dim swInifile As New StreamWriter(fsFileStream, Encoding.GetEncoding(C_ENCODING))
            Do While srMemStream.Peek <> -1
                swInifile.WriteLine(srMemStream.ReadLine)
            Loop
            swInifile.WriteLine(sOldLine & "  " & Format(Now(), "dd/MMMM yyyy HH:mm"))
            swMemStream.Close()
            srMemStream.Close()
            msMemStream.Close()
            swInifile.Close()
            fsFileStream.Close()

            ' True if at least one header matched. Repeated sections with the same name are all
            ' removed.
            Return blnFoundSection

        Catch ex As IOException
            MessageBox.Show(m_ErrWriteError.PadRight(90) & vbLf &
                          "[ " & m_IniFilePath.ToUpper(CultureInfo.CurrentCulture) & m_IniFileName.ToUpper(CultureInfo.CurrentCulture) & " ]" & vbLf & vbLf &
                          "[" & ex.TargetSite.ToString & "] " & ex.Message, m_Err, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DelSection = False
        End Try
    End Function

    ''' <summary>
    ''' Einen Schlüssel einer Section löschen
    ''' </summary>
    ''' <param name="SectionName">Name der Section</param>
    ''' <param name="ItemName">Name des Schlüssels</param>
    ''' <returns>True = success
    ''' <para >False = error</para>
    ''' </returns>
    Public Function DelSectionItem(SectionName As String, ItemName As String) As Boolean
        ' Removes every key line named ItemName from SectionName and rewrites the file. It returns
        ' True only if something was removed, and False if nothing matched, the file cannot be
        ' used, or an IOException occurs.
        Dim sLine As String
        Dim sNewEntry As String
        ' Despite its name, True means the current line is copied and False means it is dropped.
        Dim blnDelEntry As Boolean
        Dim blnFoundSection As Boolean
        Dim blnDeletedSectionItem As Boolean
        Dim sOldLine As String

        ' As in AddSection, the file check comes before the null checks on the arguments.
        If Not IsSetFileName() Then
            DelSectionItem = False
            Exit Function
        End If

        sNewEntry = ""
        sOldLine = m_LastChangeText

        If SectionName Is Nothing Then Throw New ArgumentNullException(NameOf(SectionName))
        If ItemName Is Nothing Then Throw New ArgumentNullException(NameOf(ItemName))

        Try
            Dim msMemStream As New MemoryStream()
            Dim swMemStream As New StreamWriter(msMemStream, Encoding.GetEncoding(C_ENCODING))

            Dim fsInifile As New FileStream(m_IniFilePath & m_IniFileName, FileMode.Open, FileAccess.Read, FileShare.None)
            Dim srInifile As New StreamReader(fsInifile, Encoding.GetEncoding(C_ENCODING))
            'In die neue Datei lesend einfügen
            Do While srInifile.Peek <> -1
                'Datei bis zum Ende durchgehen
                blnDelEntry = True
                'zeilenweise lesen
                sLine = srInifile.ReadLine
                ' Comment lines are never removed, except the old change note, so a commented-out
                ' key such as "#Farbe=rot" stays.
                If Not sLine.StartsWith("#", StringComparison.CurrentCulture) Then
                    ' Das ist keine Comment-Zeile
                    sLine = sLine.Trim()
                    sNewEntry = sLine
                    sLine = sLine.ToUpper(CultureInfo.CurrentCulture)
                    If sLine.StartsWith("[" & SectionName.ToUpper(CultureInfo.CurrentCulture) & "]", StringComparison.CurrentCulture) Then
                        blnFoundSection = True
                    Else
                        If sLine.StartsWith("[", StringComparison.CurrentCulture) And blnFoundSection Then
                            blnFoundSection = False
                        End If
                    End If
                    If blnFoundSection Then
                        ' Every line in the section whose key before the first "=" is ItemName
                        ' is removed, not only the first one.
                        If sLine.Split("="c)(0) = ItemName.ToUpper(CultureInfo.CurrentCulture) Then
                            blnDelEntry = False
                            blnDeletedSectionItem = True
                        End If
                    End If
                Else
                    ' Die letzte Zeile war eine Comment-Zeile
                    sNewEntry = sLine
                    ' The earlier change note is dropped before the new one is appended.
                    If sLine.StartsWith(sOldLine, StringComparison.CurrentCulture) Then
                        blnDelEntry = False
                    End If
                End If
                If blnDelEntry Then
                    swMemStream.WriteLine(sNewEntry)
                    swMemStream.Flush()
                End If
            Loop
            srInifile.Close()
            fsInifile.Close()
            'erstellen der eigentlichen Inifile zum abspeichern
            msMemStream.Position = 0
            Dim srMemStream As New StreamReader(msMemStream, Encoding.GetEncoding(C_ENCODING))
            Dim fsFileStream As New FileStream(m_IniFilePath & m_IniFileName, FileMode.Truncate, FileAccess.Write, FileShare.None)
            Dim swInifile As New StreamWriter(fsFileStream, Encoding.GetEncoding(C_ENCODING))
            Do While srMemStream.Peek <> -1
                swInifile.WriteLine(srMemStream.ReadLine)
            Loop
            swInifile.WriteLine(sOldLine & "  " & Format(Now(), "dd/MMMM yyyy HH:mm"))
            swMemStream.Close()
            srMemStream.Close()
            msMemStream.Close()
            swInifile.Close()
            fsFileStream.Close()

            ' The rewrite happens even when no key matched, so the file still gets a new change
            ' note.
            Return blnDeletedSectionItem

        Catch ex As IOException
            MessageBox.Show(m_ErrWriteError.PadRight(90) & vbLf &
                          "[ " & m_IniFilePath.ToUpper(CultureInfo.CurrentCulture) & m_IniFileName.ToUpper(CultureInfo.CurrentCulture) & " ]" & vbLf & vbLf &
                          "[" & ex.TargetSite.ToString & "] " & ex.Message, m_Err, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DelSectionItem = False
        End Try
    End Function

#End Region

#Region "Allgemein"

    ''' <summary>
    ''' Adds a new key line directly below every header that matches SectionName. Nothing checks for
    ''' an existing key of the same name, so the new line comes before any older one, and
    ''' GetSectionItem, which takes the first match, returns the new value. If the section is
    ''' missing, nothing is added, but the file is still rewritten with a new change note. No result
    ''' is returned.
    ''' </summary>
    Public Sub AddSectionItem(SectionName As String, ItemName As String, ItemValue As String, Optional sSchluessel As String = "")
        'ohne Inizialisierung keine Arbeit am IniFile erledigen
        If Not IsSetFileName() Then
            ' Returns silently. IsSetFileName has already shown its dialog.
            Exit Sub
        End If

        Dim sLine As String
        Dim sNewEntry As String = ""
        Dim sOldLine As String = m_LastChangeText
        Dim blnWriteLine As Boolean

        ' These checks run only after the file check, so missing arguments do not throw while no
        ' file is set.
        If SectionName Is Nothing Then Throw New ArgumentNullException(NameOf(SectionName))
        If ItemName Is Nothing Then Throw New ArgumentNullException(NameOf(ItemName))
        If ItemValue Is Nothing Then Throw New ArgumentNullException(NameOf(ItemValue))

        Try
            Dim msMemStream As New MemoryStream()
            Dim swMemStream As New StreamWriter(msMemStream, Encoding.GetEncoding(C_ENCODING))

            Dim fsInifile As New FileStream(m_IniFilePath & m_IniFileName, FileMode.Open, FileAccess.Read, FileShare.None)
            Dim srInifile As New StreamReader(fsInifile, Encoding.GetEncoding(C_ENCODING))
            'In die neue Datei lesend einfügen
            Do While srInifile.Peek <> -1
                'Datei bis zum Ende durchgehen
                blnWriteLine = True
                'zeilenweise lesen
                sLine = srInifile.ReadLine
                If Not sLine.StartsWith("#", StringComparison.CurrentCulture) Then
                    ' Das ist keine Comment-Zeile
                    sLine = sLine.Trim()
                    sNewEntry = sLine
                    sLine = sLine.ToUpper(CultureInfo.CurrentCulture)
                    ' The new line is joined to the header with vbLf. When the buffer is read
                    ' back, ReadLine splits there, so header and item end up on separate lines of
                    ' the file.
                    If sLine.StartsWith("[" & SectionName.ToUpper(CultureInfo.CurrentCulture) & "]", StringComparison.CurrentCulture) Then
                        If String.IsNullOrEmpty(sSchluessel) Then
                            ' Name and value are trimmed, as in SetSectionItem, so " Farbe " and "
                            ' rot " become "Farbe=rot".
                            sNewEntry = sNewEntry & vbLf & ItemName.Trim() & "=" & ItemValue.Trim()
                        Else
                            sNewEntry = sNewEntry & vbLf & ItemName.Trim() & "=" & StringToMD5(ItemValue.Trim(), sSchluessel)
                        End If
                    End If
                Else
                    ' Die letzte Zeile war eine Comment-Zeile
                    sNewEntry = sLine
                    ' The old change note is left out, and the new one is written after the
                    ' buffer.
                    If sLine.StartsWith(sOldLine, StringComparison.CurrentCulture) Then
                        blnWriteLine = False
                    End If
                End If
                If blnWriteLine Then
                    swMemStream.WriteLine(sNewEntry)
                    swMemStream.Flush()
                End If
            Loop
            srInifile.Close()
            fsInifile.Close()
            'erstellen der eigentlichen Inifile zum abspeichern
            msMemStream.Position = 0
            Dim srMemStream As New StreamReader(msMemStream, Encoding.GetEncoding(C_ENCODING))
            Dim fsFileStream As New FileStream(m_IniFilePath & m_IniFileName, FileMode.Truncate, FileAccess.Write, FileShare.None)
            Dim swInifile As New StreamWriter(fsFileStream, Encoding.GetEncoding(C_ENCODING))
            Do While srMemStream.Peek <> -1
                swInifile.WriteLine(srMemStream.ReadLine)
            Loop
            ' A new change note is appended after every call, whether or not an item was inserted.
            swInifile.WriteLine(sOldLine & "  " & Format(Now(), "dd/MMMM yyyy HH:mm"))
            swMemStream.Close()
            srMemStream.Close()
            msMemStream.Close()
            swInifile.Close()
            fsFileStream.Close()

        Catch ex As IOException
            MessageBox.Show(m_ErrWriteError.PadRight(90) & vbLf &
                          "[ " & m_IniFilePath.ToUpper(CultureInfo.CurrentCulture) & m_IniFileName.ToUpper(CultureInfo.CurrentCulture) & " ]" & vbLf & vbLf &
                          "[" & ex.TargetSite.ToString & "] " & ex.Message, m_Err, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' INI-Datei erstellen
    ''' </summary>
    ''' <returns>True = success
    ''' <para >False = error</para>
    ''' </returns>
    Public Function BuildIniFile() As Boolean
        ' Creates an empty file, and its folder if needed, from the current name and path. It
        ' returns True only when the file was newly created.
        Try
            'ist schon vorhanden
            If File.Exists(m_IniFilePath & m_IniFileName) Then
                BuildIniFile = False
                Exit Function
            End If
            ' Passing False checks only that name and path are set, since the file does not exist
            ' yet.
            If Not IsSetFileName(False) Then
                BuildIniFile = False
                Exit Function
            End If
            'Verzeichnis erstellen, wenn nicht vorhanden
            If Not Directory.Exists(m_IniFilePath) Then
                ' CreateDirectory also creates any missing parent folders.
                Directory.CreateDirectory(m_IniFilePath)
            End If

            'Create INI-File for Usage without INI-File
            File.Create(m_IniFilePath & m_IniFileName).Dispose()

            ' The handle from File.Create was disposed, so the readers and writers can open the
            ' file right away.
            Return True

        Catch ex As IOException
            MessageBox.Show(m_ErrWriteError.PadRight(90) & vbLf &
                           "[ " & m_IniFilePath.ToUpper(CultureInfo.CurrentCulture) & m_IniFileName.ToUpper(CultureInfo.CurrentCulture) & " ]" & vbLf & vbLf &
                           "[" & ex.TargetSite.ToString & "] " & ex.Message, m_Err, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#End Region

#Region "Crypting"

    ''' <summary>
    ''' Ein Wert als MD5 verschlüsselt in die INI-Datei speichern (mit Key verschlüsseln!)
    ''' </summary>
    ''' <param name="sItemValue">Der Wert, welcher als MD5 verschlüsselt werden soll</param>
    ''' <param name="sSchluessel">Key, welcher zum verschlüsseln verwendet wird</param>
    ''' <returns>Verschlüsselten Wert als String zurückgeben</returns>
    Public Shared Function StringToMD5(sItemValue As String, sSchluessel As String) As String
        ' Returns the Base64 text of the random 16-byte IV followed by the AES ciphertext of
        ' sItemValue, with both strings read as Windows-1252 bytes. The key is the 16-byte MD5
        ' hash of sSchluessel. A 5-byte value pads to one 16-byte block, giving 32 bytes and 44
        ' Base64 characters.
        Dim sMD5ItemValue As String = ""

        ' MD5CryptoServiceProvider/RijndaelManaged
        Using csp As New MD5CryptoServiceProvider
            'Cryptographic Service Provider (CSP) For Computing Hashs
            Dim byteHash As Byte() = csp.ComputeHash(Encoding.GetEncoding(C_ENCODING).GetBytes(sSchluessel))
            ' Clear frees the hash object's resources. The computed hash stays in byteHash.
            csp.Clear()

            ' A 16-byte MD5 hash used as the key selects 128-bit AES, and the default block size
            ' makes the generated IV 16 bytes long.
            Using rijndael As New RijndaelManaged
                rijndael.Key = byteHash
                ' A fresh IV on every call makes equal values encrypt differently. Storing the IV
                ' in front of the ciphertext lets MD5ToString read it back.
                rijndael.GenerateIV()
                Dim iv As Byte() = rijndael.IV
                Dim ms As New MemoryStream()

                'IV schreiben
                ms.Write(iv, 0, iv.Length)

                ' MemoryStream/CryptoStream
                Dim cs As New CryptoStream(ms, rijndael.CreateEncryptor, CryptoStreamMode.Write)

                ' Characters that Windows-1252 cannot represent are changed by GetBytes and do not
                ' round-trip.
                Dim buffer As Byte() = Encoding.GetEncoding(C_ENCODING).GetBytes(sItemValue)
                cs.Write(buffer, 0, buffer.Length)
                ' FlushFinalBlock writes the padded last block. Without it, ms.ToArray would lack
                ' the final block.
                cs.FlushFinalBlock()

                'Base64 ist eine Kodierung, welche nicht allgemein lesbare Zeichen
                'in allgemein lesbare Zeichen umwandelt. Die allgemein lesbaren Zeichen
                '(ASCII Zeichensatz von 0 bis 127) bleiben beim konvertiert erhalten.
                'Eine Kodierung ist keine Verschlüsselung, da die Zeichenkette in beide
                'Richtungen bearbeitet werden kann.
                sMD5ItemValue = Convert.ToBase64String(ms.ToArray)

                cs.Close()
                rijndael.Clear()
                ' The Base64 result contains no "=" before its padding at the end. GetSectionItem
                ' splits only at the first "=", so the value survives the "Key=Value" format.
                Return sMD5ItemValue
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Entschlüsselt einen Wert aus der INI-Datei, welcher mit Key entschlüsselt werden muss.
    ''' </summary>
    ''' <param name="sMD5ItemValue">Wert in MD5, welcher aus der INI-Datei gelesen wurde</param>
    ''' <param name="sSchluessel">String, welcher Key darstellt</param>
    ''' <returns>Entschlüsselten Wert als String zurückgeben</returns>
    Public Shared Function MD5ToString(sMD5ItemValue As String, sSchluessel As String) As String
        ' Reverses StringToMD5. It decodes the Base64 text, takes the first 16 bytes as the IV,
        ' and decrypts the rest with the MD5 hash of sSchluessel. The same key and the same 1252
        ' code page must be used as when writing.
        Dim sItemValue As String = ""
        ' The IV length written by StringToMD5, which is the AES block size.
        Dim intLen As Integer = 16

        ' MD5CryptoServiceProvider/RijndaelManaged
        Using csp As New MD5CryptoServiceProvider
            'Cryptographic Service Provider (CSP) For Computing Hashs
            Dim byteHash As Byte() = csp.ComputeHash(Encoding.GetEncoding(C_ENCODING).GetBytes(sSchluessel))
            csp.Clear()

            ' Throws FormatException if the stored text is not valid Base64.
            Dim bytes As Byte() = Convert.FromBase64String(sMD5ItemValue)
            Dim ms As New MemoryStream(bytes)
            ' New Byte(15) creates 16 elements, because Visual Basic array bounds are inclusive.
            Dim iv As Byte() = New Byte(15) {}
            ms.Read(iv, 0, intLen) 'Initialisierungsvektor einlesen

            Using rijndael As New RijndaelManaged
                ' The IV and key must match the ones used for encryption, or the decrypted bytes
                ' will not match the original value.
                rijndael.IV = iv
                rijndael.Key = byteHash

                Dim cs As New CryptoStream(ms, rijndael.CreateDecryptor, CryptoStreamMode.Read)

                ' Sized to the ciphertext length plus one because of the inclusive bound. Padding
                ' makes the plaintext shorter than this, so the buffer is large enough: 32 input
                ' bytes give 17 elements for a 5-byte value.
                Dim bytearray As Byte() = New Byte(CInt(ms.Length - intLen)) {}
                ' The CryptoStream reads from the current position of ms, which is after the IV.
                ' intLenRead is the plaintext length once padding is removed.
                Dim intLenRead As Integer = cs.Read(bytearray, 0, bytearray.Length)

                ' Only the bytes actually read are decoded, so the unused tail of the buffer is
                ' ignored.
                sItemValue = Encoding.GetEncoding(C_ENCODING).GetString(bytearray, 0, intLenRead)

                cs.Close()
                rijndael.Clear()
                Return sItemValue
            End Using
        End Using
    End Function

#End Region

    ''' <summary>
    ''' Prüft, ob FileName und FilePath gesetzt und ggf. die Datei vorhanden ist.
    ''' </summary>
    ''' <param name="blnCheckFile"></param>
    ''' <returns>True = FilePath and FileFame is set and (optional) File is available
    ''' <para >False = FilePath and/or FileFame is NOT set and/or File is NOT exists</para>
    ''' </returns>
    Public Function IsSetFileName(Optional blnCheckFile As Boolean = True) As Boolean
        ' Fails when either the name or the folder is empty, and shows a dialog. Because the path
        ' setter turns "" into "\", the folder can be empty only when the parameterless
        ' constructor was used and the path was never set.
        If String.IsNullOrEmpty(m_IniFileName) Or String.IsNullOrEmpty(m_IniFilePath) Then
            MessageBox.Show(m_ErrPropertysFailed, m_Err, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            ' BuildIniFile passes False, because it checks the names before the file exists.
            If Not blnCheckFile Then Return True
            ' Every reader and writer relies on this check. A missing file gives a dialog and
            ' False instead of a FileNotFoundException when the file is opened.
            If File.Exists(m_IniFilePath & m_IniFileName) Then
                Return True
            Else
                MessageBox.Show(m_ErrFileNotFound.PadRight(90) & vbLf &
                          "[ " & m_IniFilePath.ToUpper(CultureInfo.CurrentCulture) & m_IniFileName.ToUpper(CultureInfo.CurrentCulture) & " ]", m_Err, MessageBoxButtons.OK, MessageBoxIcon.Error)

                Return False
            End If
        End If
    End Function

End Class
