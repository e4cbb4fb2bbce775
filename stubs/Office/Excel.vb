' Stand-in for the Excel interop types (Microsoft.Office.Interop.Excel) that the add-in's typed code
' uses, with only those members. The stand-in host's Excel role implements them.
Namespace Microsoft.Office.Interop.Excel

    Public Delegate Sub AppEvents_WorkbookActivateEventHandler(ByVal Wb As Workbook)

    Public Interface Application
        Event WorkbookActivate As AppEvents_WorkbookActivateEventHandler
    End Interface

    Public Interface Sheets
        Inherits System.Collections.IEnumerable
    End Interface

    Public Interface Workbook
        ReadOnly Property Name() As String
        ReadOnly Property Worksheets() As Sheets
    End Interface

    Public Interface Range
        Default Property Item(ByVal RowIndex As Object, Optional ByVal ColumnIndex As Object = Nothing) As Object
    End Interface

    Public Interface Worksheet
        Property Name() As String
        ReadOnly Property Cells() As Range
    End Interface

End Namespace
