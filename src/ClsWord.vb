' Drives Word through COM to test, fill and read back bookmarks in a template document for one
' team, or for a home and a guest team. TestDoc, FillDoc and ImportTeam each start with
' OpenDocument, which sets the instance fields mobjDoc and mobjBookmarks. Per-section helpers then
' build bookmark names from a team prefix ("", "_H" or "_G") plus a field suffix. CloseDocument
' prints or saves as asked, closes the document and quits Word through DisconnectWord. The Word
' application is held in one shared field, so every instance works on the same Word process.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Spielerliste.libDefinition
Imports Word = Microsoft.Office.Interop.Word

Partial Class ClsWord
    ''' <summary>
    ''' Document handle set by OpenDocument and released in CloseDocument; all bookmark work in this
    ''' class needs it set first.
    ''' </summary>
    Dim mobjDoc As Word.Document = Nothing
    ''' <summary>
    ''' Bookmarks collection of mobjDoc, assigned only when OpenDocument ends with a document object
    ''' in hand.
    ''' </summary>
    Dim mobjBookmarks As Word.Bookmarks = Nothing
    ''' <summary>
    ''' Shared across instances, so Word is started once by ConnectWord and reused until it is quit
    ''' or released.
    ''' </summary>
    Shared mAppWord As Word.Application = Nothing

    ''' <summary>
    ''' Creates the Word application only when none is held, and hides its window on every call. Any
    ''' COM error, such as Word not being installed, jumps to L0, which shows a message box and
    ''' returns False.
    ''' </summary>
    Private Shared Function ConnectWord() As Boolean
' The unstructured handler lets the message report the Err number and description of the failed
' CreateObject or Visible call.
On Error GoTo L0

        If mAppWord Is Nothing Then
            mAppWord = CreateObject("Word.Application")
        End If
        mAppWord.Visible = False

        ' This early return keeps the success path from falling into the error message below L0.
        Return True

L0:
        MessageBox.Show("Interner Fehler (Öffnen der Word-Datei): " & Err().Number & ": " & Err().Description & vbNewLine & vbNewLine & "Bitte überprüfen Sie, ob Microsoft Word auf Ihrem Rechner installiert ist.", "Word-Problem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
    End Function

    ''' <summary>
    ''' Quits Word and releases the COM references it holds. The Finally block releases them even if
    ''' Quit throws. Document references are released before the application reference.
    ''' </summary>
    Private Sub DisconnectWord()
        If Not mAppWord Is Nothing Then
            Try
                LibAssume((mobjBookmarks Is Nothing), "DisconnectWord: mobjBookmarks ist nicht leer.")
                LibAssume((mobjDoc Is Nothing), "DisconnectWord: mobjDoc ist nicht leer.")
                ' With no alerts, Quit cannot wait on a save prompt in the hidden Word window.
                mAppWord.DisplayAlerts = Word.WdAlertLevel.wdAlertsNone ' Warnungen zum Speichern nicht anzeigen
                mAppWord.Quit()
            Finally
                If Not mobjBookmarks Is Nothing Then
                    ReleaseComObject(mobjBookmarks)
                End If
                If Not mobjDoc Is Nothing Then
                    ReleaseComObject(mobjDoc)
                End If
                ReleaseComObject(mAppWord)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reuses a document that is already open in Word when its FullName equals the absolute path,
    ''' and opens the file otherwise. Returns False if Word cannot be started or if Open or Activate
    ''' raises a COMException. mobjBookmarks is taken whenever a document object exists, even when
    ''' Activate failed.
    ''' </summary>
    Private Function OpenDocument(ByRef strDocument As String) As Boolean
        Dim strPath As String
        Dim objDocs As Word.Documents

        If Not ConnectWord() Then Return False

        ' FullName is compared as an exact string, so the path is made absolute first; a relative
        ' path would never match an open document.
        strPath = LibAbsPath(strDocument)
        objDocs = mAppWord.Documents
        ' The field mobjDoc is the loop variable, so on a match it already holds the found
        ' document when control jumps to L0.
        For Each mobjDoc In objDocs
            If mobjDoc.FullName = strPath Then
                GoTo L0
            End If
        Next
        ' After a loop that ends without a match, the loop variable still holds the last document
        ' enumerated, so it is reset to force Open below.
        mobjDoc = Nothing

L0:
        Dim blnRtc As Boolean = True
        Try
            If mobjDoc Is Nothing Then
                mobjDoc = objDocs.Open(strPath)
            End If
            mobjDoc.Activate()
        Catch exc As COMException
            blnRtc = False
        End Try
        ' Only the Documents collection is released here; mobjDoc stays held for the bookmark work
        ' that follows.
        ReleaseComObject(objDocs)

        If Not mobjDoc Is Nothing Then
            mobjBookmarks = mobjDoc.Bookmarks
        End If
        Return blnRtc
    End Function

    ''' <summary>
    ''' Optionally prints and optionally saves a copy, then closes the document without saving it.
    ''' strVerein feeds LibOutputFilename to name the copy. The Finally block always disconnects
    ''' Word, even when printing, saving or closing throws.
    ''' </summary>
    Sub CloseDocument(ByVal blnPrintOut As Boolean, ByVal blnSave As Boolean, ByRef strVerein As String)
        Try
            If Not mobjDoc Is Nothing Then
                With mobjDoc
                    If blnPrintOut Then
                        .PrintOut()
                    End If
                    If blnSave Then
                        Dim strFileName As String

                        strFileName = LibOutputFilename(strVerein, ".docx")
                        ' The output name is placed in the folder of the opened document, after
                        ' that folder has passed through LibCheckDir.
                        strFileName = Path.Combine(LibCheckDir(LibAbsDir(mobjDoc.FullName)), strFileName)

                        ' Alerts are switched off only around SaveAs and the previous level is
                        ' restored afterwards, so an overwrite prompt cannot stall the hidden
                        ' Word.
                        Dim lvlSaveAlerts As Word.WdAlertLevel = mAppWord.DisplayAlerts
                        mAppWord.DisplayAlerts = Word.WdAlertLevel.wdAlertsNone ' Warnungen zum Speichern nicht anzeigen
                        .SaveAs(strFileName)
                        mAppWord.DisplayAlerts = lvlSaveAlerts
                    End If
                    ' wdDoNotSaveChanges keeps the filled values out of the opened file itself;
                    ' only the SaveAs copy keeps them.
                    .Close(Word.WdSaveOptions.wdDoNotSaveChanges)
                End With
                ReleaseComObject(mobjBookmarks)
                ReleaseComObject(mobjDoc)
            End If
        Finally
            ' Runs on every path, including after an exception, so Word is quit whenever
            ' CloseDocument is called.
            DisconnectWord()
        End Try
    End Sub

    ''' <summary>
    ''' Empty bookmark text yields 0 without calling LibCvtToInt; any other text is passed to
    ''' LibCvtToInt.
    ''' </summary>
    Private Function GetIntValue(ByRef strBmName As String) As Int32
        Dim strStr = GetStringValue(strBmName)

        If strStr.Length = 0 Then
            Return 0
        Else
            Return LibCvtToInt(strStr)
        End If
    End Function

    ''' <summary>
    ''' Unlike GetIntValue there is no empty-text check, so how empty text converts is left to
    ''' LibCvtToDate.
    ''' </summary>
    Private Function GetDateValue(ByRef strBmName As String) As Date
        Return LibCvtToDate(GetStringValue(strBmName))
    End Function

    ''' <summary>
    ''' Tests the club bookmarks enabled by the verein flags, in the order _Mannschaft, _Vereinsnr,
    ''' _Kategorie. The first test runs whenever UseName is set; each later test is skipped once
    ''' stb.Rtc is no longer OK.
    ''' </summary>
    Private Function TestVerein(ByRef verein As ClsXmlUseVerein, ByRef strPrefix As String, ByRef strTitle As String) As ClsStatusblock
        Dim stb As New ClsStatusblock

        If verein.UseName Then
            stb.Update(TestBookMark(strPrefix & "_Mannschaft", strTitle))
        End If
        If stb.Rtc = DialogResult.OK And verein.UseVereinsNr Then
            stb.Update(TestBookMark(strPrefix & "_Vereinsnr", strTitle))
        End If
        If stb.Rtc = DialogResult.OK And verein.UseKategorie Then
            stb.Update(TestBookMark(strPrefix & "_Kategorie", strTitle))
        End If

        Return stb
    End Function

    ''' <summary>
    ''' Writes the enabled club fields into their bookmarks. A Nothing club writes empty strings,
    ''' which clears the template fields. The method stops at the first SetBookmark that fails and
    ''' leaves the later bookmarks unwritten.
    ''' </summary>
    Private Function SetVerein(ByRef verein As ClsXmlUseVerein, ByRef strPrefix As String, ByRef xmlVerein As ClsXmlVerein) As Boolean
        If xmlVerein Is Nothing Then
            If verein.UseName Then
                If Not SetBookmark(strPrefix & "_Mannschaft", "", False, False) Then
                    Return False
                End If
            End If
            If verein.UseVereinsNr Then
                If Not SetBookmark(strPrefix & "_Vereinsnr", "", False, False) Then
                    Return False
                End If
            End If
            If verein.UseKategorie Then
                If Not SetBookmark(strPrefix & "_Kategorie", "", False, False) Then
                    Return False
                End If
            End If
        Else
            If verein.UseName Then
                If Not SetBookmark(strPrefix & "_Mannschaft", xmlVerein.Name, False, False) Then
                    Return False
                End If
            End If
            If verein.UseVereinsNr Then
                If Not SetBookmark(strPrefix & "_Vereinsnr", xmlVerein.Nummer, False, False) Then
                    Return False
                End If
            End If
            If verein.UseKategorie Then
                If Not SetBookmark(strPrefix & "_Kategorie", xmlVerein.Kategorie, False, False) Then
                    Return False
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Reads only the enabled fields; disabled fields keep the values of a new ClsXmlVerein.
    ''' </summary>
    Private Function ImportVerein(ByRef verein As ClsXmlUseVerein, ByRef strPrefix As String) As ClsXmlVerein
        Dim objVerein As New ClsXmlVerein
        With objVerein
            If verein.UseName Then
                .Name = GetStringValue(strPrefix & "_Mannschaft")
            End If
            If verein.UseVereinsNr Then
                .Nummer = GetStringValue(strPrefix & "_Vereinsnr")
            End If
            If verein.UseKategorie Then
                .Kategorie = GetStringValue(strPrefix & "_Kategorie")
            End If
        End With
        Return objVerein
    End Function

    ''' <summary>
    ''' Same stop-at-first-failure pattern as TestVerein, for the suffixes _Name, _Strasse, _Plz and
    ''' _Ort under the given person prefix, such as "_H_Trainer".
    ''' </summary>
    Private Function TestPerson(ByRef person As ClsXmlUsePerson, ByRef strPerson As String, ByRef strTitle As String) As ClsStatusblock
        Dim stb As New ClsStatusblock

        If person.UseName Then
            stb.Update(TestBookMark(strPerson & "_Name", strTitle))
        End If
        If stb.Rtc = DialogResult.OK And person.UseStrasse Then
            stb.Update(TestBookMark(strPerson & "_Strasse", strTitle))
        End If
        If stb.Rtc = DialogResult.OK And person.UsePlz Then
            stb.Update(TestBookMark(strPerson & "_Plz", strTitle))
        End If
        If stb.Rtc = DialogResult.OK And person.UseWohnort Then
            stb.Update(TestBookMark(strPerson & "_Ort", strTitle))
        End If

        Return stb
    End Function

    ''' <summary>
    ''' nameNotation is passed to xmlPerson.Name, so the written name follows the chosen notation. A
    ''' Nothing person clears the enabled bookmarks instead.
    ''' </summary>
    Private Function SetPerson(ByVal nameNotation As EnFormatName, ByRef person As ClsXmlUsePerson, ByRef strPerson As String, ByRef xmlPerson As ClsXmlPerson) As Boolean
        If xmlPerson Is Nothing Then
            If person.UseName Then
                If Not SetBookmark(strPerson & "_Name", "", False, False) Then
                    Return False
                End If
            End If
            If person.UseStrasse Then
                If Not SetBookmark(strPerson & "_Strasse", "", False, False) Then
                    Return False
                End If
            End If
            If person.UsePlz Then
                If Not SetBookmark(strPerson & "_Plz", "", False, False) Then
                    Return False
                End If
            End If
            If person.UseWohnort Then
                If Not SetBookmark(strPerson & "_Ort", "", False, False) Then
                    Return False
                End If
            End If
        Else
            If person.UseName Then
                If Not SetBookmark(strPerson & "_Name", xmlPerson.Name(nameNotation), False, False) Then
                    Return False
                End If
            End If
            If person.UseStrasse Then
                If Not SetBookmark(strPerson & "_Strasse", xmlPerson.Strasse, False, False) Then
                    Return False
                End If
            End If
            If person.UsePlz Then
                If Not SetBookmark(strPerson & "_Plz", xmlPerson.PLZ, False, False) Then
                    Return False
                End If
            End If
            If person.UseWohnort Then
                If Not SetBookmark(strPerson & "_Ort", xmlPerson.Wohnort, False, False) Then
                    Return False
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' The name text read from the bookmark is split by SplittedName using the same nameNotation
    ''' that SetPerson used to write it.
    ''' </summary>
    Private Function ImportPerson(ByVal nameNotation As EnFormatName, ByRef person As ClsXmlUsePerson, ByRef strPrefix As String) As ClsXmlPerson
        Dim objPerson As New ClsXmlPerson
        With objPerson
            If person.UseName Then
                .SplittedName(GetStringValue(strPrefix & "_Name"), nameNotation)
            End If
            If person.UseStrasse Then
                .Strasse = GetStringValue(strPrefix & "_Strasse")
            End If
            If person.UsePlz Then
                .PLZ = GetStringValue(strPrefix & "_Plz")
            End If
            If person.UseWohnort Then
                .Wohnort = GetStringValue(strPrefix & "_Ort")
            End If
        End With
        Return objPerson
    End Function

    ''' <summary>
    ''' Slot bookmarks carry a two-digit number. For example, strSpieler "_H_Spieler" and lfdNr 3
    ''' give the prefix "_H_Spieler03" and the bookmarks "_H_Spieler03_Nr", "_H_Spieler03_Name" and
    ''' so on. Numbers from 100 up give three digits.
    ''' </summary>
    Private Function TestSpieler(ByRef spieler As ClsXmlUseSpieler, ByRef strSpieler As String, ByRef lfdNr As Int32, ByRef strTitle As String) As ClsStatusblock
        Dim stb As New ClsStatusblock
        Dim strPrefix As String = strSpieler & Format(lfdNr, "00")

        If spieler.UseTricotNr Then
            stb.Update(TestBookMark(strPrefix & "_Nr", strTitle))
        End If
        If stb.Rtc = DialogResult.OK And spieler.UseName Then
            stb.Update(TestBookMark(strPrefix & "_Name", strTitle))
        End If
        If stb.Rtc = DialogResult.OK And spieler.UseBirthday Then
            stb.Update(TestBookMark(strPrefix & "_Geb", strTitle))
        End If
        If stb.Rtc = DialogResult.OK And spieler.UseIDnr Then
            stb.Update(TestBookMark(strPrefix & "_Pass", strTitle))
        End If
        If stb.Rtc = DialogResult.OK And spieler.UseNotes Then
            stb.Update(TestBookMark(strPrefix & "_Bem", strTitle))
        End If

        Return stb
    End Function

    ''' <summary>
    ''' Writes empty text into every enabled bookmark of one slot. SetSpieler calls it for a missing
    ''' player, and FillMannschaft calls it to wipe all reserve slots before filling them.
    ''' </summary>
    Private Function ClearSpieler(ByRef spieler As ClsXmlUseSpieler, ByRef strSpieler As String, ByRef lfdNr As Int32) As Boolean
        Dim strPrefix As String = strSpieler & Format(lfdNr, "00")

        If spieler.UseTricotNr Then
            If Not SetBookmark(strPrefix & "_Nr", "", False, False) Then
                Return False
            End If
        End If
        If spieler.UseName Then
            If Not SetBookmark(strPrefix & "_Name", "", False, False) Then
                Return False
            End If
        End If
        If spieler.UseBirthday Then
            If Not SetBookmark(strPrefix & "_Geb", "", False, False) Then
                Return False
            End If
        End If
        If spieler.UseIDnr Then
            If Not SetBookmark(strPrefix & "_Pass", "", False, False) Then
                Return False
            End If
        End If
        If spieler.UseNotes Then
            If Not SetBookmark(strPrefix & "_Bem", "", False, False) Then
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Writes one player slot and applies the captain mark chosen by markCaptain. For example, with
    ''' TricotNr "7": ASTERISK gives "7*", BRACKET gives "(7)", CIRCLED keeps "7" and draws a
    ''' circle, UNDERLINED underlines the name, and BOLD bolds both the name and the number. A
    ''' Nothing player clears the slot instead.
    ''' </summary>
    Private Function SetSpieler(ByVal nameNotation As EnFormatName, ByVal markCaptain As EnMarkCaptain, ByVal markGoalie As EnMarkGoalie, ByRef spieler As ClsXmlUseSpieler, ByRef strSpieler As String, ByRef lfdNr As Int32, ByRef dataSpieler As ClsXmlSpieler) As Boolean
        Dim strPrefix As String = strSpieler & Format(lfdNr, "00")

        If dataSpieler Is Nothing Then
            Return ClearSpieler(spieler, strSpieler, lfdNr)
        End If

        Dim strTricotnr As String = dataSpieler.TricotNr
        Dim blnName_Underlined As Boolean = False
        Dim blnName_Bolded As Boolean = False
        Dim blnTricotNr_Circled As Boolean = False

        If dataSpieler.IsCaptain Then
            Select Case markCaptain
                Case EnMarkCaptain.ASTERISK
                    strTricotnr = strTricotnr & "*"
                Case EnMarkCaptain.BRACKET
                    strTricotnr = "(" & strTricotnr & ")"
                Case EnMarkCaptain.CIRCLED
                    blnTricotNr_Circled = True
                Case EnMarkCaptain.UNDERLINED
                    blnName_Underlined = True
                Case EnMarkCaptain.BOLD
                    blnName_Bolded = True
            End Select
        End If
        ' The keeper sign at the number, as MaskedTricotNumber writes it for Excel.
        If dataSpieler.IsKeeper AndAlso markGoalie = EnMarkGoalie.SIGN_TRICOTNR Then strTricotnr &= If(dataSpieler.IsStartPlayer, "[Tw]", "[Etw]")

        If spieler.UseTricotNr Then
            ' The number bookmark takes the bold flag, but it never takes the underline flag.
            If Not SetBookmark(strPrefix & "_Nr", strTricotnr, False, blnName_Bolded) Then
                Return False
            End If
            ' The circle is drawn after the number text is set, and only when the number bookmark
            ' is enabled.
            If blnTricotNr_Circled Then
                If Not DrawCircle(strPrefix & "_Nr") Then
                    Return False
                End If
            End If
        End If
        If spieler.UseName Then
            ' markGoalie is passed to Name as well, so any goalie marking in the name comes from
            ' ClsXmlSpieler.Name.
            If Not SetBookmark(strPrefix & "_Name", dataSpieler.Name(nameNotation, markGoalie), blnName_Underlined, blnName_Bolded) Then
                Return False
            End If
        End If
        If spieler.UseBirthday Then
            If Not SetBookmark(strPrefix & "_Geb", dataSpieler.Birthday, False, False) Then
                Return False
            End If
        End If
        If spieler.UseIDnr Then
            If Not SetBookmark(strPrefix & "_Pass", dataSpieler.IDnr, False, False) Then
                Return False
            End If
        End If
        If spieler.UseNotes Then
            If Not SetBookmark(strPrefix & "_Bem", dataSpieler.Notes, False, False) Then
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Reads one player slot back into a new ClsXmlSpieler. IsCaptain is derived from formatting: a
    ''' circle on the number, or bold or underline on the name, sets it. IsKeeper is reset here and
    ''' is not set anywhere in this method.
    ''' </summary>
    Private Function ImportSpieler(ByVal nameNotation As EnFormatName, ByVal markCaptain As EnMarkCaptain, ByVal markGoalie As EnMarkGoalie, ByRef spieler As ClsXmlUseSpieler, ByRef strSpieler As String, ByRef lfdNr As Int32) As ClsXmlSpieler
        Dim objSpieler As New ClsXmlSpieler
        Dim strPrefix As String = strSpieler & Format(lfdNr, "00")
        With objSpieler
            .IsCaptain = False
            .IsKeeper = False

            If spieler.UseTricotNr Then
                Dim strNrBookmark As String = strPrefix & "_Nr"
                If spieler.UseTricotNr Then
                    ' The raw bookmark text, including any marks that SetSpieler added, goes to
                    ' UnMaskedTricotnr.
                    .UnMaskedTricotnr(GetStringValue(strNrBookmark))
                    ' Hier wird nur auf "Circled" getestet, es gibt keine "IsCaptain = Bracketed"-Kennzeichnung
                    If IsCircled(strNrBookmark) Then
                        .IsCaptain = True
                    End If
                End If
            End If

            If spieler.UseName Then
                Dim strNameBookmark As String = strPrefix & "_Name"
                .SplittedName(GetStringValue(strNameBookmark), nameNotation)

                ' Hier wird der Name auf Bolded und Underlined gleichzeitig getestet
                If IsBold(strNameBookmark) OrElse IsUnderLined(strNameBookmark) Then
                    ' Either format counts, whatever markCaptain is set to, so a name that is bold
                    ' or underlined in the template also marks a captain.
                    .IsCaptain = True
                End If
            End If

            If spieler.UseBirthday Then
                .Birthday = GetStringValue(strPrefix & "_Geb")
            End If
            If spieler.UseIDnr Then
                .IDnr = GetStringValue(strPrefix & "_Pass")
            End If
            If spieler.UseNotes Then
                .Notes = GetStringValue(strPrefix & "_Bem")
            End If
        End With
        Return objSpieler
    End Function

    ''' <summary>
    ''' Tests one team in a fixed order: club, trainer, Betreuer, starter slots, then reserve slots.
    ''' It returns at the first non-OK status. The slot counts come from the settings text boxes; a
    ''' count of 0 or less skips that loop.
    ''' </summary>
    Private Function TestMannschaft(ByRef mForm As MainForm, ByRef xmlWord As ClsXmlWord, ByRef strPrefix As String, strTitle As String) As ClsStatusblock
        Dim stb As New ClsStatusblock

        stb.Update(TestVerein(xmlWord.UseVerein, strPrefix, strTitle))
        If stb.Rtc <> DialogResult.OK Then
            Return stb
        End If
        stb.Update(TestPerson(xmlWord.UseTrainer, strPrefix & "_Trainer", strTitle))
        If stb.Rtc <> DialogResult.OK Then
            Return stb
        End If
        stb.Update(TestPerson(xmlWord.UseBetreuer, strPrefix & "_Betreuer", strTitle))
        If stb.Rtc <> DialogResult.OK Then
            Return stb
        End If

        ' The upper bound is converted once, when the loop starts.
        For lfdNr As Int32 = 1 To LibCvtToInt(mForm.Txt_Einst_AnzSpieler.Text)
            stb.Update(TestSpieler(xmlWord.UseSpieler, strPrefix & "_Spieler", lfdNr, strTitle))
            If stb.Rtc <> DialogResult.OK Then
                Return stb
            End If
        Next

        For lfdNr As Int32 = 1 To LibCvtToInt(mForm.Txt_Einst_AnzReserve.Text)
            stb.Update(TestSpieler(xmlWord.UseReserve, strPrefix & "_Reserve", lfdNr, strTitle))
            If stb.Rtc <> DialogResult.OK Then
                Return stb
            End If
        Next

        Return stb
    End Function

    ''' <summary>
    ''' Opens the template, and a failed open is reported as one error with Abort. A TeamCount of 1
    ''' tests unprefixed bookmarks titled "Mannschaft"; any other value tests "_H" first. For
    ''' example, TeamCount 2 tests "_H" and then "_G", while TeamCount 0 tests only "_H" and stops
    ''' at the check below. The document stays open.
    ''' </summary>
    Public Function TestDoc(ByRef xmlWord As ClsXmlWord, ByRef mForm As MainForm) As ClsStatusblock
        Dim stb As New ClsStatusblock

        ' Vorlage öffnen
        If Not OpenDocument(mForm.Txt_Einst_Filename.Text) Then
            stb.ErrCount = 1
            stb.Rtc = DialogResult.Abort
            Return stb
        End If

        Dim strTitle As String
        Dim strPrefix As String
        If LibCvtToInt(mForm.Txt_Einst_TeamCount.Text) = 1 Then
            strTitle = "Mannschaft"
            strPrefix = ""
        Else
            strTitle = "Heimmannschaft"
            strPrefix = "_H"
        End If
        stb = TestMannschaft(mForm, xmlWord, strPrefix, strTitle)
        If stb.Rtc <> DialogResult.OK Then
            Return stb
        End If
        ' Only a count of 2 or more goes on to the guest team.
        If LibCvtToInt(mForm.Txt_Einst_TeamCount.Text) < 2 Then
            Return stb
        End If

        ' The guest result is merged into stb with Update instead of replacing the home result.
        stb.Update(TestMannschaft(mForm, xmlWord, "_G", "Gastmannschaft"))

        Return stb
    End Function

    ''' <summary>
    ''' Fills one team. Starters are collected in team order and written to slots numbered from 1.
    ''' For example, with AnzSpieler 11 and 13 starters, a message appears and slots 01 to 11 get
    ''' the first eleven. With 9 starters, slots 01 to 09 are written and slots 10 and 11 are left
    ''' as they are. Reserve slots are all cleared first and then filled the same way.
    ''' </summary>
    Private Function FillMannschaft(ByRef mForm As MainForm, ByRef xmlWord As ClsXmlWord, ByRef strPrefix As String, ByRef objTeam As ClsXmlMannschaft) As Boolean
        If Not SetVerein(xmlWord.UseVerein, strPrefix, objTeam.Verein) Then Return False

        If Not SetPerson(mForm.Cb_Einst_Spielernamen.SelectedIndex, xmlWord.UseTrainer, strPrefix & "_Trainer", objTeam.Trainer) Then Return False
        If Not SetPerson(mForm.Cb_Einst_Spielernamen.SelectedIndex, xmlWord.UseBetreuer, strPrefix & "_Betreuer", objTeam.Betreuer) Then Return False

        Dim intAnz As Int32
        Dim listStarter As New ClsSpielerliste
        Dim objPlayer As ClsXmlSpieler

        For intCnt As Int32 = 1 To objTeam.PlayerCount
            ' Team players are indexed from zero while intCnt counts from 1.
            objPlayer = objTeam(intCnt - 1)
            If Not objPlayer Is Nothing Then
                If objPlayer.IsStartPlayer Then
                    listStarter.Add(objPlayer)
                End If
            End If
        Next

        intAnz = LibCvtToInt(mForm.Txt_Einst_AnzSpieler.Text)
        ' When there are too many starters, intAnz stays at the slot count; otherwise it drops to
        ' the number of starters.
        If listStarter.PlayerCount > intAnz Then
            ' The null-conditional gives the message box no caption when the team has no club.
            MessageBox.Show("Es können maximal " & intAnz & " Spieler gemeldet werden.", objTeam.Verein?.Name)
        Else
            intAnz = listStarter.PlayerCount
        End If

        For intCnt As Int32 = 1 To intAnz
            objPlayer = listStarter(intCnt - 1)
            If Not objPlayer Is Nothing Then
                ' SelectedIndex values are passed straight into enum parameters, so the item order
                ' of each combo box must match the values of EnFormatName, EnMarkCaptain and
                ' EnMarkGoalie.
                If Not SetSpieler(mForm.Cb_Einst_Spielernamen.SelectedIndex, mForm.Cb_Einst_MarkCaptain.SelectedIndex, mForm.Cb_Einst_MarkGoalie.SelectedIndex, xmlWord.UseSpieler, strPrefix & "_Spieler", intCnt, objPlayer) Then
                    Return False
                End If
            End If
        Next

        ' Every reserve slot is emptied first, so old template text does not remain when fewer
        ' reserves are written below.
        intAnz = LibCvtToInt(mForm.Txt_Einst_AnzReserve.Text)
        For intCnt As Int32 = 1 To intAnz
            If Not ClearSpieler(xmlWord.UseReserve, strPrefix & "_Reserve", intCnt) Then
                Return False
            End If
        Next

        Dim listReserve As New ClsSpielerliste
        For intCnt As Int32 = 1 To objTeam.PlayerCount
            objPlayer = objTeam(intCnt - 1)
            If Not objPlayer Is Nothing Then
                If objPlayer.IsSubstitude Then
                    listReserve.Add(objPlayer)
                End If
            End If
        Next

        intAnz = LibCvtToInt(mForm.Txt_Einst_AnzReserve.Text)
        If listReserve.PlayerCount > intAnz Then
            ' With AnzReserve 0, any substitute triggers this message, and the loop below writes
            ' nothing.
            If intAnz = 0 Then
                MessageBox.Show("Es werden keine Reservespieler berücksichtigt.", objTeam.Verein?.Name)
            Else
                MessageBox.Show("Es können maximal " & intAnz & " Reservespieler gemeldet werden.", objTeam.Verein?.Name)
            End If
        Else
            intAnz = listReserve.PlayerCount
        End If

        For intCnt As Int32 = 1 To intAnz
            objPlayer = listReserve(intCnt - 1)
            If Not objPlayer Is Nothing Then
                If Not SetSpieler(mForm.Cb_Einst_Spielernamen.SelectedIndex, mForm.Cb_Einst_MarkCaptain.SelectedIndex, mForm.Cb_Einst_MarkGoalie.SelectedIndex, xmlWord.UseReserve, strPrefix & "_Reserve", intCnt, objPlayer) Then
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Opens the template and fills the home team, plus the guest team when TeamCount is not 1. The
    ''' guest team is filled only if the home team succeeded. The document and Word stay open for
    ''' CloseDocument.
    ''' </summary>
    Public Function FillDoc(ByRef xmlWord As ClsXmlWord, ByRef xmlHeim As ClsXmlMannschaft, ByRef xmlGast As ClsXmlMannschaft, ByRef mForm As MainForm) As Boolean
        ' Vorlage öffnen
        If Not OpenDocument(mForm.Txt_Einst_Filename.Text) Then
            Return False
        End If

        Dim blnRtc As Boolean = True
        ' The caller's alert level is saved here and restored after the fill calls return, whether
        ' they succeeded or not.
        Dim lvlSaveAlerts As Word.WdAlertLevel = mAppWord.DisplayAlerts
        mAppWord.DisplayAlerts = Word.WdAlertLevel.wdAlertsNone ' Warnungen zum Speichern nicht anzeigen

        If LibCvtToInt(mForm.Txt_Einst_TeamCount.Text) = 1 Then
            If Not FillMannschaft(mForm, xmlWord, "", xmlHeim) Then
                blnRtc = False
            End If
        Else
            If Not FillMannschaft(mForm, xmlWord, "_H", xmlHeim) Then
                blnRtc = False
            ElseIf Not FillMannschaft(mForm, xmlWord, "_G", xmlGast) Then
                blnRtc = False
            End If
        End If
        mAppWord.DisplayAlerts = lvlSaveAlerts
        Return blnRtc
    End Function

    ''' <summary>
    ''' Opens strFile, reads one team under strPrefix into dataTeam, and then closes the file
    ''' without printing or saving. CloseDocument also quits Word through DisconnectWord.
    ''' </summary>
    Function ImportTeam(ByVal strFile As String, ByRef strPrefix As String, _
                        ByRef xmlWord As ClsXmlWord, ByRef dataTeam As ClsXmlMannschaft, _
                        ByRef mForm As MainForm) As Boolean

        ' A document that fails to open or to be read is closed as well.
        If Not OpenDocument(strFile) Then
            ' A failed open still goes through CloseDocument, so a Word instance started by
            ' ConnectWord is quit.
            CloseDocument(False, False, "")
            Return False
        End If

        Dim blnReturn As Boolean
        Try
            blnReturn = ImportTeamData(mForm, strPrefix, xmlWord, dataTeam)
        Finally
            CloseDocument(False, False, "")
        End Try

        Return blnReturn
    End Function

    ''' <summary>
    ''' Replaces the club, trainer, Betreuer and player list of dataTeam. A slot counts only when
    ''' its number, first name or last name is non-empty. RecordId runs on across starters and
    ''' reserves. For example, with starter slots 1, 2 and 4 filled, the starters get RecordIds 1, 2
    ''' and 3, and the first filled reserve gets 4. Always returns True.
    ''' </summary>
    Private Function ImportTeamData(ByRef mForm As MainForm, ByRef strPrefix As String, _
                        ByRef xmlWord As ClsXmlWord, ByRef dataTeam As ClsXmlMannschaft) As Boolean
        dataTeam.Verein = ImportVerein(xmlWord.UseVerein, strPrefix)
        dataTeam.Trainer = ImportPerson(mForm.Cb_Einst_Spielernamen.SelectedIndex, xmlWord.UseTrainer, strPrefix & "_Trainer")
        dataTeam.Betreuer = ImportPerson(mForm.Cb_Einst_Spielernamen.SelectedIndex, xmlWord.UseBetreuer, strPrefix & "_Betreuer")

        ' The list is emptied first, so only slots read from this document remain.
        dataTeam.PlayerList.Clear()
        Dim lngPosNr As Int32 = 0
        With xmlWord.UseSpieler
            For lfdNr As Int32 = 1 To LibCvtToInt(mForm.Txt_Einst_AnzSpieler.Text)
                Dim objSpieler As ClsXmlSpieler = ImportSpieler(mForm.Cb_Einst_Spielernamen.SelectedIndex, mForm.Cb_Einst_MarkCaptain.SelectedIndex, mForm.Cb_Einst_MarkGoalie.SelectedIndex, xmlWord.UseSpieler, strPrefix & "_Spieler", lfdNr)
                If objSpieler.TricotNr.Length > 0 OrElse objSpieler.Vorname.Length > 0 OrElse objSpieler.Nachname.Length > 0 Then
                    lngPosNr = lngPosNr + 1
                    objSpieler.RecordId = lngPosNr
                    objSpieler.IsStartPlayer = True
                    dataTeam.PlayerList.Add(objSpieler)
                End If
            Next
        End With

        With xmlWord.UseReserve
            For lfdNr As Int32 = 1 To LibCvtToInt(mForm.Txt_Einst_AnzReserve.Text)
                Dim objSpieler As ClsXmlSpieler = ImportSpieler(mForm.Cb_Einst_Spielernamen.SelectedIndex, mForm.Cb_Einst_MarkCaptain.SelectedIndex, mForm.Cb_Einst_MarkGoalie.SelectedIndex, xmlWord.UseReserve, strPrefix & "_Reserve", lfdNr)
                If objSpieler.TricotNr.Length > 0 OrElse objSpieler.Vorname.Length > 0 OrElse objSpieler.Nachname.Length > 0 Then
                    lngPosNr = lngPosNr + 1
                    objSpieler.RecordId = lngPosNr
                    objSpieler.IsSubstitude = True
                    dataTeam.PlayerList.Add(objSpieler)
                End If
            Next
        End With

        Return True
    End Function

    ''' <summary>
    ''' Releases only the shared reference. Unlike DisconnectWord, it does not call Quit and does
    ''' not set mAppWord to Nothing.
    ''' </summary>
    Public Shared Sub ReleaseWord()
        If Not mAppWord Is Nothing Then
            ReleaseComObject(mAppWord)
        End If
    End Sub

End Class
