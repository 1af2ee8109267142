' Stands in for Outlook and its VSTO runtime, which can't be had here: "Outlook.exe <add-in
' assembly>" loads the add-in as Outlook does and shows its ribbon in one window.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools.Outlook
Imports OutlookApplication = Microsoft.Office.Interop.Outlook.Application

Public Module Host

    <STAThread()>
    Public Sub Main(ByVal args As String())
        System.Windows.Forms.Application.Run(New RibbonWindow(LoadAddIn(args(0))))
    End Sub

    ''' <summary>
    ''' Creates the class marked StartupObject with a factory and a service provider, then runs
    ''' Initialize, InitializeDataBindings and FinishInitialization.
    ''' </summary>
    Public Function LoadAddIn(ByVal path As String) As OutlookAddInBase
        Dim addInType As Type = Reflection.Assembly.LoadFrom(path).GetTypes().First(
            Function(t) t.IsDefined(GetType(Microsoft.VisualStudio.Tools.Applications.Runtime.StartupObjectAttribute), False))
        Dim addIn As OutlookAddInBase = CType(Activator.CreateInstance(addInType, New HostFactory, New HostServices), OutlookAddInBase)
        ' Unlike the VSTO runtime, which raises Startup once the add-in is initialized, this host
        ' never calls OnStartup, so handlers on the add-in's Startup event do not run.
        addIn.Initialize()
        addIn.InitializeDataBindings()
        addIn.FinishInitialization()
        Return addIn
    End Function

    Private Class HostFactory
        Implements Factory, Microsoft.Office.Tools.Ribbon.RibbonFactory

        Public Function CreateCustomTaskPaneCollection(ByVal hostItemProvider As Object, ByVal serviceProvider As Object, ByVal primaryCookie As String, ByVal identifier As String, ByVal container As Object) As Microsoft.Office.Tools.CustomTaskPaneCollection Implements Microsoft.Office.Tools.Factory.CreateCustomTaskPaneCollection
            Return New Microsoft.Office.Tools.CustomTaskPaneCollection
        End Function

        Public Function GetRibbonFactory() As Microsoft.Office.Tools.Ribbon.RibbonFactory Implements Factory.GetRibbonFactory
            Return Me
        End Function
    End Class

    Private Class HostServices
        Implements IServiceProvider

        Public Function GetService(ByVal serviceType As Type) As Object Implements IServiceProvider.GetService
            If serviceType Is GetType(OutlookApplication) Then Return New OutlookApplication
            Return Nothing
        End Function
    End Class

    Public Class RibbonControl
        Implements IRibbonControl

        Public Sub New(ByVal id As String)
            Me.Id = id
        End Sub

        Public ReadOnly Property Id As String Implements IRibbonControl.Id
    End Class

End Module

''' <summary>
''' The ribbon of the explorer: a tab for each tab of the add-in's XML, a button for each button,
''' whose click calls the onAction callback by name. Closing it shuts the add-in down.
''' </summary>
Public Class RibbonWindow
    Inherits Form
    Implements IRibbonUI

    Private ReadOnly addIn As OutlookAddInBase
    Private ReadOnly ribbon As IRibbonExtensibility
    Public ReadOnly Tabs As New TabControl With {.Dock = DockStyle.Fill}

    Public Sub New(ByVal addIn As OutlookAddInBase)
        Me.addIn = addIn
        Text = "Outlook"
        Size = New Size(640, 200)
        Controls.Add(Tabs)
        ribbon = addIn.CreateRibbonExtensibilityObject()
        Dim customUI As New XmlDocument
        ' Only the explorer ribbon is requested, whereas Outlook also calls GetCustomUI with each
        ' inspector's ribbon ID as those windows open.
        customUI.LoadXml(ribbon.GetCustomUI("Microsoft.Outlook.Explorer"))
        Dim onLoad As String = customUI.DocumentElement.GetAttribute("onLoad")
        If onLoad <> String.Empty Then CallByName(ribbon, onLoad, CallType.Method, Me)
        For Each tab As XmlElement In customUI.GetElementsByTagName("tab")
            Dim page As New TabPage(tab.GetAttribute("label"))
            If page.Text = String.Empty Then page.Text = tab.GetAttribute("idMso")
            Dim isCalendar As Boolean = tab.GetAttribute("idMso") = "TabCalendar"
            Dim row As New FlowLayoutPanel With {.Dock = DockStyle.Fill}
            ' Only button elements are shown, flattened into one row per tab without their groups,
            ' whereas Office also renders the other ribbon control kinds.
            For Each buttonXml As XmlElement In tab.GetElementsByTagName("button")
                row.Controls.Add(CreateButton(buttonXml, isCalendar))
            Next
            page.Controls.Add(row)
            Tabs.TabPages.Add(page)
        Next
    End Sub

    Private Function CreateButton(ByVal buttonXml As XmlElement, ByVal isCalendar As Boolean) As Button
        Dim control As New Host.RibbonControl(buttonXml.GetAttribute("id"))
        Dim button As New Button With {.Name = control.Id, .Text = buttonXml.GetAttribute("label"),
            .AutoSize = True, .TextImageRelation = TextImageRelation.ImageAboveText}
        If buttonXml.HasAttribute("getImage") Then
            button.Image = CType(CallByName(ribbon, buttonXml.GetAttribute("getImage"), CallType.Method, control), Image)
        End If
        Dim onAction As String = buttonXml.GetAttribute("onAction")
        AddHandler button.Click,
            Sub()
                ' The explorer shows the calendar while its tab is the one clicked in.
                Dim explorer = (New OutlookApplication).ActiveExplorer()
                explorer.CurrentView = If(isCalendar, New Microsoft.Office.Interop.Outlook.CalendarView, New Microsoft.Office.Interop.Outlook.View)
                CallByName(ribbon, onAction, CallType.Method, control)
            End Sub
        Return button
    End Function

    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        addIn.OnShutdown()
        MyBase.OnFormClosed(e)
    End Sub

End Class
