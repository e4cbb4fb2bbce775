''' <summary>
''' Wraps a generated SOAP client for the bridge service, with calls that select data as raw or XML,
''' list tables and views, and read a table's design. Each public call first runs Init, which points
''' the shared client at the module-level strWS_URL and sets the system proxy and timeout only when
''' that URL has changed. The call then forwards its arguments unchanged. Any exception goes to a
''' shared handler that re-raises it as a VB error whose source is a function name, so a failed call
''' raises instead of returning its empty default.
''' </summary>
Friend Class clsws_DalrorexBridgeAPI

    Private wsBridgeAPI As WSDalrorexBridgeAPI.DalrorexBridgeAPI
    ''' <summary>
    ''' Holds the endpoint the client was last set to; Init compares it with strWS_URL to decide
    ''' whether to reconfigure.
    ''' </summary>
    Private c_WSDL_URL As String
    Private Const c_SERVICE As String = "DalrorexBridgeAPI"
    Private Const c_PORT As String = "DalrorexBridgeAPISoap"
    Private Const c_SERVICE_NAMESPACE As String = "http://bridge.dalrorex.net/ws"
    Private str_WSML As String = ""
    Private bSilent As Boolean = False
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    Private Sub Init()
        If c_WSDL_URL <> strWS_URL Then
            ' A failure while configuring jumps to InitError, which ends the sub without raising
            ' and leaves the client in whatever state it reached.
            On Error GoTo InitError

            ' The URL is stored without its "?wsdl" suffix, so "x.asmx?wsdl" becomes "x.asmx". A
            ' URL with the suffix therefore never equals the stored value, and the client is
            ' reconfigured on each call.
            c_WSDL_URL = Replace(strWS_URL, "?wsdl", "")

            ' The client object is created once and reused; later URL changes only update its
            ' settings.
            If wsBridgeAPI Is Nothing Then
                wsBridgeAPI = New WSDalrorexBridgeAPI.DalrorexBridgeAPI
            End If
            wsBridgeAPI.Url = c_WSDL_URL
            If Not System.Net.WebRequest.GetSystemWebProxy Is Nothing Then
                wsBridgeAPI.Proxy = System.Net.WebRequest.GetSystemWebProxy
            End If
            ' lTimeout is in seconds, while the client's Timeout is in milliseconds, so 30 becomes
            ' 30000.
            wsBridgeAPI.Timeout = lTimeout * 1000
        End If

        Exit Sub
