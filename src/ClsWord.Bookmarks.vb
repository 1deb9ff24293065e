Imports Word = Microsoft.Office.Interop.Word

Partial Class ClsWord

    ''' <summary>
    ''' Testen, ob die Textmarke in der Vorlage vorhanden ist
    ''' </summary>
    ''' <param name="strName">Name der Textmarke</param>
    ''' <param name="strTitle">Fenstertitel</param>
    ''' <returns>Statusblock. Fehlt die Textmarke, ist ErrCount 1 und Rtc die Antwort des Benutzers</returns>
    Private Function TestBookMark(ByRef strName As String, ByRef strTitle As String) As ClsStatusblock
        Dim stb As New ClsStatusblock

On Error GoTo L0
        LibAssume(mobjBookmarks IsNot Nothing, "TestBookMark: mobjBookmarks ist leer.")
        If Not mobjBookmarks.Exists(strName) Then
            stb.ErrCount = 1
            ' Rtc holds the user's answer: OK lets the caller go on with the next bookmark, Cancel
            ' stops it.
            stb.Rtc = MessageBox.Show("Textmarke " & strName & " ist in der Vorlage nicht vorhanden.", strTitle, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
        End If
        Return stb

L0:
        MessageBox.Show("Interner Fehler (TestBookMark): " & Err().Number & ": " & Err().Description, "Fehler beim Prüfen der Textmarke " & strName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        stb.ErrCount = 1
        ' A failure inside the check ends as Abort, so the caller stops all further checks.
        stb.Rtc = DialogResult.Abort
        Return stb
    End Function

    ''' <summary>
    ''' Text in die Textmarke schreiben
    ''' </summary>
    ''' <param name="strName">Name der Textmarke</param>
    ''' <param name="strText">Text</param>
    ''' <param name="blnUnderline">True: Text wird unterstrichen</param>
    ''' <param name="blnBold">True: Text wird fett gedruckt</param>
    ''' <returns>Erfolg der Operation</returns>
    Private Function SetBookmark(ByRef strName As String, ByRef strText As String, ByVal blnUnderline As Boolean, ByVal blnBold As Boolean) As Boolean
        Dim rng As Word.Range

On Error GoTo L0
        If Not mobjBookmarks.Exists(strName) Then
            MessageBox.Show("Textmarke " & strName & " ist nicht vorhanden.", "Problem mit Word-Datei", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        rng = mobjBookmarks.Item(strName).Range
        ' New text takes the format of the old one, so both formats are always set. Word deletes
        ' the bookmark when its text is replaced: it is added again around the new text.
        rng.Text = strText
        rng.Bold = blnBold
        rng.Underline = If(blnUnderline, Word.WdUnderline.wdUnderlineSingle, Word.WdUnderline.wdUnderlineNone)
        mobjBookmarks.Add(strName, rng)
        Return True

L0:
        MessageBox.Show("Fehler beim Füllen der Textmarke " & strName & ": " & Err().Number & ": " & Err().Description, "Problem mit Word-Datei", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
    End Function

    ''' <summary>
    ''' Text der Textmarke auslesen
    ''' </summary>
    ''' <param name="strName">Name der Textmarke</param>
    ''' <returns>Text ohne führende und folgende Leerzeichen, "" wenn die Textmarke fehlt</returns>
    Private Function GetStringValue(ByRef strName As String) As String
On Error GoTo L0
        If Not mobjBookmarks.Exists(strName) Then Return ""
        Return mobjBookmarks.Item(strName).Range.Text.Trim

L0:
        MessageBox.Show("Interner Fehler (GetStringValue): " & Err().Number & ": " & Err().Description, "Fehler beim Auslesen der Textmarke " & strName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return ""
    End Function

    ''' <summary>
    ''' Kreis um die Textmarke zeichnen
    ''' </summary>
    ''' <param name="strName">Name der Textmarke</param>
    ''' <returns>Erfolg der Operation</returns>
    Private Function DrawCircle(ByRef strName As String) As Boolean
        Dim rng As Word.Range
        Dim shpCircle As Word.Shape

On Error GoTo L0
        rng = mobjBookmarks.Item(strName).Range
        ' A Word range has no size, so the oval is measured from the text: about 6 points for
        ' each character and one line high, reaching 4 points past the left and right and 2 points
        ' past the top and bottom. Example: "10" gives an oval 20 wide and 18 high.
        shpCircle = mobjDoc.Shapes.AddShape(Microsoft.Office.Core.MsoAutoShapeType.msoShapeOval, -4, -2, 6 * Len(rng.Text) + 8, 18, rng)
        shpCircle.Fill.Visible = Microsoft.Office.Core.MsoTriState.msoFalse
        Return True

L0:
        MessageBox.Show("Fehler: " & Err().Number & ": " & Err().Description, "Fehler beim Zeichnen des Kreises in der Textmarke " & strName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
    End Function

    ''' <summary>
    ''' Prüfen, ob die Textmarke eingekreist ist
    ''' </summary>
    ''' <param name="strName">Name der Textmarke</param>
    ''' <returns>True, wenn ein Oval an der Textmarke verankert ist</returns>
    Private Function IsCircled(ByRef strName As String) As Boolean
        Dim shp As Word.Shape

On Error GoTo L0
        If Not mobjBookmarks.Exists(strName) Then Return False
        For Each shp In mobjBookmarks.Item(strName).Range.ShapeRange
            If shp.AutoShapeType = Microsoft.Office.Core.MsoAutoShapeType.msoShapeOval Then Return True
        Next
        Return False

L0:
        MessageBox.Show("Fehler: " & Err().Number & ": " & Err().Description, "Fehler bei Kreisprüfung in der Textmarke " & strName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
    End Function

    Private Function IsBold(ByRef strName As String) As Boolean
        ' A missing bookmark or empty text never counts as bold. A Word error goes to the caller.
        If Not mobjBookmarks.Exists(strName) Then Return False
        With mobjBookmarks.Item(strName).Range
            Return .Text.Trim.Length > 0 AndAlso .Bold = True
        End With
    End Function

    Private Function IsUnderLined(ByRef strName As String) As Boolean
        ' A missing bookmark or empty text never counts as underlined. A Word error goes to the
        ' caller.
        If Not mobjBookmarks.Exists(strName) Then Return False
        With mobjBookmarks.Item(strName).Range
            Return .Text.Trim.Length > 0 AndAlso .Underline <> Word.WdUnderline.wdUnderlineNone
        End With
    End Function

End Class
