''' <summary>
''' Holds the home and guest team data, each a ClsXmlCoordMannschaft, and connects them to one EXCEL
''' element in an XML document and to text boxes on a form. ReadFile replaces both teams with fresh
''' instances and fills them from the EXCEL, HEIM and GAST nodes. WriteFile builds the same
''' structure and appends it under the document element. The Load/Update pairs forward a team's
''' club, trainer, Betreuer, first player or first reserve to shared helpers, which create a missing
''' part object on the way. The constructor guarantees that both team objects exist, which
''' PlayerCount and SubstituteCount rely on.
''' </summary>
Friend Class ClsXmlExcel

    ''' <summary>
    ''' Both fields are created by New and replaced by ReadFile. The property setters accept
    ''' Nothing, and every other member here dereferences these fields without a check.
    ''' </summary>
    Private mobjCoordTeam_Heim As ClsXmlCoordMannschaft
    Private mobjCoordTeam_Gast As ClsXmlCoordMannschaft

#Region "Property"
    Public Property CoordTeam_Heim() As ClsXmlCoordMannschaft
        Get
            Return mobjCoordTeam_Heim
        End Get
        Set(value As ClsXmlCoordMannschaft)
            mobjCoordTeam_Heim = value
        End Set
    End Property

    Public Property CoordTeam_Gast() As ClsXmlCoordMannschaft
        Get
            Return mobjCoordTeam_Gast
        End Get
        Set(value As ClsXmlCoordMannschaft)
            mobjCoordTeam_Gast = value
        End Set
    End Property
    '-----
    Public WriteOnly Property PlayerCount() As Integer
        Set(value As Integer)
            ' Home and guest receive the same count. The value is passed on without a range check
            ' here.
            mobjCoordTeam_Heim.PlayerCount = value
            mobjCoordTeam_Gast.PlayerCount = value
        End Set
    End Property

    Public WriteOnly Property SubstituteCount() As Integer
        Set(value As Integer)
            ' Like PlayerCount, one substitute count is applied to both teams.
            mobjCoordTeam_Heim.SubstituteCount = value
            mobjCoordTeam_Gast.SubstituteCount = value
        End Set
    End Property
#End Region

#Region "Read/write from/to xml-file"
    ''' <summary>
    ''' Returns True when EXCEL is absent (both teams reset) or when both HEIM and GAST are found.
    ''' Returns False if EXCEL exists but either team node is missing. For example, EXCEL with only
    ''' HEIM gives HEIM read, GAST reset and a result of False. The version is passed through to the
    ''' team readers.
    ''' </summary>
    Public Function ReadFile(ctrlFile_Version As Integer, ByRef xmlRoot As Xml.XmlNode) As Boolean

        'Declarations
        Dim bRC As Boolean
        Dim xmlNode As Xml.XmlNode
        Dim xmlSubNode As Xml.XmlNode

        ' Fresh instances are created before reading, so data from an earlier file never carries
        ' over, even when a node is missing.
        mobjCoordTeam_Heim = New ClsXmlCoordMannschaft
        mobjCoordTeam_Gast = New ClsXmlCoordMannschaft

        'Search for EXCEL
        xmlNode = xmlRoot.SelectSingleNode("EXCEL")
        If xmlNode Is Nothing Then
            'Missing node => initialize the data
            mobjCoordTeam_Heim.InitData()
            mobjCoordTeam_Gast.InitData()
            bRC = True
        Else
            bRC = True
            'HEIM
            xmlSubNode = xmlNode.SelectSingleNode("HEIM")
            If xmlSubNode Is Nothing Then
                'Missing node => initialize the data
                mobjCoordTeam_Heim.InitData()
                bRC = False
            Else
                Call mobjCoordTeam_Heim.GetXmlData(ctrlFile_Version, xmlSubNode)
            End If
            'GAST
            xmlSubNode = xmlNode.SelectSingleNode("GAST")
            If xmlSubNode Is Nothing Then
                'Missing node => initialize the data
                mobjCoordTeam_Gast.InitData()
                bRC = False
            Else
                Call mobjCoordTeam_Gast.GetXmlData(ctrlFile_Version, xmlSubNode)
            End If
        End If

        ReadFile = bRC

    End Function

    ''' <summary>
    ''' Needs a document that already has a root element, because the EXCEL node is appended to
    ''' DocumentElement. Each call appends another EXCEL element, so write into a fresh document.
    ''' WriteTeam fills HEIM and GAST before they are attached.
    ''' </summary>
    Public Sub WriteFile(ByRef xmlDoc As Xml.XmlDocument)
        Dim node As Xml.XmlNode
        Dim child As Xml.XmlNode

        'EXCEL 
        node = xmlDoc.CreateElement("EXCEL")

        'HEIM
        child = xmlDoc.CreateElement("HEIM")
        mobjCoordTeam_Heim.WriteTeam(xmlDoc, child)
        node.AppendChild(child)

        'GAST
        child = xmlDoc.CreateElement("GAST")
        mobjCoordTeam_Gast.WriteTeam(xmlDoc, child)
        node.AppendChild(child)

        ' Appended last, so the document is only changed after both WriteTeam calls have returned.
        xmlDoc.DocumentElement.AppendChild(node)
    End Sub
