Imports Spielerliste

''' <summary>
''' The password that guards the settings tab, Datei > Kennwort ändern, and the special password.
''' The dialogs are shown modally by the program and answered from AnswerModals' timer.
''' </summary>
Public Class PasswordTests

    ''' <summary>
    ''' A cast to FrmPwInput fails on any other dialog. AnswerModals catches that inside the step
    ''' and rethrows it after the action returns, so the test fails instead of hanging.
    ''' </summary>
    Private Shared Sub EnterPassword(frmDlg As Form, strPassword As String)
        With CType(frmDlg, FrmPwInput)
            .txtPassword.Text = strPassword
            .cmdOK.PerformClick()
        End With
    End Sub

    ''' <summary>
    ''' All three boxes are filled before OK is clicked, so the dialog checks the old password and
    ''' the confirmation together in one press.
    ''' </summary>
    Private Shared Sub ChangePassword(frmDlg As Form, strOld As String, strNew As String, strVerify As String)
        With CType(frmDlg, FrmPwChange)
            .txtPasswordOld.Text = strOld
            .txtPasswordNew.Text = strNew
            .txtPasswordVerify.Text = strVerify
            .cmdOK.PerformClick()
        End With
    End Sub

    <Fact>
    Sub SettingsTabOpensOnlyWithStoredPassword()
        ' ShowMainForm starts from empty user folders, so the stored password is the default
        ' "0000" that StartTests finds written to the new INI file.
        Dim frm = ShowMainForm()

        ' The first step types a wrong password and the box captioned "Anmeldung" is answered OK.
        ' The second step cancels the next password dialog. Together they should send the tab back
        ' from 0 to the start tab 1.
        Dim lstBoxes = AnswerModals(Sub() frm.SSTab.SelectedIndex = 0, DialogResult.OK,
            Sub(f) EnterPassword(f, "1234"), Sub(f) CType(f, FrmPwInput).cmdCancel.PerformClick())
        Assert.Equal({"Anmeldung"}, lstBoxes)
        Assert.Equal(1, frm.SSTab.SelectedIndex)

        ' With the stored password "0000", no message box appears and tab 0 stays selected.
        lstBoxes = AnswerModals(Sub() frm.SSTab.SelectedIndex = 0, DialogResult.OK, Sub(f) EnterPassword(f, "0000"))
        Assert.Empty(lstBoxes)
        Assert.Equal(0, frm.SSTab.SelectedIndex)

        ' Closing the window instead of answering keeps the tab shut, also after an earlier success.
        frm.SSTab.SelectedIndex = 1
        AnswerModals(Sub() frm.SSTab.SelectedIndex = 0, DialogResult.OK, Sub(f) f.Close())
        Assert.Equal(1, frm.SSTab.SelectedIndex)
        frm.Hide()
    End Sub

    <Fact>
    Sub CancelledControlFileLoadKeepsSettingsTabGuarded()
        Dim frm = ShowMainForm()

        ' Datei > Steuerdatei laden asks for the password; its file dialog is then cancelled.
        AnswerModals(Sub() CallPrivate(frm, "MenLoad_Control_Click", frm, EventArgs.Empty), DialogResult.OK, Sub(f) EnterPassword(f, "0000"))
        ' The file dialog opened after the password had no step left, so AnswerModals cancelled
        ' it. The accepted password must not unlock the settings tab, and cancelling this new
        ' prompt has to keep tab 1.
        AnswerModals(Sub() frm.SSTab.SelectedIndex = 0, DialogResult.OK, Sub(f) CType(f, FrmPwInput).cmdCancel.PerformClick())

        Assert.Equal(1, frm.SSTab.SelectedIndex)
        frm.Hide()
    End Sub

    <Fact>
    Sub PasswordChangesOnlyWithOldOneAndConfirmationAndIsKeptInIni()
        Dim frm = ShowMainForm()
        ' mobjAll is fetched by reflection so the test can check the password held in memory
        ' without opening another dialog.
        Dim objAll As ClsAll = CallPrivate(frm, "mobjAll")
        Dim menChange As Action = Sub() CallPrivate(frm, "MenChangePw_Click", frm, EventArgs.Empty)

        ' First a wrong old password, then the right one with a mismatched confirmation. Each
        ' should give an "Eingabefehler" box and leave the password at "0000". The third step
        ' cancels whatever dialog is still open.
        Dim lstBoxes = AnswerModals(menChange, DialogResult.OK, Sub(f) ChangePassword(f, "1111", "neu", "neu"),
            Sub(f) ChangePassword(f, "0000", "neu", "anders"), Sub(f) CType(f, FrmPwChange).cmdCancel.PerformClick())
        Assert.Equal({"Eingabefehler", "Eingabefehler"}, lstBoxes)
        Assert.Equal("0000", objAll.Password)

        lstBoxes = AnswerModals(menChange, DialogResult.OK, Sub(f) ChangePassword(f, "0000", "*geh1m!", "*geh1m!"))
        Assert.Empty(lstBoxes)
        ' The password is written to the INI file in this test's user folder, and a fresh ClsAll
        ' reads it back. That is how the test shows it survives a restart.
        objAll.SaveIniFile()
        Dim objRestart As New ClsAll
        objRestart.ReadIniFile()
        Assert.Equal("*geh1m!", objRestart.Password)
        frm.Hide()
    End Sub

    ''' <summary>
    ''' The special password must be exactly seven characters, starting with "*" and ending with
    ''' "!". For example, "*abcd!" (6 characters) and "*abcdef!" (8 characters) fail on length,
    ''' "+abcde!" fails on its first character and "*abcde?" fails on its last.
    ''' </summary>
    <Theory>
    <InlineData("*abcde!", True)>
    <InlineData("*abcd!", False)>
    <InlineData("*abcdef!", False)>
    <InlineData("+abcde!", False)>
    <InlineData("*abcde?", False)>
    Sub SpecialPasswordIsSevenCharactersFromStarToBang(strPassword As String, blnSpecial As Boolean)
        Assert.Equal(blnSpecial, New ClsAll With {.Password = strPassword}.SpecialPassword())
    End Sub
End Class
