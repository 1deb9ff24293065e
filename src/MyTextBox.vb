''' <summary>
''' Textfeld des Programms; alle Textfelder der Formulare sind von diesem Typ.
''' </summary>
Public Class MyTextBox
    Inherits System.Windows.Forms.TextBox
End Class
