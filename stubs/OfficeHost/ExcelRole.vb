' Stand-in for Excel's application object model: in-memory workbooks, sheets, cells with values,
' number formats, bold and comments, and custom properties, with what the add-in calls on them.
Imports Excel = Microsoft.Office.Interop.Excel

Public Class ExcelApplication
    Implements Excel.Application

    Public Event WorkbookActivate As Excel.AppEvents_WorkbookActivateEventHandler Implements Excel.Application.WorkbookActivate

    Public ReadOnly Property Name As String = "Microsoft Excel"
    Public ReadOnly Property CommandBars As New CommandBars("Worksheet Menu Bar", "&Data", "Import External &Data")
    Public ReadOnly Property Workbooks As New Workbooks(Me)
    Public Property ActiveWorkbook As Workbook
    Public Property DisplayAlerts As Boolean = True
    Public Property Hwnd As Integer

    ''' <summary>Counts every change to a cell, so the window knows when to show the sheet again.</summary>
    Public Revision As Integer

    Public Sub New()
        Workbooks.Add()
    End Sub

    Public Sub Activate(ByVal book As Workbook)
        ActiveWorkbook = book
        RaiseEvent WorkbookActivate(book)
    End Sub
End Class

''' <summary>An Excel collection: its items by 1-based number or by name in any case, and For Each.</summary>
Public Class NamedItems(Of T)
    Implements IEnumerable

    Protected ReadOnly Items As New List(Of T)
    Private ReadOnly nameFor As Func(Of T, String)

    Public Sub New(ByVal nameFor As Func(Of T, String))
        Me.nameFor = nameFor
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return Items.Count
        End Get
    End Property

    ''' <summary>Like Excel, a name or number that fits no item raises an error.</summary>
    Default Public ReadOnly Property Item(ByVal Index As Object) As T
        Get
            If TypeOf Index Is String Then
                For Each candidate As T In Items
                    If String.Equals(nameFor(candidate), CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return candidate
                Next
            ElseIf CInt(Index) >= 1 AndAlso CInt(Index) <= Items.Count Then
                Return Items(CInt(Index) - 1)
            End If
            Throw New ArgumentException("Subscript out of range: " & CStr(Index))
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Items.GetEnumerator()
    End Function
End Class

Public Class Workbooks
    Inherits NamedItems(Of Workbook)

    Private ReadOnly application As ExcelApplication
    Private created As Integer

    Public Sub New(ByVal application As ExcelApplication)
        MyBase.New(Function(b) b.Name)
        Me.application = application
    End Sub

    ''' <summary>Opens a new workbook with one sheet and makes it the active one.</summary>
    Public Function Add() As Workbook
        created += 1
        Dim book As New Workbook(application, "Book" & created)
        Items.Add(book)
        application.Activate(book)
        Return book
    End Function
End Class

Public Class Workbook
    Implements Excel.Workbook

    Public ReadOnly Property Application As ExcelApplication
    Public ReadOnly Property Name As String Implements Excel.Workbook.Name
    Public ReadOnly Property Sheets As Sheets
    Public ReadOnly Property CustomDocumentProperties As New DocumentProperties()
    Public Property ActiveSheet As Worksheet

    Public Sub New(ByVal application As ExcelApplication, ByVal name As String)
        Me.Application = application
        Me.Name = name
        Sheets = New Sheets(Me)
        Sheets.Add()
    End Sub

    Public ReadOnly Property Worksheets As Excel.Sheets Implements Excel.Workbook.Worksheets
        Get
            Return Sheets
        End Get
    End Property
End Class

Public Class Sheets
    Inherits NamedItems(Of Worksheet)
    Implements Excel.Sheets

    Private ReadOnly book As Workbook

    Public Sub New(ByVal book As Workbook)
        MyBase.New(Function(s) s.Name)
        Me.book = book
    End Sub

    ''' <summary>
    ''' Adds a sheet named SheetN before Before, after After, or before the active sheet when
    ''' neither is given, and makes it the active sheet.
    ''' </summary>
    Public Function Add(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing, Optional ByVal Count As Object = Nothing, Optional ByVal Type As Object = Nothing) As Worksheet
        ' Count and Type are ignored, so each call adds exactly one worksheet, where Excel adds
        ' Count sheets.
        Dim number As Integer = 1
        While Items.Exists(Function(s) String.Equals(s.Name, "Sheet" & number, StringComparison.OrdinalIgnoreCase))
            number += 1
        End While
        Dim sheet As New Worksheet(book, "Sheet" & number)
        Dim position As Integer
        If TypeOf After Is Worksheet Then
            position = Items.IndexOf(After) + 1
        ElseIf TypeOf Before Is Worksheet Then
            position = Items.IndexOf(Before)
        Else
            position = Math.Max(Items.IndexOf(book.ActiveSheet), 0)
        End If
        Items.Insert(position, sheet)
        book.ActiveSheet = sheet
        book.Application.Revision += 1
        Return sheet
    End Function
End Class

