<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPwChange
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtPasswordOld As MyTextBox
	Public WithEvents txtPasswordVerify As MyTextBox
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents txtPasswordNew As MyTextBox
	Public WithEvents lblPwOld As System.Windows.Forms.Label
	Public WithEvents lblPwVerify As System.Windows.Forms.Label
	Public WithEvents lblPwNew As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtPasswordOld = New MyTextBox
		Me.txtPasswordVerify = New MyTextBox
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.txtPasswordNew = New MyTextBox
		Me.lblPwOld = New System.Windows.Forms.Label
		Me.lblPwVerify = New System.Windows.Forms.Label
		Me.lblPwNew = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.txtPasswordOld.AcceptsReturn = True
		Me.txtPasswordOld.BackColor = System.Drawing.SystemColors.Window
		Me.txtPasswordOld.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPasswordOld.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPasswordOld.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.txtPasswordOld.Location = New System.Drawing.Point(163, 8)
		Me.txtPasswordOld.MaxLength = 0
		Me.txtPasswordOld.Name = "txtPasswordOld"
		Me.txtPasswordOld.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txtPasswordOld.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPasswordOld.Size = New System.Drawing.Size(155, 20)
		Me.txtPasswordOld.TabIndex = 1
		Me.txtPasswordVerify.AcceptsReturn = True
		Me.txtPasswordVerify.BackColor = System.Drawing.SystemColors.Window
		Me.txtPasswordVerify.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPasswordVerify.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPasswordVerify.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.txtPasswordVerify.Location = New System.Drawing.Point(163, 66)
		Me.txtPasswordVerify.MaxLength = 0
		Me.txtPasswordVerify.Name = "txtPasswordVerify"
		Me.txtPasswordVerify.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txtPasswordVerify.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPasswordVerify.Size = New System.Drawing.Size(155, 20)
		Me.txtPasswordVerify.TabIndex = 5
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(33, 102)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(86, 26)
		Me.cmdOK.TabIndex = 6
		Me.cmdOK.Text = "Übernehmen"
		Me.cmdOK.UseVisualStyleBackColor = False
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(207, 102)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(86, 26)
		Me.cmdCancel.TabIndex = 7
		Me.cmdCancel.Text = "Abbrechen"
		Me.cmdCancel.UseVisualStyleBackColor = False
		Me.txtPasswordNew.AcceptsReturn = True
		Me.txtPasswordNew.BackColor = System.Drawing.SystemColors.Window
		Me.txtPasswordNew.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPasswordNew.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPasswordNew.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.txtPasswordNew.Location = New System.Drawing.Point(163, 37)
		Me.txtPasswordNew.MaxLength = 0
		Me.txtPasswordNew.Name = "txtPasswordNew"
		Me.txtPasswordNew.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txtPasswordNew.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPasswordNew.Size = New System.Drawing.Size(155, 20)
		Me.txtPasswordNew.TabIndex = 3
		Me.lblPwOld.BackColor = System.Drawing.SystemColors.Control
		Me.lblPwOld.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPwOld.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPwOld.Location = New System.Drawing.Point(8, 9)
		Me.lblPwOld.Name = "lblPwOld"
		Me.lblPwOld.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPwOld.Size = New System.Drawing.Size(149, 18)
		Me.lblPwOld.TabIndex = 0
		Me.lblPwOld.Text = "&Aktuelles Kennwort:"
		Me.lblPwOld.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblPwVerify.BackColor = System.Drawing.SystemColors.Control
		Me.lblPwVerify.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPwVerify.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPwVerify.Location = New System.Drawing.Point(8, 66)
		Me.lblPwVerify.Name = "lblPwVerify"
		Me.lblPwVerify.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPwVerify.Size = New System.Drawing.Size(149, 18)
		Me.lblPwVerify.TabIndex = 4
		Me.lblPwVerify.Text = "&Neues Kennwort bestätigen:"
		Me.lblPwVerify.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblPwNew.BackColor = System.Drawing.SystemColors.Control
		Me.lblPwNew.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPwNew.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPwNew.Location = New System.Drawing.Point(7, 38)
		Me.lblPwNew.Name = "lblPwNew"
		Me.lblPwNew.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPwNew.Size = New System.Drawing.Size(149, 18)
		Me.lblPwNew.TabIndex = 2
		Me.lblPwNew.Text = "&Neues Kennwort:"
		Me.lblPwNew.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.AcceptButton = Me.cmdOK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(327, 136)
		Me.Controls.Add(txtPasswordOld)
		Me.Controls.Add(txtPasswordVerify)
		Me.Controls.Add(cmdOK)
		Me.Controls.Add(cmdCancel)
		Me.Controls.Add(txtPasswordNew)
		Me.Controls.Add(lblPwOld)
		Me.Controls.Add(lblPwVerify)
		Me.Controls.Add(lblPwNew)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(189, 232)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FrmPwChange"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "@@-Kennwortänderung"
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
