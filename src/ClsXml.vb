''' <summary>
''' Objekt-Klasse zur Verwaltung der Benutzer-Einstellungen
''' </summary>
Friend Class ClsXml

    ''' <summary>
    ''' Only the BodyName of this encoding is used, for the XML declaration in WriteFile.
    ''' XmlDocument.Save(filename) encodes the file according to that declaration.
    ''' </summary>
    Private Const C_STR_ISO As String = "ISO-8859-1"

    ''' <summary>
    ''' Holds an EnFileType value as a plain Integer. It also serves as the combo box SelectedIndex
    ''' in LoadAllgemein and UpdateAllgemein, so the enum values must match the combo's item order.
    ''' It decides whether ReadFile and WriteFile go to mXmlExcel or mXmlWord.
    ''' </summary>
    Private mlngFiletype As Integer

    Private mstrFilename As String
    Private mstrExcelSheet As String
    Private mstrKategorie As String
    Private menAltersprüfung As EnAltersPrüfung
    ''' <summary>
    ''' Kept as text: "dd.MM.yyyy" after ReadFile, or whatever the user typed after UpdateAllgemein.
    ''' It becomes a Date only in the Stichtag getter and is written back verbatim.
    ''' </summary>
    Private mstrStichtag As String
    Private mlngTeamCount As Integer
    Private mlngPlayerCount As Integer
    Private mlngSubstituteCount As Integer
    Private menNameNotation As EnFormatName
    Private menMarkCaptain As EnMarkCaptain
    Private menMarkGoalie As EnMarkGoalie

    ''' <summary>
    ''' Both type-specific objects are created up front, but ReadFile and WriteFile each touch only
    ''' the one that matches mlngFiletype.
    ''' </summary>
    Private mXmlExcel As New ClsXmlExcel
    Private mXmlWord As New ClsXmlWord

    ''' <summary>
    ''' Gibt Zugriff auf die Excel-File Daten
    ''' </summary>
    Friend Property Excel() As ClsXmlExcel
        Get
            Return mXmlExcel
        End Get
        Set(ByVal Value As ClsXmlExcel)
            mXmlExcel = Value
        End Set

    End Property

    ''' <summary>
    ''' Gibt die zu verwendende Excel-Sheet
    ''' </summary>
    Friend Property ExcelSheet() As String
        Get
            Return mstrExcelSheet
        End Get
        Set(ByVal value As String)
            mstrExcelSheet = value
        End Set
    End Property

    ''' <summary>
    ''' Gibt Zugriff auf die Word-File Daten
    ''' </summary>
    Friend Property Word() As ClsXmlWord
        Get
            Return mXmlWord
        End Get
        Set(ByVal Value As ClsXmlWord)
            mXmlWord = Value
        End Set

    End Property

    ''' <summary>
    ''' Erfasste Vereine/Mannschaften
    ''' </summary>
    Public Property TeamCount() As Integer
        Get
            Return mlngTeamCount
        End Get
        Set(ByVal Value As Integer)
            mlngTeamCount = Value
        End Set
    End Property

    ''' <summary>
    ''' Erfasste Spielerzahl
    ''' </summary>
    Public Property PlayerCount() As Integer
        Get
            Return mlngPlayerCount
        End Get
        Set(ByVal Value As Integer)
            mlngPlayerCount = Value
            ' ReadFile and UpdateAllgemein assign mlngPlayerCount directly, so only this setter
            ' pushes the count into mXmlExcel. SubstituteCount below behaves the same way.
            mXmlExcel.PlayerCount = Value
        End Set

    End Property

    ''' <summary>
    ''' Erfasste Reservenzahl
    ''' </summary>
    Public Property SubstituteCount() As Integer
        Get
            Return mlngSubstituteCount
        End Get
        Set(ByVal Value As Integer)
            mlngSubstituteCount = Value
            mXmlExcel.SubstituteCount = Value
        End Set
    End Property

    ''' <summary>
    ''' Kategoriebezogene Altersprüfung
    ''' </summary>
    Friend ReadOnly Property Altersprüfung() As EnAltersPrüfung
        Get
            Return menAltersprüfung
        End Get
    End Property

    ''' <summary>
    ''' Kategoriebezogener Stichtag
    ''' </summary>
    Friend ReadOnly Property Stichtag() As Date
        Get
            ' Parses the stored text each time the property is read. Whatever LibCvtToDate returns
            ' for empty or malformed text is passed on unchanged.
            Return LibCvtToDate(mstrStichtag)
        End Get
    End Property

    ''' <summary>
    ''' Einlesen der XML-Konfigurationsdatei
    ''' </summary>
    Public Function ReadFile(ByRef strFilename As String) As Boolean
        ' Returns False when the file does not exist, when the root element is missing or when the
        ' Excel or Word reader fails. It throws only for a Nothing name here. Malformed XML makes
        ' Load throw.
        If strFilename Is Nothing Then
            Throw New ArgumentNullException(NameOf(strFilename))
        End If

        If Not IO.File.Exists(strFilename) Then Return False

        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.Load(strFilename)

        ' On the document, this path matches only a root element named EINSTELLUNGEN.
        Dim xmlElement As Xml.XmlNode = xmlDoc.SelectSingleNode("EINSTELLUNGEN")
        If xmlElement Is Nothing Then
            MessageBox.Show("Element EINSTELLUNGEN nicht gefunden.", "Falsche Datei", MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            Return False
        End If

        Dim strDivision As String = "VERSION"
        ' A result of 0 or below is treated as version 1, so the flat version-1 layout becomes the
        ' fallback for every later branch, including the Excel or Word reader.
        Dim nCtrlFileVersion As Integer = XMLgetInt(xmlElement, strDivision)
        'remain compatible to Version 1
        If nCtrlFileVersion < 1 Then nCtrlFileVersion = 1

        ' Allgemeine Daten einlesen
        Dim xmlNode As Xml.XmlNode = xmlElement.SelectSingleNode("ALLGEMEIN")
        ' Without ALLGEMEIN, the fields keep their earlier values (constructor defaults or a
        ' previous read), and the type-specific reader still runs with the current mlngFiletype.
        If xmlNode IsNot Nothing Then
            ' Version 1 stores everything directly under ALLGEMEIN and has no category, age check,
            ' Stichtag or goalie mark, so those fields are reset to defaults. Every other version
            ' uses the nested DATEI, KATEGORIE and MANNSCHAFTEN elements that WriteFile produces.
            If nCtrlFileVersion = 1 Then
                strDivision = "DATEITYP"
                Dim strType As String = XMLgetString(xmlNode, strDivision)
                ' Only "DOC" or "DOCX" selects Word. Any other value, empty included, falls back
                ' to Excel.
                If strType = "DOC" Or strType = "DOCX" Then
                    mlngFiletype = EnFileType.C_CB_IDX_WORD
                Else
                    mlngFiletype = EnFileType.C_CB_IDX_EXCEL
                End If
                strDivision = "DATEI"
                mstrFilename = XMLgetString(xmlNode, strDivision)
                strDivision = "TABELLE"
                mstrExcelSheet = XMLgetString(xmlNode, strDivision)

                mstrKategorie = ""
                menAltersprüfung = EnAltersPrüfung.C_CB_IDX_KEINE_ALTERSPRÜFUNG
                mstrStichtag = ""

                strDivision = "MANNSCHAFTEN"
                mlngTeamCount = XMLgetInt(xmlNode, strDivision)
                strDivision = "SPIELER"
                mlngPlayerCount = XMLgetInt(xmlNode, strDivision)
                strDivision = "RESERVE"
                ' Math.Max turns a negative reserve count into 0, for example -3 becomes 0. Team
                ' and player counts are not limited in this branch.
                mlngSubstituteCount = Math.Max(0, XMLgetInt(xmlNode, strDivision))
                strDivision = "SPIELER_SCHREIBWEISE"
                ' Negative values are clamped to 0, the first combo entry. Values above the enum's
                ' range pass through unchecked into LoadAllgemein's SelectedIndex.
                menNameNotation = CType(Math.Max(0, XMLgetInt(xmlNode, strDivision)), EnFormatName)
                strDivision = "SF_MARKIERUNG"
                menMarkCaptain = CType(Math.Max(0, XMLgetInt(xmlNode, strDivision)), EnMarkCaptain)

                menMarkGoalie = EnMarkGoalie.NONE
            Else
                Dim xmlElem As Xml.XmlElement
                ' WriteFile stores file, category and team settings as attributes of these child
                ' elements, so this branch reads the same layout back.
                xmlElem = CType(xmlNode.SelectSingleNode("DATEI"), Xml.XmlElement)
                strDivision = "NAME"
                mstrFilename = XMLgetString(xmlElem, strDivision)
                strDivision = "TYP"
                Dim strType As String = XMLgetString(xmlElem, strDivision)
                If strType = "DOC" Or strType = "DOCX" Then
                    mlngFiletype = EnFileType.C_CB_IDX_WORD
                    ' A Word file has no worksheet, so any old sheet name is cleared. WriteFile
                    ' then omits TABELLE as well.
                    mstrExcelSheet = ""
                Else
                    mlngFiletype = EnFileType.C_CB_IDX_EXCEL
                    strDivision = "TABELLE"
                    mstrExcelSheet = XMLgetString(xmlElem, strDivision)
                End If

                xmlElem = CType(xmlNode.SelectSingleNode("KATEGORIE"), Xml.XmlElement)
                strDivision = "NAME"
                mstrKategorie = XMLgetString(xmlElem, strDivision)
                strDivision = "ALTERSPRÜFUNG"
                menAltersprüfung = CType(Math.Max(0, XMLgetInt(xmlElem, strDivision)), EnAltersPrüfung)
                strDivision = "STICHTAG"
                ' A result equal to Nothing, the default Date, is stored as empty text. Any other
                ' date is formatted with literal dots, so day 5 of month 3 becomes "05.03."
                ' followed by the four-digit year.
                Dim dteValue As Date = XMLgetDate(xmlElem, strDivision)
                If dteValue = Nothing Then
                    mstrStichtag = ""
                Else
                    mstrStichtag = dteValue.ToString("dd.MM.yyyy", Globalization.CultureInfo.CurrentCulture)
                End If

                xmlElem = CType(xmlNode.SelectSingleNode("MANNSCHAFTEN"), Xml.XmlElement)
                strDivision = "ANZAHL"
                mlngTeamCount = XMLgetInt(xmlElem, strDivision)
                strDivision = "SPIELER"
                mlngPlayerCount = XMLgetInt(xmlElem, strDivision)
                strDivision = "RESERVE"
                ' Unlike the version-1 branch, the reserve count is taken here without clamping to
                ' 0.
                mlngSubstituteCount = XMLgetInt(xmlElem, strDivision)
                strDivision = "NAMEN_SCHREIBWEISE"
                menNameNotation = CType(Math.Max(0, XMLgetInt(xmlElem, strDivision)), EnFormatName)
                strDivision = "SF_MARKIERUNG"
                menMarkCaptain = CType(Math.Max(0, XMLgetInt(xmlElem, strDivision)), EnMarkCaptain)
                strDivision = "TW_MARKIERUNG"
                menMarkGoalie = CType(Math.Max(0, XMLgetInt(xmlElem, strDivision)), EnMarkGoalie)

            End If
        End If

        ' The remaining sections go to the matching reader with the same version and root element.
        ' Fields assigned above stay changed even when this read returns False.
        If mlngFiletype = EnFileType.C_CB_IDX_EXCEL Then
            If Not mXmlExcel.ReadFile(nCtrlFileVersion, xmlElement) Then Return False
        Else
            If Not mXmlWord.ReadFile(nCtrlFileVersion, xmlElement) Then Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' XML-Konfigurationsdatei aktualisieren
    ''' </summary>
    Public Sub WriteFile(ByRef strFilename As String)
        Dim xmlDoc As New Xml.XmlDocument

        ' DocumentElement is still Nothing at this point, and InsertBefore with a null reference
        ' node appends, so the declaration becomes the first node of the empty document.
        xmlDoc.InsertBefore(xmlDoc.CreateXmlDeclaration("1.0",
                                                        System.Text.Encoding.GetEncoding(C_STR_ISO).BodyName,
                                                        Nothing),
                            xmlDoc.DocumentElement)

        xmlDoc.AppendChild(xmlDoc.CreateElement("EINSTELLUNGEN"))

        Dim xmlElement As Xml.XmlElement
        Dim xmlNode As Xml.XmlNode
        Dim xmlText As Xml.XmlNode

        xmlNode = xmlDoc.CreateElement("VERSION")
        ' Always writes the program's current version constant rather than the version that was
        ' read, so a file loaded in the version-1 layout is saved in the nested layout built
        ' below.
        xmlText = xmlDoc.CreateTextNode(C_XMLSTR_CTRL_VERSION_ID.ToString(Globalization.CultureInfo.CurrentCulture))
        xmlNode.AppendChild(xmlText)
        xmlDoc.DocumentElement.AppendChild(xmlNode)

        xmlNode = xmlDoc.CreateElement("ALLGEMEIN")

        xmlElement = xmlDoc.CreateElement("DATEI")
        If mlngFiletype = EnFileType.C_CB_IDX_WORD Then
            ' Only "DOCX" or "XLSX" is ever written. ReadFile maps "XLSX" back to Excel because it
            ' is neither "DOC" nor "DOCX".
            xmlElement.SetAttribute("TYP", "DOCX")
        Else
            xmlElement.SetAttribute("TYP", "XLSX")
        End If
        xmlElement.SetAttribute("NAME", mstrFilename)
        ' The sheet name is written only for Excel, matching ReadFile, which clears it for Word.
        If mlngFiletype = EnFileType.C_CB_IDX_EXCEL Then
            xmlElement.SetAttribute("TABELLE", mstrExcelSheet)
        End If
        xmlNode.AppendChild(xmlElement)

        xmlElement = xmlDoc.CreateElement("KATEGORIE")
        xmlElement.SetAttribute("NAME", mstrKategorie)
        xmlElement.SetAttribute("ALTERSPRÜFUNG", CStr(CInt(menAltersprüfung)))
        ' The Stichtag text is written exactly as stored; ReadFile parses it back through
        ' XMLgetDate.
        xmlElement.SetAttribute("STICHTAG", mstrStichtag)
        xmlNode.AppendChild(xmlElement)

        xmlElement = xmlDoc.CreateElement("MANNSCHAFTEN")
        xmlElement.SetAttribute("ANZAHL", mlngTeamCount.ToString(Globalization.CultureInfo.CurrentCulture))
        xmlElement.SetAttribute("SPIELER", mlngPlayerCount.ToString(Globalization.CultureInfo.CurrentCulture))
        xmlElement.SetAttribute("RESERVE", mlngSubstituteCount.ToString(Globalization.CultureInfo.CurrentCulture))
        xmlElement.SetAttribute("NAMEN_SCHREIBWEISE", CStr(CInt(menNameNotation)))
        xmlElement.SetAttribute("SF_MARKIERUNG", CStr(CInt(menMarkCaptain)))
        xmlElement.SetAttribute("TW_MARKIERUNG", CStr(CInt(menMarkGoalie)))
        xmlNode.AppendChild(xmlElement)

        xmlDoc.DocumentElement.AppendChild(xmlNode)

        ' The Excel or Word writer adds its own sections to the same document after ALLGEMEIN, so
        ' everything ends up in one file.
        If mlngFiletype = EnFileType.C_CB_IDX_EXCEL Then
            mXmlExcel.WriteFile(xmlDoc)
        Else
            mXmlWord.WriteFile(xmlDoc)
        End If

        xmlDoc.Save(strFilename)
    End Sub

    ''' <summary>
    ''' Load user controles from config data.
    ''' </summary>
    Public Sub LoadAllgemein(ByRef cbFiletype As ComboBox, ByRef txtFilename As MyTextBox,
                             ByRef cbExcelSheet As ComboBox, ByRef txtKategorie As MyTextBox,
                             ByRef cbAltersprüfung As ComboBox, ByRef txtStichtag As MyTextBox,
                             ByRef txtTeamCount As MyTextBox, ByRef txtPlayerCount As MyTextBox,
                             ByRef txtSubstitudeCount As MyTextBox, ByRef cbPlayerNotation As ComboBox,
                             ByRef cbMarkCaptain As ComboBox, ByRef cbMarkGoalie As ComboBox)
        ' All twelve controls are required. A Nothing argument throws before any control is
        ' changed.
        If cbFiletype Is Nothing Then
            Throw New ArgumentNullException(NameOf(cbFiletype))
        End If
        If txtFilename Is Nothing Then
            Throw New ArgumentNullException(NameOf(txtFilename))
        End If
        If cbExcelSheet Is Nothing Then
            Throw New ArgumentNullException(NameOf(cbExcelSheet))
        End If
        If txtKategorie Is Nothing Then
            Throw New ArgumentNullException(NameOf(txtKategorie))
        End If
        If cbAltersprüfung Is Nothing Then
            Throw New ArgumentNullException(NameOf(cbAltersprüfung))
        End If
        If txtStichtag Is Nothing Then
            Throw New ArgumentNullException(NameOf(txtStichtag))
        End If
        If txtTeamCount Is Nothing Then
            Throw New ArgumentNullException(NameOf(txtTeamCount))
        End If
        If txtPlayerCount Is Nothing Then
            Throw New ArgumentNullException(NameOf(txtPlayerCount))
        End If
        If txtSubstitudeCount Is Nothing Then
            Throw New ArgumentNullException(NameOf(txtSubstitudeCount))
        End If
        If cbPlayerNotation Is Nothing Then
            Throw New ArgumentNullException(NameOf(cbPlayerNotation))
        End If
        If cbMarkCaptain Is Nothing Then
            Throw New ArgumentNullException(NameOf(cbMarkCaptain))
        End If
        If cbMarkGoalie Is Nothing Then
            Throw New ArgumentNullException(NameOf(cbMarkGoalie))
        End If

        txtFilename.Text = mstrFilename
        ' The enum values are used directly as item indices, so each combo must list its entries
        ' in the enum's order.
        cbFiletype.SelectedIndex = mlngFiletype
        ' The sheet is selected by matching the stored name against the combo's items, so the
        ' sheet list should be filled before this call.
        cbExcelSheet.SelectedItem = mstrExcelSheet
        txtKategorie.Text = mstrKategorie
        cbAltersprüfung.SelectedIndex = CInt(menAltersprüfung)
        txtStichtag.Text = mstrStichtag
        txtTeamCount.Text = CStr(mlngTeamCount)
        txtPlayerCount.Text = CStr(mlngPlayerCount)
        txtSubstitudeCount.Text = CStr(mlngSubstituteCount)
        cbPlayerNotation.SelectedIndex = CInt(menNameNotation)
        cbMarkCaptain.SelectedIndex = CInt(menMarkCaptain)
        cbMarkGoalie.SelectedIndex = CInt(menMarkGoalie)
    End Sub

    ''' <summary>
    ''' Update user controles into config data.
    ''' </summary>
    Public Sub UpdateAllgemein(ByRef cbFiletype As ComboBox, ByRef txtFilename As MyTextBox,
                               ByRef cbExcelSheet As ComboBox, ByRef txtKategorie As MyTextBox,
                               ByRef cbAltersprüfung As ComboBox, ByRef txtStichtag As MyTextBox,
                               ByRef txtTeamCount As MyTextBox, ByRef txtPlayerCount As MyTextBox,
                               ByRef txtSubstitudeCount As MyTextBox, ByRef cbPlayerNotation As ComboBox,
                               ByRef cbMarkCaptain As ComboBox, ByRef cbMarkGoalie As ComboBox)
        If cbFiletype Is Nothing Then
            Throw New ArgumentNullException(NameOf(cbFiletype))
        End If
        If txtFilename Is Nothing Then
            Throw New ArgumentNullException(NameOf(txtFilename))
        End If
        If cbExcelSheet Is Nothing Then
            Throw New ArgumentNullException(NameOf(cbExcelSheet))
        End If
        If txtKategorie Is Nothing Then
            Throw New ArgumentNullException(NameOf(txtKategorie))
        End If
        If cbAltersprüfung Is Nothing Then
            Throw New ArgumentNullException(NameOf(cbAltersprüfung))
        End If
        If txtStichtag Is Nothing Then
            Throw New ArgumentNullException(NameOf(txtStichtag))
        End If
        If txtTeamCount Is Nothing Then
            Throw New ArgumentNullException(NameOf(txtTeamCount))
        End If
        If txtPlayerCount Is Nothing Then
            Throw New ArgumentNullException(NameOf(txtPlayerCount))
        End If
        If txtSubstitudeCount Is Nothing Then
            Throw New ArgumentNullException(NameOf(txtSubstitudeCount))
        End If
        If cbPlayerNotation Is Nothing Then
            Throw New ArgumentNullException(NameOf(cbPlayerNotation))
        End If
        If cbMarkCaptain Is Nothing Then
            Throw New ArgumentNullException(NameOf(cbMarkCaptain))
        End If
        If cbMarkGoalie Is Nothing Then
            Throw New ArgumentNullException(NameOf(cbMarkGoalie))
        End If

        ' SelectedIndex is stored as it is, -1 included when nothing is selected. WriteFile then
        ' compares it against the Word and Excel values.
        mlngFiletype = cbFiletype.SelectedIndex
        mstrFilename = txtFilename.Text
        ' Text is used instead of SelectedItem, so a sheet name typed into the combo is kept even
        ' if it is not in the list.
        mstrExcelSheet = cbExcelSheet.Text
        mstrKategorie = txtKategorie.Text
        menAltersprüfung = CType(cbAltersprüfung.SelectedIndex, EnAltersPrüfung)
        mstrStichtag = txtStichtag.Text
        ' The count text boxes are converted with LibCvtToInt. The setters' side effects on
        ' mXmlExcel are bypassed here.
        mlngTeamCount = LibCvtToInt(txtTeamCount.Text)
        mlngPlayerCount = LibCvtToInt(txtPlayerCount.Text)
        mlngSubstituteCount = LibCvtToInt(txtSubstitudeCount.Text)
        menNameNotation = CType(cbPlayerNotation.SelectedIndex, EnFormatName)
        menMarkCaptain = CType(cbMarkCaptain.SelectedIndex, EnMarkCaptain)
        menMarkGoalie = CType(cbMarkGoalie.SelectedIndex, EnMarkGoalie)
    End Sub

    ''' <summary>
    ''' Klaß initialisieren
    ''' </summary>
    Public Sub New()
        ' The defaults are Excel, one team of 11 players and 5 substitutes. Category and Stichtag
        ' stay Nothing until ReadFile or UpdateAllgemein sets them.
        mlngFiletype = EnFileType.C_CB_IDX_EXCEL

        mstrFilename = ""
        mstrExcelSheet = ""

        mlngTeamCount = 1
        mlngPlayerCount = 11
        mlngSubstituteCount = 5

        menNameNotation = EnFormatName.C_CB_IDX_NAME_SUR_FIRST
        menMarkCaptain = EnMarkCaptain.NONE
        menMarkGoalie = EnMarkGoalie.NONE
    End Sub

End Class
