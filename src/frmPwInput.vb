''' <summary>
''' Login dialog that compares the typed text with the password of the ClsAll object given to Init,
''' which must precede any OK click. A match sets PwOkay and closes with DialogResult.OK. A mismatch
''' shows a message and clears the box for another try. Cancel hides the form with PwOkay False.
''' </summary>
Friend Class FrmPwInput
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
		If txtPassword.Text = mobjAll.Password Then
			PwOkay = True
			Me.DialogResult = DialogResult.OK
		Else
			MessageBox.Show("Ungültiges Kennwort. Bitte versuchen Sie es noch einmal!", "Anmeldung")
			txtPassword.Text = ""
			txtPassword.Focus()
		End If
	End Sub
	Private Sub FrmPwInput_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		' Each activation empties the box, so text from an earlier showing is not kept.
		txtPassword.Text = ""
	End Sub
    Private Sub FrmPwInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Me.Text.Replace("@@", My.Application.Info.Title)
        txtPassword.Focus()

    End Sub
End Class
