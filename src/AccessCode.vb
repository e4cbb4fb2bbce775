Module AccessCode

#Region "Ribbon Code"
#Region "DAO Constants"
    Public Const dbBoolean As Short = 1
    Public Const dbDate As Short = 8
    Public Const dbDouble As Short = 7
    Public Const dbLong As Short = 4
    Public Const dbMemo As Short = 12
    Public Const dbText As Short = 10
    Public Const dbOpenDynaset As Short = 2
    Public Const dbOpenSnapshot As Short = 4
    Public Const dbDenyRead As Short = 2
    Public Const dbPessimistic As Short = 2
    Public Const dbSystemObject As Integer = -2147483646
    Public Const dbHiddenObject As Short = 1

    '(funciones MsgAccess)
    Public Const acSysCmdGetObjectState As Short = 10
    Public Const acTable As Short = 0
#End Region

#Region "Ribbon"
    Public Sub AccessGetData()
        ' Get Data from Dalrorex to Local db -->
        Dim dbAccess

        Dim objBridge As WSDalrorexBridgeAPI.DalrorexBridgeObject
        dbAccess = AccessApp.CurrentDb
        If dbAccess Is Nothing Then Windows.Forms.MessageBox.Show("You must first open a database.", "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error) : Return
        ' The reference is used only to check that a database is open, so it is released at once.
        ' Later code opens its own.
        System.Runtime.InteropServices.Marshal.ReleaseComObject(dbAccess)
        dbAccess = Nothing
        GetMode = True
        Caller = "Access"
        Dim Catalog As Object() = Nothing
        Dim AccessObject, ObjectType As String
        Dim ListOfObjects As String() = Nothing
        Dim frmT As frmTables, i As Integer

        Dim hasPrivilege As Boolean
        ' When the catalog request fails, no dialog is shown.
        If Not CallProxy(True, 1, False, Catalog, Nothing, ListOfObjects, String.Empty, String.Empty, String.Empty, String.Empty) Then Exit Sub

        frmT = New frmTables

        ' LBound fails when the catalog came back empty. The dialog is then shown with an empty
        ' list, and On Error Resume Next stays in force for the rest of the method.
        On Error Resume Next          'If Catalog contains no value
        i = LBound(Catalog)


        If Err.Number = 0 Then
            On Error GoTo 0
            For i = LBound(Catalog) To UBound(Catalog)
                objBridge = Catalog(i)
                hasPrivilege = False

                ' Only objects the user holds Select privilege on are offered.
                For Each privilegeType As WSDalrorexBridgeAPI.PrivilegeEnumType In objBridge.Privilege
                    If privilegeType = WSDalrorexBridgeAPI.PrivilegeEnumType.Select Then
                        hasPrivilege = True
                        Exit For
                    End If
                Next

                If Not hasPrivilege Then
                    Continue For
                End If


                AccessObject = objBridge.Name

                ObjectType = LCase(objBridge.Type.ToString)
                If ObjectType = "view" Then
                    ObjectType = " (view)"
                Else
                    ObjectType = String.Empty

                End If
                ' Views are listed with the " (view)" suffix, so the item text is not always the
                ' bare object name.
                frmT.ComboObject.Items.Add(String.Format("{0}{1}", AccessObject, ObjectType))
            Next
        End If

        Using New Connect.EnableThemingInScope(True)
            frmT.ShowDialog()
            frmT.Dispose()
        End Using
        ' <-- Get Data from Dalrorex to Local db
    End Sub

    Public Sub AccessSyncData()
        ' Synch existing datasheets with Dalrorex server data -->
        Dim dbAccess

        dbAccess = AccessApp.CurrentDb
        If dbAccess Is Nothing Then Windows.Forms.MessageBox.Show("You must first open a database.", "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error) : Return
        System.Runtime.InteropServices.Marshal.ReleaseComObject(dbAccess)
        dbAccess = Nothing
        GetMode = False
        Caller = "Access"
        ' Errors raised while the dialog runs are suppressed.
        On Error Resume Next

        Dim frmT As frmTables
        Using New Connect.EnableThemingInScope(True)
            frmT = New frmTables
            frmT.ShowDialog()
            frmT.Dispose()
        End Using
        ' <-- Sync local dataheets with Dalrorex server data
    End Sub

    Public Sub AccessShowHelp()
        ' Online Help -->
        Dim HWnd As Integer
        Dim link As String
        HWnd = AccessApp.hWndAccessApp()
        link = "http://help.vendor.example?p=252"
        ShellExecute(HWnd, Nothing, link, Nothing, Nothing, eShowWindowCommands.SW_SHOWNORMAL)
        ' <-- Online Help
    End Sub

    Public Sub AccessShowAbout()
        ' Show About Form -->
        Dim objForm As frmAbout
        Using New Connect.EnableThemingInScope(True)
            objForm = New frmAbout
            objForm.ShowDialog()
            objForm.Dispose()
        End Using
        ' <-- Show About Form
    End Sub

    Public Sub AccessCheckUpdates()
        Dim link As String = CheckUpdates()

        ' An empty result means there is nothing to open.
        If Not String.IsNullOrEmpty(link) Then
            Dim HWnd As Integer = AccessApp.hWndAccessApp()
            ShellExecute(HWnd, Nothing, link, Nothing, Nothing, eShowWindowCommands.SW_SHOWNORMAL)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Names are cut to 50 characters. Clashes get a suffix from _1 to _99, so "Orders" becomes
    ''' "Orders_1" when Orders exists, and results can be up to 53 characters.
    ''' </summary>
    Public Function CreateTableName(ByVal strTable As String) As String
        Dim strNewName As String, strTryName As String, i As Short
        ' max 50 characters
        strNewName = Left$(strTable, 50)

        If (Not IsTableExists(strNewName)) Then
            CreateTableName = strNewName
        Else
            For i = 1 To 99
                strTryName = String.Format("{0}_{1}", strNewName, i)
                If (Not IsTableExists(strTryName)) Then
                    CreateTableName = strTryName
                    Exit Function       ' Exit function.
                End If
            Next
            ' If we are still going, just return
            ' the truncated name.
            CreateTableName = strNewName

        End If

    End Function

    ''' <summary>
    ''' Returns False when no database is open or when the lookup raises any error.
    ''' </summary>
    Public Function IsTableExists(ByVal strTable As String) As Boolean
        ' Determine if a table exists in the Current database.
        ' Pass the function the name of the table as a string.
        '------------------------------
        '   Purpose:        Determine if a table exists.
        '   Accepts:        strTable (name of table)
        '   Returns:        True if table exists
        '------------------------------

        ' The error trap will handle cases where the table doesn't exist

        Dim db
        Dim tdf
        Dim strTemp As String
        db = AccessApp.CurrentDb
        If Not db Is Nothing Then
            Try
                tdf = db.TableDefs(strTable)
                ' Reading Name forces the lookup, so a missing table raises here and ends up in
                ' the Catch.
                strTemp = tdf.Name

                IsTableExists = True

            Catch excep As Exception
                IsTableExists = False
            Finally
                'changed to cleanup always
                System.Runtime.InteropServices.Marshal.ReleaseComObject(db)
                db = Nothing
            End Try
        End If


    End Function

    ''' <summary>
    ''' PropertyType takes DAO type codes: 1 boolean, 4 long, 8 date, 10 text. Properties are stored
    ''' on the table definition, so they stay with the database file.
    ''' </summary>
    Public Sub SetProperty(ByVal TableName As String, ByVal PropertyName As String, ByVal PropertyType As Integer, ByVal PropertyValue As Object)
        '------------------------------
        '   Purpose:  Sets a property
        '   Accepts:        TableName       - The name of the table
        '                   PropertyName    - The name of the property
        '                   PropertyType    - 1=boolean, 4=long etc
        '   Returns:        Nothing
        '------------------------------

        Dim PropObject As Object
        Dim dbAccess

        Dim p As Object

        dbAccess = AccessApp.CurrentDb

        If Not dbAccess Is Nothing Then
            Try
                ' Read the property first; this fails when the property does not exist yet

                PropObject = dbAccess.TableDefs(TableName).Properties(PropertyName).Value

                dbAccess.TableDefs(TableName).Properties(PropertyName).Value = PropertyValue
            Catch excep As Exception
                ' This is reached when the property is missing. If the table itself is missing,
                ' this call raises too, and the error passes to the caller after cleanup.
                p = dbAccess.TableDefs(TableName).CreateProperty(PropertyName, PropertyType, PropertyValue)

                dbAccess.TableDefs(TableName).Properties.Append(p)
            Finally
                ' changed to cleanup always
                System.Runtime.InteropServices.Marshal.ReleaseComObject(dbAccess)
                dbAccess = Nothing
            End Try
        End If


    End Sub
    ''' <summary>
    ''' Returns Nothing when no database is open, the table is missing, or the property is missing.
    ''' Callers cannot tell these cases apart.
    ''' </summary>
    Public Function GetProperty(ByVal TableName As String, ByVal PropertyName As String) As Object
        '------------------------------
        '   Purpose:        gets a property from an object.
        '   Accepts:        TableName       - The name of the table
        '                   PropertyName    - The name of the property
        '   Returns:        potentially object
        '------------------------------

        Dim dbAccess
        Dim value As Object = Nothing
        dbAccess = AccessApp.CurrentDb

        If Not dbAccess Is Nothing Then
            Try

                value = dbAccess.TableDefs(TableName).Properties(PropertyName).Value

            Catch excep As Exception
                value = Nothing
            Finally
                System.Runtime.InteropServices.Marshal.ReleaseComObject(dbAccess)
                dbAccess = Nothing
            End Try
        End If
        Return value
    End Function
    Public Function AccessSyncExistingTable(ByVal strTable As String, ByVal Silent As Boolean) As Boolean
        Dim bResult, bAutoRefresh, bIsView As Boolean
        Dim lInterval As Integer
        Dim strDalrorexObject As String
        Dim objResponse As Object
        ' first check to make sure the table is not open
        If AccessApp.SysCmd(acSysCmdGetObjectState, acTable, strTable) <> 0 Then
            If Silent Then
                bResult = True
                Return bResult
            End If

            MessageBox.Show(String.Format("Cannot refresh table {0} while it is open.", strTable), "Refresh", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            bResult = False
            Return bResult
        End If
        ' Get all the properties for the table before deleting it
        objResponse = GetProperty(strTable, "cbRemoteSync")
        bResult = False
        If IsNothing(objResponse) Then
            MessageBox.Show("Cannot refresh data because properties and setting are missing.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return bResult
        ElseIf Not CBool(objResponse) Then
            MessageBox.Show("Cannot refresh data because properties and setting are missing.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return bResult
        End If
        objResponse = GetProperty(strTable, "cbObjectName")
        If IsNothing(objResponse) Then
            MessageBox.Show("Cannot refresh data because properties and setting are missing.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return bResult
        End If
        strDalrorexObject = objResponse
        objResponse = GetProperty(strTable, "cbView")
        If IsNothing(objResponse) Then
            MessageBox.Show("Cannot refresh data because properties and setting are missing.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return bResult
        End If
        bIsView = objResponse
        objResponse = GetProperty(strTable, "cbAutoRefresh")
        If IsNothing(objResponse) Then
            MessageBox.Show("Cannot refresh data because properties and setting are missing.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return bResult
        End If
        bAutoRefresh = objResponse
        ' The interval is read only when auto refresh is on. It must be numeric and between 1 and
        ' 3600, otherwise lInterval stays 0.
        If bAutoRefresh Then
            objResponse = GetProperty(strTable, "cbAutoRefreshInterval")
            If IsNothing(objResponse) Then
                MessageBox.Show("Cannot refresh data because properties and setting are missing.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return bResult
            ElseIf Not IsNumeric(objResponse) Then
                MessageBox.Show("Cannot refresh data because properties and setting are missing.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return bResult
            End If
            ' The value is converted to Integer here, so a numeric value that is out of range or
            ' fractional is checked only after conversion.
            lInterval = objResponse
            If lInterval < 1 Or lInterval > 3600 Then
                MessageBox.Show("Cannot refresh data because properties and setting are missing.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return bResult
            End If
        End If
        ' We are ready to recreate the table
        System.Windows.Forms.Application.DoEvents()

        bResult = AccessReCreateFromDalrorexTable(strTable, strDalrorexObject, bIsView, False, bAutoRefresh, lInterval, Silent)
        Return bResult

    End Function
    ''' <summary>
    ''' Accepts a DAO constant name, an Access type label or the numeric code as text. "Date/Time"
    ''' and "8" both give 8, and unknown names fall back to text.
    ''' </summary>
    Public Function GetFieldTypeByStringName(ByVal dbTypeString As String) As Integer
        ' Determine a database field type based on its name in Access table defn
        Dim returntype As Integer

        Select Case dbTypeString
            Case "dbBoolean", "Boolean", "1"
                returntype = dbBoolean
            Case "dbByte", "Byte", "2"
                returntype = 2 ' dbByte
            Case "dbInteger", "Integer", "3"
                returntype = 3 ' dbInteger
            ' "Numeric" maps to a long integer, not a double.
            Case "dbLong", "Long", "Numeric", "dbNumeric", "4"
                returntype = dbLong
            Case "dbCurrency", "Currency", "5"
                returntype = 5 ' dbCurrency
            Case "dbSingle", "Single", "6"
                returntype = 6 ' dbSingle
            Case "dbDouble", "Double", "7"
                returntype = dbDouble
            Case "dbDate", "Date", "Time", "Date/Time", "8"
                returntype = dbDate
            Case "dbBinary", "Binary", "9"
                returntype = 9 ' dbBinary
            Case "dbText", "Text", "String", "10"
                returntype = dbText
            Case "dbLongBinary", "OLE", "11"
                returntype = 11 ' dbLongBinary
            Case "dbMemo", "Memo", "12"
                returntype = dbMemo
            Case Else
                returntype = dbText
        End Select

        Return returntype

    End Function


    Public Function AccessReCreateFromDalrorexTable(ByVal strTableName As String, ByVal strDalrorexObject As String, ByVal bIsView As Boolean, ByVal bCreateNew As Boolean, ByVal bAutoSync As Boolean, ByVal lInterval As Integer, ByVal Silent As Boolean) As Boolean
        '------------------------------
        '   Purpose:        Recreates a local table from a Dalrorex table or view and fills it with its data.
        '   Returns:        True on success.
        '------------------------------
        Dim bResult As Boolean = False
        Dim arrHoldFields() As String
        Dim arrcbFields() As String = Nothing
        Dim strDataField, strDATA, strFieldName, strCListField As String
        Dim intCurrField As Integer
        Dim xmlTableNode, xmlLoopNode As Xml.XmlNode
        Dim xrs As Object = Nothing
        Dim db As Object
        Dim oldAccessCulture As System.Globalization.CultureInfo

        Dim response As String = Nothing
        Dim objectFields() As Object = Nothing
        ' The remote field layout is fetched before the local table is touched, so a failed
        ' request leaves the existing table and its data unchanged. With Silent set, this failure
        ' still returns True.
        If Not CallProxy(True, IIf(bIsView, 2, 3), bIsView, objectFields, response, arrcbFields, strDalrorexObject, String.Empty, String.Empty, String.Empty) Then
            If Silent Then
                Return True
            Else
                Return bResult
            End If
        End If

        db = AccessApp.CurrentDb

        On Error GoTo err_ReCreateFromDalrorexTable

        Dim tblDef, fld
        oldAccessCulture = System.Threading.Thread.CurrentThread.CurrentCulture
        ' Set before any conversion below, so CDbl, CDec and IsDate read values the same way
        ' whatever the user's regional settings.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")      'Need to set the culture to det consistent date conversion when pushing data back to Dalrorex
        'pushing data back to Dalrorex performs a date conversion operation and does not return a date with a proper format
        '   Setting the locale to en-US fixes this.

        ' Create Table definition with the table name
        tblDef = db.CreateTableDef(strTableName)

        ' Bring in the data from the Dalrorex table
        ' Get the XML Data from the Dalrorex server
        Dim sbColumns As New Text.StringBuilder
        Dim xmlDoc As New System.Xml.XmlDocument

        If bIsView Then
            ' Get the XML Data from the Dalrorex server
            Dim nsmgr As New System.Xml.XmlNamespaceManager(New System.Xml.NameTable())
            nsmgr.AddNamespace("ns", "urn:schemas-microsoft-com:xml-data")
            nsmgr.AddNamespace("dt", "urn:schemas-microsoft-com:datatypes")

            ' Add a column to hold the record ID for future updates
            sbColumns.Append("PK_ID")
            xmlDoc.LoadXml(response)
            ' Loop through the column names in the DATA section
            For Each xmlTableNode In xmlDoc.SelectNodes("//ns:ElementType[@dt:type]", nsmgr)
                strFieldName = xmlTableNode.Attributes("name").Value
                ' Determine the data type and create the field for it
                If strFieldName = "PK_ID" Then
                    ' PK_ID is already in the column list
                Else
                    ' Get the type of this field and set it for this new table
                    Select Case xmlTableNode.Attributes("dt:type").Value
                        Case "i4"
                            strDataField = "dbLong"
                        Case "r8"
                            strDataField = "dbDouble"
                        Case "dateTime"
                            strDataField = "dbDate"
                        Case "boolean"
                            strDataField = "dbBoolean"
                        Case "string"
                            strDataField = "dbMemo"
                        Case Else
                            ' Any schema type starting with "fixed" becomes currency. Types not
                            ' listed fall back to memo.
                            If xmlTableNode.Attributes("dt:type").Value IsNot Nothing AndAlso xmlTableNode.Attributes("dt:type").Value.StartsWith("fixed") Then
                                strDataField = "dbCurrency"
                            Else
                                strDataField = "dbMemo"
                            End If

                    End Select

                    'Create the field in the table definition
                    fld = tblDef.CreateField(strFieldName, GetFieldTypeByStringName(strDataField))

                    'Add the field to the Fields collection of the new Table definition
                    fld.Required = False
                    If CShort(fld.Type) = dbText Or CShort(fld.Type) = dbMemo Then
                        fld.AllowZeroLength = True
                    End If
                    tblDef.Fields.Append(fld)
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(fld)
                    fld = Nothing

                    'Create the list of SELECT fields
                    strCListField = String.Format("[{0}]", strFieldName)
                    sbColumns.Append(", ")
                    sbColumns.Append(strCListField)
                End If
            Next
        ElseIf Not arrcbFields(0) = "" Then

            For intCurrField = LBound(arrcbFields) To UBound(arrcbFields)
                ' get the strings delimited by commas
                arrHoldFields = Strings.Split(arrcbFields(intCurrField), ",")

                ' Get the name of this field
                strFieldName = arrHoldFields(0)
                Select Case LCase(arrHoldFields(1))
                    Case "autonumber", "integer"
                        strDataField = "dbLong"
                    Case "number"
                        strDataField = "dbDouble"
                    Case "currency"
                        strDataField = "dbCurrency"
                    Case "date/time", "timestamp"
                        strDataField = "dbDate"
                    Case "yes/no"
                        strDataField = "dbBoolean"
                    Case "shorttext"
                        strDataField = "dbText"
                    Case Else
                        strDataField = "dbMemo"
                End Select

                ' Create the field in the table definition
                fld = tblDef.CreateField(strFieldName, GetFieldTypeByStringName(strDataField))

                ' Add the field to the Fields collection of the new Table definition
                fld.Required = False
                If CShort(fld.Type) = dbText Or CShort(fld.Type) = dbMemo Then
                    fld.AllowZeroLength = True
                End If
                tblDef.Fields.Append(fld)
                System.Runtime.InteropServices.Marshal.ReleaseComObject(fld)
                fld = Nothing
            Next
        End If

        ' This second request fetches the records for the column list built above, before the old
        ' table is touched. If it fails, the old table and its data stay as they were.
        If Not CallProxy(True, 4, bIsView, objectFields, response, arrcbFields, strDalrorexObject, strTableName, String.Empty, sbColumns.ToString) Then

            If Not tblDef Is Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(tblDef)
            tblDef = Nothing
            If Not db Is Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(db)
            db = Nothing
            System.Threading.Thread.CurrentThread.CurrentCulture = oldAccessCulture
            If Silent Then
                Return True
            Else
                Return bResult
            End If
        End If

        If Not bCreateNew Then
            ' From here on an error leaves the old table deleted. Refresh always passes bCreateNew
            ' as False, so the table must already exist by this name or the handler runs.
            db.TableDefs.Delete(strTableName)
        End If
        ' Now append the data to the table
        db.TableDefs.Append(tblDef)
        System.Runtime.InteropServices.Marshal.ReleaseComObject(tblDef)
        tblDef = Nothing

        'Set the Dalrorex Sync properties
        ' --> Save the properties to the new table
        SetProperty(strTableName, "cbRemoteSync", dbBoolean, True)
        SetProperty(strTableName, "cbAutoRefresh", dbBoolean, bAutoSync)
        If bAutoSync Then
            ' The interval property is written only with auto sync on. The table is new, so no
            ' interval property exists otherwise.
            SetProperty(strTableName, "cbAutoRefreshInterval", dbLong, lInterval)
        End If
        SetProperty(strTableName, "cbObjectName", dbText, strDalrorexObject)
        SetProperty(strTableName, "cbView", dbBoolean, bIsView)
        ' <-- Save the properties to the new table

        If Not tblDef Is Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(tblDef)
        tblDef = Nothing


        ' We are ready to make a recordset for the data

        On Error GoTo err_ReCreateFromDalrorexTable1

        ' The table is opened with dbDenyRead, so other users cannot read it while it is being
        ' filled.
        xrs = db.OpenRecordset(strTableName, dbOpenDynaset, dbDenyRead, dbPessimistic)

        'Append XML data to table
        xmlDoc.LoadXml(response)

        ' Loop through the column names in the DATA section
        If bIsView Then
            ' View rows arrive under an element named with a "_V_" prefix. Object "Sales" is read
            ' from DalrorexBridgeResponse/_V_Sales.
            strDalrorexObject = String.Format("_V_{0}", strDalrorexObject)
        End If

        For Each xmlTableNode In xmlDoc.SelectNodes(String.Format("DalrorexBridgeResponse/{0}", strDalrorexObject))
            ' Add a new record
            xrs.AddNew()
            ' for each field in the Table
            For intCurrField = 0 To xrs.fields.Count - 1
                fld = xrs.fields(intCurrField)

                ' Each local field is matched to a child element with the same name in the record
                ' node.
                xmlLoopNode = xmlTableNode.SelectSingleNode(String.Format("./{0}", CStr(fld.Name)))

                ' If the field does not exist, just put null in the recordset - SQL Server only returns the columns with data
                If (xmlLoopNode Is Nothing) Then

                    ' Fields with bit 16 set in Attributes are left untouched when their node is
                    ' missing. All other fields get Null.
                    If (fld.Attributes And 16) = 16 Then
                    Else
                        fld.value = System.DBNull.Value
                    End If
                Else
                    ' convert the data based on the field type
                    strDATA = xmlLoopNode.InnerText

                    Select Case CShort(fld.Type)
                        Case dbLong
                            ' Text that cannot be converted raises an error here, which ends the
                            ' fill through the second handler.
                            fld.value = CInt(strDATA)
                        Case dbDouble
                            If IsNumeric(strDATA) Then
                                fld.value = CDbl(strDATA)
                            Else
                                strDATA = Replace(strDATA, ".", ",")    ' wrong decimal points are a problem if save/open data not in en-US regional settings
                                If IsNumeric(strDATA) Then
                                    fld.value = CDbl(strDATA)
                                End If
                            End If
                        Case 5 ' dbCurrency
                            If IsNumeric(strDATA) Then
                                fld.value = CDec(strDATA)
                            Else
                                strDATA = Replace(strDATA, ".", ",")    ' wrong decimal points are a problem if save/open data not in en-US regional settings
                                If IsNumeric(strDATA) Then
                                    fld.value = CDec(strDATA)
                                End If
                            End If
                        Case dbBoolean
                            fld.value = CBool(strDATA)
                        Case dbDate
                            ' The value is stored only when the converted text is a valid date.
                            ' Otherwise the field is not assigned.
                            strDATA = General.FromSQLDate(strDATA)
                            If IsDate(strDATA) Then
                                fld.value = strDATA
                            End If
                        Case dbText
                            ' Text fields keep at most 255 characters. Memo and other types are
                            ' cut at 64000.
                            fld.value = Left$(strDATA, 255)
                        Case Else
                            fld.value = Left$(strDATA, 64000)
                    End Select
                End If
                System.Runtime.InteropServices.Marshal.ReleaseComObject(fld)
                ' Next field
            Next intCurrField
            ' Save the record
            xrs.Update()
        Next

        xrs.Close()
        System.Runtime.InteropServices.Marshal.ReleaseComObject(xrs)
        xrs = Nothing

        ' The refresh time (type 8, date) is written only after every record has been saved.
        SetProperty(strTableName, "cbRefreshLast", dbDate, Now) ' Set the refresh date

        bResult = True

        ' The thread culture is put back before returning, because it was switched to en-US for
        ' the whole fill.
        System.Threading.Thread.CurrentThread.CurrentCulture = oldAccessCulture

        If Not db Is Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(db)
        db = Nothing


        Return bResult

err_ReCreateFromDalrorexTable:

        bResult = False

        ' clean up things
        If Not db Is Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(db)
        db = Nothing

        If Not tblDef Is Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(tblDef)
        tblDef = Nothing

        If Not oldAccessCulture Is Nothing Then
            System.Threading.Thread.CurrentThread.CurrentCulture = oldAccessCulture
        End If

        ' In silent mode an error still shows its message but returns True.
        If Silent Then bResult = True
        MessageBox.Show(Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        ' Any error clears bAccessFormIsLocked.
        If bAccessFormIsLocked Then bAccessFormIsLocked = False

        Return bResult

err_ReCreateFromDalrorexTable1:

        bResult = False

        ' clean up things
        If Not xrs Is Nothing Then
            System.Runtime.InteropServices.Marshal.ReleaseComObject(xrs)
            xrs = Nothing
        End If

        If Not db Is Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(db)
        db = Nothing

        If Not tblDef Is Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(tblDef)
        tblDef = Nothing

        If Not oldAccessCulture Is Nothing Then
            System.Threading.Thread.CurrentThread.CurrentCulture = oldAccessCulture
        End If

        If Silent Then bResult = True
        MessageBox.Show("Microsoft Access had the following error when refreshing """ & strTableName & """: " & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        If bAccessFormIsLocked Then bAccessFormIsLocked = False

        Return bResult

    End Function

#End Region

End Module
