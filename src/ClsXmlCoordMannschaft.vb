' Holds the cell positions, such as "B12", where a team's data sits: club, coach, assistant, first
' player and first substitute. ClsXmlCoordMannschaft reads each part from its own child element
' through GetXmlData and writes them back through WriteTeam. PlayerCoords works out the positions
' of later players by shifting the row of the first player's fields. ClsXmlCoordPerson stores four
' strings, which it reads from XML, writes as attributes and exchanges with four text boxes.
' InitData or GetXmlData has to run before WriteTeam, because WriteTeam uses the club object
' without a null check.
Imports System.Globalization

Friend Class ClsXmlCoordMannschaft

    ''' <summary>
    ''' These stay Nothing until InitData or GetXmlData runs. WriteTeam calls into mobjVerein
    ''' without checking it.
    ''' </summary>
    Private mobjVerein As ClsXmlCoordVerein
    Private mobjTrainer As ClsXmlCoordPerson
    Private mobjBetreuer As ClsXmlCoordPerson
    ''' <summary>
    ''' The two counts are reset to 0 by InitData and are never read from or written to XML in this
    ''' class.
    ''' </summary>
    Private mLngPlayerCount As Integer
    Private mobjSpieler1 As ClsXmlCoordSpieler
    Private mLngSubstituteCount As Integer
    Private mobjReserve1 As ClsXmlCoordSpieler

    Public ReadOnly Property CoordVerein() As ClsXmlCoordVerein
        Get
            Return mobjVerein
        End Get
    End Property
    Public ReadOnly Property CoordTrainer() As ClsXmlCoordPerson
        Get
            Return mobjTrainer
        End Get
    End Property
    Public ReadOnly Property CoordBetreuer() As ClsXmlCoordPerson
        Get
            Return mobjBetreuer
        End Get
    End Property
    Public Property PlayerCount() As Integer
        Get
            Return mLngPlayerCount
        End Get
        Set(ByVal Value As Integer)
            mLngPlayerCount = Value
        End Set
    End Property
    Public ReadOnly Property CoordSpieler1() As ClsXmlCoordSpieler
        Get
            Return mobjSpieler1
        End Get
    End Property
    Public Property SubstituteCount() As Integer
        Get
            Return mLngSubstituteCount
        End Get
        Set(ByVal Value As Integer)
            mLngSubstituteCount = Value
        End Set
    End Property
    Public ReadOnly Property CoordReserve1() As ClsXmlCoordSpieler
        Get
            Return mobjReserve1
        End Get
    End Property

    ''' <summary>
    ''' Derives another player's positions by adding offset to the row of each of the first player's
    ''' five fields. For example, a TricotNr of "A10" with offset 3 gives "A13". A field that cannot
    ''' be split into column and row becomes "".
    ''' </summary>
    Public Shared Function PlayerCoords(ByRef Player1 As ClsXmlCoordSpieler, ByVal offset As Integer) As ClsXmlCoordSpieler
        If Player1 Is Nothing Then
            Throw New ArgumentNullException(NameOf(Player1))
        End If

        Dim objPlayer As New ClsXmlCoordSpieler
        Dim strCell As String

        ' Each value is copied to a local first because NextCell trims its ByRef argument. Passing
        ' the property directly would copy the trimmed text back into Player1.
        strCell = Player1.TricotNr
        objPlayer.TricotNr = NextCell(strCell, offset)
        strCell = Player1.Name
        objPlayer.Name = NextCell(strCell, offset)
        strCell = Player1.Birthday
        objPlayer.Birthday = NextCell(strCell, offset)
        strCell = Player1.IDnr
        objPlayer.IDnr = NextCell(strCell, offset)

        strCell = Player1.Notes
        objPlayer.Notes = NextCell(strCell, offset)

        Return objPlayer
    End Function

    ''' <summary>
    ''' Characters before the first digit form the column, and the text from that digit onward is
    ''' converted to the row. For example, "AB7" gives column "AB" and row 7, and with offset 2 the
    ''' result is "AB9". The result is "" for Nothing, blank text, text that starts with a digit
    ''' such as "12", or text with no digit, where intRow stays -1. The trimmed text is written back
    ''' to the caller's variable.
    ''' </summary>
    Private Shared Function NextCell(ByRef cell As String, ByRef offset As Integer) As String
        If cell Is Nothing Then Return ""

        Dim intRow As Integer = -1
        Dim strCol As String = ""
        cell = cell.Trim

        If cell.Length > 0 Then
            For n As Integer = 0 To cell.Length - 1
                If IsNumeric(cell.Substring(n, 1)) Then
                    intRow = LibCvtToInt(LibRight(cell, cell.Length - n))
                    Exit For
                End If
                strCol &= cell.Substring(n, 1)
            Next
        End If
        If strCol.Length = 0 OrElse intRow < 0 Then Return ""

        intRow += offset
        Return strCol & intRow.ToString(CultureInfo.CurrentCulture)
    End Function

    ''' <summary>
    ''' Creates only the missing sub-objects, reuses the existing ones and clears all of them, so
    ''' earlier references stay valid.
    ''' </summary>
    Public Sub InitData()
        If mobjVerein Is Nothing Then mobjVerein = New ClsXmlCoordVerein
        mobjVerein.InitData()
        If mobjTrainer Is Nothing Then mobjTrainer = New ClsXmlCoordPerson
        mobjTrainer.InitData()
        If mobjBetreuer Is Nothing Then mobjBetreuer = New ClsXmlCoordPerson
        mobjBetreuer.InitData()

        mLngPlayerCount = 0
        If mobjSpieler1 Is Nothing Then mobjSpieler1 = New ClsXmlCoordSpieler
        mobjSpieler1.InitData()

        mLngSubstituteCount = 0
        If mobjReserve1 Is Nothing Then mobjReserve1 = New ClsXmlCoordSpieler
        mobjReserve1.InitData()
    End Sub

    ''' <summary>
    ''' Replaces every sub-object with a new instance that reads its own child element of xmlNode. A
    ''' missing TRAINER or BETREUER element leaves that person empty. The counts are not touched.
    ''' </summary>
    Public Sub GetXmlData(ByVal ctrlFileVersion As Integer, ByRef xmlNode As Xml.XmlNode)
        mobjVerein = New ClsXmlCoordVerein
        mobjVerein.GetXmlData(ctrlFileVersion, xmlNode, "VEREIN")

        mobjTrainer = New ClsXmlCoordPerson
        mobjTrainer.GetXmlData(ctrlFileVersion, xmlNode, "TRAINER")

        mobjBetreuer = New ClsXmlCoordPerson
        mobjBetreuer.GetXmlData(ctrlFileVersion, xmlNode, "BETREUER")

        mobjSpieler1 = New ClsXmlCoordSpieler
        mobjSpieler1.GetXmlData(ctrlFileVersion, xmlNode, "SPIELER")

        mobjReserve1 = New ClsXmlCoordSpieler
        mobjReserve1.GetXmlData(ctrlFileVersion, xmlNode, "RESERVE")
    End Sub

    ''' <summary>
    ''' Writes VEREIN, TRAINER, BETREUER, SPIELER and RESERVE in that order, which are the same
    ''' element names GetXmlData reads back.
    ''' </summary>
    Public Sub WriteTeam(ByRef xmlDoc As Xml.XmlDocument, ByRef xmlRoot As Xml.XmlNode)
        If xmlDoc Is Nothing Then
            Throw New ArgumentNullException(NameOf(xmlDoc))
        End If
        If xmlRoot Is Nothing Then
            Throw New ArgumentNullException(NameOf(xmlRoot))
        End If

        Dim xmlNode As Xml.XmlElement

        xmlNode = xmlDoc.CreateElement("VEREIN")
        mobjVerein.SetXmlData(xmlNode)
        xmlRoot.AppendChild(xmlNode)

        WritePerson(xmlDoc, xmlRoot, "TRAINER", mobjTrainer)
        WritePerson(xmlDoc, xmlRoot, "BETREUER", mobjBetreuer)

        WriteSpieler(xmlDoc, xmlRoot, "SPIELER", mobjSpieler1)
        WriteSpieler(xmlDoc, xmlRoot, "RESERVE", mobjReserve1)
    End Sub

    Private Shared Sub WritePerson(ByRef xmlDoc As Xml.XmlDocument, ByRef xmlRoot As Xml.XmlNode, ByVal xmlDivStr As String, ByRef person As ClsXmlCoordPerson)
        If xmlDoc Is Nothing Then
            Throw New ArgumentNullException(NameOf(xmlDoc))
        End If
        If xmlRoot Is Nothing Then
            Throw New ArgumentNullException(NameOf(xmlRoot))
        End If
        If xmlDivStr Is Nothing Then
            Throw New ArgumentNullException(NameOf(xmlDivStr))
        End If

        ' A missing person object leaves out its element. Reading the file later then yields an
        ' empty person through InitData.
        If person Is Nothing Then Return

        Dim xmlNode As Xml.XmlElement

        xmlNode = xmlDoc.CreateElement(xmlDivStr)
        person.SetXmlData(xmlNode)
        xmlRoot.AppendChild(xmlNode)
    End Sub

    Private Shared Sub WriteSpieler(ByRef xmlDoc As Xml.XmlDocument, ByRef xmlRoot As Xml.XmlNode,
                                    ByVal xmlDivStr As String, ByRef objSpieler As ClsXmlCoordSpieler)
        If xmlDoc Is Nothing Then
            Throw New ArgumentNullException(NameOf(xmlDoc))
        End If
        If xmlRoot Is Nothing Then
            Throw New ArgumentNullException(NameOf(xmlRoot))
        End If
        If xmlDivStr Is Nothing Then
            Throw New ArgumentNullException(NameOf(xmlDivStr))
        End If

        ' A missing player object is replaced by a new one so the element is always written.
        ' Because the argument is ByRef and the caller passes its field, the new object is also
        ' stored in mobjSpieler1 or mobjReserve1.
        If objSpieler Is Nothing Then objSpieler = New ClsXmlCoordSpieler

        Dim xmlNode As Xml.XmlElement

        xmlNode = xmlDoc.CreateElement(xmlDivStr)
        objSpieler.SetData(xmlNode)
        xmlRoot.AppendChild(xmlNode)
    End Sub

