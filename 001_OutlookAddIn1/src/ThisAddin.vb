' On startup, connects the notification watcher to the Outlook application and loads stored
' registry settings through a settings form. On shutdown, disposes the watcher.
Imports Microsoft.Office.Tools.Outlook
Imports OLConfCall

Partial Public Class ThisAddIn

    Private Sub ThisAddIn_Startup() Handles Me.Startup
        setupNotificationWatcher.Notifier_starter_alt.ConnectWithOutlook(Globals.ThisAddIn.Application)
        Dim frmSettings As New frmMCConfSettings
        frmSettings.LoadRegistryData()
    End Sub

    Private Sub ThisAddIn_Shutdown() Handles Me.Shutdown
        setupNotificationWatcher.Notifier_starter_alt.Dispose()

    End Sub

End Class
