' Stand-in for installutil /u: Mono's installutil calls Install when it is asked to uninstall, so
' this runs Uninstall on each installer of the assembly that is marked RunInstaller(True), as
' installutil /u does.
Imports System.ComponentModel
Imports System.Configuration.Install

Public Module Program
    Public Sub Main(ByVal args() As String)
        For Each type As Type In Reflection.Assembly.LoadFrom(args(0)).GetTypes()
            Dim marked As RunInstallerAttribute = Attribute.GetCustomAttribute(type, GetType(RunInstallerAttribute))
            If marked Is Nothing OrElse Not marked.RunInstaller OrElse Not GetType(Installer).IsAssignableFrom(type) Then Continue For
            Using installer As Installer = Activator.CreateInstance(type)
                installer.Uninstall(New Hashtable())
            End Using
            Console.WriteLine("Uninstalled " & type.FullName)
        Next
    End Sub
End Module