End Class

''' <summary>
''' Zwischenablage für Personen
''' </summary>
Friend Class ClsXmlCoordPerson
    Private mstrName As String
    Private mstrStrasse As String
    Private mstrPLZ As String
    Private mstrWohnort As String

    Public Property Name() As String
        Get
            Return mstrName
        End Get
        Set(ByVal Value As String)
            mstrName = Value
        End Set
    End Property
    Public Property Strasse() As String
        Get
            Return mstrStrasse
        End Get
        Set(ByVal Value As String)
            mstrStrasse = Value
        End Set
    End Property
    Public Property Plz() As String
        Get
            Return mstrPLZ
        End Get
        Set(ByVal Value As String)
            mstrPLZ = Value
        End Set
    End Property
    Public Property Wohnort() As String
        Get
            Return mstrWohnort
        End Get
        Set(ByVal Value As String)
            mstrWohnort = Value
        End Set
    End Property

    Public Sub InitData()
        mstrName = ""
        mstrStrasse = ""
        mstrPLZ = ""
        mstrWohnort = ""
    End Sub

    ''' <summary>
    ''' Both branches read the same four values. A missing element clears all four through InitData
    ''' instead of leaving old values behind.
    ''' </summary>
    Public Sub GetXmlData(ByVal ctrlFileVersion As Integer, ByRef root As Xml.XmlNode, ByRef strNode As String)
        If root Is Nothing Then
            Throw New ArgumentNullException(NameOf(root))
        End If
        If strNode Is Nothing Then
            Throw New ArgumentNullException(NameOf(strNode))
        End If

        Dim xmlNode As Xml.XmlNode
        Dim strDivision As String

        ' Allgemeine Daten einlesen
        If ctrlFileVersion = 1 Then
            xmlNode = root.SelectSingleNode(strNode)
            If xmlNode Is Nothing Then
                InitData()
                Return
            Else
                strDivision = "NAME"
                Name = XMLgetString(xmlNode, strDivision)
                strDivision = "STRASSE"
                Strasse = XMLgetString(xmlNode, strDivision)
                strDivision = "PLZ"
                Plz = XMLgetString(xmlNode, strDivision)
                strDivision = "WOHNORT"
                Wohnort = XMLgetString(xmlNode, strDivision)
            End If
        Else
            Dim xmlElem As Xml.XmlElement
            xmlElem = CType(root.SelectSingleNode(strNode), Xml.XmlElement)
            If xmlElem Is Nothing Then
                InitData()
                Return
            Else
                strDivision = "NAME"
                Name = XMLgetString(xmlElem, strDivision)
                strDivision = "STRASSE"
                Strasse = XMLgetString(xmlElem, strDivision)
                strDivision = "PLZ"
                Plz = XMLgetString(xmlElem, strDivision)
                strDivision = "WOHNORT"
                Wohnort = XMLgetString(xmlElem, strDivision)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The values are stored as attributes, the form that the non-version-1 branch of GetXmlData
    ''' reads.
    ''' </summary>
    Public Sub SetXmlData(ByRef elem As Xml.XmlElement)
        If elem Is Nothing Then
            Throw New ArgumentNullException(NameOf(elem))
        End If

        With elem
            .SetAttribute("NAME", Name)
            .SetAttribute("STRASSE", Strasse)
            .SetAttribute("PLZ", Plz)
            .SetAttribute("WOHNORT", Wohnort)
        End With
    End Sub
    ''' <summary>
    ''' Load user controles from config data.
    ''' </summary>
    Public Sub LoadDisplay(ByRef txtName As MyTextBox, ByRef txtStrasse As MyTextBox,
                           ByRef txtPLZ As MyTextBox, ByRef txtOrt As MyTextBox)
        ' All four text boxes are required. UpdateFromDisplay below does the reverse copy with the
        ' same checks.
        If txtName Is Nothing Then
            Throw New ArgumentNullException(NameOf(txtName))
        End If
        If txtStrasse Is Nothing Then
            Throw New ArgumentNullException(NameOf(txtStrasse))
        End If
        If txtPLZ Is Nothing Then
            Throw New ArgumentNullException(NameOf(txtPLZ))
        End If
        If txtOrt Is Nothing Then
            Throw New ArgumentNullException(NameOf(txtOrt))
        End If

        txtName.Text = Name
        txtStrasse.Text = Strasse
        txtPLZ.Text = Plz
        txtOrt.Text = Wohnort
    End Sub

    ''' <summary>
    ''' Update user controles into config data.
    ''' </summary>
    Public Sub UpdateFromDisplay(ByRef txtName As MyTextBox, ByRef txtStrasse As MyTextBox,
                                 ByRef txtPLZ As MyTextBox, ByRef txtOrt As MyTextBox)
        If txtName Is Nothing Then
            Throw New ArgumentNullException(NameOf(txtName))
        End If
        If txtStrasse Is Nothing Then
            Throw New ArgumentNullException(NameOf(txtStrasse))
        End If
        If txtPLZ Is Nothing Then
            Throw New ArgumentNullException(NameOf(txtPLZ))
        End If
        If txtOrt Is Nothing Then
            Throw New ArgumentNullException(NameOf(txtOrt))
        End If

        Name = txtName.Text
        Strasse = txtStrasse.Text
        Plz = txtPLZ.Text
        Wohnort = txtOrt.Text
    End Sub

End Class
