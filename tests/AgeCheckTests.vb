Imports Spielerliste

''' <summary>
''' The age check of Drucken: each player's birthday against the cut-off date (Stichtag). A failed
''' check shows a box, answered here with Cancel, whose result the caller sees.
''' </summary>
Public Class AgeCheckTests
    Inherits GermanCultureTest

    <Theory>
    <InlineData(CInt(EnAltersPrüfung.C_CB_IDX_MINDESTALTER), "31.12.2009", False)>
    <InlineData(CInt(EnAltersPrüfung.C_CB_IDX_MINDESTALTER), "01.01.2010", True)>
    <InlineData(CInt(EnAltersPrüfung.C_CB_IDX_MINDESTALTER), "02.01.2010", True)>
    <InlineData(CInt(EnAltersPrüfung.C_CB_IDX_HÖCHSTALTER), "31.12.2009", True)>
    <InlineData(CInt(EnAltersPrüfung.C_CB_IDX_HÖCHSTALTER), "01.01.2010", True)>
    <InlineData(CInt(EnAltersPrüfung.C_CB_IDX_HÖCHSTALTER), "02.01.2010", False)>
    <InlineData(CInt(EnAltersPrüfung.C_CB_IDX_MINDESTALTER), "", True)>
    <InlineData(CInt(EnAltersPrüfung.C_CB_IDX_KEINE_ALTERSPRÜFUNG), "", False)>
    Sub BirthdayCheckedAgainstCutOffDate(intCheck As Integer, strBirthday As String, blnRefused As Boolean)
        Dim objSpieler As New ClsXmlSpieler With {.Vorname = "Tim", .Nachname = "Tor", .Birthday = strBirthday}
        Dim dgr As DialogResult = DialogResult.None

        Dim lstBoxes = AnswerModals(Sub() dgr = objSpieler.CheckBirthday(CType(intCheck, EnAltersPrüfung), #1/1/2010#), DialogResult.Cancel)

        Assert.Equal(If(blnRefused, DialogResult.Cancel, DialogResult.OK), dgr)
        Assert.Equal(If(blnRefused, 1, 0), lstBoxes.Count)
    End Sub
End Class
