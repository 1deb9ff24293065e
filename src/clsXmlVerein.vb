''' <summary>
''' Holds a club's Name, Nummer and Kategorie as plain strings. LoadDisplay copies them into three
''' MyTextBox controls and UpdateFromDisplay copies the box texts back, in the same argument order.
''' Unlike the switch classes, neither method checks its boxes for Nothing first.
''' </summary>
Friend Class ClsXmlVerein
    Private mstrName As String
    Private mstrNummer As String
    Private mstrKategorie As String
    Public Property Name() As String
        Get
            Return mstrName
        End Get
        Set(ByVal Value As String)
            mstrName = Value
        End Set
    End Property
    Public Property Nummer() As String
        Get
            Return mstrNummer
        End Get
        Set(ByVal Value As String)
            mstrNummer = Value
        End Set
    End Property
    Public Property Kategorie() As String
        Get
            Return mstrKategorie
        End Get
        Set(ByVal Value As String)
            mstrKategorie = Value
        End Set
    End Property
    Public Sub LoadDisplay(ByRef txtName As MyTextBox, ByRef txtNummer As MyTextBox, _
                           ByRef txtKategorie As MyTextBox)
        txtName.Text = Name
        txtNummer.Text = Nummer
        txtKategorie.Text = Kategorie
    End Sub

    Public Sub UpdateFromDisplay(ByRef txtName As MyTextBox, ByRef txtNummer As MyTextBox, _
                                 ByRef txtKategorie As MyTextBox)
        Name = txtName.Text
        Nummer = txtNummer.Text
        Kategorie = txtKategorie.Text
    End Sub
End Class
