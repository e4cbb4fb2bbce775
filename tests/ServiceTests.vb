Public Class ServiceTests
    <Fact>
    Public Sub LoginFormLooksUpTheAccountsBridgeAndCachesTheProfile()
        Using session As New ExcelSession()
            Dim login As New frmLogin()
            Raise(login, "frmLogin_Load")
            login.TextAccount.Text = "DEMO"
            login.TextProfile.Text = "sales"
            login.TextPassword.Text = "secret"
            Raise(login, "cmdOK_Click")
            Assert.False(General.bLoginCancelled)
            Dim cached As General.CachedProfile = General.GetCachedProfile(False, "Book1")
            Assert.Equal("secret", cached.Password)
            Assert.Equal(session.Server.BaseUrl & "ws/api.asmx?wsdl", cached.WSDL)
            Assert.Equal("", New clsws_RSAHelper().wsm_GetAccountWSDL("NOBODY"))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateCheckOffersOnlyANewerVersion()
        Using session As New ExcelSession()
            Assert.Equal("http://downloads.example/RemoteSyncAgent-1.1.msi", New clsws_RSAHelper().wsm_CheckUpdate(1, 0))
            Assert.Equal("", New clsws_RSAHelper().wsm_CheckUpdate(1, 1))
        End Using
    End Sub

    <Fact>
    Public Sub FaultsRaiseTheLoginErrorOrTheServicesMessage()
        Using session As New ExcelSession()
            General.strWS_URL = session.Server.BaseUrl & "ws/api.asmx?wsdl"
            Assert.Equal(vbObjectError & " Login", ListObjectsError("wrong"))
            Assert.Equal(vbObjectError & " SelectTableDesignRaw Invalid object name 'Gone'.", TableDesignError("Gone"))
        End Using
    End Sub

    ''' <summary>Err's number and source after the call, read as CallProxy reads them.</summary>
    Private Shared Function ListObjectsError(ByVal password As String) As String
        On Error Resume Next
        Call New clsws_DalrorexBridgeAPI().wsm_ListObjects("DEMO", "sales", password)
        Return Err.Number & " " & Err.Source
    End Function

    ''' <summary>Err's number, source and message after asking for a table the service does not have.</summary>
    Private Shared Function TableDesignError(ByVal tableName As String) As String
        On Error Resume Next
        Call New clsws_DalrorexBridgeAPI().wsm_GetTableDesignRaw("DEMO", "sales", "secret", tableName)
        Return Err.Number & " " & Err.Source & " " & Err.Description
    End Function
End Class