#End Region

#Region "LoadTeam"
    ''' <summary>
    ''' A missing club object is created and cleared so the boxes show empty strings. Because team
    ''' is ByRef, the new object is passed back to the argument, which stores it in the team when
    ''' CoordVerein can be assigned.
    ''' </summary>
    Private Shared Sub LoadTeam(ByRef team As ClsXmlCoordVerein, ByRef txtName As MyTextBox, ByRef txtNummer As MyTextBox, ByRef txtKategorie As MyTextBox)
        If team Is Nothing Then
            team = New ClsXmlCoordVerein
            team.InitData()
        End If

        team.LoadDisplay(txtName, txtNummer, txtKategorie)
    End Sub
    '--
    Private Shared Sub UpdateTeam(ByRef team As ClsXmlCoordVerein, ByRef txtName As MyTextBox, ByRef txtNummer As MyTextBox, ByRef txtKategorie As MyTextBox)
        ' No InitData here because UpdateFromDisplay overwrites all three values.
        If team Is Nothing Then
            team = New ClsXmlCoordVerein
        End If

        team.UpdateFromDisplay(txtName, txtNummer, txtKategorie)
    End Sub
    '--
    Public Sub LoadTeam_Heim(ByRef txtName As MyTextBox, ByRef txtNummer As MyTextBox, ByRef txtKategorie As MyTextBox)
        ' The home and guest variants differ only in the team object they pass. Each depends on
        ' the constructor or ReadFile having set that team.
        LoadTeam(mobjCoordTeam_Heim.CoordVerein, txtName, txtNummer, txtKategorie)
    End Sub
    '--
    Public Sub UpdateTeam_Heim(ByRef txtName As MyTextBox, ByRef txtNummer As MyTextBox, ByRef txtKategorie As MyTextBox)
        UpdateTeam(mobjCoordTeam_Heim.CoordVerein, txtName, txtNummer, txtKategorie)
    End Sub
    '--
    Public Sub LoadTeam_Gast(ByRef txtName As MyTextBox, ByRef txtNummer As MyTextBox, ByRef txtKategorie As MyTextBox)
        LoadTeam(mobjCoordTeam_Gast.CoordVerein, txtName, txtNummer, txtKategorie)
    End Sub
    '--
    Public Sub UpdateTeam_Gast(ByRef txtName As MyTextBox, ByRef txtNummer As MyTextBox, ByRef txtKategorie As MyTextBox)
        UpdateTeam(mobjCoordTeam_Gast.CoordVerein, txtName, txtNummer, txtKategorie)
    End Sub
#End Region

#Region "LoadPerson"
    ''' <summary>
    ''' Same create-on-demand pattern as LoadTeam, for a trainer or Betreuer. When the object is
    ''' Nothing it is created and cleared, then the four boxes for name, street, PLZ and Ort are
    ''' filled.
    ''' </summary>
    Private Shared Sub LoadPerson(ByRef person As ClsXmlCoordPerson, ByRef txtName As MyTextBox, ByRef txtStrasse As MyTextBox, ByRef txtPLZ As MyTextBox, ByRef txtOrt As MyTextBox)
        If person Is Nothing Then
            person = New ClsXmlCoordPerson
            person.InitData()
        End If
        Call person.LoadDisplay(txtName, txtStrasse, txtPLZ, txtOrt)
    End Sub
    '--
    Private Shared Sub UpdatePerson(ByRef person As ClsXmlCoordPerson, ByRef txtName As MyTextBox, ByRef txtStrasse As MyTextBox, ByRef txtPLZ As MyTextBox, ByRef txtOrt As MyTextBox)
        ' Unlike LoadPerson, a newly created object is not cleared before UpdateFromDisplay is
        ' called.
        If person Is Nothing Then
            person = New ClsXmlCoordPerson
        End If

        Call person.UpdateFromDisplay(txtName, txtStrasse, txtPLZ, txtOrt)
    End Sub
    '--
    Public Sub LoadTrainer_Heim(ByRef txtName As MyTextBox, ByRef txtStrasse As MyTextBox, ByRef txtPLZ As MyTextBox, ByRef txtOrt As MyTextBox)
        ' Each wrapper selects one person of one team. The eight person wrappers form four
        ' Load/Update pairs over the trainer and Betreuer of home and guest.
        LoadPerson(mobjCoordTeam_Heim.CoordTrainer, txtName, txtStrasse, txtPLZ, txtOrt)
    End Sub
    '--
    Public Sub UpdateTrainer_Heim(ByRef txtName As MyTextBox, ByRef txtStrasse As MyTextBox, ByRef txtPLZ As MyTextBox, ByRef txtOrt As MyTextBox)
        UpdatePerson(mobjCoordTeam_Heim.CoordTrainer, txtName, txtStrasse, txtPLZ, txtOrt)
    End Sub
    '--
    Public Sub LoadBetreuer_Heim(ByRef txtName As MyTextBox, ByRef txtStrasse As MyTextBox, ByRef txtPLZ As MyTextBox, ByRef txtOrt As MyTextBox)
        LoadPerson(mobjCoordTeam_Heim.CoordBetreuer, txtName, txtStrasse, txtPLZ, txtOrt)
    End Sub
    '--
    Public Sub UpdateBetreuer_Heim(ByRef txtName As MyTextBox, ByRef txtStrasse As MyTextBox, ByRef txtPLZ As MyTextBox, ByRef txtOrt As MyTextBox)
        UpdatePerson(mobjCoordTeam_Heim.CoordBetreuer, txtName, txtStrasse, txtPLZ, txtOrt)
    End Sub
    '--
    Public Sub LoadTrainer_Gast(ByRef txtName As MyTextBox, ByRef txtStrasse As MyTextBox, ByRef txtPLZ As MyTextBox, ByRef txtOrt As MyTextBox)
        LoadPerson(mobjCoordTeam_Gast.CoordTrainer, txtName, txtStrasse, txtPLZ, txtOrt)
    End Sub
    '--
    Public Sub UpdateTrainer_Gast(ByRef txtName As MyTextBox, ByRef txtStrasse As MyTextBox, ByRef txtPLZ As MyTextBox, ByRef txtOrt As MyTextBox)
        UpdatePerson(mobjCoordTeam_Gast.CoordTrainer, txtName, txtStrasse, txtPLZ, txtOrt)
    End Sub
    '--
    Public Sub LoadBetreuer_Gast(ByRef txtName As MyTextBox, ByRef txtStrasse As MyTextBox, ByRef txtPLZ As MyTextBox, ByRef txtOrt As MyTextBox)
        LoadPerson(mobjCoordTeam_Gast.CoordBetreuer, txtName, txtStrasse, txtPLZ, txtOrt)
    End Sub
    '--
    Public Sub UpdateBetreuer_Gast(ByRef txtName As MyTextBox, ByRef txtStrasse As MyTextBox, ByRef txtPLZ As MyTextBox, ByRef txtOrt As MyTextBox)
        UpdatePerson(mobjCoordTeam_Gast.CoordBetreuer, txtName, txtStrasse, txtPLZ, txtOrt)
    End Sub
