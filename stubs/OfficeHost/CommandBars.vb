' Stand-in for Office's command bar object model: the menu bars, popups and buttons that the add-in
' adds to and removes, which the host window shows as its menu.
Public Class CommandBars
    Implements IEnumerable

    Private ReadOnly bars As New List(Of CommandBar)

    ''' <summary>Each bar starts with a popup that holds the popup of control id 30101, as Office's do.</summary>
    Public Sub New(ByVal barName As String, ByVal menuCaption As String, ByVal dataPopupCaption As String)
        Dim bar As New CommandBar(barName)
        Dim menu As CommandBarPopup = bar.Controls.Add(MsoControlType.msoControlPopup)
        menu.Caption = menuCaption
        Dim dataPopup As MenuPopup = menu.Controls.Add(MsoControlType.msoControlPopup, 30101)
        dataPopup.Caption = dataPopupCaption
        bars.Add(bar)
    End Sub

    ''' <summary>
    ''' A name that fits no bar gives Nothing here, where Office raises an error; a number still
    ''' counts from 1.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Index As Object) As CommandBar
        Get
            If IsNumeric(Index) Then Return bars(CInt(Index) - 1)
            Return bars.Find(Function(b) String.Equals(b.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return bars.GetEnumerator()
    End Function
End Class

Public Class CommandBar
    Public ReadOnly Property Name As String
    Public ReadOnly Property Controls As New MenuControls()

    Public Sub New(ByVal name As String)
        Me.Name = name
    End Sub

    ''' <summary>
    ''' Only Id and Recursive are used here, and Type, Tag and Visible are ignored, unlike Office,
    ''' which matches a control on every criterion given; with no Id, CInt(Nothing) gives 0.
    ''' </summary>
    Public Function FindControl(Optional ByVal Type As Object = Nothing, Optional ByVal Id As Object = Nothing, Optional ByVal Tag As Object = Nothing, Optional ByVal Visible As Object = Nothing, Optional ByVal Recursive As Object = Nothing) As CommandBarControl
        Return Controls.Find(CInt(Id), CBool(If(Recursive, False)))
    End Function
End Class

Public Class MenuControls
    Implements CommandBarControls, IEnumerable

    Private ReadOnly items As New List(Of MenuControl)

    Public ReadOnly Property Count As Integer
        Get
            Return items.Count
        End Get
    End Property

    ''' <summary>A control is found by its 1-based position or by its caption.</summary>
    Default Public ReadOnly Property Item(ByVal Index As Object) As CommandBarControl Implements CommandBarControls.Item
        Get
            Dim found As MenuControl
            If IsNumeric(Index) Then
                found = items(CInt(Index) - 1)
            Else
                found = items.Find(Function(c) String.Equals(c.Caption, CStr(Index), StringComparison.OrdinalIgnoreCase))
            End If
            If found Is Nothing Then Throw New ArgumentException("No control " & CStr(Index) & ".")
            Return found
        End Get
    End Property

    ''' <summary>
    ''' Parameter, Before and Temporary are ignored, so a new control is always appended at the end,
    ''' unlike Office, which inserts it ahead of the Before position when one is given.
    ''' </summary>
    Public Function Add(Optional ByVal Type As Object = Nothing, Optional ByVal Id As Object = Nothing, Optional ByVal Parameter As Object = Nothing, Optional ByVal Before As Object = Nothing, Optional ByVal Temporary As Object = Nothing) As CommandBarControl Implements CommandBarControls.Add
        Dim control As MenuControl
        If CInt(If(Type, MsoControlType.msoControlButton)) = MsoControlType.msoControlPopup Then
            control = New MenuPopup()
        Else
            control = New MenuButton()
        End If
        control.Id = CInt(If(Id, 1))
        control.Parent = Me
        items.Add(control)
        Return control
    End Function

    Friend Sub Remove(ByVal control As MenuControl)
        items.Remove(control)
    End Sub

    Friend Function Find(ByVal id As Integer, ByVal recursive As Boolean) As MenuControl
        For Each control As MenuControl In items
            If control.Id = id Then Return control
            If recursive AndAlso TypeOf control Is MenuPopup Then
                Dim found As MenuControl = DirectCast(control, MenuPopup).Items.Find(id, True)
                If found IsNot Nothing Then Return found
            End If
        Next
        Return Nothing
    End Function

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return items.GetEnumerator()
    End Function
End Class

Public MustInherit Class MenuControl
    Implements CommandBarControl

    Public Property Id As Integer
    Friend Parent As MenuControls

    Public Property Caption As String Implements CommandBarControl.Caption

    Public Sub Delete(Optional ByVal Temporary As Object = Nothing) Implements CommandBarControl.Delete
        Parent.Remove(Me)
    End Sub
End Class

Public Class MenuButton
    Inherits MenuControl
    Implements CommandBarButton

    Public Event Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) Implements CommandBarButton.Click

    ''' <summary>What Office does when the user clicks the button.</summary>
    Public Sub Execute()
        Dim cancelDefault As Boolean = False
        RaiseEvent Click(Me, cancelDefault)
    End Sub
End Class

Public Class MenuPopup
    Inherits MenuControl
    Implements CommandBarPopup

    Friend ReadOnly Items As New MenuControls()

    Public ReadOnly Property Controls As CommandBarControls Implements CommandBarPopup.Controls
        Get
            Return Items
        End Get
    End Property
End Class
