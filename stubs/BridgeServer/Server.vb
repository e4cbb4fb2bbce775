' Stand-in for the helper (GetAccountWSDL, CheckUpdate2) and bridge (ListObjects, SelectDataXML,
' GetTableDesignRaw) SOAP services: reads the request envelope that the add-in's proxies send,
' answers from the data file, read again on every request, and faults on a failed login.
Imports System.Net
Imports System.Text.RegularExpressions

Public Class Server
    Private Const SoapNamespace As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Const HelperNamespace As String = "http://www.dalrorex.com/rsa/"
    Private Const BridgeNamespace As String = "http://bridge.dalrorex.net/ws"
    Private Const LiteralNamespace As String = "http://bridge.dalrorex.net/ws/literalTypes"
    Private Const LoginFailed As String = "1001"

    Private ReadOnly listener As New HttpListener()
    Private ReadOnly dataFile As String
    Public ReadOnly BaseUrl As String

    Public Sub New(ByVal port As Integer, ByVal dataFile As String)
        Me.dataFile = dataFile
        BaseUrl = "http://127.0.0.1:" & port & "/"
        listener.Prefixes.Add(BaseUrl)
    End Sub

    Public Sub Start()
        listener.Start()
        Dim serving As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        serving.Start()
    End Sub

    Public Sub [Stop]()
        listener.Close()
    End Sub

    Private Sub Serve()
        While listener.IsListening
            Dim context As HttpListenerContext
            Try
                context = listener.GetContext()
            Catch ex As Exception
                Return
            End Try
            Dim status As Integer = 200
            Dim body As String
            Try
                body = Answer(context.Request)
            Catch ex As Exception
                status = 500
                Dim code As String = If(TypeOf ex Is ServiceFault, DirectCast(ex, ServiceFault).Code, "")
                body = Envelope("<soap:Fault><faultcode>soap:Client</faultcode><faultstring>" & Escape(ex.Message) & "</faultstring>" & If(code = "", "", "<detail><code>" & code & "</code></detail>") & "</soap:Fault>")
            End Try
            Dim bytes() As Byte = Text.Encoding.UTF8.GetBytes(body)
            context.Response.StatusCode = status
            context.Response.ContentType = "text/xml; charset=utf-8"
            context.Response.ContentLength64 = bytes.Length
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        End While
    End Sub

    ''' <summary>Picks the operation by the SOAPAction header and reads its parameters from the body.</summary>
    Private Function Answer(ByVal request As HttpListenerRequest) As String
        Dim action As String = CStr(request.Headers("SOAPAction")).Trim(""""c)
        Dim operation As String = action.Substring(action.LastIndexOf("/"c) + 1)
        Dim envelope As New XmlDocument()
        envelope.Load(request.InputStream)
        Dim names As New XmlNamespaceManager(envelope.NameTable)
        names.AddNamespace("soap", SoapNamespace)
        Dim body As XmlElement = envelope.SelectSingleNode("/soap:Envelope/soap:Body/*", names)
        Dim args As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each parameter As XmlNode In body.ChildNodes
            If TypeOf parameter Is XmlElement Then args(parameter.LocalName) = parameter.InnerText
        Next
        Dim data As New XmlDocument()
        data.Load(dataFile)
        Select Case operation
            Case "GetAccountWSDL"
                Dim known As Boolean = FindAccount(data, args("AccountName")) IsNot Nothing
                Return RpcString(HelperNamespace, operation, If(known, BaseUrl & "ws/api.asmx?wsdl", ""))
            Case "CheckUpdate2"
                Return RpcString(HelperNamespace, operation, NewerVersion(data, CInt(args("AppVersionMajor")), CInt(args("AppVersionMinor"))))
            Case "ListObjects"
                Return ListObjects(data, args)
            Case "GetTableDesignRaw"
                Dim table As XmlElement = FindObject(data, args, args("TableName"), False)
                Dim design As New List(Of String)
                For Each column As XmlElement In table.SelectNodes("column")
                    design.Add(column.GetAttribute("name") & "," & column.GetAttribute("type"))
                Next
                Return RpcStringArray(operation, design)
            Case "SelectDataXML"
                Return RpcString(BridgeNamespace, operation, SelectDataXML(data, args))
        End Select
        Throw New ServiceFault("Unknown operation " & operation & ".", "")
    End Function

    Private Shared Function FindAccount(ByVal data As XmlDocument, ByVal accountID As String) As XmlElement
        For Each account As XmlElement In data.SelectNodes("/data/account")
            If String.Equals(account.GetAttribute("id"), accountID, StringComparison.OrdinalIgnoreCase) Then Return account
        Next
        Return Nothing
    End Function

    ''' <summary>The download address of the newest version in the data file, when it is newer.</summary>
    Private Shared Function NewerVersion(ByVal data As XmlDocument, ByVal major As Integer, ByVal minor As Integer) As String
        Dim newest As New Version(major, minor)
        NewerVersion = ""
        For Each update As XmlElement In data.SelectNodes("/data/update")
            Dim offered As New Version(CInt(update.GetAttribute("major")), CInt(update.GetAttribute("minor")))
            If offered > newest Then
                newest = offered
                NewerVersion = update.GetAttribute("url")
            End If
        Next
    End Function

    ''' <summary>The profile when the account, profile and password fit, else the login fault.</summary>
    Private Shared Function Login(ByVal data As XmlDocument, ByVal args As Dictionary(Of String, String)) As XmlElement
        Dim account As XmlElement = FindAccount(data, args("AccountID"))
        If account IsNot Nothing Then
            For Each profile As XmlElement In account.SelectNodes("profile")
                If String.Equals(profile.GetAttribute("name"), args("Profile"), StringComparison.OrdinalIgnoreCase) AndAlso profile.GetAttribute("password") = args("Password") Then Return profile
            Next
        End If
        Throw New ServiceFault("Invalid account, profile or password.", LoginFailed)
    End Function

    Private Shared Function Privileges(ByVal profile As XmlElement, ByVal objectName As String) As String()
        For Each grant As XmlElement In profile.SelectNodes("grant")
            If String.Equals(grant.GetAttribute("object"), objectName, StringComparison.OrdinalIgnoreCase) Then
                Return grant.GetAttribute("privileges").Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            End If
        Next
        Return New String() {}
    End Function

    ''' <summary>The account's tables and views that the profile holds any privilege on, with those privileges.</summary>
    Private Function ListObjects(ByVal data As XmlDocument, ByVal args As Dictionary(Of String, String)) As String
        Dim profile As XmlElement = Login(data, args)
        Dim list As New Text.StringBuilder()
        For Each item As XmlElement In profile.ParentNode.SelectNodes("table|view")
            Dim granted() As String = Privileges(profile, item.GetAttribute("name"))
            If granted.Length = 0 Then Continue For
            list.Append("<DalrorexBridgeObject><Name>" & Escape(item.GetAttribute("name")) & "</Name><Type>" & If(item.Name = "view", "View", "Table") & "</Type>")
            For Each privilege As String In granted
                list.Append("<Privilege>" & privilege & "</Privilege>")
            Next
            list.Append("</DalrorexBridgeObject>")
        Next
        Return Envelope("<ListObjectsResponse xmlns=""" & LiteralNamespace & """><DalrorexBridgeResponse>" & list.ToString() & "</DalrorexBridgeResponse></ListObjectsResponse>")
    End Function

    ''' <summary>The table or view of that name after a login, when the profile may select from it.</summary>
    Private Shared Function FindObject(ByVal data As XmlDocument, ByVal args As Dictionary(Of String, String), ByVal objectName As String, ByVal isView As Boolean) As XmlElement
        Dim profile As XmlElement = Login(data, args)
        For Each item As XmlElement In profile.ParentNode.SelectNodes(If(isView, "view", "table"))
            If String.Equals(item.GetAttribute("name"), objectName, StringComparison.OrdinalIgnoreCase) Then
                If Array.IndexOf(Privileges(profile, objectName), "Select") < 0 Then Throw New ServiceFault("The profile may not select from " & objectName & ".", "")
                Return item
            End If
        Next
        Throw New ServiceFault("Invalid object name '" & objectName & "'.", "")
    End Function

    ''' <summary>
    ''' The rows that fit the criteria, with the fields of the field list (all when it is empty),
    ''' under a DalrorexBridgeResponse root; with IsSchema, the XDR schema of those fields first.
    ''' </summary>
    Private Shared Function SelectDataXML(ByVal data As XmlDocument, ByVal args As Dictionary(Of String, String)) As String
        Dim isView As Boolean = XmlConvert.ToBoolean(args("IsView"))
        Dim source As XmlElement = FindObject(data, args, args("ObjectName"), isView)
        Dim types As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {{"PK_ID", "autonumber"}}
        Dim fields As New List(Of String) From {"PK_ID"}
        For Each column As XmlElement In source.SelectNodes("column")
            types(column.GetAttribute("name")) = column.GetAttribute("type")
            fields.Add(column.GetAttribute("name"))
        Next
        If args("FieldList").Trim() <> "" Then
            fields.Clear()
            For Each field As String In args("FieldList").Split(","c)
                field = field.Trim().TrimStart("["c).TrimEnd("]"c)
                If Not types.ContainsKey(field) Then Throw New ServiceFault("Invalid column name '" & field & "'.", "")
                fields.Add(FieldName(source, field))
            Next
        End If
        Dim criteria As String = args("Criteria").Trim()
        Dim match As Match = Regex.Match(criteria, "^convert\(nvarchar,\s*\[?(\w+)\]?\)\s*=\s*'((?:[^']|'')*)'$", RegexOptions.IgnoreCase)
        If criteria <> "" AndAlso (Not match.Success OrElse Not types.ContainsKey(match.Groups(1).Value)) Then Throw New ServiceFault("Unsupported criteria: " & criteria, "")
        Dim rowName As String = If(isView, "_V_", "") & source.GetAttribute("name")
        Dim result As New Text.StringBuilder("<DalrorexBridgeResponse>")
        If XmlConvert.ToBoolean(args("IsSchema")) Then
            result.Append("<Schema name=""Schema1"" xmlns=""urn:schemas-microsoft-com:xml-data"" xmlns:dt=""urn:schemas-microsoft-com:datatypes"">")
            result.Append("<ElementType name=""" & rowName & """ content=""eltOnly"" model=""closed"" order=""many"">")
            For Each field As String In fields
                result.Append("<element type=""" & field & """/>")
            Next
            result.Append("</ElementType>")
            For Each field As String In fields
                result.Append("<ElementType name=""" & field & """ content=""textOnly"" model=""closed"" dt:type=""" & SchemaType(types(field)) & """/>")
            Next
            result.Append("</Schema>")
        End If
        For Each row As XmlElement In source.SelectNodes("row")
            If criteria <> "" AndAlso row.GetAttribute(FieldName(source, match.Groups(1).Value)) <> match.Groups(2).Value.Replace("''", "'") Then Continue For
            result.Append("<" & rowName & ">")
            For Each field As String In fields
                Dim attribute As XmlAttribute = row.GetAttributeNode(field)
                ' Like the database, a field with no value is left out of its row.
                If attribute IsNot Nothing Then result.Append("<" & field & ">" & Escape(attribute.Value) & "</" & field & ">")
            Next
            result.Append("</" & rowName & ">")
        Next
        Return result.Append("</DalrorexBridgeResponse>").ToString()
    End Function

    ''' <summary>The field's name as the data file spells it, so a field list may use any case.</summary>
    Private Shared Function FieldName(ByVal source As XmlElement, ByVal field As String) As String
        For Each column As XmlElement In source.SelectNodes("column")
            If String.Equals(column.GetAttribute("name"), field, StringComparison.OrdinalIgnoreCase) Then Return column.GetAttribute("name")
        Next
        Return "PK_ID"
    End Function

    Private Shared Function SchemaType(ByVal columnType As String) As String
        Select Case LCase(columnType)
            Case "autonumber", "integer" : Return "i4"
            Case "number" : Return "r8"
            Case "currency" : Return "fixed.14.4"
            Case "date/time", "timestamp" : Return "dateTime"
            Case "yes/no" : Return "boolean"
            Case Else : Return "string"
        End Select
    End Function

    Private Shared Function Escape(ByVal value As String) As String
        Return System.Security.SecurityElement.Escape(value)
    End Function

    Private Shared Function Envelope(ByVal body As String) As String
        Return "<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""" & SoapNamespace & """ xmlns:soapenc=""http://schemas.xmlsoap.org/soap/encoding/"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema""><soap:Body>" & body & "</soap:Body></soap:Envelope>"
    End Function

    Private Shared Function RpcString(ByVal serviceNamespace As String, ByVal operation As String, ByVal value As String) As String
        Return RpcReply(serviceNamespace, operation, "xsi:type=""xsd:string"">" & Escape(value))
    End Function

    Private Shared Function RpcStringArray(ByVal operation As String, ByVal values As List(Of String)) As String
        Dim items As New Text.StringBuilder()
        For Each value As String In values
            items.Append("<Item xsi:type=""xsd:string"">" & Escape(value) & "</Item>")
        Next
        Return RpcReply(BridgeNamespace, operation, "xsi:type=""soapenc:Array"" soapenc:arrayType=""xsd:string[" & values.Count & "]"">" & items.ToString())
    End Function

    Private Shared Function RpcReply(ByVal serviceNamespace As String, ByVal operation As String, ByVal typedResult As String) As String
        Return Envelope("<tns:" & operation & "Response xmlns:tns=""" & serviceNamespace & """ soap:encodingStyle=""http://schemas.xmlsoap.org/soap/encoding/""><" & operation & "Result " & typedResult & "</" & operation & "Result></tns:" & operation & "Response>")
    End Function
End Class

''' <summary>A fault the service answers with; Code goes into the fault's detail.</summary>
Public Class ServiceFault
    Inherits Exception

    Public ReadOnly Code As String

    Public Sub New(ByVal message As String, ByVal code As String)
        MyBase.New(message)
        Me.Code = code
    End Sub
End Class
