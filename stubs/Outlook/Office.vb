' Stands in for the Office ribbon interfaces (Microsoft.Office.Core), which can't be had here.
Namespace Microsoft.Office.Core

    Public Interface IRibbonExtensibility
        Function GetCustomUI(ByVal RibbonID As String) As String
    End Interface

    Public Interface IRibbonUI
    End Interface

    Public Interface IRibbonControl
        ReadOnly Property Id As String
    End Interface

End Namespace
