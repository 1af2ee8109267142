Imports OutlookAddIn1
Imports OutlookAddIn1.setupNotificationWatcher

Public Class AddInTests

    <Fact>
    Public Sub StartupConnectsAndLoadsAndClosingShutsDown()
        Ui.Run(
            Sub()
                Ui.Fresh()
                ' Stored before startup so the test can check that the add-in copies the
                ' registry's participant code into AccountDetails as it starts.
                RegistrySettings.ParticipantCode = "654321"
                Dim window As RibbonWindow = Ui.StartOutlook()
                Dim addIn As ThisAddIn = Globals.ThisAddIn
                Assert.NotNull(addIn.Application)
                ' The notifier starter must hold the very same Application object the add-in
                ' received, and shutdown must later clear it to Nothing.
                Assert.Same(addIn.Application, Notifier_starter_alt.outlookApplication)
                Assert.True(Notifier_starter_alt.notifier.Visible)
                Assert.Equal("654321", AccountDetails.ParticipantCode)

                Dim panesDisposed As Boolean = False
                ' The handler is attached before closing because closing the ribbon window drives
                ' the add-in's shutdown, and that shutdown disposes the task panes.
                AddHandler addIn.CustomTaskPanes.Disposed, Sub() panesDisposed = True
                window.Close()
                Assert.True(panesDisposed)
                Assert.Null(Notifier_starter_alt.notifier)
                Assert.Null(Notifier_starter_alt.outlookApplication)
            End Sub)
    End Sub

    <Fact>
    Public Sub RibbonShowsEachTabsButtonsWithTheirImage()
        Ui.Run(
            Sub()
                Ui.Fresh()
                Dim window As RibbonWindow = Ui.StartOutlook()
                Dim tabs = window.Tabs.TabPages.Cast(Of TabPage).ToDictionary(Function(p) p.Text)
                Assert.Equal({"Mail", "Calendar", "People", "Tasks"}, tabs.Keys)
                For Each tab As String In tabs.Keys
                    ' Each tab page's first child holds its buttons in order: the main button
                    ' named after the tab, then the settings button, which has no image.
                    Dim buttons = tabs(tab).Controls(0).Controls.Cast(Of Button).ToList()
                    Assert.Equal({"Button" & tab, "Settings" & tab}, buttons.Select(Function(b) b.Name))
                    Assert.Equal(16, buttons(0).Image.Width)
                    Assert.Null(buttons(1).Image)
                Next
                ' GetImage gives Nothing for the lower-case id buttonmail, although the ButtonMail
                ' button on the Mail tab does carry a 16-pixel image.
                Assert.Null(New Ribbon1().GetImage(New Host.RibbonControl("buttonmail")))
                window.Close()
            End Sub)
    End Sub

End Class
