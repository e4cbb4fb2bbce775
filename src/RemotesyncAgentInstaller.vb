Imports System.ComponentModel
Imports System.Configuration.Install

<RunInstaller(True)> Public Class RemotesyncAgentInstaller
    Inherits System.Configuration.Install.Installer

#Region "Component Designer generated code"

    Private components As System.ComponentModel.IContainer

    'Required by the Component Designer
    'Do not modify the following code
    'You can modify it using the Component Designer.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As [Boolean])
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub


    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.	
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        '
        'RemoteSyncAgentInstaller
        '
    End Sub

#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Public Overrides Sub Install(ByVal stateSaver As System.Collections.IDictionary)
        MyBase.Install(stateSaver)
    End Sub


    Public Overrides Sub Commit(ByVal savedState As System.Collections.IDictionary)
        ' Registry errors are swallowed so the base Commit below always runs.
        Try
            ' The older edition's entries are removed for each host that has one.
            Dim oldAccessKey As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Office\Access\AddIns\DalrorexBridgeAgent.Access")
            If oldAccessKey IsNot Nothing Then
                oldAccessKey.Close()
                Try
                    ' Each delete has its own Try, so a failure on one host's key still lets the
                    ' other be removed.
                    My.Computer.Registry.LocalMachine.DeleteSubKeyTree("Software\Microsoft\Office\Access\AddIns\DalrorexBridgeAgent.Access")
                Catch ex As Exception

                End Try
            End If
            Try
                My.Computer.Registry.LocalMachine.DeleteSubKeyTree("Software\Microsoft\Office\Excel\AddIns\DalrorexBridgeAgent.Excel")
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
        MyBase.Commit(savedState)
    End Sub


    Public Overrides Sub Uninstall(ByVal savedState As System.Collections.IDictionary)
        MyBase.Uninstall(savedState)

        Try
            ' DeleteSubKeyTree throws when the key is absent, so each host is tried separately and
            ' Excel is still cleaned when Access has no entry.
            My.Computer.Registry.LocalMachine.DeleteSubKeyTree("Software\Microsoft\Office\Access\AddIns\RemoteSyncAgent.Connect")
        Catch ex As Exception

        End Try


        Try
            My.Computer.Registry.LocalMachine.DeleteSubKeyTree("Software\Microsoft\Office\Excel\AddIns\RemoteSyncAgent.Connect")
        Catch ex As Exception

        End Try


    End Sub
End Class
