Public Class RegistrySettingsHelper
    ''' <summary>
    ''' Copies the settings an earlier build kept with SaveSetting into RegistrySettings' key, each
    ''' value that key does not hold yet. With no such old settings it does nothing.
    ''' </summary>
    Public Shared Sub PortRegistrySettings()
        Using oldKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\OLConfCall\Settings")
            If oldKey Is Nothing Then Return
            For Each name As String In oldKey.GetValueNames()
                If Microsoft.Win32.Registry.GetValue(RegistrySettings.KeyName, name, Nothing) Is Nothing Then
                    Microsoft.Win32.Registry.SetValue(RegistrySettings.KeyName, name, oldKey.GetValue(name))
                End If
            Next
        End Using
    End Sub
End Class
