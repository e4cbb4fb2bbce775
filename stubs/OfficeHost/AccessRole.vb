' Stand-in for Access's application object with no database open: what the add-in's start, its
' menu and its commands call before they reach a database.
Public Class AccessApplication
    Public ReadOnly Property Name As String = "Microsoft Access"
    Public ReadOnly Property CommandBars As New CommandBars("Menu Bar", "&File", "Get External &Data")
    Public Property Hwnd As Integer

    ''' <summary>No database is open, so there is none to return.</summary>
    Public Function CurrentDb() As Object
        Return Nothing
    End Function

    Public Function hWndAccessApp() As Integer
        Return Hwnd
    End Function

    ''' <summary>With no database open, no object is open either: its state is 0.</summary>
    Public Function SysCmd(ByVal Action As Object, Optional ByVal Argument2 As Object = Nothing, Optional ByVal Argument3 As Object = Nothing) As Object
        Return 0
    End Function

    Public Sub RefreshDatabaseWindow()
    End Sub
End Class
