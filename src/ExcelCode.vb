' Moves data between open Excel workbooks and remote objects reached through CallProxy, and keeps
' synced worksheets refreshable. ExcelGetData and ExcelSyncData set the shared GetMode and Caller
' values and then open frmTables; ExcelGetData first fills its combo box with the objects that
' carry the Select privilege. Each synced worksheet stores its settings as custom properties,
' written by SetExcelProperty and read by GetExcelProperty. ExcelSyncExistingTable reads and
' checks those properties and passes them to ExcelReCreateFromDalrorexTable. That function
' rebuilds the headers and column formats, stores the properties again, fetches the rows and
' writes each cell according to its column's number format.
Imports System.Xml
Imports Excel = Microsoft.Office.Interop.Excel

Module ExcelCode

    ''' <summary>
    ''' Lists the objects that CallProxy mode 1 returns in frmTables, then shows that form in the
    ''' mode for getting data.
    ''' </summary>
    Public Sub ExcelGetData()

        Dim strObject As String
        Dim strObjectType As String

        ' With no workbook open there is nowhere to put data, so the method stops before touching
        ' any shared state.
        If ExcelApp.Workbooks.Count = 0 Then

            MessageBox.Show("You must first open a workbook.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

        End If

        GetMode = True  'we want to retrieve data
        Caller = "Excel"

        Dim ActiveObject() As Object = Nothing
        Dim CBBridgeObject As WSDalrorexBridgeAPI.DalrorexBridgeObject
        Dim strObjectName As String = Nothing
        Dim Tables() As String = Nothing

        ' On a False return the method ends without showing the form. ActiveObject starts as
        ' Nothing and is only read after this call.
        If Not CallProxy(Nothing, 1, Nothing, ActiveObject, strObjectName, Tables, , , , ) Then Exit Sub

        Dim f As New frmTables

        ' LBound on a Nothing array raises an error. With Resume Next, that error leaves
        ' Err.Number non-zero, so the loop is skipped and the form still opens with an empty combo
        ' box.
        On Error Resume Next

        Dim numArrayElement As Integer = LBound(ActiveObject, 1)

        If Err.Number = 0 Then

            ' Restores normal error raising so that failures inside the loop are not silently
            ' skipped.
            On Error GoTo 0

            For numArrayElement = LBound(ActiveObject, 1) To UBound(ActiveObject, 1)

                CBBridgeObject = ActiveObject(numArrayElement)

                Dim bHasPriv As Boolean = False

                ' An object is listed only if its privilege list contains Select. Exit For stops
                ' at the first match.
                For Each priv As WSDalrorexBridgeAPI.PrivilegeEnumType In CBBridgeObject.Privilege

                    If (priv = WSDalrorexBridgeAPI.PrivilegeEnumType.Select) Then

                        bHasPriv = True
                        Exit For

                    End If

                Next

                If bHasPriv Then

                    strObject = CBBridgeObject.Name
                    strObjectType = LCase(CBBridgeObject.Type.ToString())

                    ' A view's type text becomes "(view)" and is appended with no space, so a view
                    ' named Sales shows as "Sales(view)". Every other type shows the bare name.
                    If strObjectType = "view" Then

                        strObjectType = "(view)"

                    Else

                        strObjectType = String.Empty

                    End If

                    f.ComboObject.Items.Add(String.Format("{0}{1}", strObject, strObjectType))

                End If

            Next

        End If

        ' The dialog is modal and is disposed inside the theming scope, before that scope ends.
        Using New Connect.EnableThemingInScope(True)

            f.ShowDialog()
            f.Dispose()

        End Using

    End Sub

    ''' <summary>
    ''' Opens frmTables in send mode without filling its combo box. The same open-workbook guard as
    ''' ExcelGetData applies.
    ''' </summary>
    Public Sub ExcelSyncData()

        If ExcelApp.Workbooks.Count = 0 Then

            MessageBox.Show("You must first open a workbook.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

        End If

        GetMode = False  'we want to send changes
        Caller = "Excel"
        ' From here on, any error raised while creating or showing the form is swallowed, and the
        ' method simply returns.
        On Error Resume Next

        Dim f As frmTables

        Using New Connect.EnableThemingInScope(True)

            f = New frmTables
            f.ShowDialog()
            f.Dispose()

        End Using

    End Sub

    ''' <summary>
    ''' Opens the help page through the shell, with Excel's window as the owner handle.
    ''' </summary>
    Public Sub ExcelShowHelp()

        ShellExecute(ExcelApp.Hwnd, Nothing, "http://help.example?p=252", Nothing, Nothing, eShowWindowCommands.SW_SHOWNORMAL)

    End Sub

    Public Sub ExcelShowAbout()

        Dim f As frmAbout
        Using New Connect.EnableThemingInScope(True)

            f = New frmAbout
            f.ShowDialog()
            f.Dispose()

        End Using

    End Sub

    Public Sub ExcelCheckUpdates()

        Dim UpdateUrl As String
        ' An empty or Nothing result means nothing is opened.
        UpdateUrl = CheckUpdates()

        If Not String.IsNullOrEmpty(UpdateUrl) Then

            ShellExecute(ExcelApp.Hwnd, Nothing, UpdateUrl, Nothing, Nothing, eShowWindowCommands.SW_SHOWNORMAL)

        End If

    End Sub

    'Excel has the [Valid Characters] for a Worksheet name constrained with 31 symbols
    'So we are adding symbols up to 27 + '_' + up to 2 symbols (this is an index)
    Public Function CreateSheetName(ByVal strTable As String) As String

        Dim strSheet As String
        Dim i As Short

        ' Keeping at most 27 characters leaves room for "_" plus a two-digit index inside Excel's
        ' 31-character limit. A 40-character table name keeps its first 27 characters, so "name_1"
        ' is 29 characters and "name_99" is 30.
        strSheet = Left(strTable, 27)

        If Not IsSheetExists(strSheet) Then

            CreateSheetName = strSheet

        Else

            ' Suffixes are tried in order and the first free one wins. If "Orders" and "Orders_1"
            ' already exist, the result is "Orders_2".
            For i = 1 To 99

                Dim strTestSheet = String.Format("{0}_{1}", strSheet, i)

                If Not IsSheetExists(strTestSheet) Then

                    CreateSheetName = strTestSheet
                    Exit Function

                End If

            Next

            'If we are here, something is wrong. Just let Excel shows us the error

            CreateSheetName = strSheet

        End If

    End Function

    ''' <summary>
    ''' Looks the name up in the active workbook only. Any error from the lookup, not just a missing
    ''' sheet, is reported as False.
    ''' </summary>
    Public Function IsSheetExists(ByVal strSheet As String) As Boolean

        On Error Resume Next

        Dim WorkSheet As String

        WorkSheet = ExcelApp.ActiveWorkbook.Worksheets(strSheet).Name

        If Err.Number <> 0 Then
            IsSheetExists = False
        Else
            IsSheetExists = True
        End If

    End Function

    ''' <summary>
    ''' Scans the sheet's custom properties from index 1 and overwrites the first one whose name
    ''' matches. Only when none matches is a new one added, so repeated calls through this method
    ''' never create a second entry with the same name.
    ''' </summary>
    Sub SetExcelProperty(ByVal Workbook As String, ByVal SheetName As String, ByVal PropertyName As String, ByVal PropertyValue As Object)

        Dim iter As Integer

        For iter = 1 To ExcelApp.Workbooks(Workbook).Worksheets(SheetName).CustomProperties.Count

            If ExcelApp.Workbooks(Workbook).Worksheets(SheetName).CustomProperties(iter).Name = PropertyName Then

                ExcelApp.Workbooks(Workbook).Worksheets(SheetName).CustomProperties(iter).value = PropertyValue
                Exit Sub

            End If

        Next

        'if we're here then we have never stored this property previously

        ExcelApp.Workbooks(Workbook).Worksheets(SheetName).CustomProperties.Add(PropertyName, PropertyValue)

    End Sub

    ''' <summary>
    ''' Returns the value of the first property whose name matches. When none matches, the loop ends
    ''' without a Return, so the untyped result is Nothing; callers test for that with IsNothing.
    ''' </summary>
    Function GetExcelProperty(ByVal Workbook As String, ByVal SheetName As String, ByVal PropertyName As String)

        Dim iter As Integer

        For iter = 1 To ExcelApp.Workbooks(Workbook).Worksheets(SheetName).CustomProperties.Count

            If ExcelApp.Workbooks(Workbook).Worksheets(SheetName).CustomProperties(iter).Name = PropertyName Then

                Return (ExcelApp.Workbooks(Workbook).Worksheets(SheetName).CustomProperties(iter).value)

            End If

        Next

    End Function

    ''' <summary>
    ''' Rebuilds an already synced sheet from its stored settings. Every missing or invalid setting
    ''' shows the same message and returns False.
    ''' </summary>
    Function ExcelSyncExistingTable(ByVal strWorkbook As String, ByVal strSheet As String, ByVal Silent As Boolean) As Boolean

        Dim bAutoSync As Boolean
        Dim bIsView As Boolean
        Dim strObjectName As String
        Dim lInterval As Integer
        Dim varValue As Object

        ExcelSyncExistingTable = False

        varValue = GetExcelProperty(strWorkbook, strSheet, "cbRemoteSync")

        ' cbRemoteSync must be present and True; a sheet that was never synced has no such
        ' property.
        If IsNothing(varValue) OrElse CBool(varValue) = False Then

            MessageBox.Show("Cannot refresh data because properties and setting are missing.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function

        End If

        varValue = GetExcelProperty(strWorkbook, strSheet, "cbObjectName")

        If IsNothing(varValue) Then

            MessageBox.Show("Cannot refresh data because properties and setting are missing.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function

        End If

        strObjectName = CStr(varValue)

        varValue = GetExcelProperty(strWorkbook, strSheet, "cbView")

        If IsNothing(varValue) Then

            MessageBox.Show("Cannot refresh data because properties and setting are missing.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function

        End If

        bIsView = CBool(varValue)

        varValue = GetExcelProperty(strWorkbook, strSheet, "cbAutoRefresh")

        If IsNothing(varValue) Then

            MessageBox.Show("Cannot refresh data because properties and setting are missing.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function

        End If

        bAutoSync = CBool(varValue)

        If bAutoSync Then

            varValue = GetExcelProperty(strWorkbook, strSheet, "cbAutoRefreshInterval")

            If IsNothing(varValue) Then

                MessageBox.Show("Cannot refresh data because properties and setting are missing.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function

            End If

            ' The interval must be numeric and between 1 and 3600. For example, "600" passes,
            ' while "0", "7200" or "abc" stop the refresh.
            If Not IsNumeric(varValue) Then

                MessageBox.Show("Cannot refresh data because properties and setting are missing.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function

            End If

            lInterval = CInt(varValue)

            If lInterval < 1 Or lInterval > 3600 Then

                MessageBox.Show("Cannot refresh data because properties and setting are missing.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function

            End If

        Else

            ' With auto refresh off, an interval of 0 is passed through and is never stored.
            lInterval = 0

        End If

        ' Lets pending window messages run before the long rebuild starts.
        System.Windows.Forms.Application.DoEvents()

        ' bCreateNew is False, so the existing sheet is cleared and reused rather than added.
        Return ExcelReCreateFromDalrorexTable(strWorkbook, strSheet, strObjectName, bIsView, False, bAutoSync, lInterval, Silent)

    End Function

    ''' <summary>
    ''' Writes field headers and column formats, then saves the sync properties, then fetches and
    ''' writes the rows. That order matters: the row loop picks each value's conversion by reading
    ''' the number format that the header step gave the column. Returns True on success, and also
    ''' returns True on any failure when Silent is set.
    ''' </summary>
    Function ExcelReCreateFromDalrorexTable(ByRef strWorkbook As String, ByRef strSheet As String, ByRef strDalrorexObject As String, _
                                          ByRef bIsView As Boolean, ByRef bCreateNew As Boolean, ByRef bAutoSync As Boolean, ByRef lInterval As Integer, ByRef Silent As Boolean) As Boolean

        Dim strFieldName As String
        Dim strType As String
        Dim strDalrorexFieldValue As String
        Dim iColumns As Integer

        Dim iRows As Integer

        ExcelReCreateFromDalrorexTable = False

        Dim strData As String = Nothing
        Dim arrayFieldTypeLen As String() = Nothing
        Dim varObjArray As Object() = Nothing

        Dim nodObject, nodField As XmlNode
        Dim docXML As XmlDocument

        Dim strAppend As String
        Dim strBuilder As System.Text.StringBuilder

        Dim lstFields As List(Of String)

        Dim aTemp() As String

        Dim iResult As Integer

        Dim j As Integer

        Dim lciCurrent As System.Globalization.CultureInfo

        Dim strFieldFormat As String
        Dim xlWorksheet As Excel.Worksheet

        ' IIf evaluates both arguments and passes mode 2 for a view or 3 for a table. That call
        ' fills strData or arrayFieldTypeLen with the field description used below.
        If Not CallProxy(Nothing, IIf(bIsView, 2, 3), bIsView, varObjArray, strData, arrayFieldTypeLen, strDalrorexObject, , strWorkbook) Then

            If Silent Then Return True Else Exit Function

        End If

        ' Errors up to the fetch go to ErrHandler; later, ErrHandler1 takes over for the row
        ' writing.
        On Error GoTo ErrHandler

        lciCurrent = System.Threading.Thread.CurrentThread.CurrentCulture

        ' Under en-US, the CDbl, CDec and IsNumeric calls below treat "." as the decimal
        ' separator. The caller's culture is saved so it can be restored on each way out.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")

        If bCreateNew Then

            'for cases when there is only one sheet in the new workbook
            xlWorksheet = ExcelApp.ActiveWorkbook.Worksheets.Add(, ExcelApp.ActiveWorkbook.Worksheets(ExcelApp.ActiveWorkbook.Worksheets.Count))
            ' The new sheet is added to the active workbook, but every later step addresses
            ' Workbooks(strWorkbook), so the two must be the same workbook.
            xlWorksheet.Name = strSheet

        Else

            ' Clearing contents, formats and comments removes stale headers, column formats and
            ' the header comments that AddComment would otherwise find already in place.
            ExcelApp.Workbooks(strWorkbook).Worksheets(strSheet).UsedRange.ClearContents()
            ExcelApp.Workbooks(strWorkbook).Worksheets(strSheet).UsedRange.ClearFormats()
            ExcelApp.Workbooks(strWorkbook).Worksheets(strSheet).UsedRange.ClearComments()
            xlWorksheet = ExcelApp.Workbooks(strWorkbook).Worksheets(strSheet)

        End If

        strBuilder = New System.Text.StringBuilder

        docXML = New XmlDocument

        lstFields = New List(Of String)

        ' A view's fields come from an XML-Data schema: each ElementType with a dt:type attribute
        ' is one column. strBuilder collects the column list sent with the fetch; for fields Name
        ' and Price it becomes "PK_ID, [Name], [Price]", while PK_ID itself never becomes a sheet
        ' column.
        If bIsView Then

            Dim xmlnsm As XmlNamespaceManager

            xmlnsm = New XmlNamespaceManager(New System.Xml.NameTable())

            xmlnsm.AddNamespace("ns", "urn:schemas-microsoft-com:xml-data")
            xmlnsm.AddNamespace("dt", "urn:schemas-microsoft-com:datatypes")

            strBuilder.Append("PK_ID")

            docXML.LoadXml(strData)

            iColumns = 1

            For Each nodField In docXML.SelectNodes("//ns:ElementType[@dt:type]", xmlnsm)

                strFieldName = nodField.Attributes("name").Value

                If strFieldName = "PK_ID" Then Continue For
                ' Each type sets a whole-column number format and then resets the header cell to
                ' text "@". These format strings must match the Case labels in the row loop
                ' exactly, because that loop decides on the conversion by comparing against them.
                Select Case nodField.Attributes("dt:type").Value

                    Case "i4"

                        strType = "dbLong"
                        xlWorksheet.Cells(1, iColumns).EntireColumn.NumberFormat = "0"
                        xlWorksheet.Cells(1, iColumns).NumberFormat = "@"

                    Case "r8"

                        strType = "dbDouble"
                        xlWorksheet.Cells(1, iColumns).EntireColumn.NumberFormat = "#0.00########;@"
                        xlWorksheet.Cells(1, iColumns).NumberFormat = "@"

                    Case "dateTime"

                        strType = "dbDate"
                        xlWorksheet.Cells(1, iColumns).EntireColumn.NumberFormat = "[$-409]mm/dd/yy hh:mm AM/PM;@"
                        xlWorksheet.Cells(1, iColumns).NumberFormat = "@"


                    Case "boolean"

                        strType = "dbBoolean"
                        xlWorksheet.Cells(1, iColumns).EntireColumn.NumberFormat = """Yes"";""Yes"";""No"""
                        xlWorksheet.Cells(1, iColumns).NumberFormat = "@"

                    Case "string"

                        strType = "dbMemo"
                        xlWorksheet.Cells(1, iColumns).EntireColumn.NumberFormat = "@"

                    ' Types such as "fixed.4" get the currency format; any other unknown type
                    ' becomes a text column.
                    Case Else
                        'handling case fixed.x , ex fixed.4
                        If nodField.Attributes("dt:type").Value Is Nothing = False AndAlso nodField.Attributes("dt:type").Value.StartsWith("fixed") = True Then

                            strType = "dbCurrency"
                            xlWorksheet.Cells(1, iColumns).EntireColumn.NumberFormat = "#0.00##;@"
                            xlWorksheet.Cells(1, iColumns).NumberFormat = "@"

                        Else
                            strType = "dbMemo"
                            xlWorksheet.Cells(1, iColumns).EntireColumn.NumberFormat = "@"

                        End If

                End Select

                xlWorksheet.Cells(1, iColumns) = strFieldName
                xlWorksheet.Cells(1, iColumns).Font.Bold = True

                ' Each header cell carries a comment holding its field name.
                xlWorksheet.Cells(1, iColumns).AddComment(strFieldName)

                lstFields.Add(strFieldName)

                ' Stops at column 256, the width that the later "A:IV" autofit covers.
                If iColumns >= 256 Then Exit For

                iColumns += 1

                strAppend = String.Format("[{0}]", strFieldName)

                strBuilder.Append(", ")
                strBuilder.Append(strAppend)

            Next

        Else

            ' Each entry is "name,type" text split on commas, and the type is compared in lower
            ' case, so "Price,Currency" gets the "#0.00##;@" format. An empty first entry means no
            ' columns are written. In this branch strBuilder is never appended to, so the fetch
            ' receives an empty column list.
            If Not arrayFieldTypeLen(0) = "" Then

                iColumns = 1

                For j = LBound(arrayFieldTypeLen) To UBound(arrayFieldTypeLen)

                    aTemp = Split(arrayFieldTypeLen(j), ",")

                    strFieldName = aTemp(0)

                    Select Case LCase(aTemp(1))


                        Case "autonumber", "integer"

                            xlWorksheet.Cells(1, iColumns).EntireColumn.NumberFormat = "0"
                            xlWorksheet.Cells(1, iColumns).NumberFormat = "@"

                        Case "number"

                            xlWorksheet.Cells(1, iColumns).EntireColumn.NumberFormat = "#0.00########;@"
                            xlWorksheet.Cells(1, iColumns).NumberFormat = "@"

                        Case "currency"

                            xlWorksheet.Cells(1, iColumns).EntireColumn.NumberFormat = "#0.00##;@"
                            xlWorksheet.Cells(1, iColumns).NumberFormat = "@"

                        Case "date/time", "timestamp"

                            xlWorksheet.Cells(1, iColumns).EntireColumn.NumberFormat = "[$-409]mm/dd/yy hh:mm AM/PM;@"
                            xlWorksheet.Cells(1, iColumns).NumberFormat = "@"

                        Case "yes/no"

                            xlWorksheet.Cells(1, iColumns).EntireColumn.NumberFormat = """Yes"";""Yes"";""No"""
                            xlWorksheet.Cells(1, iColumns).NumberFormat = "@"

                        Case "shorttext"

                            xlWorksheet.Cells(1, iColumns).EntireColumn.NumberFormat = "@"

                        Case Else

                            xlWorksheet.Cells(1, iColumns).EntireColumn.NumberFormat = "@"

                    End Select

                    xlWorksheet.Cells(1, iColumns) = strFieldName
                    xlWorksheet.Cells(1, iColumns).Font.Bold = True

                    xlWorksheet.Cells(1, iColumns).AddComment(strFieldName)

                    lstFields.Add(strFieldName)

                    iColumns += 1


                Next

            End If

        End If

        ' The properties are written before the fetch, so they stay on the sheet even if the fetch
        ' fails. cbAutoRefreshInterval is only written when auto refresh is on; otherwise any
        ' earlier value is left as it was.
        SetExcelProperty(strWorkbook, strSheet, "cbRemoteSync", True)
        SetExcelProperty(strWorkbook, strSheet, "cbAutoRefresh", bAutoSync)

        If bAutoSync Then

            SetExcelProperty(strWorkbook, strSheet, "cbAutoRefreshInterval", lInterval)

        End If

        SetExcelProperty(strWorkbook, strSheet, "cbObjectName", strDalrorexObject)
        SetExcelProperty(strWorkbook, strSheet, "cbView", bIsView)

        ' Mode 4 fetches the rows, with the target given as "[workbook]sheet". On failure the
        ' culture is restored here, because this exit bypasses both error handlers.
        If Not CallProxy(Nothing, 4, bIsView, varObjArray, strData, arrayFieldTypeLen, strDalrorexObject, String.Format("[{0}]{1}", strWorkbook, strSheet), strWorkbook, strBuilder.ToString()) Then

            System.Threading.Thread.CurrentThread.CurrentCulture = lciCurrent
            If Silent Then Return True Else Exit Function

        End If

        ' iResult counts busy retries across the whole fill; it is reset only here, not for each
        ' cell.
        iResult = 0

        On Error Resume Next

        ' Alerts are turned off while the rows are written, and any error from this setting is
        ' ignored.
        ExcelApp.DisplayAlerts = False

        On Error GoTo ErrHandler1

        Dim curWorksheet As Object

        curWorksheet = ExcelApp.Workbooks(strWorkbook).Worksheets(strSheet)

        docXML.LoadXml(strData)

        iRows = 2 'skip the top row - it holds the headers!

        If bIsView Then

            ' View rows come back under the object name with a "_V_" prefix, e.g. "Sales" is read
            ' from DalrorexBridgeResponse/_V_Sales. The parameter is ByRef, so the caller's
            ' variable gets the prefix too. cbObjectName was stored above, before this change, and
            ' keeps the plain name.
            strDalrorexObject = String.Format("_V_{0}", strDalrorexObject)

        End If

        ' Each matching record element becomes one row, and its child elements are read in
        ' lstFields order, so columns line up with the headers.
        For Each nodObject In docXML.SelectNodes(String.Format("DalrorexBridgeResponse/{0}", strDalrorexObject))

            iColumns = 1

            strFieldName = lstFields(0)

            For Each strFieldName In lstFields

                ' The field name is used directly as an XPath step. A record without that child
                ' gets an empty cell.
                nodField = nodObject.SelectSingleNode(String.Format("./{0}", strFieldName))

                If nodField Is Nothing Then

                    curWorksheet.Cells(iRows, iColumns) = String.Empty

                Else

                    strDalrorexFieldValue = nodField.InnerText

                    ' excel data format cases
                    strFieldFormat = curWorksheet.Cells(iRows, iColumns).NumberFormat

                    ' The cell inherits its column's format, so this Select sees one of the
                    ' strings set during the header step.
                    Select Case strFieldFormat

                        Case String.Empty 'string

                            ' Text is cut to 64000 characters.
                            curWorksheet.Cells(iRows, iColumns) = Left(strDalrorexFieldValue, 64000)

                        Case "0" 'integer - lng

                            ' Text that CInt cannot convert raises an error that is handled by
                            ' ErrHandler1.
                            curWorksheet.Cells(iRows, iColumns) = CInt(strDalrorexFieldValue)

                        Case "#0.00########;@" 'double - dbl

                            If IsNumeric(strDalrorexFieldValue) Then

                                curWorksheet.Cells(iRows, iColumns) = CDbl(strDalrorexFieldValue)

                            Else

                                ' As a fallback, "." is swapped for "," and the test is retried.
                                ' If the value is still not numeric, that cell alone becomes text
                                ' and the swapped text is written.
                                strDalrorexFieldValue = Replace(strDalrorexFieldValue, ".", ",", , , vbBinaryCompare)

                                If IsNumeric(strDalrorexFieldValue) Then

                                    curWorksheet.Cells(iRows, iColumns) = CDbl(strDalrorexFieldValue)

                                Else

                                    'apply excel default type string

                                    curWorksheet.Cells(iRows, iColumns).NumberFormat = "@"
                                    curWorksheet.Cells(iRows, iColumns) = strDalrorexFieldValue

                                End If

                            End If

                        Case "#0.00##;@" 'currency

                            If IsNumeric(strDalrorexFieldValue) Then

                                ' CDec keeps the decimal precision of currency values.
                                curWorksheet.Cells(iRows, iColumns) = CDec(strDalrorexFieldValue)


                            Else

                                strDalrorexFieldValue = Replace(strDalrorexFieldValue, ".", ",", , , vbBinaryCompare)

                                If IsNumeric(strDalrorexFieldValue) Then

                                    curWorksheet.Cells(iRows, iColumns) = CDec(strDalrorexFieldValue)

                                Else

                                    curWorksheet.Cells(iRows, iColumns).NumberFormat = "@"
                                    curWorksheet.Cells(iRows, iColumns) = strDalrorexFieldValue

                                End If

                            End If

                        Case """Yes"";""Yes"";""No""" 'boolean

                            ' Under the format "Yes";"Yes";"No", positive and negative numbers
                            ' both show Yes and zero shows No, so both 1 and -1 display as Yes.
                            curWorksheet.Cells(iRows, iColumns) = CInt(strDalrorexFieldValue)

                        Case "[$-409]mm/dd/yy hh:mm AM/PM;@" 'date

                            ' The raw text is converted by FromSQLDate before it is written.
                            curWorksheet.Cells(iRows, iColumns) = FromSQLDate(strDalrorexFieldValue)

                        Case Else

                            curWorksheet.Cells(iRows, iColumns) = Left(strDalrorexFieldValue, 64000)

                    End Select

                End If

                iColumns = iColumns + 1

            Next 'field

            ' Window messages are pumped on every row up to 100, on every 1000th row up to 20000,
            ' and on every 5000th row after that. Row 3000 pumps; row 3001 does not.
            If iRows <= 100 Then

                System.Windows.Forms.Application.DoEvents()

            ElseIf iRows <= 20000 Then

                If iRows Mod 1000 = 0 Then

                    System.Windows.Forms.Application.DoEvents()

                End If

            Else

                If iRows Mod 5000 = 0 Then

                    System.Windows.Forms.Application.DoEvents()

                End If

            End If

            iRows += 1

        Next 'nodObject

        ' The refresh time is stored only after every row has been written.
        SetExcelProperty(strWorkbook, strSheet, "cbRefreshLast", Now)

        ' Autofits all 256 columns from A to IV, matching the header cap.
        curWorksheet.Columns("A:IV").EntireColumn.AutoFit()

        curWorksheet = Nothing

        ExcelReCreateFromDalrorexTable = True

        System.Threading.Thread.CurrentThread.CurrentCulture = lciCurrent

        On Error Resume Next

        ExcelApp.DisplayAlerts = True

        'we have to be sure that garbage will be collected at some point
        If iRows > 10000 Then

            GC.Collect()

        End If

        Exit Function

ErrHandler:

        ' Returns False, or True when Silent is set, and shows the error text only when not
        ' silent.
        ExcelReCreateFromDalrorexTable = False

        If Silent Then ExcelReCreateFromDalrorexTable = True

        If (Not Silent) Then MessageBox.Show(Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        On Error Resume Next

        ' When the shared bExcelFormIsLocked flag is set, it is cleared and alerts are left as
        ' they are; otherwise alerts are turned back on.
        If bExcelFormIsLocked Then

            bExcelFormIsLocked = False

        Else

            ExcelApp.DisplayAlerts = True

        End If


        If Not lciCurrent Is Nothing Then

            System.Threading.Thread.CurrentThread.CurrentCulture = lciCurrent

        End If

        Exit Function

ErrHandler1:

        ' Error 1004 re-runs the failing statement through Resume, pumping messages first. After
        ' 100 such errors in one fill, the refresh gives up and reports that the automation server
        ' is busy.
        If Err.Number = 1004 Then

            iResult = iResult + 1

            If iResult < 100 Then

                System.Windows.Forms.Application.DoEvents()
                Resume

            Else

                MessageBox.Show("Microsoft Excel had the following error when refreshing " & Chr(34) & "[" & strWorkbook & "]" & strSheet & Chr(34) & ": " & vbNewLine & "Excel automation server is busy.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If

        ElseIf Err.Number <> 424 Then

            MessageBox.Show("Microsoft Excel had the following error when refreshing " & Chr(34) & "[" & strWorkbook & "]" & strSheet & Chr(34) & ": " & vbNewLine & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If

        ' Same result rule as ErrHandler: False, or True when Silent is set.
        ExcelReCreateFromDalrorexTable = False

        If Silent Then ExcelReCreateFromDalrorexTable = True

        On Error Resume Next

        If bExcelFormIsLocked Then

            bExcelFormIsLocked = False

        Else

            ExcelApp.DisplayAlerts = True

        End If

        If Not lciCurrent Is Nothing Then

            System.Threading.Thread.CurrentThread.CurrentCulture = lciCurrent

        End If

    End Function


End Module
