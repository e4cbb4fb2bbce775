Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSDalrorexBridgeAPI
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://bridge.dalrorex.net/ws/literalTypes")>  _
    Public Class DalrorexBridgeTable
        
        ''' <summary>
        ''' The column list of a table design. XmlArrayItem writes each entry as a Column element
        ''' inside a Table wrapper.
        ''' </summary>
        Private tableField() As DalrorexBridgeTableColumn
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("Column", IsNullable:=false)>  _
        Public Property Table() As DalrorexBridgeTableColumn()
            Get
                ' Returns the stored array itself, so changing an element changes this design.
                Return Me.tableField
            End Get
            Set
                ' The setter keeps the caller's array itself, not a copy, so later edits the
                ' caller makes to that array change this design and what the serializer writes.
                ' Assigning Nothing leaves the Table element out of the XML. An empty array writes
                ' the Table wrapper with no Column elements inside.
                Me.tableField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://bridge.dalrorex.net/ws/literalTypes")>  _
    Public Class DalrorexBridgeTableColumn
        
        ''' <summary>
        ''' Name has no IsNullable setting, unlike Description. Nothing therefore leaves the Name
        ''' element out of the XML, and a column read without that element keeps Nothing here.
        ''' </summary>
        Private nameField As String
        
        ''' <summary>
        ''' Type and Unique are value types, so a column read without these elements keeps the type
        ''' defaults, for example False for Unique.
        ''' </summary>
        Private typeField As DalrorexBridgeColumnType
        
        ''' <summary>
        ''' Unique travels as an xsd boolean element, so the reply must hold true, false, 1 or 0.
        ''' Any other text makes deserialization fail.
        ''' </summary>
        Private uniqueField As Boolean
        
        ''' <summary>
        ''' IsNullable true sends Nothing as an element marked xsi:nil instead of leaving it out. A
        ''' reader can therefore tell a missing description from an empty one.
        ''' </summary>
        Private descriptionField As String
        
        '''<remarks/>
        Public Property Name() As String
            Get
                ' No trimming or check is made here. An empty or Nothing name reaches callers
                ' exactly as read, and nothing in this class makes names unique across the Column
                ' array.
                Return Me.nameField
            End Get
            Set
                ' The setter accepts any string, including Nothing. A bad column name is not
                ' caught on this side of the call.
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Type() As DalrorexBridgeColumnType
            Get
                ' The XML carries the lowercase text from each member's XmlEnum attribute, not the
                ' member name: DateTime goes out as date/time and YesNo as yes/no. A reply holding
                ' a text that matches none of the ten members makes deserialization fail instead
                ' of falling back to a default.
                Return Me.typeField
            End Get
            Set
                ' Visual Basic lets any Integer be stored in an enum, so an undeclared number
                ' compiles here. The serializer cannot write such a value, and the request fails
                ' while it is being built.
                Me.typeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Unique() As Boolean
            Get
                ' A reply without a Unique element and one with an explicit false both give False.
                ' This property cannot tell the two apart.
                Return Me.uniqueField
            End Get
            Set
                ' Setting False still writes a Unique element, because this value type has no
                ' matching Specified member that could suppress it.
                Me.uniqueField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Description() As String
            Get
                ' A missing element and one marked nil both read back as Nothing. An empty element
                ' reads back as an empty string, so only that case differs here.
                Return Me.descriptionField
            End Get
            Set
                ' Whether an empty string or Nothing is assigned, a Description element is
                ' written; only its content or its nil marker differs.
                Me.descriptionField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://bridge.dalrorex.net/ws")>  _
    Public Class DalrorexBridgeTableRow
        
        ''' <summary>
        ''' Columns differ per table, so XmlAnyElement keeps every child element of a row
        ''' unconverted. Callers must read each value by element name and convert it to the column
        ''' type themselves. This type sits in the service namespace rather than literalTypes, and
        ''' the serializer matches rows on it.
        ''' </summary>
        Private anyField() As System.Xml.XmlElement
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAnyElementAttribute()>  _
        Public Property Any() As System.Xml.XmlElement()
            Get
                ' Elements come back in the order of the row's child elements. Callers should
                ' check for Nothing before looping, and then read each value from the element's
                ' text.
                Return Me.anyField
            End Get
            Set
                ' On writing, each XmlElement is copied to the output as is, with its own name and
                ' namespace. The caller alone therefore decides which elements a row carries.
                Me.anyField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://bridge.dalrorex.net/ws/literalTypes")>  _
    Public Class DalrorexBridgeDataPage
        
        ''' <summary>
        ''' DalrorexBridgeDataPage repeats Name, Type and Privilege from DalrorexBridgeObject but
        ''' shares no base type with it. Code handling both must read the fields from each class
        ''' separately.
        ''' </summary>
        Private nameField As String
        
        ''' <summary>
        ''' ObjectType declares Table first and View second. A data page read without a Type element
        ''' therefore reports Table.
        ''' </summary>
        Private typeField As ObjectType
        
        ''' <summary>
        ''' XmlElement without an array wrapper writes one Privilege element per entry directly
        ''' inside the data page, in array order.
        ''' </summary>
        Private privilegeField() As PrivilegeEnumType
        
        ''' <summary>
        ''' AppKey is stored as text only; nothing in this class looks anything up with it.
        ''' GetDataPageAppKeyCompletedEventArgs.Result also returns a plain String.
        ''' </summary>
        Private appKeyField As String
        
        ''' <summary>
        ''' Folder is taken from the reply as a plain string. No path format or separator is applied
        ''' or checked here.
        ''' </summary>
        Private folderField As String
        
        ''' <summary>
        ''' AppType and Deployment are value types, so when the element is absent they keep their
        ''' default values rather than Nothing.
        ''' </summary>
        Private appTypeField As DataPageAppTypes
        
        ''' <summary>
        ''' DataPageDeploymentStatus declares NotDeployed before Deployed. A page read without a
        ''' Deployment element therefore reports NotDeployed.
        ''' </summary>
        Private deploymentField As DataPageDeploymentStatus
        
        '''<remarks/>
        Public Property Name() As String
            Get
                ' Getters on this class return the stored values unchanged, so a Nothing Name
                ' reaches callers as Nothing.
                Return Me.nameField
            End Get
            Set
                ' Strings are immutable, so storing the reference cannot be undone by a later
                ' change to the caller's variable.
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Type() As ObjectType
            Get
                ' This is the same ObjectType enum that DalrorexBridgeObject uses, so a value can
                ' be copied from one class to the other directly.
                Return Me.typeField
            End Get
            Set
                ' A value other than Table or View can be assigned but cannot be serialized.
                Me.typeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Privilege")>  _
        Public Property Privilege() As PrivilegeEnumType()
            Get
                ' With no Privilege elements in the reply, this can read back as Nothing rather
                ' than an empty array, so callers should handle both. The member written [Select]
                ' is bracketed only because Select is a Visual Basic keyword; its XML text is
                ' still Select.
                Return Me.privilegeField
            End Get
            Set
                ' The stored array is the caller's own. Writing emits one element per entry,
                ' duplicates included; nothing here removes a repeated privilege or sorts the
                ' list.
                Me.privilegeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AppKey() As String
            Get
                ' Returned as read, with no check for Nothing or empty text.
                Return Me.appKeyField
            End Get
            Set
                ' No format or length is imposed on the key on this side.
                Me.appKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Folder() As String
            Get
                ' Returned exactly as read from the reply.
                Return Me.folderField
            End Get
            Set
                ' Any string, including Nothing, is accepted. Nothing leaves the Folder element
                ' out of the written XML.
                Me.folderField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AppType() As DataPageAppTypes
            Get
                ' DataPageAppTypes declares only DataPage, so any reply that deserializes at all
                ' gives DataPage here, whether or not the element is present.
                Return Me.appTypeField
            End Get
            Set
                ' Assigning a number other than the single declared member compiles, but
                ' serialization of this page then fails.
                Me.appTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Deployment() As DataPageDeploymentStatus
            Get
                ' Only NotDeployed and Deployed are declared; a reply holding any other text fails
                ' to deserialize.
                Return Me.deploymentField
            End Get
            Set
                ' The setter only stores the value. Changing it here sends nothing to the service
                ' by itself.
                Me.deploymentField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://bridge.dalrorex.net/ws/literalTypes")>  _
    Public Class DalrorexBridgeObject
        
        ''' <summary>
        ''' DalrorexBridgeObject carries only Name, Type and Privilege.
        ''' ListObjectsCompletedEventArgs.Result returns an array of it.
        ''' </summary>
        Private nameField As String
        
        ''' <summary>
        ''' Type tells a Table entry from a View entry, the only two ObjectType members. Table is
        ''' the value an absent element leaves.
        ''' </summary>
        Private typeField As ObjectType
        
        ''' <summary>
        ''' Same unwrapped Privilege layout as on DalrorexBridgeDataPage, with one element per
        ''' entry.
        ''' </summary>
        Private privilegeField() As PrivilegeEnumType
        
        '''<remarks/>
        Public Property Name() As String
            Get
                ' Returned as read, with no check for Nothing.
                Return Me.nameField
            End Get
            Set
                ' The name is stored as given, with no check.
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Type() As ObjectType
            Get
                ' Reads Table when the reply omitted the Type element, because Table is the enum's
                ' first member.
                Return Me.typeField
            End Get
            Set
                ' The setter only stores the value; no request is sent from here.
                Me.typeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Privilege")>  _
        Public Property Privilege() As PrivilegeEnumType()
            Get
                ' The array itself is returned, not a copy, so edits a caller makes to it change
                ' this object.
                Return Me.privilegeField
            End Get
            Set
                ' Duplicates and order are kept exactly as assigned when this object is written
                ' out.
                Me.privilegeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SelectDataRawCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply parts of the call; element 0 is the return value. When the call failed
        ''' or was cancelled, this array cannot be relied on, so Result checks state before reading
        ''' it.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend restricts construction to this assembly, where the completion callbacks build it
        ''' from InvokeCompletedEventArgs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base constructor stores exception, cancelled and userState. That stored state
            ' backs Error, Cancelled and UserState, and it decides what RaiseExceptionIfNecessary
            ' throws.
            MyBase.New(exception, cancelled, userState)
            ' Result reads only element 0 of this array, so any further reply parts are ignored.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String()
            Get
                ' RaiseExceptionIfNecessary runs before results is touched. It throws
                ' TargetInvocationException wrapping the error when the call failed, and
                ' InvalidOperationException when it was cancelled. Handlers should check Error and
                ' Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' A reply carrying no value gives Nothing here, not an empty array.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SelectDataXMLCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply parts for the XML variant of SelectData.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built with the reply parts, error, cancel flag and userState of one finished call.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stores the reply array without copying it; Result reads it only after the error and
            ' cancel check.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' The XML reply is returned as one String and is not parsed into an XmlDocument
                ' here. Parsing it is left to the caller.
                Me.RaiseExceptionIfNecessary
                ' A Nothing string passes through unchanged, so callers must check for it before
                ' using the text.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class InsertDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the integer that InsertData returned, boxed as Object.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Takes the same four values as every other args class here, so one completion callback
        ''' pattern fits all of them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stores the reply array; Result reads it only after the error and cancel check.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Once this returns without throwing, Error is Nothing and Cancelled is False.
                ' Element 0 is therefore read only for a call that completed.
                Me.RaiseExceptionIfNecessary
                ' CType turns Nothing into 0, so a missing value looks the same as a real zero.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class UpdateDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply parts of an UpdateData call.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, like the other args constructors, so code outside this assembly receives these
        ''' args only from the completed event.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Error, Cancelled and UserState come from the base class values set here.
            MyBase.New(exception, cancelled, userState)
            ' The array is kept without a copy, since no other code holds it after the callback.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' If the call failed, the TargetInvocationException thrown here wraps the service
                ' error, and its InnerException carries the detail.
                Me.RaiseExceptionIfNecessary
                ' As with InsertData, a missing value comes back as 0 instead of an error.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class DeleteDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply parts of a DeleteData call.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same four inputs as the other completed args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The error and cancel state passed here is what Result checks before reading results.
            MyBase.New(exception, cancelled, userState)
            ' Stored as given; Result reads only element 0.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Reading Result on a cancelled call throws InvalidOperationException. Checking
                ' Cancelled first avoids that.
                Me.RaiseExceptionIfNecessary
                ' As with InsertData and UpdateData, a missing value comes back as 0 instead of an
                ' error.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetTableDesignRawCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply parts of GetTableDesignRaw.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built once per finished call from InvokeCompletedEventArgs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps userState, so handlers can match this completion to the call
            ' that started it.
            MyBase.New(exception, cancelled, userState)
            ' Stored without copying.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String()
            Get
                ' A reply with no elements can give Nothing or an empty array, depending on the
                ' XML. Callers should handle both before looping.
                Me.RaiseExceptionIfNecessary
                ' The raw variant returns the design as plain strings. GetTableDesign returns the
                ' typed DalrorexBridgeTable.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetTableDesignCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the DalrorexBridgeTable the serializer built from the reply.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same construction as the other completed args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the error so that RaiseExceptionIfNecessary can rethrow it
            ' wrapped.
            MyBase.New(exception, cancelled, userState)
            ' Stores the reply array; Result reads element 0 only after the error and cancel
            ' check.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DalrorexBridgeTable
            Get
                ' A failed call throws here before the cast, so a handler never receives a
                ' half-read table.
                Me.RaiseExceptionIfNecessary
                ' Returns the object the serializer built, so changes made by one handler are seen
                ' by any other reader of these args.
                Return CType(Me.results(0),DalrorexBridgeTable)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ListObjectsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply parts of ListObjects.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built from the values InvokeCompletedEventArgs carries.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Cancelled set here makes Result throw instead of reading results.
            MyBase.New(exception, cancelled, userState)
            ' Stored as given.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DalrorexBridgeObject()
            Get
                ' Each element is a separate DalrorexBridgeObject. Its Privilege array may be
                ' Nothing when the reply listed no privileges.
                Me.RaiseExceptionIfNecessary
                ' The array keeps the order of the reply elements; none is sorted or removed here.
                Return CType(Me.results(0),DalrorexBridgeObject())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ProximitySearchByCoordinatesRawCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply parts of the raw coordinate search.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor shape as the other args classes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Error, Cancelled and UserState are served from the base values set here.
            MyBase.New(exception, cancelled, userState)
            ' Kept without a copy.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String()
            Get
                ' The error and cancel check runs first, so a failed search never reaches the
                ' cast.
                Me.RaiseExceptionIfNecessary
                ' The raw variant of the coordinate search returns a string array, while the typed
                ' one returns a single string.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ProximitySearchByCoordinatesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply parts of the typed coordinate search.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend keeps construction inside this assembly.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The stored error is rethrown, wrapped, by RaiseExceptionIfNecessary.
            MyBase.New(exception, cancelled, userState)
            ' Result reads only element 0 of this array.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws when the search failed or was cancelled, so Result is only safe to read
                ' after checking Error and Cancelled.
                Me.RaiseExceptionIfNecessary
                ' This is a direct cast; a first reply part of another type would throw
                ' InvalidCastException here, while Nothing passes through as Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ProximitySearchByReferenceRawCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply parts of the raw reference search.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built from one finished call's values.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class stores the cancel flag, which Result checks.
            MyBase.New(exception, cancelled, userState)
            ' Stored as given.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String()
            Get
                ' Nothing passes through the cast unchanged, so callers should check for it before
                ' looping.
                Me.RaiseExceptionIfNecessary
                ' Same split as the coordinate search: the raw variant returns a string array, the
                ' other a single string.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ProximitySearchByReferenceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply parts of the typed reference search.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same inputs as the other completed args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Keeps userState, so several searches started with different states can be told
            ' apart.
            MyBase.New(exception, cancelled, userState)
            ' Element 0 is the only part read.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Rethrows a failed call's error, wrapped, before any result is read.
                Me.RaiseExceptionIfNecessary
                ' The String is returned as the reply carried it; it is not parsed here.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetDataPageAppKeyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply parts of GetDataPageAppKey.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built by the completion callback from InvokeCompletedEventArgs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Error and cancel state are stored in the base class for the check in Result.
            MyBase.New(exception, cancelled, userState)
            ' Stored without copying.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws for a failed or cancelled call, so the key is returned only from a
                ' completed one.
                Me.RaiseExceptionIfNecessary
                ' A Nothing string passes through; it is not replaced by an empty one.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetDataPageDeploymentStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the status as a boxed Byte.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor as the other args classes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The stored error makes Result throw instead of returning a default byte.
            MyBase.New(exception, cancelled, userState)
            ' Stored as given.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Byte
            Get
                ' The Byte comes back unchanged; this class does not map it to
                ' DataPageDeploymentStatus.
                Me.RaiseExceptionIfNecessary
                ' The reply is a single unsigned byte from 0 to 255. Nothing converts to 0.
                Return CType(Me.results(0),Byte)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetDataPageDeploymentCodeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply parts of GetDataPageDeploymentCode.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built once for each finished call.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base state set here backs Error, Cancelled and UserState.
            MyBase.New(exception, cancelled, userState)
            ' Result reads only element 0.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws for a failed or cancelled call before the cast.
                Me.RaiseExceptionIfNecessary
                ' Nothing passes through as Nothing; the code text is not checked here.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ListDataPagesRawCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply parts of ListDataPagesRaw.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same inputs as the other completed args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The stored cancel flag makes Result throw for a cancelled listing.
            MyBase.New(exception, cancelled, userState)
            ' Kept without a copy.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String()
            Get
                ' Both a failed and a cancelled call throw here, before the array is read.
                Me.RaiseExceptionIfNecessary
                ' The raw listing returns strings. ListDataPages returns typed
                ' DalrorexBridgeDataPage entries.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ListDataPagesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the typed page array built by the serializer.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend constructor, as on the other args classes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Stores the error that RaiseExceptionIfNecessary rethrows.
            MyBase.New(exception, cancelled, userState)
            ' Stored as given.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DalrorexBridgeDataPage()
            Get
                ' Throws before the cast for a failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                ' Each entry carries Name, Type, Privilege, AppKey, Folder, AppType and Deployment
                ' exactly as the serializer read them.
                Return CType(Me.results(0),DalrorexBridgeDataPage())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CreateDataPageCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply parts of CreateDataPage.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built by the completion callback of this call.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' userState stored here identifies which CreateDataPage call finished.
            MyBase.New(exception, cancelled, userState)
            ' Result reads only element 0.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' The page is not re-read here; the String is whatever the service returned, and
                ' it is reached only after the error check passes.
                Me.RaiseExceptionIfNecessary
                ' A Nothing string passes through; no check is made here.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ListFilesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply parts of ListFiles.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor shape as the others.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Error and cancel state kept for the check in Result.
            MyBase.New(exception, cancelled, userState)
            ' Stored without a copy.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A failed listing throws here before any text is returned.
                Me.RaiseExceptionIfNecessary
                ' The file listing comes back as one string and is not split here.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class DownloadFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the decoded file bytes.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built once per finished download.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The stored error is rethrown, wrapped, when Result is read.
            MyBase.New(exception, cancelled, userState)
            ' The array is not copied, so reading Result twice gives the same array both times.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Byte()
            Get
                ' Throws for a failed or cancelled download before the bytes are returned.
                Me.RaiseExceptionIfNecessary
                ' The file content travels base64-encoded in the XML and arrives as a single
                ' array, so the whole file is held in memory at once.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class DownloadFileByNameCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply parts of DownloadFileByName.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same inputs as DownloadFileCompletedEventArgs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base state backs Error, Cancelled and UserState.
            MyBase.New(exception, cancelled, userState)
            ' Stored as given.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Byte()
            Get
                ' Both download variants check the error before returning bytes, so a failed call
                ' never yields a partial array here.
                Me.RaiseExceptionIfNecessary
                ' As with DownloadFile, the whole file arrives as one base64-decoded array held in
                ' memory.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SelectDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the rows of a SelectData reply.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend constructor, as on every args class in this namespace.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The stored cancel flag makes Result throw for a cancelled select.
            MyBase.New(exception, cancelled, userState)
            ' Kept without a copy.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DalrorexBridgeTableRow()
            Get
                ' Throws for a failed or cancelled select. Rows are returned only for a completed
                ' call.
                Me.RaiseExceptionIfNecessary
                ' Each row keeps its fields as raw XmlElement nodes in Any; see
                ' DalrorexBridgeTableRow for how to read them.
                Return CType(Me.results(0),DalrorexBridgeTableRow())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://bridge.dalrorex.net/ws/literalTypes")>  _
    Public Enum ObjectType
        
        '''<remarks/>
        Table
        
        '''<remarks/>
        View
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://bridge.dalrorex.net/ws/literalTypes")>  _
    Public Enum PrivilegeEnumType
        
        '''<remarks/>
        [Select]
        
        '''<remarks/>
        Insert
        
        '''<remarks/>
        Update
        
        '''<remarks/>
        Delete
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://bridge.dalrorex.net/ws/literalTypes")>  _
    Public Enum DalrorexBridgeColumnType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("autonumber")>  _
        AutoNumber
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("integer")>  _
        [Integer]
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("number")>  _
        Number
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("currency")>  _
        Currency
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("date/time")>  _
        DateTime
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("timestamp")>  _
        Timestamp
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("yes/no")>  _
        YesNo
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("shorttext")>  _
        ShortText
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("text")>  _
        Text
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("password")>  _
        Password
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://bridge.dalrorex.net/ws/literalTypes")>  _
    Public Enum DataPageAppTypes
        
        '''<remarks/>
        DataPage
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://bridge.dalrorex.net/ws/literalTypes")>  _
    Public Enum DataPageDeploymentStatus
        
        '''<remarks/>
        NotDeployed
        
        '''<remarks/>
        Deployed
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub SelectDataRawCompletedEventHandler(ByVal sender As Object, ByVal e As SelectDataRawCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub SelectDataXMLCompletedEventHandler(ByVal sender As Object, ByVal e As SelectDataXMLCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub InsertDataCompletedEventHandler(ByVal sender As Object, ByVal e As InsertDataCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub UpdateDataCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateDataCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub DeleteDataCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteDataCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub CreateEmptyTableCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub AddTableFieldCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub DropTableFieldCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub AlterTableFieldCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub GetTableDesignRawCompletedEventHandler(ByVal sender As Object, ByVal e As GetTableDesignRawCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub GetTableDesignCompletedEventHandler(ByVal sender As Object, ByVal e As GetTableDesignCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub CreateTableCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub ListObjectsCompletedEventHandler(ByVal sender As Object, ByVal e As ListObjectsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub ProximitySearchByCoordinatesRawCompletedEventHandler(ByVal sender As Object, ByVal e As ProximitySearchByCoordinatesRawCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub ProximitySearchByCoordinatesCompletedEventHandler(ByVal sender As Object, ByVal e As ProximitySearchByCoordinatesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub ProximitySearchByReferenceRawCompletedEventHandler(ByVal sender As Object, ByVal e As ProximitySearchByReferenceRawCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub ProximitySearchByReferenceCompletedEventHandler(ByVal sender As Object, ByVal e As ProximitySearchByReferenceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub GetDataPageAppKeyCompletedEventHandler(ByVal sender As Object, ByVal e As GetDataPageAppKeyCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub GetDataPageDeploymentStatusCompletedEventHandler(ByVal sender As Object, ByVal e As GetDataPageDeploymentStatusCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub GetDataPageDeploymentCodeCompletedEventHandler(ByVal sender As Object, ByVal e As GetDataPageDeploymentCodeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub DeployDataPageCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub UndeployDataPageCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub ListDataPagesRawCompletedEventHandler(ByVal sender As Object, ByVal e As ListDataPagesRawCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub ListDataPagesCompletedEventHandler(ByVal sender As Object, ByVal e As ListDataPagesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub CreateDataPageCompletedEventHandler(ByVal sender As Object, ByVal e As CreateDataPageCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub CreateViewCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub ListFilesCompletedEventHandler(ByVal sender As Object, ByVal e As ListFilesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub DeleteFileCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub DownloadFileCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadFileCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub DownloadFileByNameCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadFileByNameCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub UploadFileCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub SelectDataCompletedEventHandler(ByVal sender As Object, ByVal e As SelectDataCompletedEventArgs)
    
End Namespace
