Imports Microsoft.Win32

''' <summary>Runs the installer as installutil does, against Mono's machine registry, and puts back the entries it found.</summary>
Public Class InstallerTests
    Implements IDisposable

    ''' <summary>
    ''' Office's per-host add-in registry path under the local machine hive: {0} is the host and {1}
    ''' is the add-in's ProgId.
    ''' </summary>
    Private Const AddIns As String = "Software\Microsoft\Office\{0}\AddIns\{1}"
    Private ReadOnly accessEntry As String = String.Format(AddIns, "Access", "RemoteSyncAgent.Connect")
    Private ReadOnly excelEntry As String = String.Format(AddIns, "Excel", "RemoteSyncAgent.Connect")
    ''' <summary>
    ''' Entries under the older edition's ProgIds, which Commit removes for either host.
    ''' </summary>
    Private ReadOnly olderAccessEntry As String = String.Format(AddIns, "Access", "DalrorexBridgeAgent.Access")
    Private ReadOnly olderExcelEntry As String = String.Format(AddIns, "Excel", "DalrorexBridgeAgent.Excel")
    ''' <summary>
    ''' Values of each entry that existed when the test began, keyed by path and then by value name;
    ''' entries that were absent have no key here.
    ''' </summary>
    Private ReadOnly found As New Dictionary(Of String, Dictionary(Of String, Object))

    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test starts with all four entries saved
    ''' and then deleted.
    ''' </summary>
    Public Sub New()
        For Each entry As String In {accessEntry, excelEntry, olderAccessEntry, olderExcelEntry}
            Using key As RegistryKey = Registry.LocalMachine.OpenSubKey(entry)
                If key Is Nothing Then Continue For
                found(entry) = New Dictionary(Of String, Object)
                For Each name As String In key.GetValueNames()
                    found(entry)(name) = key.GetValue(name)
                Next
            End Using
            Registry.LocalMachine.DeleteSubKeyTree(entry, False)
        Next
    End Sub

    ''' <summary>
    ''' Runs after each test: it deletes whatever the test left, then writes back the saved values
    ''' of the entries that had existed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each entry As String In {accessEntry, excelEntry, olderAccessEntry, olderExcelEntry}
            Registry.LocalMachine.DeleteSubKeyTree(entry, False)
            If Not found.ContainsKey(entry) Then Continue For
            Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(entry)
                For Each value As KeyValuePair(Of String, Object) In found(entry)
                    key.SetValue(value.Key, value.Value)
                Next
            End Using
        Next
    End Sub

    Private Shared Sub AddEntries(ByVal ParamArray entries() As String)
        For Each entry As String In entries
            ' Gives the key one value so that Exists can find it.
            Registry.LocalMachine.CreateSubKey(entry).SetValue("LoadBehavior", 3)
        Next
    End Sub

    Private Shared Function Exists(ByVal entry As String) As Boolean
        Using key As RegistryKey = Registry.LocalMachine.OpenSubKey(entry)
            Return key IsNot Nothing
        End Using
    End Function

    <Fact>
    Public Sub UninstallRemovesTheAddInEntriesAndPassesWhenTheyAreGone()
        AddEntries(accessEntry, excelEntry)
        Call New RemotesyncAgentInstaller().Uninstall(New Hashtable())
        Assert.False(Exists(accessEntry) Or Exists(excelEntry))
        ' Runs again with both entries gone and passes only if it does not throw.
        Call New RemotesyncAgentInstaller().Uninstall(New Hashtable())
    End Sub

    <Fact>
    Public Sub CommitRemovesTheOlderEditionsEntriesForEitherHost()
        AddEntries(olderAccessEntry, olderExcelEntry)
        Dim state As New Hashtable()
        Dim installer As New RemotesyncAgentInstaller()
        ' Install then Commit with one shared state table, as installutil does.
        installer.Install(state)
        installer.Commit(state)
        Assert.False(Exists(olderAccessEntry) Or Exists(olderExcelEntry))

        ' A second pass with only the Excel entry, so Commit must cope with the Access entry being
        ' missing.
        AddEntries(olderExcelEntry)
        state = New Hashtable()
        installer.Install(state)
        installer.Commit(state)
        Assert.False(Exists(olderExcelEntry))
    End Sub
End Class