Public Class Worksheet
    Implements Excel.Worksheet

    Public Const MaxRows As Integer = 65536
    Public Const MaxColumns As Integer = 256

    Public ReadOnly Property Parent As Workbook
    Public ReadOnly Property CustomProperties As New CustomProperties()
    Friend ReadOnly CellData As New Dictionary(Of Long, Cell)
    Friend ReadOnly ColumnFormats As New Dictionary(Of Integer, String)
    Private sheetName As String

    Public Sub New(ByVal book As Workbook, ByVal name As String)
        Parent = book
        sheetName = name
    End Sub

    ''' <summary>Like Excel, a sheet cannot take the name of another sheet in its workbook.</summary>
    Public Property Name As String Implements Excel.Worksheet.Name
        Get
            Return sheetName
        End Get
        Set(ByVal value As String)
            ' Only a clash with another sheet's name is checked here; Excel also rejects an empty
            ' name, a name longer than 31 characters and the characters : \ / ? * [ ].
            For Each other As Worksheet In Parent.Sheets
                If other IsNot Me AndAlso String.Equals(other.Name, value, StringComparison.OrdinalIgnoreCase) Then
                    Throw New ArgumentException("That name is already taken.")
                End If
            Next
            sheetName = value
            Parent.Application.Revision += 1
        End Set
    End Property

    Public ReadOnly Property Cells As Excel.Range Implements Excel.Worksheet.Cells
        Get
            Return New Range(Me, 1, 1, MaxRows, MaxColumns)
        End Get
    End Property

    ''' <summary>The whole sheet, so clearing it clears every used cell.</summary>
    Public ReadOnly Property UsedRange As Range
        Get
            ' Excel's UsedRange is only the block from the first to the last used cell, not the
            ' whole sheet.
            Return Cells
        End Get
    End Property

    ''' <summary>Columns("A:IV"): whole columns.</summary>
    Public ReadOnly Property Columns(ByVal Index As Object) As Range
        Get
            ' Only a letter string such as "A" or "A:C" is read here; Excel's Columns also takes a
            ' column number.
            Dim letters() As String = CStr(Index).Split(":"c)
            Return New Range(Me, 1, ColumnNumber(letters(0)), MaxRows, ColumnNumber(letters(letters.Length - 1)))
        End Get
    End Property

    Public Shared Function ColumnNumber(ByVal letters As String) As Integer
        ColumnNumber = 0
        For Each letter As Char In letters.ToUpperInvariant()
            ColumnNumber = ColumnNumber * 26 + (AscW(letter) - AscW("A"c) + 1)
        Next
    End Function

    Public Shared Function ColumnLetters(ByVal column As Integer) As String
        ColumnLetters = ""
        While column > 0
            ColumnLetters = ChrW(AscW("A"c) + (column - 1) Mod 26) & ColumnLetters
            column = (column - 1) \ 26
        End While
    End Function

    Friend Shared Function Key(ByVal row As Integer, ByVal column As Integer) As Long
        Return CLng(row) * 1024 + column
    End Function

    Friend Function GetCell(ByVal row As Integer, ByVal column As Integer, ByVal create As Boolean) As Cell
        Dim found As Cell = Nothing
        If Not CellData.TryGetValue(Key(row, column), found) AndAlso create Then
            found = New Cell With {.Row = row, .Column = column}
            CellData(Key(row, column)) = found
        End If
        Return found
    End Function

    ''' <summary>The last row and column that hold a value.</summary>
    Public Function UsedSize() As Drawing.Size
        For Each item As Cell In CellData.Values
            If item.Value IsNot Nothing Then
                UsedSize = New Drawing.Size(Math.Max(UsedSize.Width, item.Column), Math.Max(UsedSize.Height, item.Row))
            End If
        Next
    End Function
End Class

Public Class Cell
    Public Row As Integer
    Public Column As Integer
    Public Value As Object
    Public NumberFormat As String
    Public Bold As Boolean
    Public Comment As String
End Class

