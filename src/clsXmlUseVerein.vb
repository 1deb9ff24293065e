' Holds three switches that say which club fields are in use: name, club number and category. The
' switches are stored as attributes NAME, NUMMER and KATEGORIE of an XML element and mirrored in
' three checkboxes. GetXmlData reads the attributes through XMLgetBoolean and SetXmlData writes
' them, so both must use the same names. InitData clears all three switches.
Imports System.Xml
Imports libXML
Friend Class ClsXmlUseVerein
    Private mBlnName As Boolean
    Private mBlnVereinsNr As Boolean
    Private mBlnKategorie As Boolean
    Public Property UseName() As Boolean
        Get
            Return mBlnName
        End Get
        Set(ByVal value As Boolean)
            mBlnName = value
        End Set
    End Property
    Public Property UseVereinsNr() As Boolean
        Get
            Return mBlnVereinsNr
        End Get
        Set(ByVal value As Boolean)
            mBlnVereinsNr = value
        End Set
    End Property
    Public Property UseKategorie() As Boolean
        Get
            Return mBlnKategorie
        End Get
        Set(ByVal value As Boolean)
            mBlnKategorie = value
        End Set
    End Property
    Public Sub InitData()
        UseName = False
        UseVereinsNr = False
        UseKategorie = False
    End Sub
    ''' <summary>
    ''' UseVereinsNr is stored under NUMMER, not under a name like the property's. The XmlElement
    ''' overload below reads the same attributes.
    ''' </summary>
    Public Sub GetXmlData(ByRef xmlCurrentNode As System.Xml.XmlNode)
        If xmlCurrentNode Is Nothing Then
            Throw New ArgumentNullException("xmlCurrentNode")
        End If
        UseName = XMLgetBoolean(xmlCurrentNode, "NAME")
        UseVereinsNr = XMLgetBoolean(xmlCurrentNode, "NUMMER")
        UseKategorie = XMLgetBoolean(xmlCurrentNode, "KATEGORIE")
    End Sub
    Public Sub GetXmlData(ByRef xmlCurrentNode As System.Xml.XmlElement)
        If xmlCurrentNode Is Nothing Then
            Throw New ArgumentNullException("xmlCurrentNode")
        End If
        UseName = XMLgetBoolean(xmlCurrentNode, "NAME")
        UseVereinsNr = XMLgetBoolean(xmlCurrentNode, "NUMMER")
        UseKategorie = XMLgetBoolean(xmlCurrentNode, "KATEGORIE")
    End Sub
    ''' <summary>
    ''' Writes each switch as "True" or "False"; Boolean.ToString ignores the culture.
    ''' </summary>
    Public Sub SetXmlData(ByRef elem As XmlElement)

        If elem Is Nothing Then
            Throw New ArgumentNullException("elem")
        End If
        With elem
            .SetAttribute("NAME", UseName.ToString(System.Globalization.CultureInfo.CurrentCulture))
            .SetAttribute("NUMMER", UseVereinsNr.ToString(System.Globalization.CultureInfo.CurrentCulture))
            .SetAttribute("KATEGORIE", UseKategorie.ToString(System.Globalization.CultureInfo.CurrentCulture))
        End With
    End Sub

    ''' <summary>
    ''' Checkboxes are taken in the order name, club number, category. All are checked for Nothing
    ''' before any is set.
    ''' </summary>
    Public Sub LoadDisplay(ByRef cbName As System.Windows.Forms.CheckBox, _
                           ByRef cbVereinsNr As System.Windows.Forms.CheckBox, _
                           ByRef cbKategorie As System.Windows.Forms.CheckBox)
        If cbName Is Nothing Then
            Throw New ArgumentNullException("cbName")
        End If
        If cbVereinsNr Is Nothing Then
            Throw New ArgumentNullException("cbVereinsNr")
        End If
        If cbKategorie Is Nothing Then
            Throw New ArgumentNullException("cbKategorie")
        End If
        cbName.Checked = UseName
        cbVereinsNr.Checked = UseVereinsNr
        cbKategorie.Checked = UseKategorie
    End Sub
    ''' <summary>
    ''' A Nothing box throws before any switch changes. The switches are independent, so the
    ''' assignment order below, which differs from the parameter order, has no effect on the result.
    ''' </summary>
    Public Sub UpdateFromDisplay(ByRef cbName As System.Windows.Forms.CheckBox, _
                           ByRef cbVereinsNr As System.Windows.Forms.CheckBox, _
                           ByRef cbKategorie As System.Windows.Forms.CheckBox)
        If cbName Is Nothing Then
            Throw New ArgumentNullException("cbName")
        End If
        If cbVereinsNr Is Nothing Then
            Throw New ArgumentNullException("cbVereinsNr")
        End If
        If cbKategorie Is Nothing Then
            Throw New ArgumentNullException("cbKategorie")
        End If
        UseName = cbName.Checked
        UseKategorie = cbKategorie.Checked
        UseVereinsNr = cbVereinsNr.Checked
    End Sub
End Class
