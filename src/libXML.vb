' Reads typed values from an XML DOM for callers that pass either a node or an element. Each
' getter has two overloads: the XmlNode form finds a child with SelectSingleNode, treating tagName
' as an XPath relative to the node, while the XmlElement form looks up an attribute of that name.
' XmlElement derives from XmlNode, so the declared type of the argument picks the overload, and an
' element variable reads attributes rather than children. A missing value or text that fails to
' parse falls back to a fixed default for each type.
Option Strict On
Option Explicit On

Module libXML
    '****************************************************************
    '* Get a string from XMLnode
    '****************************************************************
    Function XMLgetString(ByRef node As Xml.XmlNode, ByRef tagName As String) As String
        ' Only the first match is used, and InnerText joins the text of all its descendants, so a
        ' child holding nested elements yields their text run together.
        Dim newNode As Xml.XmlNode
        newNode = node.SelectSingleNode(tagName)
        If newNode Is Nothing Then
            ' An absent child and an empty child both give an empty string, so callers cannot tell
            ' them apart.
            XMLgetString = ""
        Else
            XMLgetString = newNode.InnerText
        End If
    End Function '=== XMLgetString ===========================================================
    '****************************************************************
    '* Get a string from XMLelement
    '****************************************************************
    Function XMLgetString(ByRef xmlRoot As Xml.XmlElement, ByRef tagName As String) As String
        Dim newNode As Xml.XmlNode
        ' The attribute name must match exactly, including case and any prefix, because
        ' GetNamedItem does no XPath evaluation.
        newNode = xmlRoot.Attributes.GetNamedItem(tagName)
        If newNode Is Nothing Then
            XMLgetString = ""
        Else
            XMLgetString = newNode.InnerText
        End If
    End Function '=== XMLgetString ===========================================================
    '****************************************************************
    '* Get a int from XMLnode
    '****************************************************************
    Function XMLgetInt(ByRef node As Xml.XmlNode, ByRef tagName As String) As Int32
        Dim newNode As Xml.XmlNode
        newNode = node.SelectSingleNode(tagName)
        If newNode Is Nothing Then
            ' -1 marks both a missing child and bad text, so a stored value of -1 reads the same
            ' as no value.
            XMLgetInt = -1
        Else
            Try
                ' Parses with the current culture, so "42" gives 42, while "4.2" or "" raise
                ' FormatException and become -1.
                XMLgetInt = Convert.ToInt32(newNode.InnerText, Globalization.CultureInfo.CurrentCulture)
            Catch xcp As System.FormatException
                XMLgetInt = -1
            End Try
        End If
    End Function '=== XMLgetInt ==============================================================
    '****************************************************************
    '* Get a int from XMLelement
    '****************************************************************
    Function XMLgetInt(ByRef elem As Xml.XmlElement, ByRef tagName As String) As Int32
        Dim newNode As Xml.XmlNode
        newNode = elem.Attributes.GetNamedItem(tagName)
        If newNode Is Nothing Then
            XMLgetInt = -1
        Else
            Try
                ' Surrounding whitespace is accepted by the parse, so an attribute written as " 7
                ' " gives 7.
                XMLgetInt = Convert.ToInt32(newNode.InnerText, Globalization.CultureInfo.CurrentCulture)
            Catch xcp As System.FormatException
                XMLgetInt = -1
            End Try
        End If
    End Function '=== XMLgetInt ==============================================================
    '****************************************************************
    '* Get a Boolean from XMLnode
    '****************************************************************
    Function XMLgetBoolean(ByRef node As Xml.XmlNode, ByRef tagName As String) As Boolean
        Dim newNode As Xml.XmlNode
        newNode = node.SelectSingleNode(tagName)
        If newNode Is Nothing Then
            XMLgetBoolean = False
        Else
            Try
                ' Convert.ToBoolean accepts only "True" or "False" in any letter case, so "1" or
                ' "yes" raises FormatException and gives False.
                XMLgetBoolean = Convert.ToBoolean(newNode.InnerText, Globalization.CultureInfo.CurrentCulture)
            Catch xcp As System.FormatException
                XMLgetBoolean = False
            End Try
        End If
    End Function '=== XMLgetBoolean =======================================================
    '****************************************************************
    '* Get a Boolean from XMLelement
    '****************************************************************
    Function XMLgetBoolean(ByRef elem As Xml.XmlElement, ByRef tagName As String) As Boolean
        Dim newNode As Xml.XmlNode
        newNode = elem.Attributes.GetNamedItem(tagName)
        If newNode Is Nothing Then
            XMLgetBoolean = False
        Else
            Try
                ' False stands alike for a missing attribute, unparsable text and a real false
                ' value.
                XMLgetBoolean = Convert.ToBoolean(newNode.InnerText, Globalization.CultureInfo.CurrentCulture)
            Catch xcp As System.FormatException
                XMLgetBoolean = False
            End Try
        End If
    End Function '=== XMLgetBoolean =======================================================
    '****************************************************************
    '* Get a date from XMLnode
    '****************************************************************
    Function XMLgetDate(ByRef node As Xml.XmlNode, ByRef tagName As String) As Date
        Dim newNode As Xml.XmlNode
        newNode = node.SelectSingleNode(tagName)
        If newNode Is Nothing Then
            XMLgetDate = Date.MinValue
        Else
            Try
                ' Only the calendar day is kept, because .Date sets the time to midnight, so a
                ' value that carries a time of day compares equal to the plain date.
                XMLgetDate = Convert.ToDateTime(newNode.InnerText, Globalization.CultureInfo.CurrentCulture).Date
            Catch xcp As System.FormatException
                ' Date.MinValue is the value for missing or unparsable text, and an empty child
                ' reaches it through the FormatException.
                XMLgetDate = Date.MinValue
            End Try
        End If
    End Function '=== XMLgetDate ============================================================
    '****************************************************************
    '* Get a date from XMLelement
    '****************************************************************
    Function XMLgetDate(ByRef elem As Xml.XmlElement, ByRef tagName As String) As Date
        Dim newNode As Xml.XmlNode
        newNode = elem.Attributes.GetNamedItem(tagName)
        If newNode Is Nothing Then
            XMLgetDate = Date.MinValue
        ElseIf newNode.InnerText.Length = 0 Then
            XMLgetDate = Date.MinValue
        Else
            Try
                XMLgetDate = Convert.ToDateTime(newNode.InnerText, Globalization.CultureInfo.CurrentCulture).Date
            Catch xcp As System.FormatException
                XMLgetDate = Date.MinValue
            End Try
        End If
    End Function '=== XMLgetDate ============================================================
End Module
