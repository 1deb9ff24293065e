' Holds four switches that say which person fields (name, Strasse, PLZ, Wohnort) are in use. The
' switches are stored as attributes of an XML element and shown in four checkboxes. GetXmlData
' reads the attributes through XMLgetBoolean and SetXmlData writes them back, so both must use the
' same attribute names. LoadDisplay and UpdateFromDisplay copy the switches to and from the form
' checkboxes. InitData resets all four switches to False.
Imports System.Xml
Imports libXML

Friend Class ClsXmlUsePerson
    Private mBlnName As Boolean
    Private mBlnStrasse As Boolean
    Private mBlnPLZ As Boolean
    Private mBlnWohnort As Boolean

    Public Property UseName() As Boolean
        Get
            Return mBlnName
        End Get
        Set(ByVal value As Boolean)
            mBlnName = value
        End Set
    End Property
    Public Property UseStrasse() As Boolean
        Get
            Return mBlnStrasse
        End Get
        Set(ByVal value As Boolean)
            mBlnStrasse = value
        End Set
    End Property
    Public Property UsePlz() As Boolean
        Get
            Return mBlnPLZ
        End Get
        Set(ByVal value As Boolean)
            mBlnPLZ = value
        End Set
    End Property
    Public Property UseWohnort() As Boolean
        Get
            Return mBlnWohnort
        End Get
        Set(ByVal value As Boolean)
            mBlnWohnort = value
        End Set
    End Property

    ''' <summary>
    ''' Clears every switch, for use before settings are loaded or when no stored element exists.
    ''' </summary>
    Public Sub InitData()
        UseName = False
        UsePlz = False
        UseStrasse = False
        UseWohnort = False
    End Sub

    ''' <summary>
    ''' The XmlNode overload reads the same four attributes as the XmlElement one below. Since
    ''' XmlElement derives from XmlNode, an element argument binds to the more specific overload.
    ''' </summary>
    Public Sub GetXmlData(ByRef xmlNode As System.Xml.XmlNode)
        If xmlNode Is Nothing Then
            Throw New ArgumentNullException("xmlNode")
        End If
        UseName = XMLgetBoolean(xmlNode, "NAME")
        UseStrasse = XMLgetBoolean(xmlNode, "STRASSE")
        UsePlz = XMLgetBoolean(xmlNode, "PLZ")
        UseWohnort = XMLgetBoolean(xmlNode, "WOHNORT")
    End Sub
    Public Sub GetXmlData(ByRef xmlNode As System.Xml.XmlElement)
        If xmlNode Is Nothing Then
            Throw New ArgumentNullException("xmlNode")
        End If
        UseName = XMLgetBoolean(xmlNode, "NAME")
        UseStrasse = XMLgetBoolean(xmlNode, "STRASSE")
        UsePlz = XMLgetBoolean(xmlNode, "PLZ")
        UseWohnort = XMLgetBoolean(xmlNode, "WOHNORT")
    End Sub
    ''' <summary>
    ''' Each switch is written as Boolean text, "True" or "False"; Boolean.ToString ignores the
    ''' culture argument, so the value does not depend on locale.
    ''' </summary>
    Public Sub SetXmlData(ByRef elem As XmlElement)

        If elem Is Nothing Then
            Throw New ArgumentNullException("elem")
        End If
        With elem
            .SetAttribute("NAME", UseName.ToString(System.Globalization.CultureInfo.CurrentCulture))
            .SetAttribute("STRASSE", UseStrasse.ToString(System.Globalization.CultureInfo.CurrentCulture))
            .SetAttribute("PLZ", UsePlz.ToString(System.Globalization.CultureInfo.CurrentCulture))
            .SetAttribute("WOHNORT", UseWohnort.ToString(System.Globalization.CultureInfo.CurrentCulture))
        End With
    End Sub

    ''' <summary>
    ''' Checkbox order is positional: name, Strasse, PLZ, then Ort for Wohnort. Passing them in
    ''' another order silently swaps the settings.
    ''' </summary>
    Public Sub LoadDisplay(ByRef cbName As System.Windows.Forms.CheckBox, _
                           ByRef cbStrasse As System.Windows.Forms.CheckBox, _
                           ByRef cbPLZ As System.Windows.Forms.CheckBox, _
                           ByRef cbOrt As System.Windows.Forms.CheckBox)
        ' All four arguments are checked before any box is touched, so a Nothing argument throws
        ' without leaving the display half-updated.
        If cbName Is Nothing Then
            Throw New ArgumentNullException("cbName")
        End If
        If cbStrasse Is Nothing Then
            Throw New ArgumentNullException("cbStrasse")
        End If
        If cbPLZ Is Nothing Then
            Throw New ArgumentNullException("cbPLZ")
        End If
        If cbOrt Is Nothing Then
            Throw New ArgumentNullException("cbOrt")
        End If
        cbName.Checked = UseName
        cbStrasse.Checked = UseStrasse
        cbPLZ.Checked = UsePlz
        cbOrt.Checked = UseWohnort
    End Sub
    ''' <summary>
    ''' Mirrors LoadDisplay and takes the boxes in the same order. A Nothing box throws before any
    ''' switch changes.
    ''' </summary>
    Public Sub UpdateFromDisplay(ByRef cbName As System.Windows.Forms.CheckBox, _
                           ByRef cbStrasse As System.Windows.Forms.CheckBox, _
                           ByRef cbPLZ As System.Windows.Forms.CheckBox, _
                           ByRef cbOrt As System.Windows.Forms.CheckBox)
        If cbName Is Nothing Then
            Throw New ArgumentNullException("cbName")
        End If
        If cbStrasse Is Nothing Then
            Throw New ArgumentNullException("cbStrasse")
        End If
        If cbPLZ Is Nothing Then
            Throw New ArgumentNullException("cbPLZ")
        End If
        If cbOrt Is Nothing Then
            Throw New ArgumentNullException("cbOrt")
        End If
        UseName = cbName.Checked
        UseStrasse = cbStrasse.Checked
        UsePlz = cbPLZ.Checked
        UseWohnort = cbOrt.Checked
    End Sub
End Class