#End Region

#Region "LoadSpieler"
    ''' <summary>
    ''' Same pattern for a player slot. Through these wrappers, only Spieler1 and Reserve1 of each
    ''' team are connected to the form.
    ''' </summary>
    Private Shared Sub LoadSpieler(ByRef spieler As ClsXmlCoordSpieler, ByRef txtTricotNr As MyTextBox, ByRef txtName As MyTextBox, ByRef txtBirthday As MyTextBox,
                                           ByRef txtIdnr As MyTextBox, ByRef txtNotes As MyTextBox)
        If spieler Is Nothing Then
            spieler = New ClsXmlCoordSpieler
            spieler.InitData()

        End If

        Call spieler.LoadDisplay(txtTricotNr, txtName, txtBirthday, txtIdnr, txtNotes)
    End Sub
    '--
    Private Shared Sub Updatespieler(ByRef spieler As ClsXmlCoordSpieler, ByRef txtTricotNr As MyTextBox, ByRef txtName As MyTextBox, ByRef txtBirthday As MyTextBox,
                                     ByRef txtIdnr As MyTextBox, ByRef txtNotes As MyTextBox)
        ' UpdateFromDisplay assigns all five fields, so a newly created player needs no InitData.
        If spieler Is Nothing Then
            spieler = New ClsXmlCoordSpieler
        End If

        Call spieler.UpdateFromDisplay(txtTricotNr, txtName, txtBirthday, txtIdnr, txtNotes)
    End Sub
    '--
    Public Sub LoadSpieler1_Heim(ByRef txtTricotNr As MyTextBox, ByRef txtName As MyTextBox, ByRef txtBirthday As MyTextBox,
                                 ByRef txtIdnr As MyTextBox, ByRef txtNotes As MyTextBox)
        ' Home first player. The other slot wrappers differ only in the team and in choosing
        ' CoordSpieler1 or CoordReserve1.
        Call LoadSpieler(mobjCoordTeam_Heim.CoordSpieler1, txtTricotNr, txtName, txtBirthday, txtIdnr, txtNotes)
    End Sub
    '--
    Public Sub UpdateSpieler1_Heim(ByRef txtTricotNr As MyTextBox, ByRef txtName As MyTextBox, ByRef txtBirthday As MyTextBox,
                                   ByRef txtIdnr As MyTextBox, ByRef txtNotes As MyTextBox)
        Call Updatespieler(mobjCoordTeam_Heim.CoordSpieler1, txtTricotNr, txtName, txtBirthday, txtIdnr, txtNotes)
    End Sub
    '--
    Public Sub LoadReserve1_Heim(ByRef txtTricotNr As MyTextBox, ByRef txtName As MyTextBox, ByRef txtBirthday As MyTextBox,
                                 ByRef txtIdnr As MyTextBox, ByRef txtNotes As MyTextBox)
        Call LoadSpieler(mobjCoordTeam_Heim.CoordReserve1, txtTricotNr, txtName, txtBirthday, txtIdnr, txtNotes)
    End Sub
    '--
    Public Sub UpdateReserve1_Heim(ByRef txtTricotNr As MyTextBox, ByRef txtName As MyTextBox, ByRef txtBirthday As MyTextBox,
                                   ByRef txtIdnr As MyTextBox, ByRef txtNotes As MyTextBox)
        Call Updatespieler(mobjCoordTeam_Heim.CoordReserve1, txtTricotNr, txtName, txtBirthday, txtIdnr, txtNotes)
    End Sub
    '--
    Public Sub LoadSpieler1_Gast(ByRef txtTricotNr As MyTextBox, ByRef txtName As MyTextBox, ByRef txtBirthday As MyTextBox,
                                 ByRef txtIdnr As MyTextBox, ByRef txtNotes As MyTextBox)
        Call LoadSpieler(mobjCoordTeam_Gast.CoordSpieler1, txtTricotNr, txtName, txtBirthday, txtIdnr, txtNotes)
    End Sub
    '--
    Public Sub UpdateSpieler1_Gast(ByRef txtTricotNr As MyTextBox, ByRef txtName As MyTextBox, ByRef txtBirthday As MyTextBox,
                                   ByRef txtIdnr As MyTextBox, ByRef txtNotes As MyTextBox)
        Call Updatespieler(mobjCoordTeam_Gast.CoordSpieler1, txtTricotNr, txtName, txtBirthday, txtIdnr, txtNotes)
    End Sub
    '--
    Public Sub LoadReserve1_Gast(ByRef txtTricotNr As MyTextBox, ByRef txtName As MyTextBox, ByRef txtBirthday As MyTextBox,
                                 ByRef txtIdnr As MyTextBox, ByRef txtNotes As MyTextBox)
        Call LoadSpieler(mobjCoordTeam_Gast.CoordReserve1, txtTricotNr, txtName, txtBirthday, txtIdnr, txtNotes)
    End Sub
    '--
    Public Sub UpdateReserve1_Gast(ByRef txtTricotNr As MyTextBox, ByRef txtName As MyTextBox, ByRef txtBirthday As MyTextBox,
                                   ByRef txtIdnr As MyTextBox, ByRef txtNotes As MyTextBox)
        Call Updatespieler(mobjCoordTeam_Gast.CoordReserve1, txtTricotNr, txtName, txtBirthday, txtIdnr, txtNotes)
    End Sub
#End Region

#Region "New/Init"
    ''' <summary>
    ''' Both teams exist and are cleared from construction on, so PlayerCount, SubstituteCount,
    ''' WriteFile and the display wrappers can be used before any ReadFile.
    ''' </summary>
    Public Sub New()
        mobjCoordTeam_Heim = New ClsXmlCoordMannschaft
        mobjCoordTeam_Heim.InitData()

        mobjCoordTeam_Gast = New ClsXmlCoordMannschaft
        mobjCoordTeam_Gast.InitData()
    End Sub
#End Region

End Class
