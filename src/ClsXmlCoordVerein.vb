''' <summary>
''' Holds a club's name, number and category as strings and moves them between an XML child node
''' (GetXmlData), attributes of an XML element (SetXmlData) and three text boxes (LoadDisplay,
''' UpdateFromDisplay). A missing XML node resets all three values to empty strings through
''' InitData. ClsXmlExcel creates instances on demand when a team's club object is Nothing before
''' display.
''' </summary>
Friend Class ClsXmlCoordVerein

    Private mstrName As String
    Private mstrNummer As String
    Private mstrKategorie As String

#Region "Property"
    Public Property Name() As String
        Get
            Return mstrName
        End Get
        Set(value As String)
            mstrName = value
        End Set
    End Property

    Public Property Nummer() As String
        Get
            Return mstrNummer
        End Get
        Set(value As String)
            mstrNummer = value
        End Set
    End Property

    Public Property Kategorie() As String
        Get
            Return mstrKategorie
        End Get
        Set(value As String)
            mstrKategorie = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Empty strings rather than Nothing, so after a failed read LoadDisplay shows blank boxes and
    ''' SetXmlData writes empty attributes.
    ''' </summary>
    Public Sub InitData()
        Name = ""
        Nummer = ""
        Kategorie = ""
    End Sub

#Region "Read from Xml"
    ''' <summary>
    ''' Version 1 takes the first branch and every other number takes the second. strNode is
    ''' evaluated by SelectSingleNode relative to root. No match resets the data instead of keeping
    ''' old values.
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
            If node Is Nothing Then
                Call InitData()
                Exit Sub
            End If
            strElement = "NAME" : Name = XMLgetString(node, strElement)
            strElement = "NUMMER" : Nummer = XMLgetString(node, strElement)
            strElement = "KATEGORIE" : Kategorie = XMLgetString(node, strElement)
        Else
            'XML-File in version 2
            element = root.SelectSingleNode(strNode)
            If element Is Nothing Then
                Call InitData()
                Exit Sub
            End If
            strElement = "NAME" : Name = XMLgetString(element, strElement)
            strElement = "NUMMER" : Nummer = XMLgetString(element, strElement)
            strElement = "KATEGORIE" : Kategorie = XMLgetString(element, strElement)
        End If
    End Sub

#End Region

#Region "Write to Xml"

    ''' <summary>
    ''' The attribute names match those requested in GetXmlData. SetAttribute overwrites existing
    ''' attributes of the same name.
    ''' </summary>
    Public Sub SetXmlData(ByRef elem As Xml.XmlElement)
        If elem Is Nothing Then
            Throw New ArgumentNullException("elem")
        End If

        With elem
            .SetAttribute("NAME", Name)
            .SetAttribute("NUMMER", Nummer)
            .SetAttribute("KATEGORIE", Kategorie)
        End With

    End Sub
#End Region

#Region "Display"
    ''' <summary>
    ''' txtVereinsNr receives Nummer. All boxes are checked before any is written, so a Nothing
    ''' argument leaves the display unchanged.
    ''' </summary>
    Public Sub LoadDisplay(ByRef txtName As MyTextBox, ByRef txtVereinsNr As MyTextBox, ByRef txtKategorie As MyTextBox)

        If txtName Is Nothing Then
            Throw New ArgumentNullException("txtName")
        End If

        If txtVereinsNr Is Nothing Then
            Throw New ArgumentNullException("txtVereinsNr")
        End If

        If txtKategorie Is Nothing Then
            Throw New ArgumentNullException("txtKategorie")
        End If

        txtName.Text = Name
        txtVereinsNr.Text = Nummer
        txtKategorie.Text = Kategorie
    End Sub

    ''' <summary>
    ''' Overwrites all three values from the boxes, so the instance needs no InitData first, which
    ''' is why UpdateTeam in ClsXmlExcel skips it.
    ''' </summary>
    Public Sub UpdateFromDisplay(ByRef txtName As MyTextBox, ByRef txtVereinsNr As MyTextBox, ByRef txtKategorie As MyTextBox)

        If txtName Is Nothing Then
            Throw New ArgumentNullException("txtName")
        End If

        If txtVereinsNr Is Nothing Then
            Throw New ArgumentNullException("txtVereinsNr")
        End If

        If txtKategorie Is Nothing Then
            Throw New ArgumentNullException("txtKategorie")
        End If

        Name = txtName.Text
        Nummer = txtVereinsNr.Text
        Kategorie = txtKategorie.Text
    End Sub
#End Region

End Class
