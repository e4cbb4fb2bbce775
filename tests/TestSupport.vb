Imports Extensibility

' The add-in keeps its state in shared modules, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The add-in loaded into the stand-in Excel as the host loads it, with the helper and bridge
''' stand-in on a free port serving a copy of its data file; all of it is unloaded and stopped at
''' the end.
''' </summary>
Public Class ExcelSession
    Implements IDisposable

    Public ReadOnly Excel As New ExcelApplication()
    Public ReadOnly AddIn As New Connect()
    Public ReadOnly DataFile As String = IO.Path.GetTempFileName()
    Public ReadOnly Server As BridgeServer.Server
    Private custom As Array = New Object() {}

    Public Sub New()
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data.xml"), DataFile, True)
        Server = New BridgeServer.Server(FreePort(), DataFile)
        Server.Start()
        General.bSettingsWasLoaded = False
        AddIn.OnConnection(Excel, ext_ConnectMode.ext_cm_Startup, Nothing, custom)
        General.strWS_Helper_URL = Server.BaseUrl & "rsa/rsa.asmx?wsdl"
    End Sub

    ''' <summary>Caches a login for the active workbook, as the login form does, so no dialog opens.</summary>
    Public Sub LogIn(Optional ByVal password As String = "secret")
        Dim profile As New General.CachedProfile With {.AccountID = "DEMO", .Profile = "sales", .Password = password, .WSDL = Server.BaseUrl & "ws/api.asmx?wsdl"}
        General.SetCachedProfile(False, profile, "Book1")
    End Sub

    Public ReadOnly Property Sheet(ByVal name As String) As Worksheet
        Get
            Return Excel.ActiveWorkbook.Sheets(name)
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        AddIn.OnBeginShutdown(custom)
        AddIn.OnDisconnection(ext_DisconnectMode.ext_dm_HostShutdown, custom)
        Server.Stop()
        IO.File.Delete(DataFile)
    End Sub

    Public Shared Function FreePort() As Integer
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
    End Function
End Class

Public Module Forms
    ''' <summary>Runs a form's event handler as Windows Forms would, without showing the form.</summary>
    Public Sub Raise(ByVal form As Object, ByVal handler As String)
        form.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, {Nothing, EventArgs.Empty})
    End Sub
End Module

Public Module MessageBoxes
    ''' <summary>Runs the action, closing each message box as soon as it shows, as a user pressing OK would.</summary>
    Public Sub Answering(ByVal action As Action)
        Dim answer As EventHandler = Sub()
                                         For Each open As Windows.Forms.Form In Windows.Forms.Application.OpenForms
                                             If open.GetType().DeclaringType Is GetType(Windows.Forms.MessageBox) Then open.Close() : Exit For
                                         Next
                                     End Sub
        AddHandler Windows.Forms.Application.Idle, answer
        Try
            action()
        Finally
            RemoveHandler Windows.Forms.Application.Idle, answer
        End Try
    End Sub
End Module
