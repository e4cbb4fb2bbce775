' Stand-in for Office's ribbon: reads the add-in's custom UI, calls its onLoad, getVisible and
' onAction callbacks by name, as Office does.
Imports System.Xml

Public Class RibbonControl
    Implements IRibbonControl

    Public ReadOnly Property Id As String Implements IRibbonControl.Id

    Public Sub New(ByVal id As String)
        Me.Id = id
    End Sub
End Class

Public Class Ribbon
    Implements IRibbonUI

    Private ReadOnly addIn As Object
    Private ReadOnly customUI As New XmlDocument()
    Private ReadOnly names As XmlNamespaceManager

    ''' <summary>True while the add-in's tab is shown; Invalidate asks the add-in again.</summary>
    Public TabVisible As Boolean = True
    Public Event Invalidated()

    Public Sub New(ByVal addIn As Object, ByVal ribbonXml As String)
        Me.addIn = addIn
        customUI.LoadXml(ribbonXml)
        names = New XmlNamespaceManager(customUI.NameTable)
        names.AddNamespace("ui", customUI.DocumentElement.NamespaceURI)
        Dim onLoad As String = customUI.DocumentElement.GetAttribute("onLoad")
        If onLoad <> "" Then CallByName(addIn, onLoad, CallType.Method, Me)
        Invalidate()
    End Sub

    Public Sub Invalidate() Implements IRibbonUI.Invalidate
        TabVisible = True
        For Each tab As XmlElement In customUI.SelectNodes("//ui:tab[@getVisible]", names)
            TabVisible = TabVisible And CBool(CallByName(addIn, tab.GetAttribute("getVisible"), CallType.Method, New RibbonControl(tab.GetAttribute("id"))))
        Next
        RaiseEvent Invalidated()
    End Sub

    ''' <summary>The buttons of the custom tab: id, label and onAction.</summary>
    Public Function Buttons() As List(Of String())
        Buttons = New List(Of String())
        For Each button As XmlElement In customUI.SelectNodes("//ui:button", names)
            Buttons.Add(New String() {button.GetAttribute("id"), button.GetAttribute("label"), button.GetAttribute("onAction")})
        Next
    End Function

    Public Sub Click(ByVal id As String, ByVal onAction As String)
        CallByName(addIn, onAction, CallType.Method, New RibbonControl(id))
    End Sub
End Class
