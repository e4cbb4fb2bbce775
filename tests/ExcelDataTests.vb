Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' Each test works inside an ExcelSession disposed by Using and calls ExcelCode and General
''' directly; expected values come from the session's data file, where Widget has a Qty of 12.
''' </summary>
Public Class ExcelDataTests
    <Fact>
    Public Sub GettingATableMakesANewSheetWithHeadersFormatsRowsAndSyncProperties()
        Using session As New ExcelSession()
            session.LogIn()
            ' Asked before the sheet exists, so the name comes back unchanged; once the sheet is
            ' made, the same call gives Products_1, as checked below.
            Dim sheetName As String = ExcelCode.CreateSheetName("Products")
            ' The 30 passed here comes back as the sheet's cbAutoRefreshInterval property.
            Assert.True(ExcelCode.ExcelReCreateFromDalrorexTable("Book1", sheetName, "Products", False, True, True, 30, False))
            Dim cells As Excel.Range = session.Sheet("Products").Cells
            ' Row 1 holds bold headers in text format "@"; data starts in row 2, so Widget's Qty
            ' of 12 is in cells(2, 2) with format "0".
            Assert.Equal("Name", cells(1, 1).Value)
            Assert.True(cells(1, 1).Font.Bold)
            Assert.Equal("@", cells(1, 2).NumberFormat)
            Assert.Equal("0", cells(2, 2).NumberFormat)
            Assert.Equal(12, cells(2, 2).Value)
            Assert.Equal(Of Decimal)(9.5D, cells(2, 3).Value)
            ' Dates land as text in FromSQLDate's form; column 8 has a header, but its data cell
            ' holds an empty string, not Nothing.
            Assert.Equal("2024-03-20 16:45:00", cells(4, 5).Value)
            Assert.Equal(0, cells(3, 6).Value)
            Assert.Equal("Code", cells(1, 8).Value)
            Assert.Equal("", cells(2, 8).Value)
            Assert.Equal("Products", ExcelCode.GetExcelProperty("Book1", "Products", "cbObjectName"))
            Assert.Equal(30, ExcelCode.GetExcelProperty("Book1", "Products", "cbAutoRefreshInterval"))
            Assert.IsType(Of Date)(ExcelCode.GetExcelProperty("Book1", "Products", "cbRefreshLast"))
            Assert.Equal("Products_1", ExcelCode.CreateSheetName("Products"))

            ' The dialog reads these shared General flags; its handlers then run by name, picking
            ' the first object and confirming while MessageBoxes.Answering handles the message
            ' boxes.
            General.GetMode = True
            General.Caller = "Excel"
            Dim dialog As New frmTables()
            Raise(dialog, "frmTables_Load")
            dialog.ComboObject.Items.Add("Products")
            dialog.ComboObject.SelectedIndex = 0
            MessageBoxes.Answering(Sub() Raise(dialog, "cmdOK_Click"))
            ' Products is already taken, so the dialog's copy lands on Products_1, and the form
            ' lock must be released afterwards.
            Assert.Equal(12, session.Sheet("Products_1").Cells(2, 2).Value)
            Assert.False(General.bExcelFormIsLocked)
        End Using
    End Sub

    <Fact>
    Public Sub GettingAViewTakesItsColumnsFromTheSchema()
        Using session As New ExcelSession()
            session.LogIn()
            ' For a view, the headers Name, Value and Restock come from the schema rather than
            ' from a table's fields.
            Assert.True(ExcelCode.ExcelReCreateFromDalrorexTable("Book1", "ProductSummary", "ProductSummary", True, True, False, 0, False))
            Dim cells As Excel.Range = session.Sheet("ProductSummary").Cells
            Assert.Equal(New Object() {"Name", "Value", "Restock"}, {cells(1, 1).Value, cells(1, 2).Value, cells(1, 3).Value})
            Assert.Equal(New Object() {"Gadget", 1}, {cells(3, 1).Value, cells(3, 3).Value})
            Assert.Equal(Of Decimal)(74.97D, cells(3, 2).Value)
            Assert.Null(cells(5, 1).Value)
            Assert.True(ExcelCode.GetExcelProperty("Book1", "ProductSummary", "cbView"))
        End Using
    End Sub

    <Fact>
    Public Sub TimerPassReloadsOnlyTheSheetsWhoseIntervalHasPassed()
        Using session As New ExcelSession()
            session.LogIn()
            ' Two sheets on one table, each with a one-minute interval; only Products is set to
            ' have refreshed two minutes ago, so only its interval has passed.
            ExcelCode.ExcelReCreateFromDalrorexTable("Book1", "Products", "Products", False, True, True, 1, False)
            ExcelCode.ExcelReCreateFromDalrorexTable("Book1", "Products_1", "Products", False, True, True, 1, False)
            ExcelCode.SetExcelProperty("Book1", "Products", "cbRefreshLast", Now.AddMinutes(-2))
            ' Raises Widget's Qty from 12 to 13 in the data file, so a reload shows in cells(2,
            ' 2).
            IO.File.WriteAllText(session.DataFile, IO.File.ReadAllText(session.DataFile).Replace("Name=""Widget"" Qty=""12""", "Name=""Widget"" Qty=""13"""))
            ' Calls the timer handler directly: Products reloads to 13, while Products_1,
            ' refreshed moments ago, keeps 12.
            session.AddIn.SyncExcel(Nothing, EventArgs.Empty)
            Assert.Equal(13, session.Sheet("Products").Cells(2, 2).Value)
            Assert.Equal(12, session.Sheet("Products_1").Cells(2, 2).Value)
        End Using
    End Sub

    <Fact>
    Public Sub LoggingOutForgetsThePassword()
        Using session As New ExcelSession()
            session.LogIn()
            Dim menu As Object = session.Excel.CommandBars("Worksheet Menu Bar").Controls("&Dalrorex Bridge")
            ' Runs the Log out item as a click would; afterwards the password is empty in both the
            ' cached profile and the stored credentials, while the account id stays.
            menu.Controls("Log out").Execute()
            Assert.Equal("", General.GetCachedProfile(False, "Book1").Password)
            Assert.Equal("", General.GetDbCredentials("Book1").Password)
            Assert.Equal("DEMO", General.GetDbCredentials("Book1").AccountID)
        End Using
    End Sub

    <Fact>
    Public Sub MaskedCredentialsReadBackWithThePasswordOnlyWhenItMaySaveIt()
        Using session As New ExcelSession()
            Dim profile As New General.CachedProfile With {.AccountID = "DEMO", .Profile = "sales", .Password = "secret", .AllowSavePassword = True, .WSDL = "http://127.0.0.1/ws/api.asmx"}
            ' With AllowSavePassword True the password reads back; saved again with False, it
            ' reads back empty while the account and profile remain.
            General.SaveCredentials(profile, "Book1")
            Dim saved As General.CachedProfile = General.GetDbCredentials("Book1")
            Assert.Equal({"DEMO", "sales", "secret", "http://127.0.0.1/ws/api.asmx"}, {saved.AccountID, saved.Profile, saved.Password, saved.WSDL})
            Assert.True(saved.AllowSavePassword)
            profile.AllowSavePassword = False
            General.SaveCredentials(profile, "Book1")
            saved = General.GetDbCredentials("Book1")
            Assert.Equal({"DEMO", "sales", ""}, {saved.AccountID, saved.Profile, saved.Password})
        End Using
    End Sub

    <Fact>
    Public Sub SelectListSkipsPasswordFieldsAndSqlDatesLoseTheirTAndFraction()
        ' Password-typed fields are dropped and PK_ID leads the bracketed names; an empty entry
        ' gives PK_ID alone, and SQL dates lose the T and the .250 fraction.
        Assert.Equal("PK_ID, [Name], [Qty]", General.PrepareSelectFieldsList({"Name,shorttext", "Code,password", "Qty,integer"}))
        Assert.Equal("PK_ID", General.PrepareSelectFieldsList({""}))
        Assert.Equal("2024-03-20 16:45:00", General.FromSQLDate("2024-03-20T16:45:00.250"))
    End Sub

    <Fact>
    Public Sub SheetNamesAreCutTo27CharactersAndNumberedOnClashes()
        Using session As New ExcelSession()
            ' With Orders and Orders_1 taken, the first free suffix is _2.
            session.Excel.ActiveWorkbook.Sheets(1).Name = "Orders"
            session.Excel.ActiveWorkbook.Sheets.Add().Name = "Orders_1"
            Assert.Equal("Orders_2", ExcelCode.CreateSheetName("Orders"))
            ' A 30-letter name is cut to 27 characters: the alphabet plus A.
            Assert.Equal("ABCDEFGHIJKLMNOPQRSTUVWXYZA", ExcelCode.CreateSheetName("ABCDEFGHIJKLMNOPQRSTUVWXYZABCD"))
        End Using
    End Sub
End Class
