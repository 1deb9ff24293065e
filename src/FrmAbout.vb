''' <summary>
''' Info-Dialog: zeigt Programmname und Version; OK schliesst ihn.
''' </summary>
Friend Class FrmAbout
	Inherits System.Windows.Forms.Form

	Private Sub FrmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Me.Text = Me.Text.Replace("@@", My.Application.Info.Title)
		LblVersion.Text = LibGetVersion()
	End Sub
End Class
