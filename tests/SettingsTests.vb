Imports Spielerliste

''' <summary>
''' The count fields of the settings tab: leaving one clamps it, and the team count shows or removes
''' the guest tab.
''' </summary>
Public Class SettingsTests

    ''' <summary>
    ''' The private handler named field &amp; "_Leave" is called directly, so no focus change is
    ''' needed to run the clamping.
    ''' </summary>
    Private Shared Sub Leave(frm As MainForm, strField As String, strTyped As String)
        CType(CallPrivate(frm, strField), TextBox).Text = strTyped
        CallPrivate(frm, strField & "_Leave", frm, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The kept ranges are 1 to 99 players and 0 to 99 substitutes. The team count keeps 1 and 2,
    ''' but both 0 and 3 become 2.
    ''' </summary>
    <Theory>
    <InlineData("Txt_Einst_AnzSpieler", "0", "1")>
    <InlineData("Txt_Einst_AnzSpieler", "1", "1")>
    <InlineData("Txt_Einst_AnzSpieler", "100", "99")>
    <InlineData("Txt_Einst_AnzReserve", "-1", "0")>
    <InlineData("Txt_Einst_AnzReserve", "99", "99")>
    <InlineData("Txt_Einst_AnzReserve", "100", "99")>
    <InlineData("Txt_Einst_TeamCount", "0", "2")>
    <InlineData("Txt_Einst_TeamCount", "1", "1")>
    <InlineData("Txt_Einst_TeamCount", "3", "2")>
    Sub LeavingCountFieldClampsIt(strField As String, strTyped As String, strKept As String)
        Dim frm = ShowMainForm()

        Leave(frm, strField, strTyped)

        Assert.Equal(strKept, CType(CallPrivate(frm, strField), TextBox).Text)
        frm.Hide()
    End Sub

    <Fact>
    Sub TeamCountShowsOrRemovesGuestTab()
        Dim frm = ShowMainForm()

        Leave(frm, "Txt_Einst_TeamCount", "2")
        ' With two teams, tab 1 is labelled "Heim" and tab 2 "Gast".
        Assert.Equal({"Heim", "Gast"}, {frm.SSTab.TabPages(1).Text, frm.SSTab.TabPages(2).Text})
        Leave(frm, "Txt_Einst_TeamCount", "1")
        ' One team removes the guest page and renames tab 1 to "Mannschaft".
        Assert.Equal(2, frm.SSTab.TabCount)
        Assert.Equal("Mannschaft", frm.SSTab.TabPages(1).Text)
        ' 9 is clamped to 2. Assert.Same then shows that the original SSTab_Gast page is put back
        ' rather than a new page being created.
        Leave(frm, "Txt_Einst_TeamCount", "9")
        Assert.Equal(3, frm.SSTab.TabCount)
        Assert.Same(frm.SSTab_Gast, frm.SSTab.TabPages(2))
        frm.Hide()
    End Sub

    <Fact>
    Sub NameWithoutExtensionSwitchedToWordAsksForDocument()
        Dim frm = ShowMainForm()
        frm.Txt_Einst_Filename.Text = "liste"
        Dim strTitle As String = ""

        ' The step only records the dialog's caption. With no step left, AnswerModals cancels that
        ' dialog on its next tick.
        AnswerModals(Sub() frm.Cb_Einst_Filetype.SelectedIndex = 1, DialogResult.OK, Sub(f) strTitle = f.Text)

        Assert.Equal("Word-Datei öffnen", strTitle)
        frm.Hide()
    End Sub
End Class
