Imports Extensibility
Imports Microsoft.Office.Core

''' <summary>
''' Drives Connect directly, with no host window, and checks what connecting leaves on the host's
''' menu bar and General's shared timers, and that disconnecting takes it away again.
''' </summary>
Public Class ConnectTests
    Private custom As Array = New Object() {}

    ''' <summary>
    ''' Reads each control's Caption in enumeration order, so a whole menu can be compared in one
    ''' Assert.Equal.
    ''' </summary>
    Private Shared Function Captions(ByVal controls As IEnumerable) As String()
        Dim list As New List(Of String)
        For Each control As MenuControl In controls
            list.Add(control.Caption)
        Next
        Return list.ToArray()
    End Function

    <Fact>
    Public Sub LoadingIntoExcelBuildsMenuRibbonAndTimerAndUnloadingRemovesThem()
        Dim excel As New ExcelApplication()
        Dim addIn As New Connect()
        ' General's fields are Shared, so this clears a value an earlier test may have left before
        ' OnConnection runs.
        General.bSettingsWasLoaded = False
        addIn.OnConnection(excel, ext_ConnectMode.ext_cm_Startup, Nothing, custom)
        ' The bar is named in lower case here and in title case in ExcelDataTests, so both tests
        ' rely on a lookup that ignores case.
        Dim menuBar As Object = excel.CommandBars("worksheet menu bar")
        Assert.Equal(New String() {"Get data", "Refresh data", "Settings", "Log out", "Help", "Check for updates", "About"}, Captions(menuBar.Controls("&Dalrorex Bridge").Controls))
        ' Only Id and Recursive are given, so the whole bar is searched for the control with Id
        ' 30101; the same object is checked again after disconnecting.
        Dim dataPopup As Object = menuBar.FindControl(, 30101, , , True)
        Assert.Equal(New String() {"Get Dalrorex Bridge data"}, Captions(dataPopup.Controls))
        Assert.True(General.tExcelTimer.Enabled)

        ' Loads the add-in's ribbon XML and runs its onLoad; every onAction must name a public
        ' method of Connect, since the ribbon calls its callbacks by name.
        Dim ribbon As New Ribbon(addIn, addIn.GetCustomUI("Microsoft.Excel.Workbook"))
        For Each button As String() In ribbon.Buttons()
            Assert.NotNull(GetType(Connect).GetMethod(button(2)))
        Next
        Dim invalidated As Boolean = False
        AddHandler ribbon.Invalidated, Sub() invalidated = True
        excel.Workbooks.Add()
        Assert.True(invalidated)

        addIn.OnBeginShutdown(custom)
        addIn.OnDisconnection(ext_DisconnectMode.ext_dm_HostShutdown, custom)
        ' Once the add-in is disconnected, the Data menu holds only its own item again and the
        ' add-in's timer is Nothing.
        Assert.Equal(New String() {"Import External &Data"}, Captions(menuBar.Controls("&Data").Controls))
        Assert.Equal(0, dataPopup.Controls.Count)
        Assert.Null(General.tExcelTimer)
    End Sub

    <Fact>
    Public Sub LoadingIntoAccessBuildsMenuAndTimerAndUnloadingRemovesThem()
        Dim access As New AccessApplication()
        Dim addIn As New Connect()
        General.bSettingsWasLoaded = False
        addIn.OnConnection(access, ext_ConnectMode.ext_cm_Startup, Nothing, custom)
        Dim menuBar As Object = access.CommandBars("Menu Bar")
        Assert.Equal(7, menuBar.Controls("&Dalrorex Bridge").Controls.Count)
        Dim dataPopup As Object = menuBar.FindControl(, 30101, , , True)
        Assert.Equal(New String() {"Get Dalrorex Bridge data"}, Captions(dataPopup.Controls))
        Assert.True(General.tAccessTimer.Enabled)

        addIn.OnBeginShutdown(custom)
        addIn.OnDisconnection(ext_DisconnectMode.ext_dm_HostShutdown, custom)
        Assert.Equal(1, menuBar.Controls.Count)
        Assert.Equal(0, dataPopup.Controls.Count)
        Assert.Null(General.tAccessTimer)
    End Sub
End Class
