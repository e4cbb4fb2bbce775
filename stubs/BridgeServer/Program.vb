' Stand-in for the helper and bridge SOAP services: started with a port and a data file, it serves
' both on 127.0.0.1 and points the add-in's helper setting at itself.
Public Module Program
    Public Sub Main(ByVal args() As String)
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8080)
        Dim dataFile As String = If(args.Length > 1, args(1), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data.xml"))
        Dim server As New Server(port, dataFile)
        server.Start()
        ' The add-in reads the helper's address from this setting when it loads.
        SaveSetting("Dalrorex Bridge Remote Sync Agent", "Connect", "HelperURL", server.BaseUrl & "rsa/rsa.asmx?wsdl")
        Console.WriteLine("Serving the helper and the bridge on " & server.BaseUrl & " from " & dataFile)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
