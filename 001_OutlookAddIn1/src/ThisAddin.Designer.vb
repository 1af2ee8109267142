Partial Public Class ThisAddIn

#Region "Code généré par VSTO"

    ''' <summary>
    ''' Méthode requise pour la prise en charge du concepteur - ne modifiez pas
    ''' le contenu de cette méthode avec l'éditeur de code.
    ''' </summary>
    Private Sub InternalStartup()
    End Sub

#End Region


End Class

<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Partial Friend NotInheritable Class Globals

    Private Shared _ThisAddIn As ThisAddIn

    Private Shared _factory As Global.Microsoft.Office.Tools.Outlook.Factory

    Private Shared _ThisRibbonCollection As ThisRibbonCollection

    Private Shared _ThisFormRegionCollection As ThisFormRegionCollection

    Private Sub New()
    End Sub

    Friend Shared Property ThisAddIn() As Global.OutlookAddIn1.ThisAddIn
        Get
            Return _ThisAddIn
        End Get
        Set(ByVal value As Global.OutlookAddIn1.ThisAddIn)
            If (_ThisAddIn Is Nothing) Then
                _ThisAddIn = value
            Else
                Throw New System.NotSupportedException()
            End If
        End Set
    End Property

    Friend Shared Property Factory() As Global.Microsoft.Office.Tools.Outlook.Factory
        Get
            Return _factory
        End Get
        Set(ByVal value As Global.Microsoft.Office.Tools.Outlook.Factory)
            If (_factory Is Nothing) Then
                _factory = value
            Else
                Throw New System.NotSupportedException()
            End If
        End Set
    End Property

    Friend Shared ReadOnly Property Ribbons() As ThisRibbonCollection
        Get
            If (_ThisRibbonCollection Is Nothing) Then
                _ThisRibbonCollection = New ThisRibbonCollection(_factory.GetRibbonFactory())
            End If
            Return _ThisRibbonCollection
        End Get
    End Property

    Friend Shared ReadOnly Property FormRegions() As ThisFormRegionCollection
        Get
            If (_ThisFormRegionCollection Is Nothing) Then
                _ThisFormRegionCollection = New ThisFormRegionCollection(Globals.ThisAddIn.GetFormRegions())
            End If
            Return _ThisFormRegionCollection
        End Get
    End Property
End Class

<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Partial Friend NotInheritable Class ThisRibbonCollection
    Inherits Global.Microsoft.Office.Tools.Ribbon.RibbonCollectionBase

    Friend Sub New(ByVal factory As Global.Microsoft.Office.Tools.Ribbon.RibbonFactory)
        MyBase.New(factory)
    End Sub
End Class

<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend NotInheritable Class ThisFormRegionCollection
    Inherits Global.Microsoft.Office.Tools.Outlook.FormRegionCollectionBase

    Public Sub New(ByVal list As Global.System.Collections.Generic.IList(Of Global.Microsoft.Office.Tools.Outlook.IFormRegion))
        MyBase.New(list)
    End Sub

    Default Friend Overloads ReadOnly Property Item(ByVal explorer As Global.Microsoft.Office.Interop.Outlook.Explorer) As WindowFormRegionCollection
        Get
            Return CType(Globals.ThisAddIn.GetFormRegions(explorer, GetType(WindowFormRegionCollection)), WindowFormRegionCollection)
        End Get
    End Property

    Default Friend Overloads ReadOnly Property Item(ByVal inspector As Global.Microsoft.Office.Interop.Outlook.Inspector) As WindowFormRegionCollection
        Get
            Return CType(Globals.ThisAddIn.GetFormRegions(inspector, GetType(WindowFormRegionCollection)), WindowFormRegionCollection)
        End Get
    End Property
End Class

<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend NotInheritable Class WindowFormRegionCollection
    Inherits Global.Microsoft.Office.Tools.Outlook.FormRegionCollectionBase

    Public Sub New(ByVal list As Global.System.Collections.Generic.IList(Of Global.Microsoft.Office.Tools.Outlook.IFormRegion))
        MyBase.New(list)
    End Sub
End Class
