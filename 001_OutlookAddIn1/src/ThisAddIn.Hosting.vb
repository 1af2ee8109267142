' Hosts an Outlook add-in in the Office tools runtime. The constructor stores the factory.
' Initialize fetches the Outlook application object, publishes this instance through Globals,
' creates the custom task pane collection and fills any cached data, and FinishInitialization then
' runs OnStartup. Data binding wraps BindToData between paired begin and end calls on the add-in
' and its task pane collection, and shutdown disposes the task panes before the base shutdown
' runs. The ribbon comes from a Ribbon1 instance, while getimage supplies a bitmap for each known
' ribbon control id.
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports Microsoft.Office.Core
Imports System.Drawing

<Global.Microsoft.VisualStudio.Tools.Applications.Runtime.StartupObjectAttribute(0), _
 Global.System.Security.Permissions.PermissionSetAttribute(Global.System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
Public NotInheritable Class ThisAddIn
    Inherits Global.Microsoft.Office.Tools.Outlook.OutlookAddInBase

    ''' <summary>
    ''' Stays Nothing until InitializeControls runs, so BeginInitialization, EndInitialization and
    ''' OnShutdown all depend on Initialize having completed first.
    ''' </summary>
    Friend WithEvents CustomTaskPanes As Global.Microsoft.Office.Tools.CustomTaskPaneCollection
    Friend WithEvents Application As Outlook.Application

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Sub New(ByVal factory As Global.Microsoft.Office.Tools.Outlook.Factory, ByVal serviceProvider As System.IServiceProvider)
        MyBase.New(factory, serviceProvider, "AddIn", "ThisAddIn")
        ' Must be set here, before Initialize, because InitializeControls casts Globals.Factory to
        ' create the task pane collection.
        Globals.Factory = factory

    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        ' Asks the host for its item named "Application" and keeps it in the WithEvents field, so
        ' handlers on this class can receive Outlook application events.
        Me.Application = Me.GetHostItem(Of Global.Microsoft.Office.Interop.Outlook.Application)(GetType(Global.Microsoft.Office.Interop.Outlook.Application), "Application")
        ' Publishing this instance lets other code reach the add-in and its Application through
        ' Globals.ThisAddIn.
        Globals.ThisAddIn = Me
        System.Windows.Forms.Application.EnableVisualStyles()

        ' Cached data is filled first, then the task pane collection is created;
        ' InitializeComponents and InitializeData have empty bodies, so only these two steps do
        ' work.
        Me.InitializeCachedData()
        Me.InitializeControls()
        Me.InitializeComponents()
        Me.InitializeData()

    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
     Protected Overrides Sub FinishInitialization()
        ' OnStartup runs here, at the later finishing phase, so Application and CustomTaskPanes
        ' are already set when startup code uses them.
        Me.OnStartup()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
     Protected Overrides Sub InitializeDataBindings()
        ' Begin and end calls nest: the add-in begins before its task panes, and EndInitialization
        ' ends the task panes before the add-in, with BindToData in between.
        Me.BeginInitialization()
        Me.BindToData()
        Me.EndInitialization()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub InitializeCachedData()
        ' With no data host there is no cache to read, and the host fills members only after it
        ' reports its cache as initialized.
        If (Me.DataHost Is Nothing) Then
            Return
        End If

        If Me.DataHost.IsCacheInitialized Then
            Me.DataHost.FillCachedData(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub InitializeData()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub BindToData()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Sub StartCaching(ByVal MemberName As String)
        ' This helper and StopCaching, IsCached and NeedsFill forward the member name, with this
        ' instance as owner, to DataHost, and none of them checks it for Nothing, so they need a
        ' data host.
        Me.DataHost.StartCaching(Me, MemberName)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Sub StopCaching(ByVal MemberName As String)
        Me.DataHost.StopCaching(Me, MemberName)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Function IsCached(ByVal MemberName As String) As Boolean
        Return Me.DataHost.IsCached(Me, MemberName)
    End Function

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub BeginInitialization()
        BeginInit()
        Me.CustomTaskPanes.BeginInit()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub EndInitialization()
        Me.CustomTaskPanes.EndInit()
        EndInit()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub InitializeControls()
        ' Nothing is passed for the first two arguments, and the collection is named
        ' "CustomTaskPanes" with this add-in as its owner.
        Me.CustomTaskPanes = CType(Globals.Factory, Global.Microsoft.Office.Tools.Factory).CreateCustomTaskPaneCollection(Nothing, Nothing, "CustomTaskPanes", "CustomTaskPanes", Me)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub InitializeComponents()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Function NeedsFill(ByVal MemberName As String) As Boolean
        Return Me.DataHost.NeedsFill(Me, MemberName)
    End Function

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Protected Overrides Sub OnShutdown()
        ' The task panes are disposed before the base shutdown so they are released while the
        ' add-in is still active.
        Me.CustomTaskPanes.Dispose()
        MyBase.OnShutdown()
    End Sub

    ''' <summary>
    ''' Each call builds a new Ribbon1, which supplies the ribbon customization for Outlook.
    ''' </summary>
    Protected Overrides Function CreateRibbonExtensibilityObject() As Microsoft.Office.Core.IRibbonExtensibility

        Return New Ribbon1()

    End Function

    ''' <summary>
    ''' Picks an image from the control's Id. For example, "buttontasks" returns a new Bitmap made
    ''' from the same resource that the other three ids use, and every call creates a separate
    ''' Bitmap.
    ''' </summary>
    Public Function getimage(ByVal control As IRibbonControl) As Bitmap

        Dim id As String = control.Id
        Select Case id

            Case "buttonmail"
                Return New Bitmap(My.Resources.cyriria_HD_ellipse_small)

            Case "buttoncalendar"
                Return New Bitmap(My.Resources.cyriria_HD_ellipse_small)

            Case "buttonpeople"
                Return New Bitmap(My.Resources.cyriria_HD_ellipse_small)

            Case "buttontasks"
                Return New Bitmap(My.Resources.cyriria_HD_ellipse_small)

            ' Any id outside the four listed, such as one for a newly added button, returns
            ' Nothing, so that control gets no image until a case is added here.
            Case Else

                Return Nothing
        End Select

    End Function

End Class
