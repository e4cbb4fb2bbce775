' A login dialog that prefills account, profile and password from a cached profile, then checks
' the entries and looks up the account's WSDL through a helper web service. On success it records
' the lowercased database or workbook name and saves the profile back to the cache. The cache is
' keyed by whether the host is Access and by LoginWorkbookName, which load fills for Excel and OK
' clears after success. The shared flag bLoginCancelled is set True on load and becomes False only
' after a successful save, so callers can tell whether login completed.
Option Strict Off
Option Explicit On

Friend Class frmLogin
	Inherits System.Windows.Forms.Form
	
Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
    On Error Resume Next
    ' Tells the caller that no login took place.
    bLoginCancelled = True
    Me.Close()
End Sub

Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
    Dim info As CachedProfile
    Dim bIsAccess As Boolean


    If mApplicationType = SupportedOfficeApplicationsEnum.Access Then
        bIsAccess = True
    Else
        bIsAccess = False
    End If

    ' Each field must be 1 to 20 characters, so a 21-character account ID is rejected before any
    ' service call.
    If TextAccount.Text = "" Or Len(TextAccount.Text) > 20 Then
        MessageBox.Show("Invalid Account ID.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Exit Sub
    End If

    If TextProfile.Text = "" Or Len(TextProfile.Text) > 20 Then
        MessageBox.Show("Invalid profile or password.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Exit Sub
    End If

    If TextPassword.Text = "" Or Len(TextPassword.Text) > 20 Then
        MessageBox.Show("Invalid profile or password.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Exit Sub
    End If

    With info
        .AccountID = TextAccount.Text
        .Profile = TextProfile.Text
        .Password = TextPassword.Text
        .AllowSavePassword = (CheckPassword.CheckState)
        .IsAccess = bIsAccess
    End With

    Dim ws_RSA_Client As New clsws_RSAHelper

    ' From here on errors don't throw, so each risky call is followed by an Err.Number check that
    ' reports the error and stops.
    On Error Resume Next
    info.WSDL = ws_RSA_Client.wsm_GetAccountWSDL(info.AccountID)

    If (Err.Number) Then
        ' An error raised from "WSDLReader" is reported as a failed connection to the helper
        ' service instead of showing its raw text.
        If Err.Source = "WSDLReader" Then
            MessageBox.Show("Cannot connect to Dalrorex Bridge helper service.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show(Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Exit Sub
    End If

    ' An empty WSDL with no error means the service did not recognise the account.
    If String.IsNullOrEmpty(info.WSDL) Then
        MessageBox.Show("Invalid Account ID.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Exit Sub
    End If

    ws_RSA_Client = Nothing

    If bIsAccess = True Then
        Dim accessDb As Object = AccessApp.CurrentDb
        With accessDb
            info.DbName = LCase(.Name)
        End With
        ' Frees the COM reference to the current database as soon as its name has been read.
        System.Runtime.InteropServices.Marshal.ReleaseComObject(accessDb)
        accessDb = Nothing
    Else
        info.DbName = LCase(LoginWorkbookName)
    End If


    ' Saves under the same Access flag and workbook name that GetCachedProfile reads on load.
    SetCachedProfile(bIsAccess, info, LoginWorkbookName)
    If (Err.Number) Then
        MessageBox.Show(Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Exit Sub
    End If
    bLoginCancelled = False
    ' Clearing the name makes the next load use whichever workbook is active then.
    LoginWorkbookName = ""

    Me.Close()
End Sub

Private Sub frmLogin_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    Dim profile As CachedProfile
    Dim bIsAccess As Boolean


    If mApplicationType = SupportedOfficeApplicationsEnum.Access Then
        bIsAccess = True
    Else
        bIsAccess = False
    End If

    If String.IsNullOrEmpty(LoginWorkbookName) And bIsAccess = False Then
        LoginWorkbookName = ExcelApp.ActiveWorkbook.Name
    End If

    profile = GetCachedProfile(bIsAccess, LoginWorkbookName)

    TextAccount.Text = profile.AccountID
    TextProfile.Text = profile.Profile
    TextPassword.Text = profile.Password

    If profile.AllowSavePassword = True Then
        CheckPassword.CheckState = CheckState.Checked
    Else
        CheckPassword.CheckState = CheckState.Unchecked
    End If

    ' Closing the window any other way still counts as cancelled until OK succeeds.
    bLoginCancelled = True
End Sub
End Class
