Imports System.Windows.Forms
''' <summary>
''' Bookmark choices for a Word template, kept under one WORD element of the file with VEREIN,
''' TRAINER, BETREUER, SPIELER and RESERVE beneath it.
''' </summary>
Friend Class ClsXmlWord

    ''' <summary>
    ''' Created once with the instance and never replaced, so objects handed out by the Use
    ''' properties stay the ones ReadFile fills and WriteFile writes.
    ''' </summary>
    Private ReadOnly mobjUseVerein As New ClsXmlUseVerein
    Private ReadOnly mobjUseTrainer As New ClsXmlUsePerson
    Private ReadOnly mobjUseBetreuer As New ClsXmlUsePerson
    Private ReadOnly mobjUseSpieler As New ClsXmlUseSpieler
    Private ReadOnly mobjUseReserve As New ClsXmlUseSpieler

#Region "Property"
    ''' <summary>
    ''' Returns the shared object itself, so a caller that changes it changes what WriteFile writes
    ''' next.
    ''' </summary>
    Public ReadOnly Property UseVerein() As ClsXmlUseVerein
        Get
            Return mobjUseVerein
        End Get
    End Property

    Public ReadOnly Property UseTrainer() As ClsXmlUsePerson
        Get
            Return mobjUseTrainer
        End Get
    End Property

    Public ReadOnly Property UseBetreuer() As ClsXmlUsePerson
        Get
            Return mobjUseBetreuer
        End Get
    End Property

    Public ReadOnly Property UseSpieler() As ClsXmlUseSpieler
        Get
            Return mobjUseSpieler
        End Get
    End Property

    Public ReadOnly Property UseReserve() As ClsXmlUseSpieler
        Get
            Return mobjUseReserve
        End Get
    End Property
#End Region

#Region "Read/write from/to xml-file"
    ''' <summary>
    ''' Returns True when WORD is missing, with every choice cleared. Returns False when one of its
    ''' parts is missing, but the other parts are still read.
    ''' </summary>
    Public Function ReadFile(ctrlFile_Version As Integer, ByRef xmlRoot As Xml.XmlNode) As Boolean
        ' Starts True and only drops to False; a missing part does not stop the parts after it
        ' from being read.
        Dim bRC As Boolean = True
        Dim xmlNode As Xml.XmlNode

        'Search for WORD
        xmlNode = xmlRoot.SelectSingleNode(C_XMLSTR_WORD)
        ' Without WORD all five parts are cleared but the result stays True, so the caller sees no
        ' problem.
        If xmlNode Is Nothing Then
            'Missing node => initialize the data
            mobjUseVerein.InitData()
            mobjUseTrainer.InitData()
            mobjUseBetreuer.InitData()
            mobjUseSpieler.InitData()
            mobjUseReserve.InitData()
        Else
            ' Each part is looked up by name directly under WORD, so their order in the file does
            ' not matter. Example: a WORD element holding only the club and player parts clears
            ' trainer, supervisor and substitutes and returns False.
            If Not ReadPart(xmlNode.SelectSingleNode(C_XMLSTR_VEREIN), mobjUseVerein) Then bRC = False
            If Not ReadPart(xmlNode.SelectSingleNode(C_XMLSTR_COACH), mobjUseTrainer) Then bRC = False
            If Not ReadPart(xmlNode.SelectSingleNode(C_XMLSTR_BETREUER), mobjUseBetreuer) Then bRC = False
            If Not ReadPart(xmlNode.SelectSingleNode(C_XMLSTR_PLAYER), mobjUseSpieler) Then bRC = False
            If Not ReadPart(xmlNode.SelectSingleNode(C_XMLSTR_RESERVE), mobjUseReserve) Then bRC = False
        End If

        Return bRC
    End Function

    ''' <summary>
    ''' A missing part is cleared with InitData and gives False.
    ''' </summary>
    Private Shared Function ReadPart(ByVal xmlSubNode As Xml.XmlNode, ByVal objUse As Object) As Boolean
        ' objUse is typed Object, so InitData and GetXmlData are found by late binding at run
        ' time; an object without them throws a MissingMemberException instead of failing at
        ' compile time.
        If xmlSubNode Is Nothing Then
            objUse.InitData()
            Return False
        End If
        objUse.GetXmlData(xmlSubNode)
        Return True
    End Function

    ''' <summary>
    ''' The document must already have a root element, because WORD is appended to DocumentElement.
    ''' </summary>
    Public Sub WriteFile(ByRef xmlDoc As Xml.XmlDocument)
        ' The WORD element is filled with all five parts before it is attached to the document.
        Dim node As Xml.XmlNode = xmlDoc.CreateElement(C_XMLSTR_WORD)

        ' Parts are written in a fixed order: club, coach, supervisor, players, substitutes; each
        ' part is written even when its choices are empty.
        node.AppendChild(WritePart(xmlDoc, C_XMLSTR_VEREIN, mobjUseVerein))
        node.AppendChild(WritePart(xmlDoc, C_XMLSTR_COACH, mobjUseTrainer))
        node.AppendChild(WritePart(xmlDoc, C_XMLSTR_BETREUER, mobjUseBetreuer))
        node.AppendChild(WritePart(xmlDoc, C_XMLSTR_PLAYER, mobjUseSpieler))
        node.AppendChild(WritePart(xmlDoc, C_XMLSTR_RESERVE, mobjUseReserve))

        ' DocumentElement is Nothing when the document has no root, which throws here. Each call
        ' appends another WORD; ReadFile takes only the first one it finds.
        xmlDoc.DocumentElement.AppendChild(node)
    End Sub

    ''' <summary>
    ''' The element is created in xmlDoc but left unattached; WriteFile appends it under WORD.
    ''' SetXmlData is again late bound on objUse.
    ''' </summary>
    Private Shared Function WritePart(ByRef xmlDoc As Xml.XmlDocument, ByVal strName As String, ByVal objUse As Object) As Xml.XmlElement
        Dim child As Xml.XmlElement = xmlDoc.CreateElement(strName)
        objUse.SetXmlData(child)
        Return child
    End Function
