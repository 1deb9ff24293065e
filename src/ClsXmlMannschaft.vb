' Holds one team's data (Verein, Trainer, Betreuer and a player list) and moves it between an XML
' file with root SPIELERLISTE and the form's text boxes and grid. ReadFile fills the fields from a
' file and picks its reading path from the VERSION element. LoadVerein, LoadTrainer, LoadBetreuer
' and LoadSpielerliste then push those values to the controls. UpdateData pulls edited values back
' from the controls, rebuilds the player list and can check birthdays. WriteFile then saves
' everything in the version 2.0 layout. Verein, Trainer and Betreuer may be Nothing after a read,
' but the player list is never Nothing in this class.
Option Explicit On
Option Infer Off

Imports System.Xml
Imports System.Text

Friend Class ClsXmlMannschaft
    ''' <summary>
    ''' Encoding name that WriteFile puts into the XML declaration; ReadFile does not use it,
    ''' because XmlDocument.Load takes the encoding from the file's own declaration.
    ''' </summary>
    Private Const C_STR_ISO As String = "ISO-8859-1"
    ''' <summary>
    ''' Each of these three is replaced on every successful ReadFile and set to Nothing when its
    ''' element is absent; the private Update methods create them on demand so the form's values
    ''' have somewhere to go.
    ''' </summary>
    Private mobjVerein As ClsXmlVerein
    Private mobjTrainer As ClsXmlPerson
    Private mobjBetreuer As ClsXmlPerson
    ''' <summary>
    ''' Created in the constructor and replaced by a fresh list on each read or grid update, so
    ''' members such as PlayerCount and Spieler never meet Nothing.
    ''' </summary>
    Private mobjSpielerliste As ClsSpielerliste

    Public Sub New()
        ' Created up front so PlayerCount, Spieler and LoadSpielerliste work before any file has
        ' been read.
        mobjSpielerliste = New ClsSpielerliste()
    End Sub

    Public Property Verein() As ClsXmlVerein
        Get
            Return mobjVerein
        End Get
        Set(ByVal Value As ClsXmlVerein)
            mobjVerein = Value
        End Set
    End Property 'Verein() As clsXmlVerein 

    Public Property Trainer() As ClsXmlPerson
        Get
            Return mobjTrainer
        End Get
        Set(ByVal Value As ClsXmlPerson)
            mobjTrainer = Value
        End Set
    End Property 'Trainer() As clsXmlPerson

    Public Property Betreuer() As ClsXmlPerson
        Get
            Return mobjBetreuer
        End Get
        Set(ByVal Value As ClsXmlPerson)
            mobjBetreuer = Value
        End Set
    End Property 'Betreuer() As clsXmlPerson

    Public ReadOnly Property PlayerCount() As Integer
        Get
            ' Reflects whichever list is current; the count changes when ReadFile or UpdateData
            ' swaps the list.
            Return mobjSpielerliste.PlayerCount
        End Get
    End Property 'PlayerCount() As Integer

    Public ReadOnly Property PlayerList() As ClsSpielerliste
        Get
            ' Returns a reference to the current list object; after ReadFile or UpdateData replace
            ' the field, a reference taken earlier still points at the old list.
            Return mobjSpielerliste
        End Get
    End Property 'PlayerList() As clsSpielerliste

    ''' <summary>
    ''' Default property, so a team object can be indexed directly as team(i); the index is passed
    ''' unchanged to the list's Player.
    ''' </summary>
    Default Public ReadOnly Property Spieler(ByVal idx As Integer) As ClsXmlSpieler
        Get
            Return mobjSpielerliste.Player(idx)
        End Get
    End Property 'Spieler(ByVal idx As Integer) As clsXmlSpieler

    Public Sub CheckBirthDay(ByVal enCheckOption As libDefinition.EnAltersPrüfung, ByRef chkDate As Date)
        ' The date is handed on by reference; the actual birthday check lives in ClsSpielerliste.
        mobjSpielerliste.CheckBirthday(enCheckOption, chkDate)
    End Sub 'CheckBirthDay(,)

    Public Function ReadFile(ByRef strFilename As String) As Boolean
        ' Returns True only after a full import. It returns False without changing any field when
        ' the file does not exist, the root element is missing or the version is newer than 2.0;
        ' parse errors from XmlDocument.Load are not caught and reach the caller.
        ReadFile = False

        ' Parameter testen
        If strFilename Is Nothing Then
            Throw New ArgumentNullException(NameOf(strFilename))
        End If
        ' A missing file gives a silent False with no message, unlike the later checks, which warn
        ' the user.
        If Not IO.File.Exists(strFilename) Then Exit Function

        ' Datei öffnen
        Dim objXMLDoc As New XmlDocument()
        objXMLDoc.Load(strFilename)

        ' Root-Element ermitteln und anpassen
        Dim objRootNode As XmlNode
        ' The XPath is evaluated from the document node, so only a root element named SPIELERLISTE
        ' matches.
        objRootNode = objXMLDoc.SelectSingleNode("SPIELERLISTE")
        If objRootNode Is Nothing Then
            MessageBox.Show("Element SPIELERLISTE nicht gefunden.", "Falsche Datei", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' The user sees a warning and the caller gets False rather than an exception.
            Exit Function
        End If

        ' Version überprüfen
        Dim objChildNode As XmlNode
        Dim strVersion As String
        objChildNode = objRootNode.SelectSingleNode("VERSION")
        If objChildNode Is Nothing Then
            ' A missing VERSION element is treated like an empty one, which the first check below
            ' reports as unknown.
            strVersion = ""
        Else
            strVersion = objChildNode.InnerText
        End If
        ' Only a newer version stops the import; the two warnings let it continue through the
        ' fallback branch. Examples: "" warns and continues, "2" (shorter than three characters)
        ' warns about the source and continues, "2.1" compares greater than "2.0" and aborts, and
        ' "1.1" passes silently to its own branch.
        If strVersion.Length = 0 Then  ' Version unbekannt
            MessageBox.Show("Versionsnummer der Spielerliste ist unbekannt." & vbCrLf & "Der Import kann zu Fehlern führen.", "Unbekannte Version", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf strVersion.Length < "2.0".Length Then    ' Quelle unbekannt
            MessageBox.Show("Quelle der Spielerliste ist unbekannt." & vbCrLf & "Der Import kann zu Fehlern führen.", "Unbekannte Datenquelle", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf strVersion > "2.0" Then
            MessageBox.Show("Die Spielerliste kann nicht importiert werden.", "Falsche Version", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' The import stops before any field is assigned, so the previously loaded team stays
            ' intact.
            Exit Function
        End If

        '--------------------------------------------------------------------
        ' aktualisierter Import der Spielerliste 2.0 und später
        '--------------------------------------------------------------------
        If strVersion = "2.0" Then
            ' Version 2.0 stores first and last name separately for Trainer and Betreuer, while
            ' the other two branches split a single NAME value.
            Dim objVereinNode As Xml.XmlElement = objRootNode.SelectSingleNode("VEREIN")
            If objVereinNode Is Nothing Then
                ' Cleared rather than left alone, so data from a previously read file does not
                ' carry over into this one.
                mobjVerein = Nothing
            Else
                mobjVerein = New ClsXmlVerein()
                With mobjVerein
                    .Name = libXML.XMLgetString(objVereinNode, "NAME")
                    .Nummer = libXML.XMLgetString(objVereinNode, "NUMMER")
                    .Kategorie = libXML.XMLgetString(objVereinNode, "KATEGORIE")
                End With
            End If

            Dim objTrainerNode As Xml.XmlElement = objRootNode.SelectSingleNode("TRAINER")
            If objTrainerNode Is Nothing Then
                mobjTrainer = Nothing
            Else
                mobjTrainer = New ClsXmlPerson()
                With mobjTrainer
                    .Vorname = libXML.XMLgetString(objTrainerNode, "VORNAME")
                    .Nachname = libXML.XMLgetString(objTrainerNode, "NACHNAME")
                    .Strasse = libXML.XMLgetString(objTrainerNode, "STRASSE")
                    .PLZ = libXML.XMLgetString(objTrainerNode, "PLZ")
                    .Wohnort = libXML.XMLgetString(objTrainerNode, "WOHNORT")
                End With
            End If

            Dim objBetreuerNode As Xml.XmlElement = objRootNode.SelectSingleNode("BETREUER")
            If objBetreuerNode Is Nothing Then
                mobjBetreuer = Nothing
            Else
                mobjBetreuer = New ClsXmlPerson()
                With mobjBetreuer
                    .Vorname = libXML.XMLgetString(objBetreuerNode, "VORNAME")
                    .Nachname = libXML.XMLgetString(objBetreuerNode, "NACHNAME")
                    .Strasse = libXML.XMLgetString(objBetreuerNode, "STRASSE")
                    .PLZ = libXML.XMLgetString(objBetreuerNode, "PLZ")
                    .Wohnort = libXML.XMLgetString(objBetreuerNode, "WOHNORT")
                End With
            End If

            Dim objSpielernode As XmlNodeList
            objSpielernode = objRootNode.SelectNodes("SPIELER")
            ' A new list is made before the loop, so only players from this file end up in it.
            mobjSpielerliste = New ClsSpielerliste()
            For Each node As XmlElement In objSpielernode
                With mobjSpielerliste
                    ' Each SPIELER element becomes one player in document order, keeping the RECID
                    ' stored in the file; UpdateSpielerliste later renumbers these ids.
                    Dim intRecId As Integer = libXML.XMLgetInt(node, "RECID")
                    Dim bolIsStartplayer As Boolean = libXML.XMLgetBoolean(node, "STAMM")
                    Dim bolIsSubstitute As Boolean = libXML.XMLgetBoolean(node, "RESERVE")
                    Dim strTricotNr As String = libXML.XMLgetString(node, "TRIKOTNUMMER")
                    Dim strVorname As String = libXML.XMLgetString(node, "VORNAME")
                    Dim strNachname As String = libXML.XMLgetString(node, "NACHNAME")
                    Dim bolIsCaptain As Boolean = libXML.XMLgetBoolean(node, "SPIELFUEHRER")
                    Dim bolIsKeeper As Boolean = libXML.XMLgetBoolean(node, "TORWART")
                    Dim strBirthday As String = libXML.XMLgetString(node, "GEBURTSTAG")
                    Dim strIDnr As String = libXML.XMLgetString(node, "PASSNR")
                    Dim strNotes As String = libXML.XMLgetString(node, "BEMERKUNG")
                    .LoadPlayer(intRecId, bolIsStartplayer, bolIsSubstitute, strTricotNr, strVorname, strNachname,
                        bolIsCaptain, bolIsKeeper, strBirthday, strIDnr, strNotes)
                End With
            Next

        ElseIf strVersion = "1.1" Then

            '--------------------------------------------------------------------
            ' altes Importformat der Spielerliste 1.1
            '--------------------------------------------------------------------
            Dim objVereinNode As XmlNode = objRootNode.SelectSingleNode("VEREIN")
            ' Club data is read exactly as in the 2.0 branch; only the person names differ between
            ' the layouts.
            If objVereinNode Is Nothing Then
                mobjVerein = Nothing
            Else
                mobjVerein = New ClsXmlVerein()
                With mobjVerein
                    .Name = libXML.XMLgetString(objVereinNode, "NAME")
                    .Nummer = libXML.XMLgetString(objVereinNode, "NUMMER")
                    .Kategorie = libXML.XMLgetString(objVereinNode, "KATEGORIE")
                End With
            End If

            Dim objTrainerNode As XmlNode = objRootNode.SelectSingleNode("TRAINER")
            If objTrainerNode Is Nothing Then
                mobjTrainer = Nothing
            Else
                mobjTrainer = New ClsXmlPerson()
                With mobjTrainer
                    ' Older files hold the full name in one NAME value, which is split at the
                    ' first space. For example, "A B C" gives Vorname "A" and Nachname "B C", and
                    ' a name without a space becomes Nachname only.
                    .SplittedName(libXML.XMLgetString(objTrainerNode, "NAME"), libDefinition.EnFormatName.C_CB_IDX_NAME_FIRST_SUR)
                    .Strasse = libXML.XMLgetString(objTrainerNode, "STRASSE")
                    .PLZ = libXML.XMLgetString(objTrainerNode, "PLZ")
                    .Wohnort = libXML.XMLgetString(objTrainerNode, "WOHNORT")
                End With
            End If

            Dim objBetreuerNode As XmlNode = objRootNode.SelectSingleNode("BETREUER")
            If objBetreuerNode Is Nothing Then
                mobjBetreuer = Nothing
            Else
                mobjBetreuer = New ClsXmlPerson()
                With mobjBetreuer
                    .SplittedName(libXML.XMLgetString(objBetreuerNode, "NAME"), libDefinition.EnFormatName.C_CB_IDX_NAME_FIRST_SUR)
                    .Strasse = libXML.XMLgetString(objBetreuerNode, "STRASSE")
                    .PLZ = libXML.XMLgetString(objBetreuerNode, "PLZ")
                    .Wohnort = libXML.XMLgetString(objBetreuerNode, "WOHNORT")
                End With
            End If

            Dim objSpielernode As XmlNodeList
            objSpielernode = objRootNode.SelectNodes("SPIELER")
            mobjSpielerliste = New ClsSpielerliste()
            ' Player entries use the same value names as in 2.0, so this loop mirrors the one
            ' above.
            For Each node As XmlNode In objSpielernode
                With mobjSpielerliste
                    Dim intRecId As Integer = libXML.XMLgetInt(node, "RECID")
                    Dim bolIsStartplayer As Boolean = libXML.XMLgetBoolean(node, "STAMM")
                    Dim bolIsSubstitute As Boolean = libXML.XMLgetBoolean(node, "RESERVE")
                    Dim strTricotNr As String = libXML.XMLgetString(node, "TRIKOTNUMMER")
                    Dim strVorname As String = libXML.XMLgetString(node, "VORNAME")
                    Dim strNachname As String = libXML.XMLgetString(node, "NACHNAME")
                    Dim bolIsCaptain As Boolean = libXML.XMLgetBoolean(node, "SPIELFUEHRER")
                    Dim bolIsKeeper As Boolean = libXML.XMLgetBoolean(node, "TORWART")
                    Dim strBirthday As String = libXML.XMLgetString(node, "GEBURTSTAG")
                    Dim strIDnr As String = libXML.XMLgetString(node, "PASSNR")
                    Dim strNotes As String = libXML.XMLgetString(node, "BEMERKUNG")
                    .LoadPlayer(intRecId, bolIsStartplayer, bolIsSubstitute, strTricotNr, strVorname, strNachname,
                        bolIsCaptain, bolIsKeeper, strBirthday, strIDnr, strNotes)
                End With
            Next
        Else
            '--------------------------------------------------------------------
            ' unbekanntes Importformat der Spielerliste
            '--------------------------------------------------------------------
            Dim objVereinNode As Xml.XmlElement = objRootNode.SelectSingleNode("VEREIN")
            ' Fallback for an empty, too short or otherwise unrecognised version not greater than
            ' "2.0"; it reads the 1.1 layout, which is why the user was warned above.
            If objVereinNode Is Nothing Then
                mobjVerein = Nothing
            Else
                mobjVerein = New ClsXmlVerein()
                With mobjVerein
                    .Name = libXML.XMLgetString(objVereinNode, "NAME")
                    .Nummer = libXML.XMLgetString(objVereinNode, "NUMMER")
                    .Kategorie = libXML.XMLgetString(objVereinNode, "KATEGORIE")
                End With
            End If

            Dim objTrainerNode As Xml.XmlElement = objRootNode.SelectSingleNode("TRAINER")
            If objTrainerNode Is Nothing Then
                mobjTrainer = Nothing
            Else
                mobjTrainer = New ClsXmlPerson()
                With mobjTrainer
                    .SplittedName(libXML.XMLgetString(objTrainerNode, "NAME"), libDefinition.EnFormatName.C_CB_IDX_NAME_FIRST_SUR)
                    .Strasse = libXML.XMLgetString(objTrainerNode, "STRASSE")
                    .PLZ = libXML.XMLgetString(objTrainerNode, "PLZ")
                    .Wohnort = libXML.XMLgetString(objTrainerNode, "WOHNORT")
                End With
            End If

            Dim objBetreuerNode As Xml.XmlElement = objRootNode.SelectSingleNode("BETREUER")
            If objBetreuerNode Is Nothing Then
                mobjBetreuer = Nothing
            Else
                mobjBetreuer = New ClsXmlPerson()
                With mobjBetreuer
                    .SplittedName(libXML.XMLgetString(objBetreuerNode, "NAME"), libDefinition.EnFormatName.C_CB_IDX_NAME_FIRST_SUR)
                    .Strasse = libXML.XMLgetString(objBetreuerNode, "STRASSE")
                    .PLZ = libXML.XMLgetString(objBetreuerNode, "PLZ")
                    .Wohnort = libXML.XMLgetString(objBetreuerNode, "WOHNORT")
                End With
            End If

            Dim objSpielernode As XmlNodeList
            objSpielernode = objRootNode.SelectNodes("SPIELER")
            mobjSpielerliste = New ClsSpielerliste()
            For Each node As XmlNode In objSpielernode
                With mobjSpielerliste
                    Dim intRecId As Integer = libXML.XMLgetInt(node, "RECID")
                    Dim bolIsStartplayer As Boolean = libXML.XMLgetBoolean(node, "STAMM")
                    Dim bolIsSubstitute As Boolean = libXML.XMLgetBoolean(node, "RESERVE")
                    Dim strTricotNr As String = libXML.XMLgetString(node, "TRIKOTNUMMER")
                    Dim strVorname As String = libXML.XMLgetString(node, "VORNAME")
                    Dim strNachname As String = libXML.XMLgetString(node, "NACHNAME")
                    Dim bolIsCaptain As Boolean = libXML.XMLgetBoolean(node, "SPIELFUEHRER")
                    Dim bolIsKeeper As Boolean = libXML.XMLgetBoolean(node, "TORWART")
                    Dim strBirthday As String = libXML.XMLgetString(node, "GEBURTSTAG")
                    Dim strIDnr As String = libXML.XMLgetString(node, "PASSNR")
                    Dim strNotes As String = libXML.XMLgetString(node, "BEMERKUNG")
                    .LoadPlayer(intRecId, bolIsStartplayer, bolIsSubstitute, strTricotNr, strVorname, strNachname,
                        bolIsCaptain, bolIsKeeper, strBirthday, strIDnr, strNotes)
                End With
            Next
        End If

        ' Reached from all three branches; the warnings shown earlier do not change the result.
        ReadFile = True
    End Function

    ''' <summary>
    ''' Collects the form's current values into this object. The order of steps matters for the last
    ''' one: the birthday check must run on the list that UpdateSpielerliste has just rebuilt.
    ''' </summary>
    Public Sub UpdateData(ByRef tb_Verein As MyTextBox, ByRef tb_Vereinsnummer As MyTextBox, ByRef tb_Kategorie As MyTextBox,
        ByRef tb_Betreuer_Vorname As MyTextBox, ByRef tb_Betreuer_Nachname As MyTextBox,
        ByRef tb_Betreuer_Strasse As MyTextBox, ByRef tb_Betreuer_PLZ As MyTextBox, ByRef tb_Betreuer_Ort As MyTextBox,
        ByRef tb_Trainer_Vorname As MyTextBox, ByRef tb_Trainer_Nachname As MyTextBox,
        ByRef tb_Trainer_Strasse As MyTextBox, ByRef tb_Trainer_PLZ As MyTextBox, ByRef tb_Trainer_Ort As MyTextBox,
        ByRef dgv As DataGridView, ByVal eAltersprüfung As libDefinition.EnAltersPrüfung, ByVal dtStichtag As Date)
        ' After these three calls Verein, Betreuer and Trainer are never Nothing, so a following
        ' WriteFile writes all three elements even if the loaded file lacked them.
        UpdateVerein(tb_Verein, tb_Vereinsnummer, tb_Kategorie)
        UpdateBetreuer(tb_Betreuer_Vorname, tb_Betreuer_Nachname, tb_Betreuer_Strasse, tb_Betreuer_PLZ, tb_Betreuer_Ort)
        UpdateTrainer(tb_Trainer_Vorname, tb_Trainer_Nachname, tb_Trainer_Strasse, tb_Trainer_PLZ, tb_Trainer_Ort)
        ' This replaces mobjSpielerliste, so a birthday check run before this call would act on a
        ' list that is then discarded.
        UpdateSpielerliste(dgv)
        ' Geburtsdatum der Spieler überprüfen
        If eAltersprüfung <> libDefinition.EnAltersPrüfung.C_CB_IDX_KEINE_ALTERSPRÜFUNG Then mobjSpielerliste.CheckBirthday(eAltersprüfung, dtStichtag)
    End Sub 'UpdateData()

    ''' <summary>
    ''' Rebuilds the list from the grid rows rather than editing the old one. Record ids are
    ''' renumbered from the row position, so three data rows plus the grid's empty new row give ids
    ''' 1, 2 and 3.
    ''' </summary>
    Private Sub UpdateSpielerliste(ByRef dgv As DataGridView)
        mobjSpielerliste = New ClsSpielerliste()
        For idx As Integer = 0 To dgv.RowCount - 1
            Dim player As ClsXmlSpieler
            With dgv.Rows(idx)
                ' The grid's placeholder row for new entries is skipped.
                If Not .IsNewRow Then
                    ' Rows are expected to be bound to ClsXmlSpieler objects; CType raises
                    ' InvalidCastException for any other bound type.
                    player = CType(.DataBoundItem, ClsXmlSpieler)
                    With mobjSpielerliste
                        .LoadPlayer(idx + 1, player.IsStartPlayer, player.IsSubstitude, player.TricotNr, player.Vorname, player.Nachname,
                            player.IsCaptain, player.IsKeeper, player.Birthday, player.IDnr, player.Notes)
                    End With
                End If
            End With
        Next
    End Sub 'UpdateSpielerliste()

    ''' <summary>
    ''' Always writes the 2.0 layout, so a file read through the 1.1 or fallback branch is upgraded
    ''' on save. The Verein, Trainer and Betreuer elements are left out when the field is Nothing,
    ''' and ReadFile turns that absence back into Nothing.
    ''' </summary>
    Public Sub WriteFile(ByRef strFilename As String)
        Dim objXMLDoc As New XmlDocument()

        ' DocumentElement is still Nothing here, so InsertBefore puts the declaration at the end
        ' of the empty document, ahead of the root appended next. Save then encodes the file with
        ' the encoding named in this declaration.
        objXMLDoc.InsertBefore(objXMLDoc.CreateXmlDeclaration("1.0", Encoding.GetEncoding(C_STR_ISO).BodyName, Nothing), objXMLDoc.DocumentElement)

        ' Root-Element erzeugen und anhängen
        Dim objRootNode As XmlElement
        objRootNode = objXMLDoc.CreateElement("SPIELERLISTE")
        objXMLDoc.AppendChild(objRootNode)

        ' Version ausgeben
        Dim objVersionNode As XmlNode
        Dim objVersionTextNode As XmlNode
        objVersionNode = objXMLDoc.CreateElement("VERSION")
        ' This fixed "2.0" is the value ReadFile checks, so a saved file is always read back
        ' through the 2.0 branch.
        objVersionTextNode = objXMLDoc.CreateTextNode("2.0")
        objVersionNode.AppendChild(objVersionTextNode)
        objRootNode.AppendChild(objVersionNode)

        ' Vereinsdaten ausgeben
        If mobjVerein IsNot Nothing Then
            Dim objVereinNode As XmlElement = objXMLDoc.CreateElement("VEREIN")
            objRootNode.AppendChild(objVereinNode)
            With Verein
                ' Values are written as attributes named like the keys ReadFile looks up.
                objVereinNode.SetAttribute("NAME", .Name)
                objVereinNode.SetAttribute("NUMMER", .Nummer)
                objVereinNode.SetAttribute("KATEGORIE", .Kategorie)
            End With
        End If

        ' Trainer-Daten ausgeben
        If mobjTrainer IsNot Nothing Then
            Dim objTrainerNode As XmlElement = objXMLDoc.CreateElement("TRAINER")
            objRootNode.AppendChild(objTrainerNode)
            With mobjTrainer
                ' Names are written as separate VORNAME and NACHNAME, the 2.0 form, never as the
                ' single NAME of older files.
                objTrainerNode.SetAttribute("VORNAME", .Vorname)
                objTrainerNode.SetAttribute("NACHNAME", .Nachname)
                objTrainerNode.SetAttribute("STRASSE", .Strasse)
                objTrainerNode.SetAttribute("PLZ", .PLZ)
                objTrainerNode.SetAttribute("WOHNORT", .Wohnort)
            End With
        End If

        ' Betreuer-Daten ausgeben
        If mobjBetreuer IsNot Nothing Then
            Dim objBetreuerNode As XmlElement = objXMLDoc.CreateElement("BETREUER")
            objRootNode.AppendChild(objBetreuerNode)
            With mobjBetreuer
                objBetreuerNode.SetAttribute("VORNAME", .Vorname)
                objBetreuerNode.SetAttribute("NACHNAME", .Nachname)
                objBetreuerNode.SetAttribute("STRASSE", .Strasse)
                objBetreuerNode.SetAttribute("PLZ", .PLZ)
                objBetreuerNode.SetAttribute("WOHNORT", .Wohnort)
            End With
        End If

        ' Spielerliste ausgeben
        If mobjSpielerliste IsNot Nothing Then
            With mobjSpielerliste
                ' Runs from 0 to PlayerCount - 1; an empty list produces no SPIELER elements at
                ' all.
                For idx As Integer = 0 To .PlayerCount - 1
                    ' Entries that are Nothing are skipped rather than written as empty elements.
                    If .Player(idx) IsNot Nothing Then
                        With .Player(idx)
                            Dim objSpielerNode As XmlElement = objXMLDoc.CreateElement("SPIELER")
                            ' The current culture is passed for formatting; for the Boolean values
                            ' the output is "True" or "False" whatever the culture.
                            objSpielerNode.SetAttribute("RECID", .RecordId.ToString(Globalization.CultureInfo.CurrentCulture))
                            objSpielerNode.SetAttribute("STAMM", .IsStartPlayer.ToString(Globalization.CultureInfo.CurrentCulture))
                            objSpielerNode.SetAttribute("RESERVE", .IsSubstitude.ToString(Globalization.CultureInfo.CurrentCulture))
                            objSpielerNode.SetAttribute("TRIKOTNUMMER", .TricotNr)
                            objSpielerNode.SetAttribute("SPIELFUEHRER", .IsCaptain.ToString(Globalization.CultureInfo.CurrentCulture))
                            objSpielerNode.SetAttribute("TORWART", .IsKeeper.ToString(Globalization.CultureInfo.CurrentCulture))
                            objSpielerNode.SetAttribute("NACHNAME", .Nachname)
                            objSpielerNode.SetAttribute("VORNAME", .Vorname)
                            objSpielerNode.SetAttribute("GEBURTSTAG", .Birthday)
                            objSpielerNode.SetAttribute("PASSNR", .IDnr)
                            objSpielerNode.SetAttribute("BEMERKUNG", .Notes)
                            ' Each player is appended once its attributes are set, so players
                            ' follow VERSION, VEREIN, TRAINER and BETREUER in list order.
                            objRootNode.AppendChild(objSpielerNode)
                        End With
                    End If
                Next
            End With
        End If

        ' Datei aktualisieren
        objXMLDoc.Save(strFilename)

    End Sub 'WriteFile(String)

    Public Sub LoadVerein(ByRef txtName As MyTextBox, ByRef txtNummer As MyTextBox, ByRef txtKategorie As MyTextBox)
        ' Clears the three boxes when no Verein was read, so values from an earlier file do not
        ' stay on screen; otherwise the Verein object fills them itself.
        If mobjVerein Is Nothing Then
            txtName.Text = ""
            txtNummer.Text = ""
            txtKategorie.Text = ""
            Exit Sub
        End If
        mobjVerein.LoadDisplay(txtName, txtNummer, txtKategorie)
    End Sub 'LoadVerein

    Private Sub UpdateVerein(ByRef txtName As MyTextBox, ByRef txtNummer As MyTextBox, ByRef txtKategorie As MyTextBox)
        If mobjVerein Is Nothing Then
            ' Created on demand, so the form's values are kept even when the loaded file had no
            ' VEREIN element.
            mobjVerein = New ClsXmlVerein()
        End If
        mobjVerein.UpdateFromDisplay(txtName, txtNummer, txtKategorie)
    End Sub  'UpdateVerein

    Public Sub LoadTrainer(ByRef txtVorName As MyTextBox, ByRef txtNachName As MyTextBox,
            ByRef txtStrasse As MyTextBox, ByRef txtPLZ As MyTextBox, ByRef txtOrt As MyTextBox)
        ' Same clearing rule as LoadVerein, applied to the five Trainer boxes.
        If mobjTrainer Is Nothing Then
            txtVorName.Text = ""
            txtNachName.Text = ""
            txtStrasse.Text = ""
            txtPLZ.Text = ""
            txtOrt.Text = ""
        Else
            mobjTrainer.LoadDisplay(txtVorName, txtNachName, txtStrasse, txtPLZ, txtOrt)
        End If
    End Sub 'LoadTrainer

    Private Sub UpdateTrainer(ByRef txtVorName As MyTextBox, ByRef txtNachname As MyTextBox, ByRef txtStrasse As MyTextBox,
            ByRef txtPLZ As MyTextBox, ByRef txtOrt As MyTextBox)
        ' Same on-demand creation as UpdateVerein.
        If mobjTrainer Is Nothing Then mobjTrainer = New ClsXmlPerson()
        mobjTrainer.UpdateFromDisplay(txtVorName, txtNachname, txtStrasse, txtPLZ, txtOrt)
    End Sub  'UpdateTrainer

    Public Sub LoadBetreuer(ByRef txtVorname As MyTextBox, ByRef txtNachname As MyTextBox,
            ByRef txtStrasse As MyTextBox, ByRef txtPLZ As MyTextBox, ByRef txtOrt As MyTextBox)
        ' Same clearing rule again, for the five Betreuer boxes.
        If mobjBetreuer Is Nothing Then
            txtVorname.Text = ""
            txtNachname.Text = ""
            txtStrasse.Text = ""
            txtPLZ.Text = ""
            txtOrt.Text = ""
        Else
            mobjBetreuer.LoadDisplay(txtVorname, txtNachname, txtStrasse, txtPLZ, txtOrt)
        End If
    End Sub 'LoadBetreuer

    Private Sub UpdateBetreuer(ByRef txtVorname As MyTextBox, ByRef txtNachname As MyTextBox,
            ByRef txtStrasse As MyTextBox, ByRef txtPLZ As MyTextBox, ByRef txtOrt As MyTextBox)
        ' Same on-demand creation as UpdateVerein.
        If mobjBetreuer Is Nothing Then mobjBetreuer = New ClsXmlPerson()
        mobjBetreuer.UpdateFromDisplay(txtVorname, txtNachname, txtStrasse, txtPLZ, txtOrt)
    End Sub  'UpdateBetreuer

    Public Sub LoadSpielerliste(ByRef dgv As DataGridView)
        ' When there is no list the grid is left untouched; otherwise the list fills the grid
        ' itself.
        If mobjSpielerliste Is Nothing Then Exit Sub
        mobjSpielerliste.LoadSpielerliste(dgv)
    End Sub 'LoadSpielerliste

End Class 'clsXmlMannschaft
