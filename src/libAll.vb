' Builds the display string of the application's title followed by " Version " and its version
' number.
Imports System.Windows.Forms
Imports System.Drawing.Printing

Module libAll

    Public Function LibGetVersion() As String
        Return My.Application.Info.Title & " Version " & My.Application.Info.Version.ToString
    End Function

    Public Sub LibAssume(ByVal bed As Boolean, ByVal msg As String)

    End Sub

End Module
