' Stand-in for the Office core type library (Microsoft.Office.Core): the command bar and ribbon
' types that the add-in uses, with only the members it calls. The stand-in host implements them.
Namespace Microsoft.Office.Core

    Public Enum MsoControlType
        msoControlButton = 1
        msoControlPopup = 10
    End Enum

    ''' <summary>
    ''' Office's own MsoDocProperties also has msoPropertyTypeFloat = 5, which this stub leaves out;
    ''' the four values it keeps match Office's.
    ''' </summary>
    Public Enum MsoDocProperties
        msoPropertyTypeNumber = 1
        msoPropertyTypeBoolean = 2
        msoPropertyTypeDate = 3
        msoPropertyTypeString = 4
    End Enum

    Public Interface CommandBarControl
        Property Caption() As String
        Sub Delete(Optional ByVal Temporary As Object = Nothing)
    End Interface

    Public Interface CommandBarControls
        Default ReadOnly Property Item(ByVal Index As Object) As CommandBarControl
        Function Add(Optional ByVal Type As Object = Nothing, Optional ByVal Id As Object = Nothing, Optional ByVal Parameter As Object = Nothing, Optional ByVal Before As Object = Nothing, Optional ByVal Temporary As Object = Nothing) As CommandBarControl
    End Interface

    Public Interface CommandBarButton
        Inherits CommandBarControl
        Event Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)
    End Interface

    Public Interface CommandBarPopup
        Inherits CommandBarControl
        ReadOnly Property Controls() As CommandBarControls
    End Interface

    Public Interface IRibbonControl
        ReadOnly Property Id() As String
    End Interface

    Public Interface IRibbonUI
        Sub Invalidate()
    End Interface

    Public Interface IRibbonExtensibility
        Function GetCustomUI(ByVal RibbonID As String) As String
    End Interface

End Namespace