InitError:

    End Sub

    Private Sub DalrorexBridgeAPIErrorHandler(ByRef str_Function As String, ByRef ex As Exception)
        If TypeOf ex Is System.Web.Services.Protocols.SoapException Then
            Dim intIndex1 As Short
            Dim intIndex2 As Short
            Dim str_Message As String
            Dim soapError As System.Web.Services.Protocols.SoapException = CType(ex, System.Web.Services.Protocols.SoapException)
            ' Only the text between the first "{" and the first "}" after it is shown, so "Fault {Bad
            ' profile} at x" gives "Bad profile". Without both braces the whole message is kept.
            intIndex1 = InStr(1, soapError.Message, "{")
            intIndex2 = InStr(intIndex1 + 1, soapError.Message, "}")
            If intIndex1 <> 0 And intIndex2 <> 0 Then
                str_Message = Mid(soapError.Message, intIndex1 + 1, intIndex2 - intIndex1 - 1)
            Else
                str_Message = soapError.Message
            End If
            ' When the fault detail text contains 1001 or 1002, the error is raised with source
            ' "Login" instead of the function name, and that raise leaves the handler at once.
            If soapError.Detail IsNot Nothing AndAlso (InStr(1, soapError.Detail.InnerText, "1001") <> 0 Or InStr(1, soapError.Detail.InnerText, "1002") <> 0) Then
                Err.Raise(vbObjectError, "Login", str_Message)
            End If

            If str_Function = "wsm_ListObjects" And Err.Number = -2147352565 Then 'workaround
                str_Message = "There are no available tables or views in your Dalrorex Bridge account."
            End If
            ' Every SOAP fault raises vbObjectError with the trimmed message, so callers see one
            ' error number for all service faults and tell them apart by source and description.
            Err.Raise(vbObjectError, str_Function, str_Message)
        Else
            ' Non-SOAP failures are re-raised with the current Err number and description, tagged
            ' with the calling function's name.
            Err.Raise(Err.Number, str_Function, Err.Description)
        End If
    End Sub

    Public Function wsm_SelectDataRaw( _
                ByVal str_AccountID As String, _
                ByVal str_Profile As String, _
                ByVal str_Password As String, _
                ByVal str_ObjectName As String, _
                ByVal bln_IsView As Boolean, _
                ByVal str_FieldList As String, _
                ByVal str_Criteria As String, _
                ByVal str_OrderBy As String, _
                ByVal str_FieldDelimiter As String, _
                ByVal str_StringDelimiter As String _
            ) As Object
        ' Stays Nothing until the service answers; on failure the handler raises, so the Return is
        ' reached only after a successful call.
        Dim ReturnObj As Object = Nothing

        Try
            Init()

            ReturnObj = wsBridgeAPI.SelectDataRaw( _
                str_AccountID, _
                str_Profile, _
                str_Password, _
                str_ObjectName, _
                bln_IsView, _
                str_FieldList, _
                str_Criteria, _
                str_OrderBy, _
                str_FieldDelimiter, _
                str_StringDelimiter _
                )

        Catch ex As Exception
            DalrorexBridgeAPIErrorHandler("wsm_SelectDataRaw", ex)
        End Try
        Return ReturnObj
    End Function

    Public Function wsm_SelectDataXML( _
                ByVal str_AccountID As String, _
                ByVal str_Profile As String, _
                ByVal str_Password As String, _
                ByVal str_ObjectName As String, _
                ByVal bln_IsView As Boolean, _
                ByVal str_FieldList As String, _
                ByVal str_Criteria As String, _
                ByVal str_OrderBy As String, _
                ByVal bln_IsSchema As Boolean, _
                ByVal bln_IsRaw As Boolean, _
                ByVal bln_IsElements As Boolean, _
                ByVal bln_IsBase64 As Boolean _
            ) As String

        Dim str_ReturnXML As String = String.Empty

        Try
            Init()

            str_ReturnXML = wsBridgeAPI.SelectDataXML( _
                str_AccountID, _
                str_Profile, _
                str_Password, _
                str_ObjectName, _
                bln_IsView, _
                str_FieldList, _
                str_Criteria, _
                str_OrderBy, _
                bln_IsSchema, _
                bln_IsRaw, _
                bln_IsElements, _
                bln_IsBase64 _
                )
        Catch ex As Exception
            DalrorexBridgeAPIErrorHandler("wsm_SelectDataXML", ex)
        End Try
        Return str_ReturnXML
    End Function

    Public Function wsm_ListObjects( _
                ByVal str_AccountID As String, _
                ByVal str_Profile As String, _
                ByVal str_Password As String _
                ) As Object()
        Dim arrReturnObj() As Object = Nothing

        Try
            Init()

            arrReturnObj = wsBridgeAPI.ListObjects( _
                str_AccountID, _
                str_Profile, _
                str_Password _
                )
        Catch ex As Exception
            DalrorexBridgeAPIErrorHandler("wsm_ListObjects", ex)
        End Try
        Return arrReturnObj
    End Function

    Public Function wsm_GetTableDesignRaw( _
                ByVal str_AccountID As String, _
                ByVal str_Profile As String, _
                ByVal str_Password As String, _
                ByVal str_ObjectName As String _
            ) As String()

        Dim arrReturnObj() As String = Nothing

        Try
            Init()

            arrReturnObj = wsBridgeAPI.GetTableDesignRaw( _
                str_AccountID, _
                str_Profile, _
                str_Password, _
                str_ObjectName _
                )

        Catch ex As Exception
            ' The source passed here is "SelectTableDesignRaw", so errors from this method carry
            ' that name and not the method's own.
            DalrorexBridgeAPIErrorHandler("SelectTableDesignRaw", ex)
        End Try
        Return arrReturnObj
    End Function

    ''' <summary>
    ''' Returns the local name of the SOAP fault's code, or an empty string when no exception is
    ''' given.
    ''' </summary>
    Public Function FaultCode(ByRef exception As System.Web.Services.Protocols.SoapException) As String
        If exception Is Nothing Then
            FaultCode = String.Empty
        Else
            FaultCode = exception.Code.Name
        End If
    End Function

    Public Property Silent() As Boolean
        Get
            Silent = bSilent
        End Get
        Set(ByVal Value As Boolean)
            bSilent = Value
        End Set
    End Property
End Class
