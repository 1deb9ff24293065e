' Holds five switches that say which player columns are in use: jersey number, name, birthday,
' IDnr and notes. The switches are kept as attributes of an XML element and shown in five
' checkboxes. The property names differ from the stored attribute names: UseTricotNr maps to
' TRIKOTNUMMER, UseBirthday to GEBURTSTAG, UseIDnr to PASSNR and UseNotes to BEMERKUNG. GetXmlData
' and SetXmlData must keep these names identical. InitData clears every switch.
Imports System.Xml
Imports libXML
Friend Class ClsXmlUseSpieler
    Private mBlnTricotNr As Boolean
    Private mBlnName As Boolean
    Private mBlnBirthday As Boolean
    Private mBlnIDnr As Boolean
    Private mBlnNotes As Boolean
    Public Property UseTricotNr() As Boolean
        Get
            Return mBlnTricotNr
        End Get
        Set(ByVal value As Boolean)
            mBlnTricotNr = value
        End Set
    End Property
    Public Property UseName() As Boolean
        Get
            Return mBlnName
        End Get
        Set(ByVal value As Boolean)
            mBlnName = value
        End Set
    End Property
    Public Property UseBirthday() As Boolean
        Get
            Return mBlnBirthday
        End Get
        Set(ByVal value As Boolean)
            mBlnBirthday = value
        End Set
    End Property
    Public Property UseNotes() As Boolean
        Get
            Return mBlnNotes
        End Get
        Set(ByVal value As Boolean)
            mBlnNotes = value
        End Set
    End Property
    Public Property UseIDnr() As Boolean
        Get
            Return mBlnIDnr
        End Get
        Set(ByVal value As Boolean)
            mBlnIDnr = value
        End Set
    End Property
    ''' <summary>
    ''' Resets all five switches to False before new settings are loaded.
    ''' </summary>
    Public Sub InitData()
        UseTricotNr = False
        UseName = False
        UseBirthday = False
        UseIDnr = False
        UseNotes = False
    End Sub
    ''' <summary>
    ''' Reads each switch with XMLgetBoolean from the attribute of the same stored name. The
    ''' XmlElement overload below does the same; element arguments bind to that more specific
    ''' overload.
    ''' </summary>
    Public Sub GetXmlData(ByRef elem As System.Xml.XmlNode)
        If elem Is Nothing Then
            Throw New ArgumentNullException("elem")
        End If
        UseTricotNr = XMLgetBoolean(elem, "TRIKOTNUMMER")
        UseName = XMLgetBoolean(elem, "NAME")
        UseBirthday = XMLgetBoolean(elem, "GEBURTSTAG")
        UseIDnr = XMLgetBoolean(elem, "PASSNR")
        UseNotes = XMLgetBoolean(elem, "BEMERKUNG")
    End Sub
    Public Sub GetXmlData(ByRef elem As System.Xml.XmlElement)
        If elem Is Nothing Then
            Throw New ArgumentNullException("elem")
        End If
        UseTricotNr = XMLgetBoolean(elem, "TRIKOTNUMMER")
        UseName = XMLgetBoolean(elem, "NAME")
        UseBirthday = XMLgetBoolean(elem, "GEBURTSTAG")
        UseIDnr = XMLgetBoolean(elem, "PASSNR")
        UseNotes = XMLgetBoolean(elem, "BEMERKUNG")
    End Sub
    ''' <summary>
    ''' Writes each switch as "True" or "False"; Boolean.ToString ignores the culture. Renaming any
    ''' attribute here without doing the same in GetXmlData breaks reading the setting back.
    ''' </summary>
    Public Sub SetXmlData(ByRef elem As XmlElement)

        If elem Is Nothing Then
            Throw New ArgumentNullException("elem")
        End If
        With elem
            .SetAttribute("TRIKOTNUMMER", UseTricotNr.ToString(System.Globalization.CultureInfo.CurrentCulture))
            .SetAttribute("NAME", UseName.ToString(System.Globalization.CultureInfo.CurrentCulture))
            .SetAttribute("GEBURTSTAG", UseBirthday.ToString(System.Globalization.CultureInfo.CurrentCulture))
            .SetAttribute("PASSNR", UseIDnr.ToString(System.Globalization.CultureInfo.CurrentCulture))
            .SetAttribute("BEMERKUNG", UseNotes.ToString(System.Globalization.CultureInfo.CurrentCulture))
        End With
    End Sub

    ''' <summary>
    ''' The checkboxes are positional, in the order jersey number, name, birthday, IDnr, notes. The
    ''' same order is used by UpdateFromDisplay.
    ''' </summary>
    Public Sub LoadDisplay(ByRef cbTricotNr As System.Windows.Forms.CheckBox, _
                           ByRef cbName As System.Windows.Forms.CheckBox, _
                           ByRef cbBirthday As System.Windows.Forms.CheckBox, _
                           ByRef cbIdnr As System.Windows.Forms.CheckBox, _
                           ByRef cbNotes As System.Windows.Forms.CheckBox)
        ' Every argument is checked for Nothing before any box is set, so a missing checkbox
        ' throws and nothing is changed.
        If cbTricotNr Is Nothing Then
            Throw New ArgumentNullException("cbTricotNr")
        End If
        If cbName Is Nothing Then
            Throw New ArgumentNullException("cbName")
        End If
        If cbBirthday Is Nothing Then
            Throw New ArgumentNullException("cbBirthday")
        End If
        If cbIdnr Is Nothing Then
            Throw New ArgumentNullException("cbIdnr")
        End If
        If cbNotes Is Nothing Then
            Throw New ArgumentNullException("cbNotes")
        End If
        ' Each box simply shows its switch; the arguments are passed ByRef but are never
        ' reassigned.
        cbTricotNr.Checked = UseTricotNr
        cbName.Checked = UseName
        cbBirthday.Checked = UseBirthday
        cbIdnr.Checked = UseIDnr
        cbNotes.Checked = UseNotes
    End Sub
    ''' <summary>
    ''' Copies the checkbox states back into the switches, with the same argument order as
    ''' LoadDisplay. A Nothing box throws before any switch changes, so the settings stay as they
    ''' were.
    ''' </summary>
    Public Sub UpdateFromDisplay(ByRef cbTricotNr As System.Windows.Forms.CheckBox, _
                           ByRef cbName As System.Windows.Forms.CheckBox, _
                           ByRef cbBirthday As System.Windows.Forms.CheckBox, _
                           ByRef cbIdnr As System.Windows.Forms.CheckBox, _
                           ByRef cbNotes As System.Windows.Forms.CheckBox)
        If cbTricotNr Is Nothing Then
            Throw New ArgumentNullException("cbTricotNr")
        End If
        If cbName Is Nothing Then
            Throw New ArgumentNullException("cbName")
        End If
        If cbBirthday Is Nothing Then
            Throw New ArgumentNullException("cbBirthday")
        End If
        If cbIdnr Is Nothing Then
            Throw New ArgumentNullException("cbIdnr")
        End If
        If cbNotes Is Nothing Then
            Throw New ArgumentNullException("cbNotes")
        End If
        UseTricotNr = cbTricotNr.Checked
        UseName = cbName.Checked
        UseBirthday = cbBirthday.Checked
        UseIDnr = cbIdnr.Checked
        UseNotes = cbNotes.Checked
    End Sub
End Class
