Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols

Namespace WSRSA
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="RemoteSyncHelperSoap", [Namespace]:="http://www.dalrorex.com/rsa/")>  _
    Public Class RemoteSyncHelper
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each OperationCompleted field holds the callback for one operation. It starts as Nothing
        ''' and is filled on the first Async call, so every later call passes the same delegate to
        ''' InvokeAsync.
        ''' </summary>
        Private CheckUpdateOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for CheckUpdate2, filled the same way.
        ''' </summary>
        Private CheckUpdate2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetAccountWSDL, filled the same way.
        ''' </summary>
        Private GetAccountWSDLOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether UseDefaultCredentials counts as chosen by a caller. While it is False,
        ''' moving Url from a localhost address on port 1024 or higher to any other address turns
        ''' default credentials off. Once it is True, the Url setter leaves the credentials alone.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor runs first, so the shadowed setters below can write MyBase.Url
            ' and MyBase.UseDefaultCredentials.
            MyBase.New
            ' This goes through the shadowed Url setter. MyBase.Url is still Nothing at this
            ' point, so the reset there never fires.
            Me.Url = "http://www.dalrorex.com/rsa/rsa.asmx?wsdl"
            ' The default host is not localhost, so the Else branch runs and later Url changes
            ' keep whatever credentials are set.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' The shadowed setter below sets useDefaultCredentialsSetExplicitly to True, so
                ' the next line must run after it to mark this default as not chosen by a caller.
                ' Swapping the two lines leaves the flag True.
                Me.UseDefaultCredentials = true
                ' Resetting the flag makes this default credential choice one that a later Url
                ' change may undo.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' The flag is set directly, so UseDefaultCredentials keeps the base class value.
                ' Later Url changes then never alter it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base Url, so assignments through this class run the credential check
        ''' first. Code that holds the object as SoapHttpClientProtocol reaches the base setter and
        ''' skips that check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Reads the base value directly; no check is needed on read.
                Return MyBase.Url
            End Get
            Set
                ' Example: with the flag False and MyBase.Url on localhost port 8080, assigning an
                ' address on port 80 of another host makes all three tests True, so default
                ' credentials are switched off before the new Url is stored. Moving from
                ' localhost:8080 to localhost:9090 leaves them on, as does any move that starts
                ' from localhost on port 80, because ports below 1024 do not count as local.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes MyBase directly so the flag stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new address is stored only after the check, since the check must compare
                ' against the old address still held in MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows here too, so only assignments made through this class set the flag.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' Reads the base value, which the Url setter may have changed without touching the
                ' flag.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The base value is written before the flag is set. If this line threw, the flag
                ' would stay unchanged.
                MyBase.UseDefaultCredentials = value
                ' Any assignment counts as explicit, even one that repeats the current value.
                ' After that the Url setter never resets the credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event CheckUpdateCompleted As CheckUpdateCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckUpdate2Completed As CheckUpdate2CompletedEventHandler
        
        '''<remarks/>
        Public Event GetAccountWSDLCompleted As GetAccountWSDLCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://www.dalrorex.com/rsa/CheckUpdate", RequestNamespace:="http://www.dalrorex.com/rsa/", ResponseNamespace:="http://www.dalrorex.com/rsa/")>  _
        Public Function CheckUpdate(ByVal AppVersionMajor As Integer, ByVal AppVersionMinor As Integer) As String
            ' Invoke returns the reply parts; element 0 is the return value, and Nothing stays
            ' Nothing.
            Dim results() As Object = Me.Invoke("CheckUpdate", New Object() {AppVersionMajor, AppVersionMinor})
            ' This is a direct cast, so a first reply part that is not a String throws
            ' InvalidCastException here.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckUpdateAsync(ByVal AppVersionMajor As Integer, ByVal AppVersionMinor As Integer)
            ' Delegates to the three-argument overload with Nothing as userState.
            Me.CheckUpdateAsync(AppVersionMajor, AppVersionMinor, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckUpdateAsync(ByVal AppVersionMajor As Integer, ByVal AppVersionMinor As Integer, ByVal userState As Object)
            ' The callback delegate is created once and reused by every later call.
            If (Me.CheckUpdateOperationCompleted Is Nothing) Then
                ' AddressOf binds the callback to this instance, so completions are raised as
                ' events of the same proxy that started the call.
                Me.CheckUpdateOperationCompleted = AddressOf Me.OnCheckUpdateOperationCompleted
            End If
            ' A non-Nothing userState must be unique among pending calls; it is the key
            ' CancelAsync uses.
            Me.InvokeAsync("CheckUpdate", New Object() {AppVersionMajor, AppVersionMinor}, Me.CheckUpdateOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' InvokeAsync calls this with its InvokeCompletedEventArgs passed as Object.
        ''' </summary>
        Private Sub OnCheckUpdateOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the result and any error of the call are dropped.
            If (Not (Me.CheckUpdateCompletedEvent) Is Nothing) Then
                ' The cast holds because this callback is only ever handed to InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the typed args. Their
                ' Result property then checks Error and Cancelled before reading element 0.
                RaiseEvent CheckUpdateCompleted(Me, New CheckUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://www.dalrorex.com/rsa/CheckUpdate2", RequestNamespace:="http://www.dalrorex.com/rsa/", ResponseNamespace:="http://www.dalrorex.com/rsa/")>  _
        Public Function CheckUpdate2(ByVal AppVersionMajor As Integer, ByVal AppVersionMinor As Integer) As String
            ' The name passed to Invoke selects the Function whose SoapRpcMethod attribute
            ' describes the message, so it must match that Function's name exactly. CheckUpdate2
            ' takes the same arguments as CheckUpdate but is sent under its own SOAP action.
            Dim results() As Object = Me.Invoke("CheckUpdate2", New Object() {AppVersionMajor, AppVersionMinor})
            ' Nothing in the reply comes back as Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckUpdate2Async(ByVal AppVersionMajor As Integer, ByVal AppVersionMinor As Integer)
            ' Delegates with Nothing as userState.
            Me.CheckUpdate2Async(AppVersionMajor, AppVersionMinor, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckUpdate2Async(ByVal AppVersionMajor As Integer, ByVal AppVersionMinor As Integer, ByVal userState As Object)
            ' The callback is created on the first call only.
            If (Me.CheckUpdate2OperationCompleted Is Nothing) Then
                ' Binds the completion to this proxy instance.
                Me.CheckUpdate2OperationCompleted = AddressOf Me.OnCheckUpdate2OperationCompleted
            End If
            ' The argument array order must match the Function's parameter order, because the
            ' parts are written in that order.
            Me.InvokeAsync("CheckUpdate2", New Object() {AppVersionMajor, AppVersionMinor}, Me.CheckUpdate2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when a CheckUpdate2 call finishes, successfully or not.
        ''' </summary>
        Private Sub OnCheckUpdate2OperationCompleted(ByVal arg As Object)
            ' CheckUpdate2CompletedEvent is the backing field Visual Basic creates for the Event
            ' declaration; Nothing means no handler is attached.
            If (Not (Me.CheckUpdate2CompletedEvent) Is Nothing) Then
                ' Same cast as in the other completion callbacks.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the error and cancel state along with the reply.
                RaiseEvent CheckUpdate2Completed(Me, New CheckUpdate2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://www.dalrorex.com/rsa/GetAccountWSDL", RequestNamespace:="http://www.dalrorex.com/rsa/", ResponseNamespace:="http://www.dalrorex.com/rsa/")>  _
        Public Function GetAccountWSDL(ByVal AccountName As String) As String
            ' AccountName goes into the request as given, including Nothing; no check is made
            ' here.
            Dim results() As Object = Me.Invoke("GetAccountWSDL", New Object() {AccountName})
            ' Returns the reply text unchanged.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAccountWSDLAsync(ByVal AccountName As String)
            ' Delegates with Nothing as userState.
            Me.GetAccountWSDLAsync(AccountName, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAccountWSDLAsync(ByVal AccountName As String, ByVal userState As Object)
            ' The callback is created on the first call only.
            If (Me.GetAccountWSDLOperationCompleted Is Nothing) Then
                ' Binds the completion to this instance.
                Me.GetAccountWSDLOperationCompleted = AddressOf Me.OnGetAccountWSDLOperationCompleted
            End If
            ' Starts the call and returns at once; the reply arrives through
            ' OnGetAccountWSDLOperationCompleted.
            Me.InvokeAsync("GetAccountWSDL", New Object() {AccountName}, Me.GetAccountWSDLOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when a GetAccountWSDL call finishes.
        ''' </summary>
        Private Sub OnGetAccountWSDLOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the reply is dropped.
            If (Not (Me.GetAccountWSDLCompletedEvent) Is Nothing) Then
                ' Recovers the untyped completion data.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps it in the typed args that expose Result as a String.
                RaiseEvent GetAccountWSDLCompleted(Me, New GetAccountWSDLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels only the pending call started with the same userState.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and String.Empty count as not local and skip the Uri parse.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' The Url setter's reset depends on this False for an unset old address.
                Return false
            End If
            ' The Uri constructor throws UriFormatException for a relative or malformed URL, so a
            ' bad Url assignment fails here.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' A URL with no explicit port takes the scheme default, 80 for http, so such an
            ' address never counts as local.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' Only this branch reports a local address.
                Return true
            End If
            ' Every other host or port gives False.
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub CheckUpdateCompletedEventHandler(ByVal sender As Object, ByVal e As CheckUpdateCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckUpdateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply parts handed over from InvokeCompletedEventArgs.Results.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Called only by OnCheckUpdateOperationCompleted in this file.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps error, cancel flag and userState.
            MyBase.New(exception, cancelled, userState)
            ' Stored without a copy.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws, wrapped, when the call failed, and throws when it was cancelled.
                Me.RaiseExceptionIfNecessary
                ' Nothing passes through as Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub CheckUpdate2CompletedEventHandler(ByVal sender As Object, ByVal e As CheckUpdate2CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckUpdate2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply parts of CheckUpdate2.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Called only by OnCheckUpdate2OperationCompleted in this file.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Stores the state that RaiseExceptionIfNecessary checks.
            MyBase.New(exception, cancelled, userState)
            ' Stored as given.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Result is readable only for a completed call.
                Me.RaiseExceptionIfNecessary
                ' Direct cast of element 0 to String.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub GetAccountWSDLCompletedEventHandler(ByVal sender As Object, ByVal e As GetAccountWSDLCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAccountWSDLCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply parts of GetAccountWSDL.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Called only by OnGetAccountWSDLOperationCompleted in this file.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the completion state.
            MyBase.New(exception, cancelled, userState)
            ' Stored without a copy.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws for a failed or cancelled call before any text is read.
                Me.RaiseExceptionIfNecessary
                ' The text is returned unchanged; it is not parsed here.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
