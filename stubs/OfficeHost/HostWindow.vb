' Stand-in for the Office window: connects the add-in, shows the menu bar it built and its ribbon
' buttons and calls the add-in back when they are clicked; in the Excel role it shows the active
' workbook's sheets. Closing it disconnects the add-in and prints every sheet to standard output.
Imports Extensibility

Public Class HostWindow
    Inherits Form

    Private ReadOnly role As String
    Private ReadOnly officeApp As Object
    Private ReadOnly excelApp As ExcelApplication
    Private addIn As IDTExtensibility2
    Private ribbon As Ribbon
    Private custom As Array = New Object() {}
    Private ReadOnly menuStrip As New MenuStrip()
    Private ReadOnly ribbonBar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
    Private ReadOnly grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}
    Private ReadOnly sheetTabs As New TabControl With {.Dock = DockStyle.Bottom, .Height = 26}
    Private WithEvents viewTimer As New Timer With {.Interval = 500}
    Private shownRevision As Integer = -1

    Public Sub New(ByVal role As String)
        Me.role = role
        Text = "Microsoft " & role & " (stand-in)"
        Size = New Drawing.Size(800, 500)
        If role = "Access" Then
            officeApp = New AccessApplication()
            Controls.Add(New Label With {.Dock = DockStyle.Fill, .Text = "No database is open.", .TextAlign = Drawing.ContentAlignment.MiddleCenter})
        Else
            excelApp = New ExcelApplication()
            officeApp = excelApp
            Controls.Add(grid)
            Controls.Add(sheetTabs)
            AddHandler sheetTabs.SelectedIndexChanged, AddressOf SheetTabs_SelectedIndexChanged
        End If
        Controls.Add(ribbonBar)
        Controls.Add(menuStrip)
        MainMenuStrip = menuStrip
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        officeApp.Hwnd = CInt(Handle)
        addIn = CreateObject("RemoteSyncAgent.Connect")
        ' Office passes the add-in's COMAddIn object as the third argument of OnConnection, but
        ' this stub passes Nothing.
        addIn.OnConnection(officeApp, ext_ConnectMode.ext_cm_Startup, Nothing, custom)
        ' GetCustomUI gets "Microsoft.Excel" or "Microsoft.Access" here, whereas Office passes
        ' ribbon ids such as "Microsoft.Excel.Workbook" and "Microsoft.Access.Database".
        ribbon = New Ribbon(addIn, CType(addIn, IRibbonExtensibility).GetCustomUI("Microsoft." & role))
        AddHandler ribbon.Invalidated, Sub() ribbonBar.Visible = ribbon.TabVisible
        addIn.OnStartupComplete(custom)
        ShowMenu()
        For Each button As String() In ribbon.Buttons()
            Dim ribbonButton As New System.Windows.Forms.Button With {.Text = button(1), .AutoSize = True}
            Dim id As String = button(0), onAction As String = button(2)
            AddHandler ribbonButton.Click, Sub() Run(Sub() ribbon.Click(id, onAction))
            ribbonBar.Controls.Add(ribbonButton)
        Next
        ribbonBar.Visible = ribbon.TabVisible
        If excelApp IsNot Nothing Then viewTimer.Start()
    End Sub

    ''' <summary>The menu bar as the add-in left it, the host's own Window menu in the Excel role, and Exit.</summary>
    Private Sub ShowMenu()
        menuStrip.Items.Clear()
        For Each control As MenuControl In officeApp.CommandBars(1).Controls
            menuStrip.Items.Add(MenuItemFor(control))
        Next
        If excelApp IsNot Nothing Then
            Dim window As New ToolStripMenuItem("&Window")
            window.DropDownItems.Add("New workbook", Nothing, Sub() excelApp.Workbooks.Add())
            window.DropDownItems.Add("Next workbook", Nothing, Sub() Run(Sub() excelApp.Activate(NextWorkbook())))
            menuStrip.Items.Add(window)
        End If
        menuStrip.Items.Add("E&xit", Nothing, Sub() Close())
    End Sub

    Private Function MenuItemFor(ByVal control As MenuControl) As ToolStripMenuItem
        MenuItemFor = New ToolStripMenuItem(control.Caption)
        If TypeOf control Is MenuPopup Then
            For Each child As MenuControl In DirectCast(control, MenuPopup).Items
                MenuItemFor.DropDownItems.Add(MenuItemFor(child))
            Next
        Else
            AddHandler MenuItemFor.Click, Sub() Run(AddressOf DirectCast(control, MenuButton).Execute)
        End If
    End Function

    Private Function NextWorkbook() As Workbook
        Dim books As New List(Of Workbook)
        For Each book As Workbook In excelApp.Workbooks
            books.Add(book)
        Next
        Return books((books.IndexOf(excelApp.ActiveWorkbook) + 1) Mod books.Count)
    End Function

    ''' <summary>Runs a click, then shows the active sheet again; what it throws goes to the program's report.</summary>
    Private Sub Run(ByVal action As Action)
        Try
            action()
        Finally
            shownRevision = -1
        End Try
    End Sub

    Private Sub viewTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles viewTimer.Tick
        If shownRevision = excelApp.Revision Then Return
        shownRevision = excelApp.Revision
        Dim book As Workbook = excelApp.ActiveWorkbook
        Dim active As Worksheet = book.ActiveSheet
        RemoveHandler sheetTabs.SelectedIndexChanged, AddressOf SheetTabs_SelectedIndexChanged
        sheetTabs.TabPages.Clear()
        For Each sheet As Worksheet In book.Sheets
            sheetTabs.TabPages.Add(sheet.Name)
            If sheet Is active Then sheetTabs.SelectedIndex = sheetTabs.TabPages.Count - 1
        Next
        AddHandler sheetTabs.SelectedIndexChanged, AddressOf SheetTabs_SelectedIndexChanged
        ShowSheet(active)
    End Sub

    Private Sub SheetTabs_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        If sheetTabs.SelectedTab Is Nothing Then Return
        excelApp.ActiveWorkbook.ActiveSheet = excelApp.ActiveWorkbook.Sheets(sheetTabs.SelectedTab.Text)
        ShowSheet(excelApp.ActiveWorkbook.ActiveSheet)
    End Sub

    Private Sub ShowSheet(ByVal sheet As Worksheet)
        Dim used As Drawing.Size = sheet.UsedSize()
        grid.Rows.Clear()
        grid.ColumnCount = Math.Max(used.Width, 1)
        For column As Integer = 1 To grid.ColumnCount
            grid.Columns(column - 1).HeaderText = Worksheet.ColumnLetters(column)
        Next
        If used.Height > 0 Then grid.RowCount = used.Height
        For Each item As Cell In sheet.CellData.Values
            If item.Value Is Nothing Then Continue For
            Dim gridCell As DataGridViewCell = grid(item.Column - 1, item.Row - 1)
            gridCell.Value = CStr(item.Value).Replace("&", "&&")
            gridCell.ToolTipText = item.Comment
            If item.Bold Then gridCell.Style.Font = New Drawing.Font(grid.Font, Drawing.FontStyle.Bold)
        Next
        For row As Integer = 0 To grid.RowCount - 1
            grid.Rows(row).HeaderCell.Value = CStr(row + 1)
        Next
        grid.AutoResizeColumns()
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        viewTimer.Stop()
        addIn.OnBeginShutdown(custom)
        addIn.OnDisconnection(ext_DisconnectMode.ext_dm_HostShutdown, custom)
        If excelApp IsNot Nothing Then PrintWorkbooks()
        MyBase.OnFormClosing(e)
    End Sub

    ''' <summary>Every sheet, one row a line with tabs between the cells, so a run can be read without a screen.</summary>
    Private Sub PrintWorkbooks()
        For Each book As Workbook In excelApp.Workbooks
            For Each sheet As Worksheet In book.Sheets
                Console.WriteLine("[" & book.Name & "]" & sheet.Name)
                Dim used As Drawing.Size = sheet.UsedSize()
                For row As Integer = 1 To used.Height
                    Dim values(used.Width - 1) As String
                    For column As Integer = 1 To used.Width
                        values(column - 1) = CStr(sheet.Cells(row, column).Value)
                    Next
                    Console.WriteLine(String.Join(vbTab, values))
                Next
            Next
        Next
    End Sub
End Class
