<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTables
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
    Public WithEvents ComboInterval As System.Windows.Forms.ComboBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents CheckAutoSync As System.Windows.Forms.CheckBox
    Public WithEvents ComboObject As System.Windows.Forms.ComboBox
    Public WithEvents LabelNote As System.Windows.Forms.Label
    Public WithEvents LabelObject As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.ComboInterval = New System.Windows.Forms.ComboBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.CheckAutoSync = New System.Windows.Forms.CheckBox
        Me.ComboObject = New System.Windows.Forms.ComboBox
        Me.LabelNote = New System.Windows.Forms.Label
        Me.LabelObject = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ComboInterval
        '
        Me.ComboInterval.BackColor = System.Drawing.SystemColors.Window
        Me.ComboInterval.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboInterval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboInterval.Enabled = False
        Me.ComboInterval.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ComboInterval.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboInterval.Items.AddRange(New Object() {"1 minute", "5 minutes", "30 minutes", "1 hour", "2 hours", "4 hours"})
        Me.ComboInterval.Location = New System.Drawing.Point(144, 54)
        Me.ComboInterval.Name = "ComboInterval"
        Me.ComboInterval.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboInterval.Size = New System.Drawing.Size(105, 21)
        Me.ComboInterval.TabIndex = 2
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Enabled = False
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(256, 8)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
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
        Me.cmdCancel.Location = New System.Drawing.Point(256, 40)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'CheckAutoSync
        '
        Me.CheckAutoSync.BackColor = System.Drawing.SystemColors.Control
        Me.CheckAutoSync.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckAutoSync.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckAutoSync.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckAutoSync.Location = New System.Drawing.Point(8, 56)
        Me.CheckAutoSync.Name = "CheckAutoSync"
        Me.CheckAutoSync.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckAutoSync.Size = New System.Drawing.Size(131, 17)
        Me.CheckAutoSync.TabIndex = 1
        Me.CheckAutoSync.Text = "Auto-refresh every"
        Me.CheckAutoSync.UseVisualStyleBackColor = False
        '
        'ComboObject
        '
        Me.ComboObject.BackColor = System.Drawing.SystemColors.Window
        Me.ComboObject.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboObject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboObject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ComboObject.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboObject.Location = New System.Drawing.Point(8, 24)
        Me.ComboObject.Name = "ComboObject"
        Me.ComboObject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboObject.Size = New System.Drawing.Size(241, 21)
        Me.ComboObject.TabIndex = 0
        '
        'LabelNote
        '
        Me.LabelNote.BackColor = System.Drawing.SystemColors.Control
        Me.LabelNote.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelNote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelNote.Location = New System.Drawing.Point(8, 88)
        Me.LabelNote.Name = "LabelNote"
        Me.LabelNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelNote.Size = New System.Drawing.Size(241, 17)
        Me.LabelNote.TabIndex = 6
        '
        'LabelObject
        '
        Me.LabelObject.BackColor = System.Drawing.SystemColors.Control
        Me.LabelObject.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelObject.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelObject.Location = New System.Drawing.Point(8, 6)
        Me.LabelObject.Name = "LabelObject"
        Me.LabelObject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelObject.Size = New System.Drawing.Size(233, 13)
        Me.LabelObject.TabIndex = 3
        Me.LabelObject.Text = "Dalrorex Bridge"
        '
        'frmTables
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(347, 114)
        Me.Controls.Add(Me.ComboInterval)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.CheckAutoSync)
        Me.Controls.Add(Me.ComboObject)
        Me.Controls.Add(Me.LabelNote)
        Me.Controls.Add(Me.LabelObject)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(366, 326)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTables"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " "
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
