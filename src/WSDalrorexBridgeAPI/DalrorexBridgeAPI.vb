Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSDalrorexBridgeAPI
    
    ''' <summary>
    ''' Client proxy for one named SOAP binding. Inheriting SoapHttpClientProtocol supplies the HTTP
    ''' transport, the serialization driven by each method's SOAP attribute, and the event-based
    ''' asynchronous machinery used by the Async overloads. DebuggerStepThrough makes the debugger
    ''' step over these members instead of into them. DesignerCategory "code" makes the IDE open the
    ''' class in the code editor rather than a visual designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="DalrorexBridgeAPISoap", [Namespace]:="http://bridge.dalrorex.net/ws")>  _
    Public Class DalrorexBridgeAPI
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One cached SendOrPostCallback per operation, following the same pattern for every field
        ''' down to SelectDataOperationCompleted. Each stays Nothing until the matching Async
        ''' overload first runs. It then holds a delegate to the private On...OperationCompleted
        ''' method and is reused for every later call on this instance. The base invokes it once per
        ''' finished asynchronous call, passing an InvokeCompletedEventArgs.
        ''' </summary>
        Private SelectDataRawOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SelectDataXMLOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InsertDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteDataOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Backs the asynchronous path of CreateEmptyTable. Its handler raises a plain
        ''' AsyncCompletedEventArgs because that operation returns nothing; the table-field,
        ''' CreateTable, deploy, CreateView, DeleteFile and UploadFile callbacks behave the same
        ''' way.
        ''' </summary>
        Private CreateEmptyTableOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddTableFieldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DropTableFieldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlterTableFieldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTableDesignRawOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTableDesignOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateTableOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ListObjectsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The four proximity-search callbacks below each point at their own handler. A Raw and a
        ''' non-Raw search can therefore be pending at the same time and still raise separate
        ''' events.
        ''' </summary>
        Private ProximitySearchByCoordinatesRawOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProximitySearchByCoordinatesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProximitySearchByReferenceRawOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProximitySearchByReferenceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDataPageAppKeyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDataPageDeploymentStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDataPageDeploymentCodeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeployDataPageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UndeployDataPageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ListDataPagesRawOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ListDataPagesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateDataPageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateViewOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ListFilesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DownloadFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DownloadFileByNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UploadFileOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Backs SelectData, the document/literal select whose completion event carries typed rows
        ''' instead of strings.
        ''' </summary>
        Private SelectDataOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether the default-credentials setting counts as a deliberate choice. It is
        ''' False only after the constructor turned default credentials on automatically for a local
        ''' endpoint. The Url setter reads it to decide whether leaving a local endpoint should also
        ''' clear default credentials, and the UseDefaultCredentials setter sets it to True on every
        ''' assignment.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Sets the fixed service endpoint, then decides how default credentials are handled. A
        ''' local endpoint, meaning localhost on a port of 1024 or above, gets default credentials
        ''' switched on with the flag marked as automatic, so a later move to a non-local URL can
        ''' undo it. Any other endpoint leaves credentials untouched and marks the setting as
        ''' explicit from the start.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Goes through the shadowed Url setter below. If the base URL held before this first
            ' assignment is not a local endpoint, the credential branch in that setter does
            ' nothing and only the URL is stored.
            Me.Url = "https://bridge.dalrorex.net/ws/api.asmx?wsdl"
            ' For the endpoint assigned above this test is False. The scheme is HTTPS with no
            ' explicit port, so Uri.Port reports 443, which is below the 1024 threshold, and the
            ' host is not localhost either; the Else branch runs.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Goes through the shadowed setter, which stores the value in the base and, as a
                ' side effect, sets useDefaultCredentialsSetExplicitly to True.
                Me.UseDefaultCredentials = true
                ' Must follow the previous line, because it resets the flag that the setter just
                ' raised, recording that this choice was automatic. If the two lines were swapped,
                ' the flag would stay True and default credentials would remain on after the URL
                ' moved to a remote host.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local starting endpoint counts as an explicit choice. No member here sets
                ' the flag back to False, so instances built along this branch never have
                ' UseDefaultCredentials changed by the Url setter.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so the credential rule in the setter runs when the URL is assigned
        ''' through this type. An assignment made through a variable typed as a base class reaches
        ''' the base property directly and skips the rule.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current base URL is local, default
                ' credentials were switched on automatically, and the new URL is not local.
                ' Example: with the flag False and the current URL on localhost port 8080,
                ' assigning a remote HTTPS URL clears default credentials. Assigning localhost
                ' port 9000 instead keeps them, and so does any change after the caller has set
                ' UseDefaultCredentials.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly rather than the shadowed one, so
                    ' useDefaultCredentialsSetExplicitly stays False. Going through
                    ' Me.UseDefaultCredentials would turn this automatic reset into an explicit
                    ' choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new URL is stored only after the check, because the check compares the old
                ' base URL with the new value. Assigning first would make both local tests look at
                ' the same URL.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any assignment made through this type counts as the
        ''' caller's decision. That holds even when the assigned value equals the current one, and
        ''' from then on the Url setter no longer overrides the setting.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The value goes to the base before the flag is raised. Reading the property back
                ' through either type therefore returns what was just assigned.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each operation has one Completed event. VB backs each event with a hidden delegate field
        ''' named after the event plus the suffix Event, and the On...OperationCompleted methods
        ''' test that field before building any arguments. Handlers receive Error, Cancelled and
        ''' UserState, plus a result for operations that return data.
        ''' </summary>
        Public Event SelectDataRawCompleted As SelectDataRawCompletedEventHandler
        
        Public Event SelectDataXMLCompleted As SelectDataXMLCompletedEventHandler
        
        Public Event InsertDataCompleted As InsertDataCompletedEventHandler
        
        Public Event UpdateDataCompleted As UpdateDataCompletedEventHandler
        
        Public Event DeleteDataCompleted As DeleteDataCompletedEventHandler
        
        ''' <summary>
        ''' Operations with no return value, such as this one, raise their events with a plain
        ''' System.ComponentModel.AsyncCompletedEventArgs, so handlers see only Error, Cancelled and
        ''' UserState.
        ''' </summary>
        Public Event CreateEmptyTableCompleted As CreateEmptyTableCompletedEventHandler
        
        Public Event AddTableFieldCompleted As AddTableFieldCompletedEventHandler
        
        Public Event DropTableFieldCompleted As DropTableFieldCompletedEventHandler
        
        Public Event AlterTableFieldCompleted As AlterTableFieldCompletedEventHandler
        
        Public Event GetTableDesignRawCompleted As GetTableDesignRawCompletedEventHandler
        
        ''' <summary>
        ''' Handlers of this event and of ListObjectsCompleted, ListDataPagesCompleted and
        ''' SelectDataCompleted get results that XmlSerializer built from document/literal replies
        ''' rather than from RPC-encoded ones.
        ''' </summary>
        Public Event GetTableDesignCompleted As GetTableDesignCompletedEventHandler
        
        Public Event CreateTableCompleted As CreateTableCompletedEventHandler
        
        Public Event ListObjectsCompleted As ListObjectsCompletedEventHandler
        
        Public Event ProximitySearchByCoordinatesRawCompleted As ProximitySearchByCoordinatesRawCompletedEventHandler
        
        Public Event ProximitySearchByCoordinatesCompleted As ProximitySearchByCoordinatesCompletedEventHandler
        
        Public Event ProximitySearchByReferenceRawCompleted As ProximitySearchByReferenceRawCompletedEventHandler
        
        Public Event ProximitySearchByReferenceCompleted As ProximitySearchByReferenceCompletedEventHandler
        
        Public Event GetDataPageAppKeyCompleted As GetDataPageAppKeyCompletedEventHandler
        
        Public Event GetDataPageDeploymentStatusCompleted As GetDataPageDeploymentStatusCompletedEventHandler
        
        Public Event GetDataPageDeploymentCodeCompleted As GetDataPageDeploymentCodeCompletedEventHandler
        
        Public Event DeployDataPageCompleted As DeployDataPageCompletedEventHandler
        
        Public Event UndeployDataPageCompleted As UndeployDataPageCompletedEventHandler
        
        Public Event ListDataPagesRawCompleted As ListDataPagesRawCompletedEventHandler
        
        Public Event ListDataPagesCompleted As ListDataPagesCompletedEventHandler
        
        Public Event CreateDataPageCompleted As CreateDataPageCompletedEventHandler
        
        Public Event CreateViewCompleted As CreateViewCompletedEventHandler
        
        Public Event ListFilesCompleted As ListFilesCompletedEventHandler
        
        Public Event DeleteFileCompleted As DeleteFileCompletedEventHandler
        
        ''' <summary>
        ''' DownloadFileCompleted and DownloadFileByNameCompleted are raised with args built from
        ''' the Results array, whose first element holds the decoded file bytes.
        ''' </summary>
        Public Event DownloadFileCompleted As DownloadFileCompletedEventHandler
        
        Public Event DownloadFileByNameCompleted As DownloadFileByNameCompletedEventHandler
        
        Public Event UploadFileCompleted As UploadFileCompletedEventHandler
        
        Public Event SelectDataCompleted As SelectDataCompletedEventHandler
        
        ''' <summary>
        ''' Blocking call. Invoke serializes the ten arguments by position, sends the RPC-style
        ''' request and waits for the reply, so the array below must follow the parameter list
        ''' exactly. Element 0 of the returned array is the operation's return value, here a string
        ''' array. The delimiter arguments are forwarded as given, since this class neither splits
        ''' nor joins rows. A SOAP fault surfaces as an exception thrown by Invoke, not as a special
        ''' return value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/SelectDataRaw", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Function SelectDataRaw(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal FieldList As String, ByVal Criteria As String, ByVal OrderBy As String, ByVal FieldDelimiter As String, ByVal StringDelimiter As String) As String()
            ' The operation name string must equal this method's own name, because the base uses
            ' it to find the SOAP attribute and parameter list it serializes against. Renaming the
            ' method without changing the string breaks the call.
            Dim results() As Object = Me.Invoke("SelectDataRaw", New Object() {AccountID, Profile, Password, ObjectName, IsView, FieldList, Criteria, OrderBy, FieldDelimiter, StringDelimiter})
            ' CType throws InvalidCastException if element 0 is not a string array, while a
            ' Nothing element passes through as Nothing.
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so the completion event reports UserState as Nothing.
        ''' Callers running several SelectDataRaw requests at once need the next overload to tell
        ''' the replies apart.
        ''' </summary>
        Public Overloads Sub SelectDataRawAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal FieldList As String, ByVal Criteria As String, ByVal OrderBy As String, ByVal FieldDelimiter As String, ByVal StringDelimiter As String)
            Me.SelectDataRawAsync(AccountID, Profile, Password, ObjectName, IsView, FieldList, Criteria, OrderBy, FieldDelimiter, StringDelimiter, Nothing)
        End Sub
        
        ''' <summary>
        ''' Full asynchronous form. userState travels untouched to the completion event and is also
        ''' the value CancelAsync takes to cancel this particular call.
        ''' </summary>
        Public Overloads Sub SelectDataRawAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal FieldList As String, ByVal Criteria As String, ByVal OrderBy As String, ByVal FieldDelimiter As String, ByVal StringDelimiter As String, ByVal userState As Object)
            ' Lazy creation means the delegate is built once per instance and reused. The field is
            ' written without locking, so two threads starting the first call together may each
            ' build one, and either delegate routes to the same handler.
            If (Me.SelectDataRawOperationCompleted Is Nothing) Then
                Me.SelectDataRawOperationCompleted = AddressOf Me.OnSelectDataRawOperationCompleted
            End If
            ' Returns at once. The base later calls the cached callback with an
            ' InvokeCompletedEventArgs holding Results, Error, Cancelled and the userState given
            ' here.
            Me.InvokeAsync("SelectDataRaw", New Object() {AccountID, Profile, Password, ObjectName, IsView, FieldList, Criteria, OrderBy, FieldDelimiter, StringDelimiter}, Me.SelectDataRawOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for SelectDataRaw. When at least one handler is attached, it unwraps
        ''' the base arguments and raises SelectDataRawCompleted. Otherwise the outcome, including
        ''' any error, is dropped, because nothing here rethrows it.
        ''' </summary>
        Private Sub OnSelectDataRawOperationCompleted(ByVal arg As Object)
            If (Not (Me.SelectDataRawCompletedEvent) Is Nothing) Then
                ' The cast relies on the base passing InvokeCompletedEventArgs to callbacks
                ' registered through InvokeAsync. If any other object arrived, it would throw
                ' InvalidCastException on the completion thread.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands the whole Results array, not only element 0, to the typed args, along with
                ' Error, which is set instead of a usable result when the call failed.
                RaiseEvent SelectDataRawCompleted(Me, New SelectDataRawCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same flow as SelectDataRaw with twelve arguments. The four trailing Boolean flags are
        ''' forwarded unchanged in place of the two delimiters, and element 0 is cast to a single
        ''' String rather than an array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/SelectDataXML", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Function SelectDataXML(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal FieldList As String, ByVal Criteria As String, ByVal OrderBy As String, ByVal IsSchema As Boolean, ByVal IsRaw As Boolean, ByVal IsElements As Boolean, ByVal IsBase64 As Boolean) As String
            Dim results() As Object = Me.Invoke("SelectDataXML", New Object() {AccountID, Profile, Password, ObjectName, IsView, FieldList, Criteria, OrderBy, IsSchema, IsRaw, IsElements, IsBase64})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Shortcut that supplies Nothing as userState to the overload below.
        ''' </summary>
        Public Overloads Sub SelectDataXMLAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal FieldList As String, ByVal Criteria As String, ByVal OrderBy As String, ByVal IsSchema As Boolean, ByVal IsRaw As Boolean, ByVal IsElements As Boolean, ByVal IsBase64 As Boolean)
            Me.SelectDataXMLAsync(AccountID, Profile, Password, ObjectName, IsView, FieldList, Criteria, OrderBy, IsSchema, IsRaw, IsElements, IsBase64, Nothing)
        End Sub
        
        ''' <summary>
        ''' The argument array here mirrors the synchronous call exactly. A parameter added to one
        ''' form must be added at the same position in the other, or the asynchronous request would
        ''' serialize arguments against the wrong parameters.
        ''' </summary>
        Public Overloads Sub SelectDataXMLAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal FieldList As String, ByVal Criteria As String, ByVal OrderBy As String, ByVal IsSchema As Boolean, ByVal IsRaw As Boolean, ByVal IsElements As Boolean, ByVal IsBase64 As Boolean, ByVal userState As Object)
            If (Me.SelectDataXMLOperationCompleted Is Nothing) Then
                Me.SelectDataXMLOperationCompleted = AddressOf Me.OnSelectDataXMLOperationCompleted
            End If
            Me.InvokeAsync("SelectDataXML", New Object() {AccountID, Profile, Password, ObjectName, IsView, FieldList, Criteria, OrderBy, IsSchema, IsRaw, IsElements, IsBase64}, Me.SelectDataXMLOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises SelectDataXMLCompleted with SelectDataXMLCompletedEventArgs. Construction of the
        ''' args object is skipped entirely when no handler is attached.
        ''' </summary>
        Private Sub OnSelectDataXMLOperationCompleted(ByVal arg As Object)
            If (Not (Me.SelectDataXMLCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SelectDataXMLCompleted(Me, New SelectDataXMLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends seven arguments and returns the Integer reply unboxed from element 0. FieldList
        ''' and ValueList travel as two separate strings, and this class does not compare their item
        ''' counts.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/InsertData", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Function InsertData(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal FieldList As String, ByVal ValueList As String) As Integer
            Dim results() As Object = Me.Invoke("InsertData", New Object() {AccountID, Profile, Password, ObjectName, IsView, FieldList, ValueList})
            ' CType unboxes the Integer. A Nothing element would become 0 rather than throw, so a
            ' 0 result cannot be told apart from an empty reply here.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub InsertDataAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal FieldList As String, ByVal ValueList As String)
            Me.InsertDataAsync(AccountID, Profile, Password, ObjectName, IsView, FieldList, ValueList, Nothing)
        End Sub
        
        Public Overloads Sub InsertDataAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal FieldList As String, ByVal ValueList As String, ByVal userState As Object)
            ' First asynchronous insert on this instance builds the callback; later inserts reuse
            ' it.
            If (Me.InsertDataOperationCompleted Is Nothing) Then
                Me.InsertDataOperationCompleted = AddressOf Me.OnInsertDataOperationCompleted
            End If
            Me.InvokeAsync("InsertData", New Object() {AccountID, Profile, Password, ObjectName, IsView, FieldList, ValueList}, Me.InsertDataOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises InsertDataCompleted with InsertDataCompletedEventArgs wrapping the full Results
        ''' array, but only when a handler is attached.
        ''' </summary>
        Private Sub OnInsertDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent InsertDataCompleted(Me, New InsertDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as InsertData plus Criteria as the eighth argument. The Integer reply is
        ''' unboxed from element 0 the same way, with Nothing becoming 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/UpdateData", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Function UpdateData(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal FieldList As String, ByVal ValueList As String, ByVal Criteria As String) As Integer
            Dim results() As Object = Me.Invoke("UpdateData", New Object() {AccountID, Profile, Password, ObjectName, IsView, FieldList, ValueList, Criteria})
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState to the full overload.
        ''' </summary>
        Public Overloads Sub UpdateDataAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal FieldList As String, ByVal ValueList As String, ByVal Criteria As String)
            Me.UpdateDataAsync(AccountID, Profile, Password, ObjectName, IsView, FieldList, ValueList, Criteria, Nothing)
        End Sub
        
        Public Overloads Sub UpdateDataAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal FieldList As String, ByVal ValueList As String, ByVal Criteria As String, ByVal userState As Object)
            If (Me.UpdateDataOperationCompleted Is Nothing) Then
                Me.UpdateDataOperationCompleted = AddressOf Me.OnUpdateDataOperationCompleted
            End If
            ' Criteria stays last in this array, matching the synchronous call, so the serializer
            ' pairs each value with the right parameter.
            Me.InvokeAsync("UpdateData", New Object() {AccountID, Profile, Password, ObjectName, IsView, FieldList, ValueList, Criteria}, Me.UpdateDataOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises UpdateDataCompleted with UpdateDataCompletedEventArgs when a handler exists;
        ''' otherwise the result is discarded.
        ''' </summary>
        Private Sub OnUpdateDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateDataCompleted(Me, New UpdateDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Six arguments with no field or value lists. Criteria is passed unchanged, and the
        ''' Integer reply is unboxed from element 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/DeleteData", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Function DeleteData(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal Criteria As String) As Integer
            Dim results() As Object = Me.Invoke("DeleteData", New Object() {AccountID, Profile, Password, ObjectName, IsView, Criteria})
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub DeleteDataAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal Criteria As String)
            Me.DeleteDataAsync(AccountID, Profile, Password, ObjectName, IsView, Criteria, Nothing)
        End Sub
        
        Public Overloads Sub DeleteDataAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal Criteria As String, ByVal userState As Object)
            If (Me.DeleteDataOperationCompleted Is Nothing) Then
                Me.DeleteDataOperationCompleted = AddressOf Me.OnDeleteDataOperationCompleted
            End If
            ' Starts the delete without waiting. Completion reaches DeleteDataCompleted through
            ' the cached callback.
            Me.InvokeAsync("DeleteData", New Object() {AccountID, Profile, Password, ObjectName, IsView, Criteria}, Me.DeleteDataOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises DeleteDataCompleted with DeleteDataCompletedEventArgs built from the base
        ''' completion arguments.
        ''' </summary>
        Private Sub OnDeleteDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteDataCompleted(Me, New DeleteDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A Sub, so Invoke still runs and still throws on a SOAP fault, but its result array is
        ''' discarded because the operation declares no return value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/CreateEmptyTable", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Sub CreateEmptyTable(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal TableName As String)
            Me.Invoke("CreateEmptyTable", New Object() {AccountID, Profile, Password, TableName})
        End Sub
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub CreateEmptyTableAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal TableName As String)
            Me.CreateEmptyTableAsync(AccountID, Profile, Password, TableName, Nothing)
        End Sub
        
        Public Overloads Sub CreateEmptyTableAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal TableName As String, ByVal userState As Object)
            If (Me.CreateEmptyTableOperationCompleted Is Nothing) Then
                Me.CreateEmptyTableOperationCompleted = AddressOf Me.OnCreateEmptyTableOperationCompleted
            End If
            ' Sends only the credentials and TableName; no column list is part of this request.
            Me.InvokeAsync("CreateEmptyTable", New Object() {AccountID, Profile, Password, TableName}, Me.CreateEmptyTableOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateEmptyTableOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateEmptyTableCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' No typed args class is used here. AsyncCompletedEventArgs carries only Error,
                ' Cancelled and UserState, so the Results array is ignored.
                RaiseEvent CreateEmptyTableCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Eight arguments. Unique is sent as a Boolean, while Type and Description go as strings,
        ''' all in declaration order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/AddTableField", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Sub AddTableField(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal TableName As String, ByVal FieldName As String, ByVal Type As String, ByVal Unique As Boolean, ByVal Description As String)
            Me.Invoke("AddTableField", New Object() {AccountID, Profile, Password, TableName, FieldName, Type, Unique, Description})
        End Sub
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub AddTableFieldAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal TableName As String, ByVal FieldName As String, ByVal Type As String, ByVal Unique As Boolean, ByVal Description As String)
            Me.AddTableFieldAsync(AccountID, Profile, Password, TableName, FieldName, Type, Unique, Description, Nothing)
        End Sub
        
        Public Overloads Sub AddTableFieldAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal TableName As String, ByVal FieldName As String, ByVal Type As String, ByVal Unique As Boolean, ByVal Description As String, ByVal userState As Object)
            If (Me.AddTableFieldOperationCompleted Is Nothing) Then
                Me.AddTableFieldOperationCompleted = AddressOf Me.OnAddTableFieldOperationCompleted
            End If
            ' Keeps the same eight-value order as the blocking call, with Unique as a Boolean in
            ' the seventh slot.
            Me.InvokeAsync("AddTableField", New Object() {AccountID, Profile, Password, TableName, FieldName, Type, Unique, Description}, Me.AddTableFieldOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddTableFieldOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddTableFieldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Completion without a result, so only Error, Cancelled and UserState reach
                ' AddTableFieldCompleted handlers.
                RaiseEvent AddTableFieldCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Five arguments naming the table and the field. Nothing is returned, and a failure
        ''' surfaces only as an exception from Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/DropTableField", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Sub DropTableField(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal TableName As String, ByVal FieldName As String)
            Me.Invoke("DropTableField", New Object() {AccountID, Profile, Password, TableName, FieldName})
        End Sub
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub DropTableFieldAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal TableName As String, ByVal FieldName As String)
            Me.DropTableFieldAsync(AccountID, Profile, Password, TableName, FieldName, Nothing)
        End Sub
        
        Public Overloads Sub DropTableFieldAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal TableName As String, ByVal FieldName As String, ByVal userState As Object)
            If (Me.DropTableFieldOperationCompleted Is Nothing) Then
                Me.DropTableFieldOperationCompleted = AddressOf Me.OnDropTableFieldOperationCompleted
            End If
            ' Sends the same five values as the blocking call, then returns immediately.
            Me.InvokeAsync("DropTableField", New Object() {AccountID, Profile, Password, TableName, FieldName}, Me.DropTableFieldOperationCompleted, userState)
        End Sub
        
        Private Sub OnDropTableFieldOperationCompleted(ByVal arg As Object)
            If (Not (Me.DropTableFieldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises DropTableFieldCompleted with plain AsyncCompletedEventArgs when a handler
                ' is attached.
                RaiseEvent DropTableFieldCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Nine arguments. Unlike AddTableField, the uniqueness setting NewUnique is typed String,
        ''' so callers pass text rather than a Boolean. Both the current FieldName and NewFieldName
        ''' are sent, old name first.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/AlterTableField", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Sub AlterTableField(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal TableName As String, ByVal FieldName As String, ByVal NewFieldName As String, ByVal NewType As String, ByVal NewUnique As String, ByVal NewDescription As String)
            Me.Invoke("AlterTableField", New Object() {AccountID, Profile, Password, TableName, FieldName, NewFieldName, NewType, NewUnique, NewDescription})
        End Sub
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub AlterTableFieldAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal TableName As String, ByVal FieldName As String, ByVal NewFieldName As String, ByVal NewType As String, ByVal NewUnique As String, ByVal NewDescription As String)
            Me.AlterTableFieldAsync(AccountID, Profile, Password, TableName, FieldName, NewFieldName, NewType, NewUnique, NewDescription, Nothing)
        End Sub
        
        Public Overloads Sub AlterTableFieldAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal TableName As String, ByVal FieldName As String, ByVal NewFieldName As String, ByVal NewType As String, ByVal NewUnique As String, ByVal NewDescription As String, ByVal userState As Object)
            If (Me.AlterTableFieldOperationCompleted Is Nothing) Then
                Me.AlterTableFieldOperationCompleted = AddressOf Me.OnAlterTableFieldOperationCompleted
            End If
            ' Keeps FieldName ahead of NewFieldName, matching the blocking call; swapping them
            ' would send the names in the wrong parameters.
            Me.InvokeAsync("AlterTableField", New Object() {AccountID, Profile, Password, TableName, FieldName, NewFieldName, NewType, NewUnique, NewDescription}, Me.AlterTableFieldOperationCompleted, userState)
        End Sub
        
        Private Sub OnAlterTableFieldOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlterTableFieldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises AlterTableFieldCompleted without a result value.
                RaiseEvent AlterTableFieldCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same four arguments as GetTableDesign, but returns a string array through RPC
        ''' encoding instead of an object built by XmlSerializer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/GetTableDesignRaw", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Function GetTableDesignRaw(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal TableName As String) As String()
            Dim results() As Object = Me.Invoke("GetTableDesignRaw", New Object() {AccountID, Profile, Password, TableName})
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetTableDesignRawAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal TableName As String)
            Me.GetTableDesignRawAsync(AccountID, Profile, Password, TableName, Nothing)
        End Sub
        
        Public Overloads Sub GetTableDesignRawAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal TableName As String, ByVal userState As Object)
            If (Me.GetTableDesignRawOperationCompleted Is Nothing) Then
                Me.GetTableDesignRawOperationCompleted = AddressOf Me.OnGetTableDesignRawOperationCompleted
            End If
            ' Same four-value array as the blocking call.
            Me.InvokeAsync("GetTableDesignRaw", New Object() {AccountID, Profile, Password, TableName}, Me.GetTableDesignRawOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTableDesignRawOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTableDesignRawCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetTableDesignRawCompleted with GetTableDesignRawCompletedEventArgs built
                ' from the whole Results array.
                RaiseEvent GetTableDesignRawCompleted(Me, New GetTableDesignRawCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal wrapped under the literalTypes namespace, unlike the RPC methods around
        ''' it. Each method carries its own attribute, so the two styles can coexist in this class.
        ''' The DalrorexBridgeTable result is built by XmlSerializer from the response element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://bridge.dalrorex.net/ws/GetTableDesign", RequestNamespace:="http://bridge.dalrorex.net/ws/literalTypes", ResponseNamespace:="http://bridge.dalrorex.net/ws/literalTypes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTableDesign(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal TableName As String) As DalrorexBridgeTable
            ' The message layout is chosen by the attribute above, so this call site is identical
            ' to the RPC ones. Only the name string has to match the method.
            Dim results() As Object = Me.Invoke("GetTableDesign", New Object() {AccountID, Profile, Password, TableName})
            ' Element 0 already arrives as a DalrorexBridgeTable built by XmlSerializer, so the
            ' cast only narrows the static type and throws if the reply produced anything else.
            Return CType(results(0),DalrorexBridgeTable)
        End Function
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetTableDesignAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal TableName As String)
            Me.GetTableDesignAsync(AccountID, Profile, Password, TableName, Nothing)
        End Sub
        
        Public Overloads Sub GetTableDesignAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal TableName As String, ByVal userState As Object)
            If (Me.GetTableDesignOperationCompleted Is Nothing) Then
                Me.GetTableDesignOperationCompleted = AddressOf Me.OnGetTableDesignOperationCompleted
            End If
            ' The asynchronous request is serialized with the document/literal settings of the
            ' blocking method, because the base finds them by the name given here.
            Me.InvokeAsync("GetTableDesign", New Object() {AccountID, Profile, Password, TableName}, Me.GetTableDesignOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTableDesignOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTableDesignCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetTableDesignCompleted with GetTableDesignCompletedEventArgs whose
                ' Results hold the deserialized table object.
                RaiseEvent GetTableDesignCompleted(Me, New GetTableDesignCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal call that sends a DalrorexBridgeTable as the fifth argument after a
        ''' separate TableName. XmlSerializer writes that object under the literalTypes namespace,
        ''' so changing that class's serialization attributes changes the request body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://bridge.dalrorex.net/ws/CreateTable", RequestNamespace:="http://bridge.dalrorex.net/ws/literalTypes", ResponseNamespace:="http://bridge.dalrorex.net/ws/literalTypes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub CreateTable(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal TableName As String, ByVal TableSchema As DalrorexBridgeTable)
            Me.Invoke("CreateTable", New Object() {AccountID, Profile, Password, TableName, TableSchema})
        End Sub
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub CreateTableAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal TableName As String, ByVal TableSchema As DalrorexBridgeTable)
            Me.CreateTableAsync(AccountID, Profile, Password, TableName, TableSchema, Nothing)
        End Sub
        
        Public Overloads Sub CreateTableAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal TableName As String, ByVal TableSchema As DalrorexBridgeTable, ByVal userState As Object)
            If (Me.CreateTableOperationCompleted Is Nothing) Then
                Me.CreateTableOperationCompleted = AddressOf Me.OnCreateTableOperationCompleted
            End If
            ' TableSchema is serialized when the request is built. Changes made to the object
            ' while the call is pending may or may not be sent, so it should not be modified until
            ' completion.
            Me.InvokeAsync("CreateTable", New Object() {AccountID, Profile, Password, TableName, TableSchema}, Me.CreateTableOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateTableOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateTableCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises CreateTableCompleted with no result value.
                RaiseEvent CreateTableCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends only the three credentials. The return attributes tell XmlSerializer to read the
        ''' array from an element named DalrorexBridgeResponse and to treat every child as a
        ''' non-nullable DalrorexBridgeObject.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://bridge.dalrorex.net/ws/ListObjects", RequestNamespace:="http://bridge.dalrorex.net/ws/literalTypes", ResponseNamespace:="http://bridge.dalrorex.net/ws/literalTypes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ListObjects(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String) As <System.Xml.Serialization.XmlArrayAttribute("DalrorexBridgeResponse"), System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> DalrorexBridgeObject()
            Dim results() As Object = Me.Invoke("ListObjects", New Object() {AccountID, Profile, Password})
            ' An empty wrapper element gives a zero-length array, while a missing one can leave
            ' element 0 as Nothing; callers should handle both.
            Return CType(results(0),DalrorexBridgeObject())
        End Function
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub ListObjectsAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String)
            Me.ListObjectsAsync(AccountID, Profile, Password, Nothing)
        End Sub
        
        Public Overloads Sub ListObjectsAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal userState As Object)
            If (Me.ListObjectsOperationCompleted Is Nothing) Then
                Me.ListObjectsOperationCompleted = AddressOf Me.OnListObjectsOperationCompleted
            End If
            ' Only the three credentials are sent, exactly as in the blocking call.
            Me.InvokeAsync("ListObjects", New Object() {AccountID, Profile, Password}, Me.ListObjectsOperationCompleted, userState)
        End Sub
        
        Private Sub OnListObjectsOperationCompleted(ByVal arg As Object)
            If (Not (Me.ListObjectsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises ListObjectsCompleted with ListObjectsCompletedEventArgs holding the
                ' deserialized object array.
                RaiseEvent ListObjectsCompleted(Me, New ListObjectsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Seventeen positional arguments. Latitude and Longitude are Doubles, and Units is an
        ''' Integer passed through without interpretation. IncludeCalculatedDistance and the two
        ''' delimiters are forwarded as given, and element 0 is cast to a string array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/ProximitySearchByCoordinatesRaw", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Function ProximitySearchByCoordinatesRaw(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal Latitude As Double, ByVal Longitude As Double, ByVal LatitudeField As String, ByVal LongitudeField As String, ByVal ProximityCriteria As String, ByVal Units As Integer, ByVal FieldList As String, ByVal AdditionalCriteria As String, ByVal OrderBy As String, ByVal IncludeCalculatedDistance As Boolean, ByVal FieldDelimiter As String, ByVal StringDelimiter As String) As String()
            Dim results() As Object = Me.Invoke("ProximitySearchByCoordinatesRaw", New Object() {AccountID, Profile, Password, ObjectName, IsView, Latitude, Longitude, LatitudeField, LongitudeField, ProximityCriteria, Units, FieldList, AdditionalCriteria, OrderBy, IncludeCalculatedDistance, FieldDelimiter, StringDelimiter})
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState; all seventeen search values are forwarded
        ''' unchanged.
        ''' </summary>
        Public Overloads Sub ProximitySearchByCoordinatesRawAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal Latitude As Double, ByVal Longitude As Double, ByVal LatitudeField As String, ByVal LongitudeField As String, ByVal ProximityCriteria As String, ByVal Units As Integer, ByVal FieldList As String, ByVal AdditionalCriteria As String, ByVal OrderBy As String, ByVal IncludeCalculatedDistance As Boolean, ByVal FieldDelimiter As String, ByVal StringDelimiter As String)
            Me.ProximitySearchByCoordinatesRawAsync(AccountID, Profile, Password, ObjectName, IsView, Latitude, Longitude, LatitudeField, LongitudeField, ProximityCriteria, Units, FieldList, AdditionalCriteria, OrderBy, IncludeCalculatedDistance, FieldDelimiter, StringDelimiter, Nothing)
        End Sub
        
        Public Overloads Sub ProximitySearchByCoordinatesRawAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal Latitude As Double, ByVal Longitude As Double, ByVal LatitudeField As String, ByVal LongitudeField As String, ByVal ProximityCriteria As String, ByVal Units As Integer, ByVal FieldList As String, ByVal AdditionalCriteria As String, ByVal OrderBy As String, ByVal IncludeCalculatedDistance As Boolean, ByVal FieldDelimiter As String, ByVal StringDelimiter As String, ByVal userState As Object)
            If (Me.ProximitySearchByCoordinatesRawOperationCompleted Is Nothing) Then
                Me.ProximitySearchByCoordinatesRawOperationCompleted = AddressOf Me.OnProximitySearchByCoordinatesRawOperationCompleted
            End If
            ' Same seventeen values in the same order as the blocking call; Latitude precedes
            ' Longitude in both.
            Me.InvokeAsync("ProximitySearchByCoordinatesRaw", New Object() {AccountID, Profile, Password, ObjectName, IsView, Latitude, Longitude, LatitudeField, LongitudeField, ProximityCriteria, Units, FieldList, AdditionalCriteria, OrderBy, IncludeCalculatedDistance, FieldDelimiter, StringDelimiter}, Me.ProximitySearchByCoordinatesRawOperationCompleted, userState)
        End Sub
        
        Private Sub OnProximitySearchByCoordinatesRawOperationCompleted(ByVal arg As Object)
            If (Not (Me.ProximitySearchByCoordinatesRawCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises ProximitySearchByCoordinatesRawCompleted with its typed args when a
                ' handler is attached.
                RaiseEvent ProximitySearchByCoordinatesRawCompleted(Me, New ProximitySearchByCoordinatesRawCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shares the first fifteen arguments with the Raw variant, then sends the four output
        ''' flags also used by SelectDataXML instead of the two delimiters. The reply is a single
        ''' String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/ProximitySearchByCoordinates", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Function ProximitySearchByCoordinates(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal Latitude As Double, ByVal Longitude As Double, ByVal LatitudeField As String, ByVal LongitudeField As String, ByVal ProximityCriteria As String, ByVal Units As Integer, ByVal FieldList As String, ByVal AdditionalCriteria As String, ByVal OrderBy As String, ByVal IncludeCalculatedDistance As Boolean, ByVal IsSchema As Boolean, ByVal IsRaw As Boolean, ByVal IsElements As Boolean, ByVal IsBase64 As Boolean) As String
            Dim results() As Object = Me.Invoke("ProximitySearchByCoordinates", New Object() {AccountID, Profile, Password, ObjectName, IsView, Latitude, Longitude, LatitudeField, LongitudeField, ProximityCriteria, Units, FieldList, AdditionalCriteria, OrderBy, IncludeCalculatedDistance, IsSchema, IsRaw, IsElements, IsBase64})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub ProximitySearchByCoordinatesAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal Latitude As Double, ByVal Longitude As Double, ByVal LatitudeField As String, ByVal LongitudeField As String, ByVal ProximityCriteria As String, ByVal Units As Integer, ByVal FieldList As String, ByVal AdditionalCriteria As String, ByVal OrderBy As String, ByVal IncludeCalculatedDistance As Boolean, ByVal IsSchema As Boolean, ByVal IsRaw As Boolean, ByVal IsElements As Boolean, ByVal IsBase64 As Boolean)
            Me.ProximitySearchByCoordinatesAsync(AccountID, Profile, Password, ObjectName, IsView, Latitude, Longitude, LatitudeField, LongitudeField, ProximityCriteria, Units, FieldList, AdditionalCriteria, OrderBy, IncludeCalculatedDistance, IsSchema, IsRaw, IsElements, IsBase64, Nothing)
        End Sub
        
        Public Overloads Sub ProximitySearchByCoordinatesAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal Latitude As Double, ByVal Longitude As Double, ByVal LatitudeField As String, ByVal LongitudeField As String, ByVal ProximityCriteria As String, ByVal Units As Integer, ByVal FieldList As String, ByVal AdditionalCriteria As String, ByVal OrderBy As String, ByVal IncludeCalculatedDistance As Boolean, ByVal IsSchema As Boolean, ByVal IsRaw As Boolean, ByVal IsElements As Boolean, ByVal IsBase64 As Boolean, ByVal userState As Object)
            If (Me.ProximitySearchByCoordinatesOperationCompleted Is Nothing) Then
                Me.ProximitySearchByCoordinatesOperationCompleted = AddressOf Me.OnProximitySearchByCoordinatesOperationCompleted
            End If
            ' Nineteen values here, ending with IsSchema, IsRaw, IsElements and IsBase64 in that
            ' order.
            Me.InvokeAsync("ProximitySearchByCoordinates", New Object() {AccountID, Profile, Password, ObjectName, IsView, Latitude, Longitude, LatitudeField, LongitudeField, ProximityCriteria, Units, FieldList, AdditionalCriteria, OrderBy, IncludeCalculatedDistance, IsSchema, IsRaw, IsElements, IsBase64}, Me.ProximitySearchByCoordinatesOperationCompleted, userState)
        End Sub
        
        Private Sub OnProximitySearchByCoordinatesOperationCompleted(ByVal arg As Object)
            If (Not (Me.ProximitySearchByCoordinatesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises ProximitySearchByCoordinatesCompleted with its typed args built from
                ' Results.
                RaiseEvent ProximitySearchByCoordinatesCompleted(Me, New ProximitySearchByCoordinatesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Twenty-one arguments. After the searched object and its coordinates come SearchField and
        ''' a second object: RefObject, RefIsView, RefField and its latitude and longitude field
        ''' names. All of them must stay in this order in both the blocking and the asynchronous
        ''' arrays.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/ProximitySearchByReferenceRaw", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Function ProximitySearchByReferenceRaw(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal Latitude As Double, ByVal Longitude As Double, ByVal SearchField As String, ByVal RefObject As String, ByVal RefIsView As Boolean, ByVal RefField As String, ByVal RefLatitudeField As String, ByVal RefLongitudeField As String, ByVal ProximityCriteria As String, ByVal Units As Integer, ByVal FieldList As String, ByVal AdditionalCriteria As String, ByVal OrderBy As String, ByVal IncludeCalculatedDistance As Boolean, ByVal FieldDelimiter As String, ByVal StringDelimiter As String) As String()
            Dim results() As Object = Me.Invoke("ProximitySearchByReferenceRaw", New Object() {AccountID, Profile, Password, ObjectName, IsView, Latitude, Longitude, SearchField, RefObject, RefIsView, RefField, RefLatitudeField, RefLongitudeField, ProximityCriteria, Units, FieldList, AdditionalCriteria, OrderBy, IncludeCalculatedDistance, FieldDelimiter, StringDelimiter})
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub ProximitySearchByReferenceRawAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal Latitude As Double, ByVal Longitude As Double, ByVal SearchField As String, ByVal RefObject As String, ByVal RefIsView As Boolean, ByVal RefField As String, ByVal RefLatitudeField As String, ByVal RefLongitudeField As String, ByVal ProximityCriteria As String, ByVal Units As Integer, ByVal FieldList As String, ByVal AdditionalCriteria As String, ByVal OrderBy As String, ByVal IncludeCalculatedDistance As Boolean, ByVal FieldDelimiter As String, ByVal StringDelimiter As String)
            Me.ProximitySearchByReferenceRawAsync(AccountID, Profile, Password, ObjectName, IsView, Latitude, Longitude, SearchField, RefObject, RefIsView, RefField, RefLatitudeField, RefLongitudeField, ProximityCriteria, Units, FieldList, AdditionalCriteria, OrderBy, IncludeCalculatedDistance, FieldDelimiter, StringDelimiter, Nothing)
        End Sub
        
        Public Overloads Sub ProximitySearchByReferenceRawAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal Latitude As Double, ByVal Longitude As Double, ByVal SearchField As String, ByVal RefObject As String, ByVal RefIsView As Boolean, ByVal RefField As String, ByVal RefLatitudeField As String, ByVal RefLongitudeField As String, ByVal ProximityCriteria As String, ByVal Units As Integer, ByVal FieldList As String, ByVal AdditionalCriteria As String, ByVal OrderBy As String, ByVal IncludeCalculatedDistance As Boolean, ByVal FieldDelimiter As String, ByVal StringDelimiter As String, ByVal userState As Object)
            If (Me.ProximitySearchByReferenceRawOperationCompleted Is Nothing) Then
                Me.ProximitySearchByReferenceRawOperationCompleted = AddressOf Me.OnProximitySearchByReferenceRawOperationCompleted
            End If
            ' The reference-object values sit between SearchField and ProximityCriteria, matching
            ' the blocking call's order.
            Me.InvokeAsync("ProximitySearchByReferenceRaw", New Object() {AccountID, Profile, Password, ObjectName, IsView, Latitude, Longitude, SearchField, RefObject, RefIsView, RefField, RefLatitudeField, RefLongitudeField, ProximityCriteria, Units, FieldList, AdditionalCriteria, OrderBy, IncludeCalculatedDistance, FieldDelimiter, StringDelimiter}, Me.ProximitySearchByReferenceRawOperationCompleted, userState)
        End Sub
        
        Private Sub OnProximitySearchByReferenceRawOperationCompleted(ByVal arg As Object)
            If (Not (Me.ProximitySearchByReferenceRawCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises ProximitySearchByReferenceRawCompleted with its typed args.
                RaiseEvent ProximitySearchByReferenceRawCompleted(Me, New ProximitySearchByReferenceRawCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Twenty-three arguments: the same set as the Raw variant up to IncludeCalculatedDistance,
        ''' followed by the four output flags. It returns one String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/ProximitySearchByReference", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Function ProximitySearchByReference(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal Latitude As Double, ByVal Longitude As Double, ByVal SearchField As String, ByVal RefObject As String, ByVal RefIsView As Boolean, ByVal RefField As String, ByVal RefLatitudeField As String, ByVal RefLongitudeField As String, ByVal ProximityCriteria As String, ByVal Units As Integer, ByVal FieldList As String, ByVal AdditionalCriteria As String, ByVal OrderBy As String, ByVal IncludeCalculatedDistance As Boolean, ByVal IsSchema As Boolean, ByVal IsRaw As Boolean, ByVal IsElements As Boolean, ByVal IsBase64 As Boolean) As String
            Dim results() As Object = Me.Invoke("ProximitySearchByReference", New Object() {AccountID, Profile, Password, ObjectName, IsView, Latitude, Longitude, SearchField, RefObject, RefIsView, RefField, RefLatitudeField, RefLongitudeField, ProximityCriteria, Units, FieldList, AdditionalCriteria, OrderBy, IncludeCalculatedDistance, IsSchema, IsRaw, IsElements, IsBase64})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub ProximitySearchByReferenceAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal Latitude As Double, ByVal Longitude As Double, ByVal SearchField As String, ByVal RefObject As String, ByVal RefIsView As Boolean, ByVal RefField As String, ByVal RefLatitudeField As String, ByVal RefLongitudeField As String, ByVal ProximityCriteria As String, ByVal Units As Integer, ByVal FieldList As String, ByVal AdditionalCriteria As String, ByVal OrderBy As String, ByVal IncludeCalculatedDistance As Boolean, ByVal IsSchema As Boolean, ByVal IsRaw As Boolean, ByVal IsElements As Boolean, ByVal IsBase64 As Boolean)
            Me.ProximitySearchByReferenceAsync(AccountID, Profile, Password, ObjectName, IsView, Latitude, Longitude, SearchField, RefObject, RefIsView, RefField, RefLatitudeField, RefLongitudeField, ProximityCriteria, Units, FieldList, AdditionalCriteria, OrderBy, IncludeCalculatedDistance, IsSchema, IsRaw, IsElements, IsBase64, Nothing)
        End Sub
        
        Public Overloads Sub ProximitySearchByReferenceAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal Latitude As Double, ByVal Longitude As Double, ByVal SearchField As String, ByVal RefObject As String, ByVal RefIsView As Boolean, ByVal RefField As String, ByVal RefLatitudeField As String, ByVal RefLongitudeField As String, ByVal ProximityCriteria As String, ByVal Units As Integer, ByVal FieldList As String, ByVal AdditionalCriteria As String, ByVal OrderBy As String, ByVal IncludeCalculatedDistance As Boolean, ByVal IsSchema As Boolean, ByVal IsRaw As Boolean, ByVal IsElements As Boolean, ByVal IsBase64 As Boolean, ByVal userState As Object)
            If (Me.ProximitySearchByReferenceOperationCompleted Is Nothing) Then
                Me.ProximitySearchByReferenceOperationCompleted = AddressOf Me.OnProximitySearchByReferenceOperationCompleted
            End If
            ' Twenty-three values, with the output flags last, exactly as in the blocking call.
            Me.InvokeAsync("ProximitySearchByReference", New Object() {AccountID, Profile, Password, ObjectName, IsView, Latitude, Longitude, SearchField, RefObject, RefIsView, RefField, RefLatitudeField, RefLongitudeField, ProximityCriteria, Units, FieldList, AdditionalCriteria, OrderBy, IncludeCalculatedDistance, IsSchema, IsRaw, IsElements, IsBase64}, Me.ProximitySearchByReferenceOperationCompleted, userState)
        End Sub
        
        Private Sub OnProximitySearchByReferenceOperationCompleted(ByVal arg As Object)
            If (Not (Me.ProximitySearchByReferenceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises ProximitySearchByReferenceCompleted with its typed args.
                RaiseEvent ProximitySearchByReferenceCompleted(Me, New ProximitySearchByReferenceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends Folder and DataPageName with the credentials and returns element 0 as a String.
        ''' The deployment methods below each take an AppKey string argument.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/GetDataPageAppKey", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Function GetDataPageAppKey(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal Folder As String, ByVal DataPageName As String) As String
            Dim results() As Object = Me.Invoke("GetDataPageAppKey", New Object() {AccountID, Profile, Password, Folder, DataPageName})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetDataPageAppKeyAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal Folder As String, ByVal DataPageName As String)
            Me.GetDataPageAppKeyAsync(AccountID, Profile, Password, Folder, DataPageName, Nothing)
        End Sub
        
        Public Overloads Sub GetDataPageAppKeyAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal Folder As String, ByVal DataPageName As String, ByVal userState As Object)
            If (Me.GetDataPageAppKeyOperationCompleted Is Nothing) Then
                Me.GetDataPageAppKeyOperationCompleted = AddressOf Me.OnGetDataPageAppKeyOperationCompleted
            End If
            ' Five values, Folder before DataPageName, matching the blocking call.
            Me.InvokeAsync("GetDataPageAppKey", New Object() {AccountID, Profile, Password, Folder, DataPageName}, Me.GetDataPageAppKeyOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDataPageAppKeyOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDataPageAppKeyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetDataPageAppKeyCompleted with its typed args.
                RaiseEvent GetDataPageAppKeyCompleted(Me, New GetDataPageAppKeyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a Byte unboxed from element 0, and this class attaches no meaning to its values.
        ''' As with the Integer operations, a Nothing element would become 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/GetDataPageDeploymentStatus", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Function GetDataPageDeploymentStatus(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal AppKey As String) As Byte
            Dim results() As Object = Me.Invoke("GetDataPageDeploymentStatus", New Object() {AccountID, Profile, Password, AppKey})
            Return CType(results(0),Byte)
        End Function
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetDataPageDeploymentStatusAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal AppKey As String)
            Me.GetDataPageDeploymentStatusAsync(AccountID, Profile, Password, AppKey, Nothing)
        End Sub
        
        Public Overloads Sub GetDataPageDeploymentStatusAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal AppKey As String, ByVal userState As Object)
            If (Me.GetDataPageDeploymentStatusOperationCompleted Is Nothing) Then
                Me.GetDataPageDeploymentStatusOperationCompleted = AddressOf Me.OnGetDataPageDeploymentStatusOperationCompleted
            End If
            ' Sends the credentials and AppKey only.
            Me.InvokeAsync("GetDataPageDeploymentStatus", New Object() {AccountID, Profile, Password, AppKey}, Me.GetDataPageDeploymentStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDataPageDeploymentStatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDataPageDeploymentStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetDataPageDeploymentStatusCompleted with its typed args.
                RaiseEvent GetDataPageDeploymentStatusCompleted(Me, New GetDataPageDeploymentStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Six arguments: AppKey, a DeployMethod string and an Https Boolean. The reply is returned
        ''' as one String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/GetDataPageDeploymentCode", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Function GetDataPageDeploymentCode(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal AppKey As String, ByVal DeployMethod As String, ByVal Https As Boolean) As String
            Dim results() As Object = Me.Invoke("GetDataPageDeploymentCode", New Object() {AccountID, Profile, Password, AppKey, DeployMethod, Https})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetDataPageDeploymentCodeAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal AppKey As String, ByVal DeployMethod As String, ByVal Https As Boolean)
            Me.GetDataPageDeploymentCodeAsync(AccountID, Profile, Password, AppKey, DeployMethod, Https, Nothing)
        End Sub
        
        Public Overloads Sub GetDataPageDeploymentCodeAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal AppKey As String, ByVal DeployMethod As String, ByVal Https As Boolean, ByVal userState As Object)
            If (Me.GetDataPageDeploymentCodeOperationCompleted Is Nothing) Then
                Me.GetDataPageDeploymentCodeOperationCompleted = AddressOf Me.OnGetDataPageDeploymentCodeOperationCompleted
            End If
            ' Same six values in the same order, with Https last.
            Me.InvokeAsync("GetDataPageDeploymentCode", New Object() {AccountID, Profile, Password, AppKey, DeployMethod, Https}, Me.GetDataPageDeploymentCodeOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDataPageDeploymentCodeOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDataPageDeploymentCodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetDataPageDeploymentCodeCompleted with its typed args.
                RaiseEvent GetDataPageDeploymentCodeCompleted(Me, New GetDataPageDeploymentCodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A Sub taking AppKey and an HttpsOnly Boolean. Success is signalled only by Invoke
        ''' returning without an exception.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/DeployDataPage", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Sub DeployDataPage(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal AppKey As String, ByVal HttpsOnly As Boolean)
            Me.Invoke("DeployDataPage", New Object() {AccountID, Profile, Password, AppKey, HttpsOnly})
        End Sub
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub DeployDataPageAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal AppKey As String, ByVal HttpsOnly As Boolean)
            Me.DeployDataPageAsync(AccountID, Profile, Password, AppKey, HttpsOnly, Nothing)
        End Sub
        
        Public Overloads Sub DeployDataPageAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal AppKey As String, ByVal HttpsOnly As Boolean, ByVal userState As Object)
            If (Me.DeployDataPageOperationCompleted Is Nothing) Then
                Me.DeployDataPageOperationCompleted = AddressOf Me.OnDeployDataPageOperationCompleted
            End If
            ' Same five values as the blocking call.
            Me.InvokeAsync("DeployDataPage", New Object() {AccountID, Profile, Password, AppKey, HttpsOnly}, Me.DeployDataPageOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeployDataPageOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeployDataPageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises DeployDataPageCompleted without a result value; check Error to learn
                ' whether the call failed.
                RaiseEvent DeployDataPageCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the credentials and AppKey; returns nothing and throws on a SOAP fault.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/UndeployDataPage", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Sub UndeployDataPage(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal AppKey As String)
            Me.Invoke("UndeployDataPage", New Object() {AccountID, Profile, Password, AppKey})
        End Sub
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub UndeployDataPageAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal AppKey As String)
            Me.UndeployDataPageAsync(AccountID, Profile, Password, AppKey, Nothing)
        End Sub
        
        Public Overloads Sub UndeployDataPageAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal AppKey As String, ByVal userState As Object)
            If (Me.UndeployDataPageOperationCompleted Is Nothing) Then
                Me.UndeployDataPageOperationCompleted = AddressOf Me.OnUndeployDataPageOperationCompleted
            End If
            ' Same four values as the blocking call.
            Me.InvokeAsync("UndeployDataPage", New Object() {AccountID, Profile, Password, AppKey}, Me.UndeployDataPageOperationCompleted, userState)
        End Sub
        
        Private Sub OnUndeployDataPageOperationCompleted(ByVal arg As Object)
            If (Not (Me.UndeployDataPageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises UndeployDataPageCompleted without a result value.
                RaiseEvent UndeployDataPageCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The ExtraInfo Boolean is forwarded unchanged, and element 0 is cast to a string array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/ListDataPagesRaw", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Function ListDataPagesRaw(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ExtraInfo As Boolean) As String()
            Dim results() As Object = Me.Invoke("ListDataPagesRaw", New Object() {AccountID, Profile, Password, ExtraInfo})
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub ListDataPagesRawAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ExtraInfo As Boolean)
            Me.ListDataPagesRawAsync(AccountID, Profile, Password, ExtraInfo, Nothing)
        End Sub
        
        Public Overloads Sub ListDataPagesRawAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ExtraInfo As Boolean, ByVal userState As Object)
            If (Me.ListDataPagesRawOperationCompleted Is Nothing) Then
                Me.ListDataPagesRawOperationCompleted = AddressOf Me.OnListDataPagesRawOperationCompleted
            End If
            ' Four values, with ExtraInfo last.
            Me.InvokeAsync("ListDataPagesRaw", New Object() {AccountID, Profile, Password, ExtraInfo}, Me.ListDataPagesRawOperationCompleted, userState)
        End Sub
        
        Private Sub OnListDataPagesRawOperationCompleted(ByVal arg As Object)
            If (Not (Me.ListDataPagesRawCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises ListDataPagesRawCompleted with its typed args.
                RaiseEvent ListDataPagesRawCompleted(Me, New ListDataPagesRawCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal call with no ExtraInfo argument. XmlSerializer reads an element named
        ''' DalrorexBridgeDataPageResponse whose children are non-nullable DataPage elements into a
        ''' DalrorexBridgeDataPage array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://bridge.dalrorex.net/ws/ListDataPages", RequestNamespace:="http://bridge.dalrorex.net/ws/literalTypes", ResponseNamespace:="http://bridge.dalrorex.net/ws/literalTypes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ListDataPages(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String) As <System.Xml.Serialization.XmlArrayAttribute("DalrorexBridgeDataPageResponse"), System.Xml.Serialization.XmlArrayItemAttribute("DataPage", IsNullable:=false)> DalrorexBridgeDataPage()
            Dim results() As Object = Me.Invoke("ListDataPages", New Object() {AccountID, Profile, Password})
            Return CType(results(0),DalrorexBridgeDataPage())
        End Function
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub ListDataPagesAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String)
            Me.ListDataPagesAsync(AccountID, Profile, Password, Nothing)
        End Sub
        
        Public Overloads Sub ListDataPagesAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal userState As Object)
            If (Me.ListDataPagesOperationCompleted Is Nothing) Then
                Me.ListDataPagesOperationCompleted = AddressOf Me.OnListDataPagesOperationCompleted
            End If
            ' Only the three credentials are sent.
            Me.InvokeAsync("ListDataPages", New Object() {AccountID, Profile, Password}, Me.ListDataPagesOperationCompleted, userState)
        End Sub
        
        Private Sub OnListDataPagesOperationCompleted(ByVal arg As Object)
            If (Not (Me.ListDataPagesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises ListDataPagesCompleted with args holding the deserialized array.
                RaiseEvent ListDataPagesCompleted(Me, New ListDataPagesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' DataPageXML is sent as an ordinary string argument, so its markup is escaped as text
        ''' inside the SOAP body rather than embedded as XML elements. The reply is one String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/CreateDataPage", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Function CreateDataPage(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal Folder As String, ByVal DataPageXML As String) As String
            Dim results() As Object = Me.Invoke("CreateDataPage", New Object() {AccountID, Profile, Password, Folder, DataPageXML})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub CreateDataPageAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal Folder As String, ByVal DataPageXML As String)
            Me.CreateDataPageAsync(AccountID, Profile, Password, Folder, DataPageXML, Nothing)
        End Sub
        
        Public Overloads Sub CreateDataPageAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal Folder As String, ByVal DataPageXML As String, ByVal userState As Object)
            If (Me.CreateDataPageOperationCompleted Is Nothing) Then
                Me.CreateDataPageOperationCompleted = AddressOf Me.OnCreateDataPageOperationCompleted
            End If
            ' Same five values as the blocking call, with Folder before DataPageXML.
            Me.InvokeAsync("CreateDataPage", New Object() {AccountID, Profile, Password, Folder, DataPageXML}, Me.CreateDataPageOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateDataPageOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateDataPageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises CreateDataPageCompleted with its typed args.
                RaiseEvent CreateDataPageCompleted(Me, New CreateDataPageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' ViewXML travels as escaped text, as in CreateDataPage. Nothing is returned.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/CreateView", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Sub CreateView(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ViewXML As String)
            Me.Invoke("CreateView", New Object() {AccountID, Profile, Password, ViewXML})
        End Sub
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub CreateViewAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ViewXML As String)
            Me.CreateViewAsync(AccountID, Profile, Password, ViewXML, Nothing)
        End Sub
        
        Public Overloads Sub CreateViewAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ViewXML As String, ByVal userState As Object)
            If (Me.CreateViewOperationCompleted Is Nothing) Then
                Me.CreateViewOperationCompleted = AddressOf Me.OnCreateViewOperationCompleted
            End If
            ' Same four values as the blocking call.
            Me.InvokeAsync("CreateView", New Object() {AccountID, Profile, Password, ViewXML}, Me.CreateViewOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateViewOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateViewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises CreateViewCompleted without a result value.
                RaiseEvent CreateViewCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' FolderID is an Integer and IncludeSubfolders a Boolean. The listing comes back as one
        ''' String rather than a typed array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/ListFiles", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Function ListFiles(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal FolderID As Integer, ByVal IncludeSubfolders As Boolean) As String
            Dim results() As Object = Me.Invoke("ListFiles", New Object() {AccountID, Profile, Password, FolderID, IncludeSubfolders})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub ListFilesAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal FolderID As Integer, ByVal IncludeSubfolders As Boolean)
            Me.ListFilesAsync(AccountID, Profile, Password, FolderID, IncludeSubfolders, Nothing)
        End Sub
        
        Public Overloads Sub ListFilesAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal FolderID As Integer, ByVal IncludeSubfolders As Boolean, ByVal userState As Object)
            If (Me.ListFilesOperationCompleted Is Nothing) Then
                Me.ListFilesOperationCompleted = AddressOf Me.OnListFilesOperationCompleted
            End If
            ' Five values in the blocking call's order.
            Me.InvokeAsync("ListFiles", New Object() {AccountID, Profile, Password, FolderID, IncludeSubfolders}, Me.ListFilesOperationCompleted, userState)
        End Sub
        
        Private Sub OnListFilesOperationCompleted(ByVal arg As Object)
            If (Not (Me.ListFilesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises ListFilesCompleted with its typed args.
                RaiseEvent ListFilesCompleted(Me, New ListFilesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Identifies the file by the Integer FileID; returns nothing and throws on a SOAP fault.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/DeleteFile", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Sub DeleteFile(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal FileID As Integer)
            Me.Invoke("DeleteFile", New Object() {AccountID, Profile, Password, FileID})
        End Sub
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub DeleteFileAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal FileID As Integer)
            Me.DeleteFileAsync(AccountID, Profile, Password, FileID, Nothing)
        End Sub
        
        Public Overloads Sub DeleteFileAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal FileID As Integer, ByVal userState As Object)
            If (Me.DeleteFileOperationCompleted Is Nothing) Then
                Me.DeleteFileOperationCompleted = AddressOf Me.OnDeleteFileOperationCompleted
            End If
            ' Same four values as the blocking call.
            Me.InvokeAsync("DeleteFile", New Object() {AccountID, Profile, Password, FileID}, Me.DeleteFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises DeleteFileCompleted without a result value.
                RaiseEvent DeleteFileCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SoapElement return attribute declares the result as base64Binary, so the serializer
        ''' decodes the base64 text of the reply into the byte array cast here. The whole file is
        ''' held in memory at once.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/DownloadFile", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Function DownloadFile(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal FileID As Integer) As <System.Xml.Serialization.SoapElementAttribute(DataType:="base64Binary")> Byte()
            Dim results() As Object = Me.Invoke("DownloadFile", New Object() {AccountID, Profile, Password, FileID})
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub DownloadFileAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal FileID As Integer)
            Me.DownloadFileAsync(AccountID, Profile, Password, FileID, Nothing)
        End Sub
        
        Public Overloads Sub DownloadFileAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal FileID As Integer, ByVal userState As Object)
            If (Me.DownloadFileOperationCompleted Is Nothing) Then
                Me.DownloadFileOperationCompleted = AddressOf Me.OnDownloadFileOperationCompleted
            End If
            ' Same four values as the blocking call; the bytes are decoded using the blocking
            ' method's return attribute, found through the operation name.
            Me.InvokeAsync("DownloadFile", New Object() {AccountID, Profile, Password, FileID}, Me.DownloadFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnDownloadFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.DownloadFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises DownloadFileCompleted with args built from the Results array that holds
                ' the decoded bytes.
                RaiseEvent DownloadFileCompleted(Me, New DownloadFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same decoding as DownloadFile, but the file is chosen by the FilePath string instead of
        ''' an Integer FileID.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/DownloadFileByName", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Function DownloadFileByName(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal FilePath As String) As <System.Xml.Serialization.SoapElementAttribute(DataType:="base64Binary")> Byte()
            Dim results() As Object = Me.Invoke("DownloadFileByName", New Object() {AccountID, Profile, Password, FilePath})
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub DownloadFileByNameAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal FilePath As String)
            Me.DownloadFileByNameAsync(AccountID, Profile, Password, FilePath, Nothing)
        End Sub
        
        Public Overloads Sub DownloadFileByNameAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal FilePath As String, ByVal userState As Object)
            If (Me.DownloadFileByNameOperationCompleted Is Nothing) Then
                Me.DownloadFileByNameOperationCompleted = AddressOf Me.OnDownloadFileByNameOperationCompleted
            End If
            ' Same four values as the blocking call.
            Me.InvokeAsync("DownloadFileByName", New Object() {AccountID, Profile, Password, FilePath}, Me.DownloadFileByNameOperationCompleted, userState)
        End Sub
        
        Private Sub OnDownloadFileByNameOperationCompleted(ByVal arg As Object)
            If (Not (Me.DownloadFileByNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises DownloadFileByNameCompleted with its typed args.
                RaiseEvent DownloadFileByNameCompleted(Me, New DownloadFileByNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' FileData is base64-encoded into the request because of its SoapElement attribute, so the
        ''' body grows by about a third: 3,000 raw bytes become 4,000 base64 characters.
        ''' ContentType, FolderID and Overwrite follow the data in that order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://bridge.dalrorex.net/ws/UploadFile", RequestNamespace:="http://bridge.dalrorex.net/ws", ResponseNamespace:="http://bridge.dalrorex.net/ws")>  _
        Public Sub UploadFile(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal FileName As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="base64Binary")> ByVal FileData() As Byte, ByVal ContentType As String, ByVal FolderID As Integer, ByVal Overwrite As Boolean)
            Me.Invoke("UploadFile", New Object() {AccountID, Profile, Password, FileName, FileData, ContentType, FolderID, Overwrite})
        End Sub
        
        ''' <summary>
        ''' The Async overloads leave out the SoapElement attribute. The encoding still follows the
        ''' blocking method's parameter, which the base looks up by the operation name.
        ''' </summary>
        Public Overloads Sub UploadFileAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal FileName As String, ByVal FileData() As Byte, ByVal ContentType As String, ByVal FolderID As Integer, ByVal Overwrite As Boolean)
            Me.UploadFileAsync(AccountID, Profile, Password, FileName, FileData, ContentType, FolderID, Overwrite, Nothing)
        End Sub
        
        Public Overloads Sub UploadFileAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal FileName As String, ByVal FileData() As Byte, ByVal ContentType As String, ByVal FolderID As Integer, ByVal Overwrite As Boolean, ByVal userState As Object)
            If (Me.UploadFileOperationCompleted Is Nothing) Then
                Me.UploadFileOperationCompleted = AddressOf Me.OnUploadFileOperationCompleted
            End If
            ' FileData is referenced, not serialized here, so the array should not be changed
            ' until the upload completes.
            Me.InvokeAsync("UploadFile", New Object() {AccountID, Profile, Password, FileName, FileData, ContentType, FolderID, Overwrite}, Me.UploadFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnUploadFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises UploadFileCompleted without a result value.
                RaiseEvent UploadFileCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal select taking the same first eight arguments as SelectDataRaw, without
        ''' the two delimiters. Its reply items are Row elements in the RPC namespace rather than
        ''' literalTypes, and each becomes a DalrorexBridgeTableRow.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://bridge.dalrorex.net/ws/SelectData", RequestNamespace:="http://bridge.dalrorex.net/ws/literalTypes", ResponseNamespace:="http://bridge.dalrorex.net/ws/literalTypes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SelectData(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal FieldList As String, ByVal Criteria As String, ByVal OrderBy As String) As <System.Xml.Serialization.XmlArrayItemAttribute("Row", [Namespace]:="http://bridge.dalrorex.net/ws", IsNullable:=false)> DalrorexBridgeTableRow()
            Dim results() As Object = Me.Invoke("SelectData", New Object() {AccountID, Profile, Password, ObjectName, IsView, FieldList, Criteria, OrderBy})
            ' The cast only narrows element 0, which XmlSerializer has already built as a row
            ' array.
            Return CType(results(0),DalrorexBridgeTableRow())
        End Function
        
        ''' <summary>
        ''' Shortcut passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub SelectDataAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal FieldList As String, ByVal Criteria As String, ByVal OrderBy As String)
            Me.SelectDataAsync(AccountID, Profile, Password, ObjectName, IsView, FieldList, Criteria, OrderBy, Nothing)
        End Sub
        
        Public Overloads Sub SelectDataAsync(ByVal AccountID As String, ByVal Profile As String, ByVal Password As String, ByVal ObjectName As String, ByVal IsView As Boolean, ByVal FieldList As String, ByVal Criteria As String, ByVal OrderBy As String, ByVal userState As Object)
            If (Me.SelectDataOperationCompleted Is Nothing) Then
                Me.SelectDataOperationCompleted = AddressOf Me.OnSelectDataOperationCompleted
            End If
            ' Eight values in the blocking call's order.
            Me.InvokeAsync("SelectData", New Object() {AccountID, Profile, Password, ObjectName, IsView, FieldList, Criteria, OrderBy}, Me.SelectDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnSelectDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.SelectDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises SelectDataCompleted with args holding the typed rows.
                RaiseEvent SelectDataCompleted(Me, New SelectDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base method only to expose it on this type. It cancels the pending
        ''' asynchronous call started with the same userState, and that call's Completed event then
        ''' reports Cancelled. Calls started through the overloads without userState all share
        ''' Nothing as their state.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL counts as a local endpoint: the host must be localhost in any
        ''' letter case and the port must be 1024 or above. A localhost URL on port 8080 returns
        ''' True, while the same host on port 80 or any other host returns False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing URL returns False before any parsing, so the Url setter can test a base
            ' URL that holds no value.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws UriFormatException for text that is not an absolute URI.
            ' In the Url setter the new value is parsed only when the first two conditions already
            ' hold, because AndAlso short-circuits.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Uri.Port fills in the scheme's default port when none is written, 80 for HTTP and
            ' 443 for HTTPS, so only an explicit port of 1024 or more passes. The host comparison
            ' is ordinal and ignores case, so LOCALHOST matches but a numeric loopback address
            ' does not.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
