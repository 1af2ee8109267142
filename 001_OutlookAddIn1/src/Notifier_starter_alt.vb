Namespace setupNotificationWatcher

    ''' <summary>
    ''' The shortcut in the notification area while Outlook runs: a double-click opens the settings
    ''' as the ribbon's settings button does, and a balloon tells when a newer version is out.
    ''' </summary>
    Public Class Notifier_starter_alt
        Friend Shared outlookApplication As Microsoft.Office.Interop.Outlook.Application
        Friend Shared notifier As System.Windows.Forms.NotifyIcon

        Public Shared Sub ConnectWithOutlook(ByVal application As Microsoft.Office.Interop.Outlook.Application)
            outlookApplication = application
            notifier = New System.Windows.Forms.NotifyIcon
            notifier.Icon = Icon.FromHandle(My.Resources.PhoneCalendar1.GetHicon())
            notifier.Text = "Conference call settings"
            AddHandler notifier.DoubleClick, Sub() Call New Ribbon1().onOpenSettings(Nothing)
            notifier.Visible = True
            ' The server's answer stores "False" when it offers a newer version.
            If OLConfCall.RegistrySettings.LatestVersion = "False" Then
                notifier.ShowBalloonTip(10000, "New Version Available", "A newer version of this add-in is available.", System.Windows.Forms.ToolTipIcon.Info)
            End If
        End Sub

        Public Shared Sub Dispose()
            notifier.Visible = False
            notifier.Dispose()
            notifier = Nothing
            outlookApplication = Nothing
        End Sub
    End Class

End Namespace
