''' <summary>
''' Wraps a generated SOAP client for a helper service that checks for application updates and
''' returns the service address for a named account. The constructor sets the URL from
''' General.strWS_Helper_URL, the system proxy and the timeout once. If that setup raises, a message
''' box is shown and construction still completes. Each call re-raises failures as VB errors named
''' after the method, and every SOAP fault is reduced to one generic connection message.
''' </summary>
Friend Class clsws_RSAHelper

    Private wsRSAHelper As WSRSA.RemoteSyncHelper
    Private c_WSDL_URL As String

    Public Sub New()
        MyBase.New()
        On Error GoTo InitError

        c_WSDL_URL = General.strWS_Helper_URL
        wsRSAHelper = New WSRSA.RemoteSyncHelper
        wsRSAHelper.Url = c_WSDL_URL
        If Not System.Net.WebRequest.GetSystemWebProxy Is Nothing Then
            wsRSAHelper.Proxy = System.Net.WebRequest.GetSystemWebProxy
        End If
        ' lTimeout is given in seconds and converted to milliseconds, so 20 becomes 20000.
        wsRSAHelper.Timeout = lTimeout * 1000

InitExit:
        Exit Sub
InitError:
        MessageBox.Show("Cannot connect to Dalrorex Bridge server", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Resume InitExit
    End Sub

    Private Sub RSAHelperErrorHandler(ByRef str_Function As String, ByRef ex As Exception)
        If TypeOf ex Is System.Web.Services.Protocols.SoapException Then
            ' The fault's own text and detail are dropped, so callers only ever see the connection
            ' message for service faults.
            Err.Raise(vbObjectError, str_Function, "Cannot connect to Dalrorex Bridge server.")
        Else
            Err.Raise(Err.Number, str_Function, Err.Description)
        End If
    End Sub

    Public Function wsm_CheckUpdate(ByVal AppVersionMajor As Integer, ByRef AppVersionMinor As Integer) As String
        Dim str_ReturnXML As String = String.Empty

        Try
            str_ReturnXML = wsRSAHelper.CheckUpdate2(AppVersionMajor, AppVersionMinor)
        Catch ex As Exception
            RSAHelperErrorHandler("wsm_CheckUpdate", ex)
        End Try
        Return str_ReturnXML
    End Function

    Public Function wsm_GetAccountWSDL(ByVal AccountName As String) As String
        Dim str_ReturnXML As String = String.Empty

        Try
            str_ReturnXML = wsRSAHelper.GetAccountWSDL(AccountName)
        Catch ex As Exception
            RSAHelperErrorHandler("wsm_GetAccountWSDL", ex)
        End Try
        Return str_ReturnXML
    End Function

    ''' <summary>
    ''' Gives the fault code's local name, or an empty string for Nothing.
    ''' </summary>
    Public Function FaultCode(ByRef exception As System.Web.Services.Protocols.SoapException) As String
        If exception Is Nothing Then
            FaultCode = String.Empty
        Else
            FaultCode = exception.Code.Name
        End If
    End Function
End Class