''' <summary>A block of cells on a sheet, from (Row1, Column1) to (Row2, Column2).</summary>
Public Class Range
    Implements Excel.Range

    Private ReadOnly sheet As Worksheet
    Private ReadOnly row1, column1, row2, column2 As Integer

    Public Sub New(ByVal sheet As Worksheet, ByVal row1 As Integer, ByVal column1 As Integer, ByVal row2 As Integer, ByVal column2 As Integer)
        Me.sheet = sheet
        Me.row1 = row1 : Me.column1 = column1 : Me.row2 = row2 : Me.column2 = column2
    End Sub

    ''' <summary>Item(row, column) is the cell at that place within the range; setting it sets its value.</summary>
    Default Public Property Item(ByVal RowIndex As Object, Optional ByVal ColumnIndex As Object = Nothing) As Object Implements Excel.Range.Item
        Get
            Dim row As Integer = row1 + CInt(RowIndex) - 1
            Dim column As Integer = column1 + CInt(If(ColumnIndex, 1)) - 1
            Return New Range(sheet, row, column, row, column)
        End Get
        Set(ByVal value As Object)
            Item(RowIndex, ColumnIndex).Value = value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes only the top-left cell, where Excel's Value on a block of several cells
    ''' gives a two-dimensional array and a single value set on it fills every cell.
    ''' </summary>
    Public Property Value As Object
        Get
            Dim found As Cell = sheet.GetCell(row1, column1, False)
            Return If(found Is Nothing, Nothing, found.Value)
        End Get
        Set(ByVal value As Object)
            sheet.GetCell(row1, column1, True).Value = value
            sheet.Parent.Application.Revision += 1
        End Set
    End Property

    Private ReadOnly Property IsWholeColumns As Boolean
        Get
            Return row1 = 1 AndAlso row2 = Worksheet.MaxRows
        End Get
    End Property

    ''' <summary>A cell without a format of its own shows its column's, and "General" without either.</summary>
    Public Property NumberFormat As String
        Get
            Dim found As Cell = sheet.GetCell(row1, column1, False)
            If found IsNot Nothing AndAlso found.NumberFormat IsNot Nothing Then Return found.NumberFormat
            Dim columnFormat As String = Nothing
            If sheet.ColumnFormats.TryGetValue(column1, columnFormat) Then Return columnFormat
            Return "General"
        End Get
        Set(ByVal value As String)
            If IsWholeColumns Then
                For column As Integer = column1 To column2
                    sheet.ColumnFormats(column) = value
                Next
                For Each item As Cell In CellsInside()
                    item.NumberFormat = Nothing
                Next
            Else
                ' Outside whole columns only the top-left cell takes the format, where Excel
                ' formats every cell of the range.
                sheet.GetCell(row1, column1, True).NumberFormat = value
            End If
        End Set
    End Property

    Public ReadOnly Property EntireColumn As Range
        Get
            Return New Range(sheet, 1, column1, Worksheet.MaxRows, column2)
        End Get
    End Property

    Public ReadOnly Property Font As Font
        Get
            ' Bold here applies to the top-left cell only, where Excel's Font covers the whole
            ' range; reading Font also creates that cell if it is missing.
            Return New Font(sheet.GetCell(row1, column1, True))
        End Get
    End Property

    ''' <summary>Like Excel, a cell takes one comment: a second one raises an error.</summary>
    Public Function AddComment(Optional ByVal Text As Object = Nothing) As Object
        Dim target As Cell = sheet.GetCell(row1, column1, True)
        If target.Comment IsNot Nothing Then Throw New InvalidOperationException("The cell already has a comment.")
        target.Comment = CStr(Text)
        ' Returns the comment's text, where Excel returns a Comment object.
        Return target.Comment
    End Function

    Public Sub ClearContents()
        For Each item As Cell In CellsInside()
            item.Value = Nothing
        Next
        sheet.Parent.Application.Revision += 1
    End Sub

    Public Sub ClearFormats()
        For Each item As Cell In CellsInside()
            item.NumberFormat = Nothing
            item.Bold = False
        Next
        If IsWholeColumns Then
            For column As Integer = column1 To column2
                sheet.ColumnFormats.Remove(column)
            Next
        End If
    End Sub

    Public Sub ClearComments()
        For Each item As Cell In CellsInside()
            item.Comment = Nothing
        Next
    End Sub

    ''' <summary>The host window sizes its columns to their contents, so there is nothing to do.</summary>
    Public Sub AutoFit()
    End Sub

    Private Function CellsInside() As List(Of Cell)
        Return New List(Of Cell)(sheet.CellData.Values).FindAll(Function(c) c.Row >= row1 AndAlso c.Row <= row2 AndAlso c.Column >= column1 AndAlso c.Column <= column2)
    End Function
End Class

Public Class Font
    Private ReadOnly target As Cell

    Public Sub New(ByVal target As Cell)
        Me.target = target
    End Sub

    Public Property Bold As Boolean
        Get
            Return target.Bold
        End Get
        Set(ByVal value As Boolean)
            target.Bold = value
        End Set
    End Property
End Class

Public Class CustomProperty
    Public Property Name As String
    Public Property Value As Object
End Class

''' <summary>A sheet's or a workbook's custom properties.</summary>
Public Class PropertyList
    Inherits NamedItems(Of CustomProperty)

    Public Sub New()
        MyBase.New(Function(p) p.Name)
    End Sub

    Protected Function AddItem(ByVal Name As String, ByVal Value As Object) As CustomProperty
        AddItem = New CustomProperty With {.Name = Name, .Value = Value}
        Items.Add(AddItem)
    End Function
End Class

Public Class CustomProperties
    Inherits PropertyList

    Public Function Add(ByVal Name As String, ByVal Value As Object) As CustomProperty
        Return AddItem(Name, Value)
    End Function
End Class

Public Class DocumentProperties
    Inherits PropertyList

    ''' <summary>
    ''' LinkToContent, Type and LinkSource are ignored and the value is stored as given, where
    ''' Office uses Type to set the property's type.
    ''' </summary>
    Public Function Add(ByVal Name As String, ByVal LinkToContent As Boolean, Optional ByVal Type As Object = Nothing, Optional ByVal Value As Object = Nothing, Optional ByVal LinkSource As Object = Nothing) As CustomProperty
        Return AddItem(Name, Value)
    End Function
End Class
