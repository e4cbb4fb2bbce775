' Stand-in for Microsoft Office as the add-in's host program: started as Excel or Access, it
' creates the add-in by its ProgId and plays Office's part around it (see HostWindow).
Public Module Program
    <STAThread>
    Public Sub Main(ByVal args() As String)
        ' Office is a native program, so inside it My.Application.Info describes the add-in. Under a
        ' managed host it describes the host's exe, except in an application domain of its own.
        Dim office As AppDomain = AppDomain.CreateDomain("Office", Nothing, AppDomain.CurrentDomain.SetupInformation)
        office.SetData("role", If(args.Length > 0, args(0), "Excel"))
        office.DoCallBack(AddressOf RunRole)
    End Sub

    Private Sub RunRole()
        ' Office reports what an add-in's window throws and carries on.
        AddHandler Application.ThreadException, Sub(sender, e) Console.Error.WriteLine(e.Exception.ToString())
        Application.Run(New HostWindow(CStr(AppDomain.CurrentDomain.GetData("role"))))
    End Sub
End Module
