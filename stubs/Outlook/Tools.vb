' Stands in for the VSTO runtime (Microsoft.Office.Tools and its Outlook and Ribbon parts, and
' Microsoft.VisualStudio.Tools.Applications.Runtime), which can't be had here: what the add-in's
' ThisAddIn calls, run by this stand-in's host in Outlook's order.
Namespace Microsoft.VisualStudio.Tools.Applications.Runtime

    ''' <summary>
    ''' Marks the class the host creates when it loads the add-in.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Class)>
    Public NotInheritable Class StartupObjectAttribute
        Inherits Attribute

        Public Sub New(ByVal index As Integer)
        End Sub
    End Class

    ''' <summary>
    ''' A host's cache of an add-in's data; this host has none.
    ''' </summary>
    Public Interface IDataHost
        ReadOnly Property IsCacheInitialized As Boolean
        Sub FillCachedData(ByVal hostItem As Object)
        Sub StartCaching(ByVal hostItem As Object, ByVal memberName As String)
        Sub StopCaching(ByVal hostItem As Object, ByVal memberName As String)
        Function IsCached(ByVal hostItem As Object, ByVal memberName As String) As Boolean
        Function NeedsFill(ByVal hostItem As Object, ByVal memberName As String) As Boolean
    End Interface

End Namespace

Namespace Microsoft.Office.Tools

    Public Interface Factory
        Function CreateCustomTaskPaneCollection(ByVal hostItemProvider As Object, ByVal serviceProvider As Object, ByVal primaryCookie As String, ByVal identifier As String, ByVal container As Object) As CustomTaskPaneCollection
    End Interface

    Public Class CustomTaskPaneCollection
        Inherits System.ComponentModel.Component
        Implements System.ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace Microsoft.Office.Tools.Ribbon

    Public Interface RibbonFactory
    End Interface

    Public MustInherit Class RibbonCollectionBase
        Protected Sub New(ByVal factory As RibbonFactory)
        End Sub
    End Class

End Namespace

Namespace Microsoft.Office.Tools.Outlook

    Public Interface Factory
        Inherits Microsoft.Office.Tools.Factory
        Function GetRibbonFactory() As Microsoft.Office.Tools.Ribbon.RibbonFactory
    End Interface

    Public Interface IFormRegion
    End Interface

    Public MustInherit Class FormRegionCollectionBase
        Inherits System.Collections.ObjectModel.ReadOnlyCollection(Of IFormRegion)

        Protected Sub New(ByVal list As IList(Of IFormRegion))
            MyBase.New(list)
        End Sub
    End Class

    ''' <summary>
    ''' The base of an Outlook add-in: the host runs Initialize, InitializeDataBindings and
    ''' FinishInitialization after creating it, asks it for its ribbon, and runs OnShutdown when
    ''' Outlook closes.
    ''' </summary>
    Public MustInherit Class OutlookAddInBase
        Private ReadOnly serviceProvider As IServiceProvider

        Public Event Startup As EventHandler
        Public Event Shutdown As EventHandler

        Protected Sub New(ByVal factory As Factory, ByVal serviceProvider As IServiceProvider, ByVal primaryCookie As String, ByVal identifier As String)
            Me.serviceProvider = serviceProvider
        End Sub

        Protected ReadOnly Property DataHost As Microsoft.VisualStudio.Tools.Applications.Runtime.IDataHost
            Get
                Return Nothing
            End Get
        End Property

        Protected Friend Overridable Sub Initialize()
        End Sub

        Protected Friend Overridable Sub InitializeDataBindings()
        End Sub

        Protected Friend Overridable Sub FinishInitialization()
        End Sub

        Protected Friend Overridable Sub OnStartup()
            RaiseEvent Startup(Me, EventArgs.Empty)
        End Sub

        Protected Friend Overridable Sub OnShutdown()
            RaiseEvent Shutdown(Me, EventArgs.Empty)
        End Sub

        Protected Friend Overridable Function CreateRibbonExtensibilityObject() As Microsoft.Office.Core.IRibbonExtensibility
            Return Nothing
        End Function

        Protected Sub BeginInit()
        End Sub

        Protected Sub EndInit()
        End Sub

        ''' <summary>
        ''' The host's own objects, such as its Application, come from the service provider it
        ''' created the add-in with.
        ''' </summary>
        Protected Function GetHostItem(Of T)(ByVal type As Type, ByVal cookie As String) As T
            Return CType(serviceProvider.GetService(type), T)
        End Function

        ''' <summary>
        ''' This host has no form regions.
        ''' </summary>
        Public Function GetFormRegions() As IList(Of IFormRegion)
            Return New List(Of IFormRegion)
        End Function

        Public Function GetFormRegions(ByVal window As Object, ByVal collectionType As Type) As Object
            Return Activator.CreateInstance(collectionType, GetFormRegions())
        End Function
    End Class

End Namespace
