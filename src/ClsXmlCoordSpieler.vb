''' <summary>
''' Holds one player's shirt number, name, birthday, ID number and notes as strings, and moves them
''' between three places. GetXmlData reads them from a child node of an XML root. SetData writes
''' them as attributes of an XML element. LoadDisplay and UpdateFromDisplay exchange them with five
''' text boxes. When the requested node is absent, all five values are reset to empty strings
''' through InitData instead of keeping earlier values.
''' </summary>
Friend Class ClsXmlCoordSpieler

    ''' <summary>
    ''' Backing fields stay Nothing until InitData, GetXmlData or UpdateFromDisplay assigns them, so
    ''' a fresh instance shown with LoadDisplay hands Nothing to the boxes.
    ''' </summary>
    Private mstrTricotNr As String
    Private mstrName As String
    Private mstrBirthday As String
    Private mstrIDnr As String
    Private mstrNotes As String

#Region "Property"
    Public Property TricotNr() As String
        Get
            Return mstrTricotNr
        End Get
        Set(value As String)
            mstrTricotNr = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return mstrName
        End Get
        Set(value As String)
            mstrName = value
        End Set
    End Property

    Public Property Birthday() As String
        Get
            Return mstrBirthday
        End Get
        Set(value As String)
            mstrBirthday = value
        End Set
    End Property

    Public Property Notes() As String
        Get
            Return mstrNotes
        End Get
        Set(value As String)
            mstrNotes = value
        End Set
    End Property

    Public Property IDnr() As String
        Get
            Return mstrIDnr
        End Get
        Set(value As String)
            mstrIDnr = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Uses empty strings rather than Nothing. GetXmlData falls back to this when its node is
    ''' missing, and ClsXmlExcel calls it on player objects it creates before display.
    ''' </summary>
    Public Sub InitData()
        TricotNr = ""
        Name = ""
        Birthday = ""
        IDnr = ""
        Notes = ""
    End Sub

#Region "Read from Xml"
    ''' <summary>
    ''' A ctrlFileVersion of 1 takes the first branch, and every other value, such as 0 or 3, takes
    ''' the version 2 branch. strNode is evaluated by SelectSingleNode relative to root, so only the
    ''' first match is read.
    ''' </summary>
    Public Sub GetXmlData(ctrlFileVersion As Integer, ByRef root As Xml.XmlNode, ByRef strNode As String)

        If root Is Nothing Then
            Throw New ArgumentNullException("root")
        End If

        If strNode Is Nothing Then
            Throw New ArgumentNullException("strNode")
        End If

        Dim node As Xml.XmlNode
        Dim element As Xml.XmlElement
        Dim strElement As String

        If ctrlFileVersion = 1 Then
            'XML-File in version 1
            node = root.SelectSingleNode(strNode)
            ' No match clears all five fields, so a reused instance never mixes values from an
            ' earlier read with an absent node.
            If node Is Nothing Then
                Call InitData()
                Exit Sub
            End If
            strElement = "TRIKOTNUMMER" : TricotNr = XMLgetString(node, strElement)
            strElement = "NAME" : Name = XMLgetString(node, strElement)
            strElement = "GEBURTSTAG" : Birthday = XMLgetString(node, strElement)
            strElement = "PASSNR" : IDnr = XMLgetString(node, strElement)
            strElement = "BEMERKUNG" : Notes = XMLgetString(node, strElement)
        Else
            'XML-File in version 2
            element = root.SelectSingleNode(strNode)
            ' The version 2 branch hands the match to XMLgetString typed as XmlElement instead of
            ' XmlNode; the five names requested are identical to version 1.
            If element Is Nothing Then
                Call InitData()
                Exit Sub
            End If
            strElement = "TRIKOTNUMMER" : TricotNr = XMLgetString(element, strElement)
            strElement = "NAME" : Name = XMLgetString(element, strElement)
            strElement = "GEBURTSTAG" : Birthday = XMLgetString(element, strElement)
            strElement = "PASSNR" : IDnr = XMLgetString(element, strElement)
            strElement = "BEMERKUNG" : Notes = XMLgetString(element, strElement)
        End If

    End Sub

#End Region

#Region "Write to Xml"

    ''' <summary>
    ''' Uses the same five names that GetXmlData asks XMLgetString for. SetAttribute replaces an
    ''' attribute of the same name, so repeated calls overwrite rather than duplicate.
    ''' </summary>
    Public Sub SetData(ByRef xmlSpieler As Xml.XmlElement)
        If xmlSpieler Is Nothing Then
            Throw New ArgumentNullException("xmlSpieler")
        End If

        xmlSpieler.SetAttribute("TRIKOTNUMMER", TricotNr)
        xmlSpieler.SetAttribute("NAME", Name)
        xmlSpieler.SetAttribute("GEBURTSTAG", Birthday)
        xmlSpieler.SetAttribute("PASSNR", IDnr)
        xmlSpieler.SetAttribute("BEMERKUNG", Notes)
    End Sub

#End Region

#Region "Display"
    ''' <summary>
    ''' All five boxes are checked before any is written, so a Nothing argument raises
    ''' ArgumentNullException with no box changed.
    ''' </summary>
    Public Sub LoadDisplay(ByRef txtTricotNr As MyTextBox, ByRef txtName As MyTextBox, ByRef txtBirthday As MyTextBox, ByRef txtIdnr As MyTextBox, ByRef txtNotes As MyTextBox)

        If txtTricotNr Is Nothing Then
            Throw New ArgumentNullException("txtTricotNr")
        End If

        If txtName Is Nothing Then
            Throw New ArgumentNullException("txtName")
        End If

        If txtBirthday Is Nothing Then
            Throw New ArgumentNullException("txtBirthday")
        End If

        If txtIdnr Is Nothing Then
            Throw New ArgumentNullException("txtIdnr")
        End If

        If txtNotes Is Nothing Then
            Throw New ArgumentNullException("txtNotes")
        End If

        txtTricotNr.Text = TricotNr
        txtName.Text = Name
        txtBirthday.Text = Birthday
        txtIdnr.Text = IDnr
        txtNotes.Text = Notes
    End Sub

    ''' <summary>
    ''' Every field is replaced by its box's text, so the instance needs no InitData first. Nothing
    ''' is assigned unless all five boxes are present.
    ''' </summary>
    Public Sub UpdateFromDisplay(ByRef txtTricotNr As MyTextBox, ByRef txtName As MyTextBox, ByRef txtBirthday As MyTextBox, ByRef txtIdnr As MyTextBox, ByRef txtNotes As MyTextBox)

        If txtTricotNr Is Nothing Then
            Throw New ArgumentNullException("txtTricotNr")
        End If

        If txtName Is Nothing Then
            Throw New ArgumentNullException("txtName")
        End If

        If txtBirthday Is Nothing Then
            Throw New ArgumentNullException("txtBirthday")
        End If

        If txtIdnr Is Nothing Then
            Throw New ArgumentNullException("txtIdnr")
        End If

        If txtNotes Is Nothing Then
            Throw New ArgumentNullException("txtNotes")
        End If

        TricotNr = txtTricotNr.Text
        Name = txtName.Text
        Birthday = txtBirthday.Text
        IDnr = txtIdnr.Text
        Notes = txtNotes.Text
    End Sub
#End Region

End Class
