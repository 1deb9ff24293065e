' Provides string helpers that take left or right slices with the length clamped to the text, and
' converters that turn text into an Int32 or a Date, returning 0 or Date.MinValue instead of
' failing on empty or unparsable input.
Option Strict On
Option Explicit On

Module libString
    Function LibLeft(sText As String, nLen As Int32) As String
        If nLen > sText.Length Then
            nLen = sText.Length
        End If
        LibLeft = sText.Substring(0, nLen)
    End Function '=== LibLeft ===============================================================

    Function LibRight(sText As String, nLen As Int32) As String
        If nLen > sText.Length Then
            nLen = sText.Length
        End If
        ' Clamping keeps the start index non-negative, so LibRight("hello", 3) starts at index 2
        ' and returns "llo".
        LibRight = sText.Substring(sText.Length - nLen)
    End Function '=== LibRight =============================================================

    Function LibCvtToInt(stext As String) As Int32
        If stext Is Nothing OrElse stext.Length = 0 Then
            LibCvtToInt = 0
            Exit Function
        End If

        Try
            LibCvtToInt = Convert.ToInt32(stext, Globalization.CultureInfo.CurrentCulture)
        Catch xcp As System.FormatException
            ' Only a FormatException maps to 0, so text such as "12a" gives 0.
            LibCvtToInt = 0
        End Try
    End Function '=== LibCvtToInt ===========================================================

    Function LibCvtToDate(sText As String) As Date
        If sText.Length = 0 Then
            Return Date.MinValue
        End If
        Try
            ' Parses with the current culture, and any exception yields Date.MinValue.
            LibCvtToDate = Convert.ToDateTime(sText)
        Catch xcp As System.Exception
            Return Date.MinValue
        End Try
    End Function '=== LibCvtToDate =========================================================
End Module
