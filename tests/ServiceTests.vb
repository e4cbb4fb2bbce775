''' <summary>
''' Tests the add-in's login form, update check and bridge error handling against the local server
''' each ExcelSession starts. Each test runs inside its own session, so the add-in's shared state is
''' loaded fresh and torn down afterwards. The form's handlers are raised directly, and results are
''' read from the profile cached for Book1.
''' </summary>
Public Class ServiceTests
    <Fact>
    Public Sub LoginFormLooksUpTheAccountsBridgeAndCachesTheProfile()
        Using session As New ExcelSession()
            Dim login As New frmLogin()
            ' The Load handler runs first, as when the form opens.
            Raise(login, "frmLogin_Load")
            login.TextAccount.Text = "DEMO"
            login.TextProfile.Text = "sales"
            login.TextPassword.Text = "secret"
            Raise(login, "cmdOK_Click")
            Assert.False(General.bLoginCancelled)
            Dim cached As General.CachedProfile = General.GetCachedProfile(False, "Book1")
            Assert.Equal("secret", cached.Password)
            Assert.Equal(session.Server.BaseUrl & "ws/api.asmx?wsdl", cached.WSDL)
            ' An unknown account yields an empty WSDL rather than an error.
            Assert.Equal("", New clsws_RSAHelper().wsm_GetAccountWSDL("NOBODY"))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateCheckOffersOnlyANewerVersion()
        Using session As New ExcelSession()
            ' Installed version 1.0 is offered the 1.1 installer; 1.1 itself gets "", so an equal
            ' version is not offered.
            Assert.Equal("http://downloads.example/RemoteSyncAgent-1.1.msi", New clsws_RSAHelper().wsm_CheckUpdate(1, 0))
            Assert.Equal("", New clsws_RSAHelper().wsm_CheckUpdate(1, 1))
        End Using
    End Sub

    <Fact>
    Public Sub FaultsRaiseTheLoginErrorOrTheServicesMessage()
        Using session As New ExcelSession()
            ' The bridge reads this shared URL, so it must be set before any call.
            General.strWS_URL = session.Server.BaseUrl & "ws/api.asmx?wsdl"
            Dim bridge As New clsws_DalrorexBridgeAPI()
            Assert.Equal(vbObjectError & " Login Invalid account, profile or password.", ErrorAfter(Sub() bridge.wsm_ListObjects("DEMO", "sales", "wrong")))
            Assert.Equal(vbObjectError & " SelectTableDesignRaw Invalid object name 'Gone'.", ErrorAfter(Sub() bridge.wsm_GetTableDesignRaw("DEMO", "sales", "secret", "Gone")))
        End Using
    End Sub

    ''' <summary>Err's number, source and message after the call, read as CallProxy reads them.</summary>
    Private Shared Function ErrorAfter(ByVal serviceCall As Action) As String
        ' The raised error stays in Err instead of propagating, so it can be read after the call.
        On Error Resume Next
        serviceCall()
        Return Err.Number & " " & Err.Source & " " & Err.Description
    End Function
End Class
