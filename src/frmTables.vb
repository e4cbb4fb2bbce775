' Shows a dialog that either creates a new Access table or Excel sheet from a chosen bridge table
' or view, or refreshes an existing linked one, depending on General.GetMode and on whether
' General.Caller is "Access". On load it sets the labels and, in refresh mode, lists the Access
' tables or Excel sheets whose cbRemoteSync property is True. When the selection changes, it saves
' the auto-refresh settings of the previous item (strLastTable) and then loads those of the new
' item. OK locks the host's form flag, disables the controls and sets bWorking, which FormClosing
' uses to refuse user closes until the transfer ends.
#Region "Imports"

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop

#End Region

Friend Class frmTables
    Inherits System.Windows.Forms.Form

#Region "Module Variables"

    ''' <summary>
    ''' The item selected before the current one. In refresh mode its checkbox and interval are
    ''' written back to it before the new item's settings are loaded. An empty string means there is
    ''' nothing to save yet.
    ''' </summary>
    Private strLastTable As String
    ''' <summary>
    ''' True means get-data mode (create a new object from a bridge table or view); False means
    ''' refresh an existing linked table or sheet.
    ''' </summary>
    Private LocalMode As Boolean
    ''' <summary>
    ''' Only the exact value "Access" selects the Access branches; any other value takes the Excel
    ''' branches.
    ''' </summary>
    Private LocalCaller As String

    ' Flag to indicate whether we are processing a transfer
    Private bWorking As Boolean

    ''' <summary>
    ''' Positions mirror the items of ComboInterval, so index 2 reads back as 30. Index 3 (value 60)
    ''' is the fallback in both GetComboInterval and SetComboInterval.
    ''' </summary>
    Private iRefreshIntervals As New List(Of Integer) _
    (New Integer() {1, 5, 30, 60, 120, 240})

#End Region

#Region "Control Events"

    Private Sub CheckAutoSync_CheckStateChanged( _
        ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckAutoSync.CheckStateChanged

        ' The Indeterminate state also enables the picker, because only Unchecked disables it.
        If (CheckAutoSync.CheckState = System.Windows.Forms.CheckState.Unchecked) Then
            ComboInterval.Enabled = False
        Else
            ComboInterval.Enabled = True
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Dim strName As String
        Dim bSuccess As Boolean
        Dim bViewOnly As Boolean
        Dim sObjectName As String
        Dim iInterval As Integer
        Dim spliter() As String

        ' Stops when the interval picker is enabled but has no selection.
        If CheckTextInterval = False Then Exit Sub

        ' Appending "" turns a Nothing text into an empty string, so a blank selection also stops
        ' here.
        If ComboObject.Text & "" = "" Then Exit Sub
        ' These controls are locked and bWorking is set before the transfer starts, so the user
        ' cannot change the selection or close the form mid-transfer.
        cmdCancel.Enabled = False
        ComboObject.Enabled = False
        cmdOK.Enabled = False
        CheckAutoSync.Enabled = False
        bWorking = True

        Try
            ' The Finally block restores the ControlBox, Cancel and closing even if the transfer
            ' throws.
            Me.ControlBox = False

            If LocalCaller = "Access" Then

                General.bAccessFormIsLocked = True

                If LocalMode = True Then

                    strName = ComboObject.Text
                    ' The suffix " (view)" is 7 characters including its leading space. For
                    ' example, "Orders (view)" becomes "Orders" with bViewOnly True.
                    If VB.Right(strName, 7) = " (view)" Then
                        strName = VB.Left(strName, VB.Len(strName) - 7)
                        bViewOnly = True
                    Else
                        bViewOnly = False
                    End If
                    sObjectName = CreateTableName(strName)
                    ' Or evaluates both tests. The interval is 0 when nothing is selected or when
                    ' auto-sync is off.
                    If ComboInterval.SelectedIndex = -1 Or ComboInterval.Enabled = False Then
                        iInterval = 0
                    Else
                        iInterval = GetComboInterval()
                    End If
                    bSuccess = AccessReCreateFromDalrorexTable(sObjectName, strName, bViewOnly, True, CheckAutoSync.CheckState, iInterval, False)
                    If bSuccess Then
                        MessageBox.Show(String.Format("Table {0} was created successfully.", sObjectName), "Dalrorex Bridge", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                Else

                    ' Pointing strLastTable at the current item and re-running the selection
                    ' handler writes the current checkbox and interval into that table's
                    ' properties before the sync. The handler then reloads them and sets
                    ' strLastTable again.
                    strLastTable = ComboObject.Text
                    ComboObject_SelectedIndexChanged(ComboObject, New System.EventArgs())
                    bSuccess = AccessSyncExistingTable(ComboObject.Text, False)
                    If bSuccess Then
                        MessageBox.Show(String.Format("{0} was successfully refreshed.", ComboObject.Text), "Dalrorex Bridge", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                End If

                ' The lock flag is cleared and these controls are re-enabled only when this point
                ' is reached. The Finally block restores only ControlBox, Cancel and bWorking.
                cmdCancel.Enabled = True
                ComboObject.Enabled = True
                cmdOK.Enabled = True
                CheckAutoSync.Enabled = True
                bWorking = False
                General.bAccessFormIsLocked = False
                ' The dialog closes only on success; after a failure it stays open so the user can
                ' try again.
                If (bSuccess) Then
                    Me.Close()
                End If
                ' This still runs after Close, because Close does not leave this handler.
                General.AccessApp.RefreshDatabaseWindow()

            Else

                General.bExcelFormIsLocked = True
                If LocalMode = True Then

                    strName = ComboObject.Text
                    ' This check tests the 6-character "(view)" without the leading space that the
                    ' Access branch includes.
                    If VB.Right(strName, 6) = "(view)" Then
                        strName = VB.Left(strName, VB.Len(strName) - 6)
                        bViewOnly = True
                    Else
                        bViewOnly = False
                    End If
                    sObjectName = CreateSheetName(strName)
                    If ComboInterval.SelectedIndex = -1 Or ComboInterval.Enabled = False Then
                        iInterval = 0
                    Else
                        iInterval = GetComboInterval()
                    End If
                    bSuccess = ExcelReCreateFromDalrorexTable(CStr(General.ExcelApp.ActiveWorkbook.Name), sObjectName, strName, bViewOnly, True, CBool(CheckAutoSync.CheckState), iInterval, False)
                    If bSuccess Then
                        MessageBox.Show(String.Format("Sheet {0} was created successfully.", sObjectName), "Dalrorex Bridge", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                Else

                    strLastTable = ComboObject.Text
                    ComboObject_SelectedIndexChanged(ComboObject, New System.EventArgs())
                    ' Excel items have the form "[Workbook]Sheet". For example, "[Book1.xlsx]Data"
                    ' splits into "[Book1.xlsx" and "Data", and removing "[" leaves the workbook
                    ' name.
                    spliter = Split(ComboObject.Text, "]")
                    bSuccess = ExcelSyncExistingTable(Replace(spliter(0), "[", ""), spliter(1), False)
                    If bSuccess Then
                        MessageBox.Show(String.Format("{0} was successfully refreshed.", ComboObject.Text), "Dalrorex Bridge", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                End If

                cmdCancel.Enabled = True
                ComboObject.Enabled = True
                cmdOK.Enabled = True
                CheckAutoSync.Enabled = True
                bWorking = False
                General.bExcelFormIsLocked = False

                If (bSuccess) Then
                    Me.Close()
                End If

            End If
        Finally
            ' These run even if the transfer throws, so the user can close the form afterwards.
            Me.ControlBox = True
            cmdCancel.Enabled = True
            bWorking = False
        End Try

    End Sub

    Private Sub ComboObject_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboObject.TextChanged
    End Sub

    Private Sub ComboObject_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboObject.SelectedIndexChanged

        Dim strName As String, bAutoRefresh As Boolean, arrTemp() As String
        Dim iAutoRefreshInterval As Integer

        ' While a transfer runs, bWorking keeps OK disabled even when an item is chosen.
        If ComboObject.Text = "" Then
            cmdOK.Enabled = False
        Else
            If bWorking = False Then cmdOK.Enabled = True
        End If

        ' Get-data mode has no stored per-table settings to save or load.
        If LocalMode Then Exit Sub

        If LocalCaller = "Access" Then

            ' Save properties
            If strLastTable <> "" Then
                ' The settings are stored as custom properties on the Access table, typed with the
                ' DAO dbBoolean and dbLong constants.
                SetProperty(strLastTable, "cbRemoteSync", dbBoolean, True)
                SetProperty(strLastTable, "cbAutoRefresh", dbBoolean, CBool(CheckAutoSync.CheckState))
                ' The interval is written only while the picker is enabled, so turning auto-sync
                ' off leaves the previously stored interval in place.
                If ComboInterval.Enabled = True Then SetProperty(strLastTable, "cbAutoRefreshInterval", dbLong, GetComboInterval)
            End If

            ' Load properties
            strName = ComboObject.Text
            bAutoRefresh = False
            iAutoRefreshInterval = 0

            Dim oDB As Object
            oDB = General.AccessApp.CurrentDb()
            Try
                ' A table without these properties throws. The empty Catch then leaves the
                ' defaults False and 0.
                bAutoRefresh = oDB.TableDefs(strName).Properties("cbAutoRefresh").value
                iAutoRefreshInterval = oDB.TableDefs(strName).Properties("cbAutoRefreshInterval").value
            Catch ex As Exception
            Finally
                ' Releases the COM reference to the database whether or not the reads succeeded.
                System.Runtime.InteropServices.Marshal.ReleaseComObject(oDB)
                oDB = Nothing
            End Try

        Else ' Excel

            ' Save properties
            If strLastTable <> "" Then
                arrTemp = Split(strLastTable, "]")
                SetExcelProperty(Replace(arrTemp(0), "[", ""), arrTemp(1), "cbRemoteSync", True)
                SetExcelProperty(Replace(arrTemp(0), "[", ""), arrTemp(1), "cbAutoRefresh", CBool(CheckAutoSync.CheckState))
                If ComboInterval.Enabled = True Then SetExcelProperty(Replace(arrTemp(0), "[", ""), arrTemp(1), "cbAutoRefreshInterval", GetComboInterval)
            End If

            ' Load properties
            strName = ComboObject.Text
            bAutoRefresh = False
            iAutoRefreshInterval = 0
            ' A missing property, or a name without "]" (where arrTemp(1) does not exist), falls
            ' into the empty Catch and keeps the defaults.
            Try
                arrTemp = Split(strName, "]")
                bAutoRefresh = GetExcelProperty(Replace(arrTemp(0), "[", ""), arrTemp(1), "cbAutoRefresh")
                iAutoRefreshInterval = GetExcelProperty(Replace(arrTemp(0), "[", ""), arrTemp(1), "cbAutoRefreshInterval")
            Catch ex As Exception

            End Try

        End If

        ' The loaded values drive the checkbox, which in turn decides whether the interval picker
        ' is usable.
        If bAutoRefresh Then
            CheckAutoSync.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            CheckAutoSync.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        If (CheckAutoSync.CheckState = System.Windows.Forms.CheckState.Unchecked) Then
            ComboInterval.Enabled = False
        Else
            ComboInterval.Enabled = True
        End If

        ' A stored interval of 0, or none at all, shows the default of 60.
        If iAutoRefreshInterval > 0 Then
            SetComboInterval(iAutoRefreshInterval)
        Else
            SetComboInterval(60)
        End If

        ' Remembers this item so the next selection change saves its settings.
        strLastTable = strName

    End Sub

    ''' <summary>
    ''' Returns True when the picker is disabled; otherwise it returns True only if an entry is
    ''' selected.
    ''' </summary>
    Private Function CheckTextInterval() As Boolean

        CheckTextInterval = True

        If (ComboInterval.Enabled = False) Then Exit Function

        CheckTextInterval = False

        If ComboInterval.SelectedIndex <> -1 Then
            CheckTextInterval = True
        End If

    End Function

    Private Sub ComboObject_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboObject.Enter
        ' The result is discarded, so this call has no effect on the form.
        CheckTextInterval()
    End Sub

    Private Sub frmTables_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim Found As Boolean, TempX As Object
        Dim WB As Microsoft.Office.Interop.Excel.Workbook, WS As Microsoft.Office.Interop.Excel.Worksheet
        Dim I As Integer

        ' Both values are captured once at load and drive every later branch.
        LocalMode = General.GetMode
        LocalCaller = General.Caller
        strLastTable = ""

        If LocalCaller = "Access" Then

            If LocalMode = True Then
                LabelObject.Text = "Select Dalrorex Bridge table or view:"
                Me.Text = "Get Data"
            Else
                LabelObject.Text = "Select Access table to refresh:"
                Me.Text = "Refresh Data"
            End If
            LabelNote.Text = "Note: Auto-refresh will replace all data in table."

            ' The picker starts disabled with 60 selected until a table's settings are loaded.
            ComboInterval.Enabled = False
            SetComboInterval(60)

            If LocalMode = False Then

                Dim oDB As Object
                oDB = General.AccessApp.CurrentDb()
                Try
                    For I = 0 To oDB.TableDefs.Count - 1
                        TempX = oDB.TableDefs(I)
                        ' The attribute bits are tested with And masks, so hidden and system
                        ' tables are never listed even if they carry cbRemoteSync.
                        If (TempX.Attributes And dbHiddenObject) = dbHiddenObject Then
                            ' skip hidden
                        ElseIf (TempX.Attributes And dbSystemObject) = dbSystemObject Then
                            ' skip system
                        Else
                            Found = False
                            Try
                                ' A table without cbRemoteSync throws here and is skipped by the
                                ' empty Catch.
                                Found = TempX.Properties("cbRemoteSync").Value
                                If Err.Number = 0 And Found = True Then
                                    ComboObject.Items.Add(TempX.Name)
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                        ' Each TableDef COM reference is released inside the loop rather than left
                        ' for the garbage collector.
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(TempX)
                        TempX = Nothing
                    Next
                Finally
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(oDB)
                    oDB = Nothing
                End Try

            End If

        Else

            If LocalMode = True Then
                LabelObject.Text = "Select Dalrorex Bridge table or view:"
                Me.Text = "Get Data"
            Else
                LabelObject.Text = "Select sheet to refresh:"
                Me.Text = "Refresh sheet"
            End If
            LabelNote.Text = "Note: Auto-refresh will replace all data in sheet."

            ComboInterval.Enabled = False
            SetComboInterval(60)

            If LocalMode = False Then

                For Each WB In General.ExcelApp.Workbooks

                    For Each WS In WB.Worksheets

                        ' Every sheet of every open workbook is checked. A Nothing result, or one
                        ' that converts to False, is not listed.
                        TempX = GetExcelProperty(WB.Name, WS.Name, "cbRemoteSync")
                        If (Not IsNothing(TempX)) Then
                            If CBool(TempX) Then
                                ' Builds the "[Workbook]Sheet" form that cmdOK_Click and the
                                ' selection handler split on "]".
                                ComboObject.Items.Add("[" & WB.Name & "]" & WS.Name)
                            End If
                        End If

                        System.Runtime.InteropServices.Marshal.ReleaseComObject(WS)
                        WS = Nothing

                    Next WS

                    ' Worksheets and workbooks are released as the loops advance to limit live COM
                    ' references to Excel.
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(WB)
                    WB = Nothing

                Next WB

            End If

        End If

        ' In refresh mode, an empty list shows a warning and closes the dialog during load.
        If LocalMode = False And ComboObject.Items.Count = 0 Then
            MessageBox.Show("There is nothing to refresh", "Refresh Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.Close()
        End If

    End Sub

    Private Sub frmTables_FormClosing( _
        ByVal eventSender As System.Object, _
        ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Prevents user from closing form while transfer is in progress

        If bWorking And eventArgs.CloseReason = System.Windows.Forms.CloseReason.UserClosing Then
            ' Only closes with reason UserClosing are cancelled while bWorking is True.
            ' cmdOK_Click clears bWorking before calling Close on success.
            eventArgs.Cancel = True
        End If
    End Sub

#End Region

#Region "Dialog Helper Functions"

    ''' <summary>
    ''' Maps the selected position to its value. With no valid selection it returns the value at
    ''' index 3, which is 60.
    ''' </summary>
    Private Function GetComboInterval() As Integer
        If (ComboInterval.SelectedIndex >= 0 AndAlso _
            ComboInterval.SelectedIndex < iRefreshIntervals.Count) Then

            Return iRefreshIntervals.Item(ComboInterval.SelectedIndex)
        Else
            Return iRefreshIntervals.Item(3)
        End If
    End Function

    ''' <summary>
    ''' Selects the first position whose value matches and that exists in the combo. An unmatched
    ''' value such as 45 falls back to index 3, which assumes the combo has at least four items.
    ''' value is passed ByRef but is never changed.
    ''' </summary>
    Private Sub SetComboInterval( _
        ByRef value As Integer)
        Dim iIndex As Integer

        For iIndex = 0 To iRefreshIntervals.Count - 1
            If (iRefreshIntervals.Item(iIndex) = value AndAlso _
                iIndex < ComboInterval.Items.Count) Then

                ComboInterval.SelectedIndex = iIndex
                Exit Sub
            End If
        Next

        ComboInterval.SelectedIndex = 3

    End Sub

#End Region

End Class
