''' <summary>
''' Dialog that replaces the password held by the ClsAll object passed to Init, so Init must be
''' called before OK is clicked. OK first checks the old password against mobjAll.Password, then
''' checks that the new and confirmation entries match; only then does it store the new password,
''' set PwOkay and close by setting DialogResult. Any mismatch shows a message and clears all three
''' boxes. Cancel hides the form with PwOkay False.
''' </summary>
Friend Class FrmPwChange
	Inherits System.Windows.Forms.Form
	Private mobjAll As ClsAll

	Private mblnPwOkay As Boolean

	Public Property PwOkay() As Boolean
		Get
			Return mblnPwOkay
		End Get
		Set(ByVal Value As Boolean)
			mblnPwOkay = Value
		End Set
	End Property

	Public Sub Init(ByVal objClsAll As ClsAll)
		mobjAll = objClsAll
	End Sub


	Private Sub CmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		PwOkay = False
		Me.Hide()
	End Sub
	Private Sub CmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		If txtPasswordOld.Text <> mobjAll.Password Then
			MessageBox.Show("Das eingegebene Kennwort stimmt nicht mit dem alten Kennwort überein." & vbCrLf & "Bitte versuchen Sie es noch einmal!", "Eingabefehler")
		ElseIf txtPasswordNew.Text <> txtPasswordVerify.Text Then 
			MessageBox.Show("Neues Kennwort und Kennwort-Bestätigung stimmen nicht überein." & vbCrLf & "Bitte versuchen Sie es noch einmal!", "Eingabefehler")
		Else
			PwOkay = True
			mobjAll.Password = txtPasswordNew.Text
			Me.DialogResult = DialogResult.OK
			' Returning here skips the clearing below, which only failed attempts reach.
			Return
		End If
		txtPasswordOld.Text = ""
		txtPasswordNew.Text = ""
		txtPasswordVerify.Text = ""
		txtPasswordOld.Focus()
	End Sub


	Private Sub FrmPwChange_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Me.Text = Me.Text.Replace("@@", My.Application.Info.Title)
		txtPasswordOld.Text = ""
		txtPasswordNew.Text = ""
        txtPasswordVerify.Text = ""

        txtPasswordOld.Focus()
	End Sub
End Class
