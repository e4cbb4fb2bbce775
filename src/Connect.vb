Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core
Imports Extensibility
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms


#Region "Read me for Add-in installation and setup information."
' When run, the Add-in wizard prepared the registry for the Add-in.
' At a later time, if the Add-in becomes unavailable for reasons such as:
'   1) You have moved this project to a computer other than which is was originally created on.
'   2) You chose 'Yes' when presented with a message asking if you wish to remove the Add-in.
'   3) Registry corruption.
' you will need to re-register the Add-in by building the RemoteSyncAgentSetup project, 
' right click the project in the Solution Explorer, then choose install.
#End Region

<Guid("63AB9063-6F29-4E39-BAA4-8B3C59D67070"), ProgId("RemoteSyncAgent.Connect")> _
Partial Public Class Connect
    Implements IDTExtensibility2
    Implements IRibbonExtensibility

#Region "Constructor"

    ''' <summary>
    ''' COM creates the add-in through this public parameterless constructor, so it must remain.
    ''' </summary>
    Public Sub New()

    End Sub

#End Region

    ''' <summary>
    ''' These are held as fields so their Handles clauses stay attached. A command bar button object
    ''' that is no longer referenced stops raising Click.
    ''' </summary>
    Public WithEvents LogoutButton As CommandBarButton
    Public WithEvents HelpButton As CommandBarButton
    Public WithEvents CheckUpdatesButton As CommandBarButton
    Public WithEvents AboutButton As CommandBarButton
    Public WithEvents GetButton As CommandBarButton
    Public WithEvents GetButton2 As CommandBarButton
    Public WithEvents SyncButton As CommandBarButton
    Public WithEvents SettingsButton As CommandBarButton

#Region "Implementation of IDTExtensibility2"

    Dim addInInstance As Object

    ''' <summary>
    ''' Office passes its Application object here. The host is told apart by its Name, then the
    ''' menu is added and the auto-refresh timer is started for that host.
    ''' </summary>
    Public Sub OnConnection(ByVal application As Object, ByVal connectMode As Extensibility.ext_ConnectMode, ByVal addInInst As Object, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnConnection
        addInInstance = addInInst
        General.LoadCredentials()
        If InStr(application.Name, "Access") <> 0 Then
            General.AccessApp = application
            General.mApplicationType = General.SupportedOfficeApplicationsEnum.Access
            General.bAccessConnected = True
            AddMenu(application.CommandBars("Menu Bar"))
            General.tAccessTimer = StartTimer(AddressOf SyncAccess)
        ElseIf InStr(application.Name, "Excel") <> 0 Then
            General.ExcelApp = application
            General.mApplicationType = General.SupportedOfficeApplicationsEnum.Excel
            General.bExcelConnected = True
            AddMenu(application.CommandBars("Worksheet Menu Bar"))
            AddHandler CType(application, Excel.Application).WorkbookActivate, AddressOf OnWorkbookActivate
            General.tExcelTimer = StartTimer(AddressOf SyncExcel)
        End If
    End Sub

    Public Sub OnStartupComplete(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnStartupComplete
    End Sub

    ''' <summary>
    ''' Adds the temporary "&amp;Dalrorex Bridge" popup to the menu bar, and the extra Get button to
    ''' the popup with control id 30101. AccessAutoExit and ExcelAutoExit remove exactly these.
    ''' </summary>
    Private Sub AddMenu(ByVal menuBar As Object)
        Dim menuPopup As CommandBarPopup = menuBar.Controls.Add(MsoControlType.msoControlPopup, , , , True)
        menuPopup.Caption = "&Dalrorex Bridge"
        GetButton = AddButton(menuPopup, "Get data")
        SyncButton = AddButton(menuPopup, "Refresh data")
        SettingsButton = AddButton(menuPopup, "Settings")
        LogoutButton = AddButton(menuPopup, "Log out")
        HelpButton = AddButton(menuPopup, "Help")
        CheckUpdatesButton = AddButton(menuPopup, "Check for updates")
        AboutButton = AddButton(menuPopup, "About")
        GetButton2 = AddButton(menuBar.FindControl(, 30101, , , True), "Get Dalrorex Bridge data")
    End Sub

    Private Function AddButton(ByVal menuPopup As CommandBarPopup, ByVal caption As String) As CommandBarButton
        AddButton = menuPopup.Controls.Add(MsoControlType.msoControlButton, , , , True)
        AddButton.Caption = caption
    End Function

    ''' <summary>
    ''' The refresh intervals are in minutes, so the timer ticks once a minute.
    ''' </summary>
    Private Function StartTimer(ByVal tick As EventHandler) As Windows.Forms.Timer
        StartTimer = New Windows.Forms.Timer
        StartTimer.Interval = 60000
        AddHandler StartTimer.Tick, tick
        StartTimer.Start()
    End Function

    Public Sub OnBeginShutdown(ByRef custom As Array) Implements IDTExtensibility2.OnBeginShutdown
        Finish()
    End Sub

    Public Sub OnAddInsUpdate(ByRef custom As Array) Implements IDTExtensibility2.OnAddInsUpdate
    End Sub

    Public Sub OnDisconnection(ByVal RemoveMode As Extensibility.ext_DisconnectMode, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnDisconnection
        Finish()
    End Sub

    ''' <summary>
    ''' Runs from both OnBeginShutdown and OnDisconnection, so it can run twice. The second run does
    ''' nothing: the menu removal checks the connected flag, which is already False, and the timer
    ''' is already Nothing.
    ''' </summary>
    Private Sub Finish()
        If General.mApplicationType = General.SupportedOfficeApplicationsEnum.Access Then
            ' The menu is removed before the connected flag is cleared, because AccessAutoExit
            ' only acts while bAccessConnected is still True.
            AccessAutoExit() 'remove Dalrorex Bridge menu
            ' Clearing this also stops a running SyncAccess pass at its next table, because that
            ' loop re-checks the flag after DoEvents.
            General.bAccessConnected = False

            If Not General.tAccessTimer Is Nothing Then
                General.tAccessTimer.Stop()
                General.tAccessTimer.Dispose()
                General.tAccessTimer = Nothing
            End If
        ElseIf General.mApplicationType = General.SupportedOfficeApplicationsEnum.Excel Then
            ' The menu is removed before bExcelConnected is cleared. Clearing the flag also ends a
            ' running SyncExcel pass at its next worksheet.
            ExcelAutoExit() 'remove Dalrorex Bridge menu
            General.bExcelConnected = False

            If Not General.tExcelTimer Is Nothing Then
                General.tExcelTimer.Stop()
                General.tExcelTimer.Dispose()
                General.tExcelTimer = Nothing
            End If
        End If
    End Sub

    Private Sub AccessAutoExit()
        'called by Access Connect.Finish
        If General.bAccessConnected Then
            On Error Resume Next 'don't show any error alerts during Exit
            Dim commandBarPopup As CommandBarPopup
            General.AccessApp.CommandBars("Menu Bar").Controls("&Dalrorex Bridge").Delete()
            ' Searches recursively for the popup with control id 30101. If the popup is not found,
            ' the delete below fails and the error is ignored by Resume Next.
            commandBarPopup = General.AccessApp.CommandBars("Menu bar").FindControl(, 30101, , , True)
            commandBarPopup.Controls("Get Dalrorex Bridge data").Delete()
            System.GC.Collect()
        End If
    End Sub

    Private Sub ExcelAutoExit()
        'called by Excel Connect.Finish
        On Error Resume Next 'don't show any error alerts during Exit

        ' Resume Next was set before this check, so a missing menu or popup never raises an error
        ' during exit.
        If General.bExcelConnected Then
            Dim commandBarPopup As CommandBarPopup
            General.ExcelApp.CommandBars("Worksheet Menu Bar").Controls("&Dalrorex Bridge").Delete()
            commandBarPopup = General.ExcelApp.CommandBars("Worksheet Menu bar").FindControl(, 30101, , , True)
            commandBarPopup.Controls("Get Dalrorex Bridge data").Delete()
        End If

    End Sub

    Private Sub GetButton_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles GetButton.Click
        If General.mApplicationType = General.SupportedOfficeApplicationsEnum.Access Then
            AccessCode.AccessGetData()
        ElseIf General.mApplicationType = General.SupportedOfficeApplicationsEnum.Excel Then
            On Error Resume Next
            General.ExcelApp.DisplayAlerts = False
            ' Errors are ignored only while DisplayAlerts is set. Normal error handling is
            ' restored for ExcelGetData, so its failures are not swallowed.
            On Error GoTo 0
            ExcelCode.ExcelGetData()
            On Error Resume Next
            General.ExcelApp.DisplayAlerts = True
        End If
    End Sub

    Private Sub GetButton2_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles GetButton2.Click
        If General.mApplicationType = General.SupportedOfficeApplicationsEnum.Access Then
            AccessCode.AccessGetData()
        ElseIf General.mApplicationType = General.SupportedOfficeApplicationsEnum.Excel Then
            On Error Resume Next
            General.ExcelApp.DisplayAlerts = False
            On Error GoTo 0
            ExcelCode.ExcelGetData()
            On Error Resume Next
            General.ExcelApp.DisplayAlerts = True
        End If
    End Sub

    Private Sub HelpButton_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles HelpButton.Click
        If General.mApplicationType = General.SupportedOfficeApplicationsEnum.Access Then
            AccessCode.AccessShowHelp()
        ElseIf General.mApplicationType = General.SupportedOfficeApplicationsEnum.Excel Then
            ExcelCode.ExcelShowHelp()
        End If
    End Sub

    Private Sub AboutButton_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles AboutButton.Click
        If General.mApplicationType = General.SupportedOfficeApplicationsEnum.Access Then
            AccessCode.AccessShowAbout()
        ElseIf General.mApplicationType = General.SupportedOfficeApplicationsEnum.Excel Then
            On Error Resume Next
            General.ExcelApp.DisplayAlerts = False
            On Error GoTo 0
            ExcelCode.ExcelShowAbout()
            On Error Resume Next
            General.ExcelApp.DisplayAlerts = True
        End If
    End Sub

    Private Sub SyncButton_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles SyncButton.Click
        If General.mApplicationType = General.SupportedOfficeApplicationsEnum.Access Then
            AccessCode.AccessSyncData()
        ElseIf General.mApplicationType = General.SupportedOfficeApplicationsEnum.Excel Then
            On Error Resume Next
            General.ExcelApp.DisplayAlerts = False
            On Error GoTo 0
            ExcelCode.ExcelSyncData()
            On Error Resume Next
            General.ExcelApp.DisplayAlerts = True
        End If
    End Sub

    Private Sub SettingsButton_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles SettingsButton.Click
        General.ShowSettings()
    End Sub

    Private Sub CheckUpdatesButton_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles CheckUpdatesButton.Click
        If General.mApplicationType = General.SupportedOfficeApplicationsEnum.Access Then
            AccessCode.AccessCheckUpdates()
        ElseIf General.mApplicationType = General.SupportedOfficeApplicationsEnum.Excel Then
            ExcelCode.ExcelCheckUpdates()
        End If
    End Sub

    Private Sub LogoutButton_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles LogoutButton.Click
        If General.mApplicationType = General.SupportedOfficeApplicationsEnum.Access Then
            General.MakeLogout(True)
        ElseIf General.mApplicationType = General.SupportedOfficeApplicationsEnum.Excel Then
            General.MakeLogout(False)
        End If
    End Sub


    Sub SyncAccess(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Guards against re-entry. DoEvents inside the loop can let another timer tick in, and
        ' that tick must return at once rather than start a second pass.
        If General.bAccessSyncNowRunning Or Not General.bAccessConnected Then Exit Sub
        Dim tableDef As Object
        General.bAccessSyncNowRunning = True
        ' CurrentDb gives a separate Database object on each call. This one is released when the
        ' pass ends.
        Dim db As Object = General.AccessApp.CurrentDb
        On Error Resume Next 'needed for tables without columns - system info

        Dim iInterval As Integer

        For t As Integer = 0 To db.TableDefs.Count - 1
            tableDef = db.TableDefs(t)
            ' Keeps the host responsive during a long pass. Finish or logout can run here, which
            ' is why the connection is checked again straight after.
            System.Windows.Forms.Application.DoEvents()
            If General.bAccessConnected = False Then
                ' Releases both COM references before leaving, so an interrupted pass holds
                ' nothing.
                General.bAccessSyncNowRunning = False : Runtime.InteropServices.Marshal.ReleaseComObject(tableDef) : tableDef = Nothing : Runtime.InteropServices.Marshal.ReleaseComObject(db) : db = Nothing : Exit Sub
            Else
                ' Hidden tables are passed over without any property checks, but they are still
                ' released at LoopContinue.
                If (tableDef.Attributes And AccessCode.dbHiddenObject) = AccessCode.dbHiddenObject Then
                Else
                    'skip system tables
                    If (tableDef.Attributes And DAO.TableDefAttributeEnum.dbSystemObject) = DAO.TableDefAttributeEnum.dbSystemObject Then GoTo LoopContinue
                    'check if remote sync enabled
                    Dim vResult As Object = AccessCode.GetProperty(tableDef.Name, "cbRemoteSync")
                    If IsNothing(vResult) OrElse Not CBool(vResult) Then GoTo LoopContinue
                    vResult = AccessCode.GetProperty(tableDef.Name, "cbAutoRefresh")
                    If IsNothing(vResult) OrElse Not CBool(vResult) Then GoTo LoopContinue
                    vResult = AccessCode.GetProperty(tableDef.Name, "cbAutoRefreshInterval")
                    If IsNothing(vResult) OrElse Not IsNumeric(vResult) Then GoTo LoopContinue 'has interval settings
                    iInterval = CInt(vResult)
                    ' Allowed range is 1 to 3600 minutes. Values outside it disable auto refresh
                    ' for the table. CInt rounds a fractional setting to the nearest even integer
                    ' at .5, so 15.5 becomes 16.
                    If iInterval < 1 Or iInterval > 3600 Then GoTo LoopContinue 'timer update should be between 1 and 3600 minutes
                    vResult = AccessCode.GetProperty(tableDef.Name, "cbRefreshLast")
                    ' A table with no valid cbRefreshLast date is never auto-refreshed. It needs a
                    ' first refresh that writes this property before the timer will pick it up.
                    If IsNothing(vResult) OrElse Not IsDate(vResult) Then GoTo LoopContinue 'last refresh date
                    Dim lastRefreshed As Date = CDate(vResult)
                    ' Strict comparison, so a table is refreshed once Now reaches the due time.
                    ' Example: with an interval of 30 and a last refresh at 09:40, the table is
                    ' skipped until 10:10.
                    If DateAdd(DateInterval.Minute, iInterval, lastRefreshed) > Now Then GoTo LoopContinue 'interval not expired
                    ' A False result ends the whole pass, and the remaining tables wait for the
                    ' next tick. The running flag is cleared so that tick can start.
                    If Not AccessCode.AccessSyncExistingTable(tableDef.Name, True) Then General.bAccessSyncNowRunning = False : Runtime.InteropServices.Marshal.ReleaseComObject(tableDef) : tableDef = Nothing : Runtime.InteropServices.Marshal.ReleaseComObject(db) : db = Nothing : Exit Sub
                End If
            End If
LoopContinue:
            ' Each TableDef is released as soon as it has been checked, so the loop never keeps
            ' more than one alive.
            Runtime.InteropServices.Marshal.ReleaseComObject(tableDef)
            tableDef = Nothing
        Next
        General.bAccessSyncNowRunning = False
        Runtime.InteropServices.Marshal.ReleaseComObject(db) : db = Nothing
    End Sub

    Sub SyncExcel(ByVal sender As Object, ByVal e As System.EventArgs)
        If General.bExcelSyncNowRunning Or Not General.bExcelConnected Then Exit Sub
        General.bExcelSyncNowRunning = True
        On Error Resume Next 'needed for tables without columns - system info
        Dim oWB As Excel.Workbook, oWS As Excel.Worksheet
        Dim iInterval As Integer
        For Each oWB In General.ExcelApp.Workbooks
            For Each oWS In oWB.Worksheets
                If General.bExcelConnected = False Then General.bExcelSyncNowRunning = False : Exit Sub
                ' Settings are looked up by workbook name and sheet name. Every sheet of every
                ' open workbook is checked on each tick.
                Dim vResult As Object = ExcelCode.GetExcelProperty(oWB.Name, oWS.Name, "cbRemoteSync")
                If IsNothing(vResult) Then GoTo LoopContinue
                If Not CBool(vResult) Then GoTo LoopContinue
                vResult = ExcelCode.GetExcelProperty(oWB.Name, oWS.Name, "cbAutoRefresh")
                If IsNothing(vResult) Then GoTo LoopContinue
                If Not CBool(vResult) Then GoTo LoopContinue
                vResult = ExcelCode.GetExcelProperty(oWB.Name, oWS.Name, "cbAutoRefreshInterval")
                If IsNothing(vResult) OrElse Not IsNumeric(vResult) Then GoTo LoopContinue 'has interval settings
                iInterval = CInt(vResult)
                If iInterval < 1 Or iInterval > 3600 Then GoTo LoopContinue 'timer update should be between 1 and 3600 minutes
                vResult = ExcelCode.GetExcelProperty(oWB.Name, oWS.Name, "cbRefreshLast")
                If IsNothing(vResult) OrElse Not IsDate(vResult) Then GoTo LoopContinue 'last refresh date
                Dim lastRefreshed As Date = CDate(vResult)
                ' Unlike the Access pass, this uses >=, so a sheet is refreshed only once Now is
                ' strictly past the due time. Example: with an interval of 15 and a last refresh
                ' at 10:00, the refresh happens only after 10:15.
                If DateAdd(DateInterval.Minute, iInterval, lastRefreshed) >= Now Then GoTo LoopContinue 'interval not expired
                ' A False result ends the whole pass across all workbooks. The remaining sheets
                ' wait for the next tick.
                If Not ExcelCode.ExcelSyncExistingTable(oWB.Name, oWS.Name, True) Then General.bExcelSyncNowRunning = False : Runtime.InteropServices.Marshal.ReleaseComObject(oWS) : oWS = Nothing : Runtime.InteropServices.Marshal.ReleaseComObject(oWB) : oWB = Nothing : Exit Sub
LoopContinue:
                ' Sheet and workbook wrappers are released on each iteration, so the host does not
                ' keep references to books that are later closed.
                Runtime.InteropServices.Marshal.ReleaseComObject(oWS)
                oWS = Nothing
            Next
            Runtime.InteropServices.Marshal.ReleaseComObject(oWB)
            oWB = Nothing
        Next
        General.bExcelSyncNowRunning = False
    End Sub

#End Region

#Region "Implementation of IRibbonExtensibility"

    Protected ribbon As IRibbonUI

    ''' <summary>
    ''' Ribbon callbacks are bound by name from customui.xml. Renaming these Public methods or
    ''' changing their signatures breaks the matching ribbon controls.
    ''' </summary>
    Public Sub GetDataClick(ByVal button As Microsoft.Office.Core.IRibbonControl)
        If General.mApplicationType = General.SupportedOfficeApplicationsEnum.Access Then
            AccessCode.AccessGetData()
        ElseIf General.mApplicationType = General.SupportedOfficeApplicationsEnum.Excel Then
            On Error Resume Next
            General.ExcelApp.DisplayAlerts = False
            On Error GoTo 0
            ExcelCode.ExcelGetData()
            On Error Resume Next
            General.ExcelApp.DisplayAlerts = True
        End If
    End Sub

    Public Sub RefreshDataClick(ByVal button As Microsoft.Office.Core.IRibbonControl)

        If General.mApplicationType = General.SupportedOfficeApplicationsEnum.Access Then
            AccessCode.AccessSyncData()
        ElseIf General.mApplicationType = General.SupportedOfficeApplicationsEnum.Excel Then
            On Error Resume Next
            General.ExcelApp.DisplayAlerts = False
            On Error GoTo 0
            ExcelCode.ExcelSyncData()
            On Error Resume Next
            General.ExcelApp.DisplayAlerts = True
        End If
    End Sub

    Public Sub LogoutClick(ByVal button As Microsoft.Office.Core.IRibbonControl)
        If General.mApplicationType = General.SupportedOfficeApplicationsEnum.Access Then
            General.MakeLogout(True)
        ElseIf General.mApplicationType = General.SupportedOfficeApplicationsEnum.Excel Then
            General.MakeLogout(False)
        End If
    End Sub

    Public Sub HelpClick(ByVal button As Microsoft.Office.Core.IRibbonControl)
        If General.mApplicationType = General.SupportedOfficeApplicationsEnum.Access Then
            AccessCode.AccessShowHelp()
        ElseIf General.mApplicationType = General.SupportedOfficeApplicationsEnum.Excel Then
            ExcelCode.ExcelShowHelp()
        End If
    End Sub

    Public Sub CheckUpdatesClick(ByVal button As Microsoft.Office.Core.IRibbonControl)
        If General.mApplicationType = General.SupportedOfficeApplicationsEnum.Access Then
            AccessCode.AccessCheckUpdates()
        ElseIf General.mApplicationType = General.SupportedOfficeApplicationsEnum.Excel Then
            ExcelCode.ExcelCheckUpdates()
        End If
    End Sub

    Public Sub AboutClick(ByVal button As Microsoft.Office.Core.IRibbonControl)
        If General.mApplicationType = General.SupportedOfficeApplicationsEnum.Access Then
            AccessCode.AccessShowAbout()
        ElseIf General.mApplicationType = General.SupportedOfficeApplicationsEnum.Excel Then
            On Error Resume Next
            General.ExcelApp.DisplayAlerts = False
            On Error GoTo 0
            ExcelCode.ExcelShowAbout()
            On Error Resume Next
            General.ExcelApp.DisplayAlerts = True
        End If
    End Sub

    ''' <summary>
    ''' Occurs when an open book is activated
    ''' </summary>
    ''' <param name="wb">The Excel workbook being activated</param>
    ''' <remarks></remarks>
    Sub OnWorkbookActivate(ByVal wb As Excel.Workbook)
        ' Makes Office query the ribbon callbacks again. OnLoad must have stored the ribbon first.
        ribbon.Invalidate()
    End Sub

    ''' <summary>
    ''' Office passes the ribbon object once, when the custom UI loads. It is kept here for
    ''' Invalidate.
    ''' </summary>
    Sub OnLoad(ByVal r As IRibbonUI)
        ribbon = r
    End Sub

    Public Function GetCustomUI(ByVal ribbonID As String) As String Implements IRibbonExtensibility.GetCustomUI
        ' The same XML is returned for every ribbonID, so Access and Excel share one ribbon
        ' definition. Nothing is returned if the resource name does not match.
        Return GetResourceText("Dalrorex.RemoteSyncAgent.customui.xml")
    End Function


    ''' <summary>
    ''' Return Embedded Text Resource
    ''' </summary>
    ''' <param name="resourceName">File name with namespace. E.g., My_Addin.Ribbon.xml</param>
    ''' <returns>embedded text resource file as string</returns>
    ''' <remarks>The Visual Studio default namespace for an add-in project is the project name. For example, for a project named My_Addin,
    ''' the default namespace is "My_Addin". To avoid hard-coding, you could write:
    ''' string nmsp = MethodInfo.GetCurrentMethod().DeclaringType.Namespace;</remarks>
    Private Shared Function GetResourceText(ByVal resourceName As String) As String
        Dim asm As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()
        Dim resourceNames() As String = asm.GetManifestResourceNames()
        Dim i As Int32 = 0
        Do While i < resourceNames.Length
            ' Manifest names are compared case-insensitively. The first match wins, and Nothing is
            ' returned when there is no match.
            If String.Compare(resourceName, resourceNames(i), StringComparison.OrdinalIgnoreCase) = 0 Then
                Using resourceReader As IO.StreamReader = New IO.StreamReader(asm.GetManifestResourceStream(resourceNames(i)))
                    If resourceReader IsNot Nothing Then
                        Return resourceReader.ReadToEnd()
                    End If
                End Using
            End If
            i = i + 1
        Loop
        'Resource not found
        Return Nothing
    End Function

#End Region

#Region "Ribbon XML loaded from manifest"

    Public Function IsCustomTabVisible(ByVal rTab As Microsoft.Office.Core.IRibbonControl) As Boolean
        ' The custom tab is always shown. This callback only exists so the XML can refer to it.
        Return True
    End Function

#End Region


    'removes manifest/dll binding issue
    <System.Security.SuppressUnmanagedCodeSecurity()> _
    Friend Class EnableThemingInScope : Implements IDisposable

        ' The cookie, or null if the application of the activation context failed.
        Private cookie As UIntPtr

        ' The ACTCTX activation context that enables theming.
        Private Shared enableThemingActivationContext As ACTCTX

        ' The handle to the ACTCTX activation context that enables theming.
        Private Shared hActCtx As IntPtr

        ''' <summary>
        ''' Constructs an instance of the EnableThemingInScope class and, if Visual
        ''' Styles are enabled, applies the activation context.
        ''' </summary>
        ''' <param name="enable">Controls whether visual styles are enabled.</param>
        Public Sub New(ByVal [enable] As Boolean)
            ' A zero cookie means nothing was activated, so Dispose has nothing to undo.
            cookie = UIntPtr.Zero
            If [enable] AndAlso Windows.Forms.OSFeature.Feature.IsPresent(Windows.Forms.OSFeature.Themes) Then
                If EnsureActivateContextCreated() Then
                    ' The cookie is reset on failure so that Dispose never deactivates a context
                    ' this instance did not activate.
                    If Not ActivateActCtx(hActCtx, cookie) Then
                        ' Be sure cookie always holds a legitimate cookie.
                        cookie = UIntPtr.Zero
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Destroys and instance of the EnableThemingInScope object and, if
        ''' the object successfully applied the enabling activation context,
        ''' removes it.
        ''' </summary>
        Protected Overrides Sub Finalize()
            Try
                Dispose(False)
            Finally
                MyBase.Finalize()
            End Try
        End Sub

        <DllImport("Kernel32.dll", EntryPoint:="CreateActCtx")> _
        Private Shared Function CreateActCtx(ByRef actctx As ACTCTX) As IntPtr
        End Function

        <DllImport("Kernel32.dll", EntryPoint:="ActivateActCtx")> _
        Private Shared Function ActivateActCtx(ByVal hActCtx As IntPtr, ByRef lpCookie As UIntPtr) As Boolean
        End Function

        <DllImport("Kernel32.dll", EntryPoint:="DeactivateActCtx")> _
        Private Shared Function DeactivateActCtx(ByVal dwFlags As UInt32, ByVal lpCookie As UIntPtr) As Boolean
        End Function

        Private Const ACTCTX_FLAG_ASSEMBLY_DIRECTORY_VALID As Integer = &H4

        ''' <summary>
        ''' Field order and types must match the Win32 ACTCTX layout, because the structure is
        ''' passed by reference to CreateActCtx.
        ''' </summary>
        Private Structure ACTCTX
            Public cbSize As Int32
            Public dwFlags As UInt32
            Public lpSource As String
            Public wProcessorArchitecture As UInt16
            Public wLangId As UInt16
            Public lpAssemblyDirectory As String
            Public lpResourceName As String
            Public lpApplicationName As String
        End Structure

        ' Ensures that the activation context is successfully created. Returns
        ' a value that indicates whether the activation context is created.
        Private Function EnsureActivateContextCreated() As Boolean
            ' The lock makes the one-time context creation safe across threads. A failed creation
            ' is retried on later calls, because the success flag stays False.
            SyncLock GetType(EnableThemingInScope)
                'START SECURITY ALERT
                'Warning: This check is based on the assumption that applications
                'and DLLs in the same directory are trustworthy. If you think that
                'you extension is going to run in a partially trusted environment,
                'performing this check could cause a Full Trust demand, which
                'would make your extension very hard to use!

                If Not contextCreationSucceeded Then
                    ' Find the location of the XPThemes.manifest file, which is
                    ' located in the same directory as the mscorlib assembly.
                    Dim systemAssemblyLocation As String = Nothing
                    Dim permission As New System.Security.Permissions.FileIOPermission(System.Security.Permissions.PermissionState.None)
                    permission.AllFiles = System.Security.Permissions.FileIOPermissionAccess.PathDiscovery
                    ' The assert covers only the Location lookup. RevertAssert in Finally ensures
                    ' it does not outlast the lookup, even if the lookup throws.
                    permission.Assert()
                    Try
                        ' Find the location of the assembly manifest.
                        systemAssemblyLocation = GetType([Object]).Assembly.Location
                    Finally
                        System.Security.CodeAccessPermission.RevertAssert()
                    End Try
                    ' Change the extension of this file to be XPThemes.manifest.
                    Dim manifestLocation As String = Nothing
                    Dim assemblyDirectory As String = Nothing
                    If systemAssemblyLocation IsNot Nothing Then
                        assemblyDirectory = System.IO.Path.GetDirectoryName(systemAssemblyLocation)
                        manifestLocation = System.IO.Path.Combine(assemblyDirectory, "XPThemes.manifest")
                    End If
                    If manifestLocation IsNot Nothing AndAlso assemblyDirectory IsNot Nothing Then
                        enableThemingActivationContext = New ACTCTX()
                        ' cbSize must be the marshalled size of the structure, or CreateActCtx
                        ' rejects it.
                        enableThemingActivationContext.cbSize = Marshal.SizeOf(GetType(ACTCTX))
                        enableThemingActivationContext.lpSource = manifestLocation
                        enableThemingActivationContext.lpAssemblyDirectory = assemblyDirectory
                        ' This flag makes Windows use lpAssemblyDirectory when resolving
                        ' assemblies named in the manifest.
                        enableThemingActivationContext.dwFlags = ACTCTX_FLAG_ASSEMBLY_DIRECTORY_VALID
                        ' Note this will fail gracefully on systems that don't
                        ' have ComCtl32.dll version 6 installed.
                        hActCtx = CreateActCtx(enableThemingActivationContext)
                        ' CreateActCtx returns INVALID_HANDLE_VALUE, which is -1, on failure.
                        contextCreationSucceeded = (hActCtx <> New IntPtr(-1))
                    End If
                    'END SECURITY ALERT
                End If
                Return contextCreationSucceeded
            End SyncLock
        End Function

        Private Shared contextCreationSucceeded As Boolean = False

        Private Sub IDisposable_Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub

        ''' <summary>
        ''' Deactivates the Activation Context that was successfully activated
        ''' in the constructor of this EnableThemingInScope object.
        ''' </summary>
        Private Sub Dispose(ByVal disposing As Boolean)
            ' The cookie is cleared after a successful deactivation, so repeated Dispose calls, or
            ' a later Finalize, do nothing. Activations stack per thread, so nested scopes must be
            ' disposed in reverse order.
            If cookie <> UIntPtr.Zero Then
                If DeactivateActCtx(0, cookie) Then
                    ' deactivation succeeded...
                    cookie = UIntPtr.Zero
                End If
            End If
        End Sub

    End Class

End Class
