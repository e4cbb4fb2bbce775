Option Strict Off
Option Explicit On

''' <summary>
''' The about box's labels are filled in at load time, not set in the designer.
''' </summary>
Friend Class frmAbout
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Dismissing the dialog is the OK button's only action.
	''' </summary>
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Me.Close()
	End Sub
	
	Private Sub frmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Me.lblName.Text = "Dalrorex Bridge Plug-in"
		' Only the major and minor parts of the assembly version are shown, so versions 2.3.1 and
		' 2.3.9 both display as 2.3.
		Me.lblVersion.Text = "Version    " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & vbNewLine & "Copyright " & My.Application.Info.Copyright & vbNewLine & vbNewLine & "Warning:This computer program is protected by copyright law and international treaties"
		
	End Sub
End Class