#End Region

#Region "Load/Update"
    ''' <summary>
    ''' Only the club has three choices: name, club number and category.
    ''' </summary>
    Public Sub LoadTeam(ByRef cbName As CheckBox, ByRef cbVereinsNr As CheckBox, ByRef cbKategorie As CheckBox)
        mobjUseVerein.LoadDisplay(cbName, cbVereinsNr, cbKategorie)
    End Sub
    '--
    Public Sub UpdateTeam(ByRef cbName As CheckBox, ByRef cbVereinsNr As CheckBox, ByRef cbKategorie As CheckBox)
        mobjUseVerein.UpdateFromDisplay(cbName, cbVereinsNr, cbKategorie)
    End Sub
    '--
    Public Sub LoadTrainer(ByRef cbName As CheckBox, ByRef cbStrasse As CheckBox, ByRef cbPLZ As CheckBox, ByRef cbOrt As CheckBox)
        ' One trainer object serves both home and guest team, so the same check boxes apply to
        ' both.
        mobjUseTrainer.LoadDisplay(cbName, cbStrasse, cbPLZ, cbOrt)
    End Sub
    '--
    Public Sub UpdateTrainer(ByRef cbName As CheckBox, ByRef cbStrasse As CheckBox, ByRef cbPLZ As CheckBox, ByRef cbOrt As CheckBox)
        mobjUseTrainer.UpdateFromDisplay(cbName, cbStrasse, cbPLZ, cbOrt)
    End Sub
    '--
    Public Sub LoadBetreuer(ByRef cbName As CheckBox, ByRef cbStrasse As CheckBox, ByRef cbPLZ As CheckBox, ByRef cbOrt As CheckBox)
        mobjUseBetreuer.LoadDisplay(cbName, cbStrasse, cbPLZ, cbOrt)
    End Sub
    '--
    Public Sub UpdateBetreuer(ByRef cbName As CheckBox, ByRef cbStrasse As CheckBox, ByRef cbPLZ As CheckBox, ByRef cbOrt As CheckBox)
        mobjUseBetreuer.UpdateFromDisplay(cbName, cbStrasse, cbPLZ, cbOrt)
    End Sub
    '--
    Public Sub LoadSpieler(ByRef cbTricotNr As CheckBox, ByRef cbName As CheckBox, ByRef cbBirthday As CheckBox, ByRef cbIdnr As CheckBox, ByRef cbNotes As CheckBox)
        ' All five arguments are check boxes, so swapping two of them compiles but mixes up the
        ' fields; keep the order tricot number, name, birthday, ID number, notes.
        mobjUseSpieler.LoadDisplay(cbTricotNr, cbName, cbBirthday, cbIdnr, cbNotes)
    End Sub
    '--
    Public Sub Updatespieler(ByRef cbTricotNr As CheckBox, ByRef cbName As CheckBox, ByRef cbBirthday As CheckBox, ByRef cbIdnr As CheckBox, ByRef cbNotes As CheckBox)
        mobjUseSpieler.UpdateFromDisplay(cbTricotNr, cbName, cbBirthday, cbIdnr, cbNotes)
    End Sub
    '--
    Public Sub LoadReserve(ByRef cbTricotNr As CheckBox, ByRef cbName As CheckBox, ByRef cbBirthday As CheckBox, ByRef cbIdnr As CheckBox, ByRef cbNotes As CheckBox)
        mobjUseReserve.LoadDisplay(cbTricotNr, cbName, cbBirthday, cbIdnr, cbNotes)
    End Sub
    '--
    Public Sub UpdateReserve(ByRef cbTricotNr As CheckBox, ByRef cbName As CheckBox, ByRef cbBirthday As CheckBox, ByRef cbIdnr As CheckBox, ByRef cbNotes As CheckBox)
        ' Substitutes use the same player type but their own object, so their choices are kept
        ' apart from the players'.
        mobjUseReserve.UpdateFromDisplay(cbTricotNr, cbName, cbBirthday, cbIdnr, cbNotes)
    End Sub
#End Region

End Class
