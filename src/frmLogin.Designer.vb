<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents CheckPassword As System.Windows.Forms.CheckBox
    Public WithEvents TextPassword As System.Windows.Forms.TextBox
    Public WithEvents TextProfile As System.Windows.Forms.TextBox
    Public WithEvents TextAccount As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.CheckPassword = New System.Windows.Forms.CheckBox
        Me.TextPassword = New System.Windows.Forms.TextBox
        Me.TextProfile = New System.Windows.Forms.TextBox
        Me.TextAccount = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(224, 8)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(80, 24)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(224, 40)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(80, 24)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'CheckPassword
        '
        Me.CheckPassword.BackColor = System.Drawing.SystemColors.Control
        Me.CheckPassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckPassword.Location = New System.Drawing.Point(80, 80)
        Me.CheckPassword.Name = "CheckPassword"
        Me.CheckPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckPassword.Size = New System.Drawing.Size(121, 17)
        Me.CheckPassword.TabIndex = 3
        Me.CheckPassword.Text = "Remember password"
        Me.CheckPassword.UseVisualStyleBackColor = False
        '
        'TextPassword
        '
        Me.TextPassword.AcceptsReturn = True
        Me.TextPassword.BackColor = System.Drawing.SystemColors.Window
        Me.TextPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextPassword.Location = New System.Drawing.Point(80, 56)
        Me.TextPassword.MaxLength = 0
        Me.TextPassword.Name = "TextPassword"
        Me.TextPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextPassword.Size = New System.Drawing.Size(121, 20)
        Me.TextPassword.TabIndex = 2
        '
        'TextProfile
        '
        Me.TextProfile.AcceptsReturn = True
        Me.TextProfile.BackColor = System.Drawing.SystemColors.Window
        Me.TextProfile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextProfile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextProfile.Location = New System.Drawing.Point(80, 32)
        Me.TextProfile.MaxLength = 0
        Me.TextProfile.Name = "TextProfile"
        Me.TextProfile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextProfile.Size = New System.Drawing.Size(121, 20)
        Me.TextProfile.TabIndex = 1
        '
        'TextAccount
        '
        Me.TextAccount.AcceptsReturn = True
        Me.TextAccount.BackColor = System.Drawing.SystemColors.Window
        Me.TextAccount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextAccount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextAccount.Location = New System.Drawing.Point(80, 8)
        Me.TextAccount.MaxLength = 0
        Me.TextAccount.Name = "TextAccount"
        Me.TextAccount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextAccount.Size = New System.Drawing.Size(121, 20)
        Me.TextAccount.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(16, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(65, 17)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Password:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(65, 17)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Profile:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(65, 17)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Account ID:"
        '
        'frmLogin
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(316, 106)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.CheckPassword)
        Me.Controls.Add(Me.TextPassword)
        Me.Controls.Add(Me.TextProfile)
        Me.Controls.Add(Me.TextAccount)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(396, 219)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Dalrorex Bridge Web Services Login"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
