' Supplies the Outlook ribbon. Office calls GetCustomUI for the ribbon XML embedded in the
' assembly, Ribbon_Load to hand over the ribbon object, GetImage for button icons, and the button
' callbacks. The main button first reloads stored settings. It shows the download progress dialog
' when the stored version differs from the running one. It then opens the information form or
' creates a conference invitation, and finally records the running version. The settings button
' opens the language form.
Imports System.IO
Imports System.Reflection
Imports System.Security.Permissions
Imports Microsoft.Office.Core
Imports OLConfCall

<System.Runtime.InteropServices.ComVisible(True)> _
Public Class Ribbon1
    Implements Microsoft.Office.Core.IRibbonExtensibility
    Private ribbon As Microsoft.Office.Core.IRibbonUI

    Public Sub New()

    End Sub

#Region "IRibbonExtensibility Members"


    Public Function GetCustomUI(ribbonID As String) As String Implements Microsoft.Office.Core.IRibbonExtensibility.GetCustomUI
        ' The name is compared case-insensitively against the manifest resource names. If none
        ' matches, Nothing is returned to Office.
        Return GetResourceText("OutlookAddIn1.Ribbon1.xml")
    End Function

#End Region

#Region "Ribbon Callbacks"
    'Create callback methods here. For more information about adding callback methods, select the Ribbon XML item in Solution Explorer and then press F1

    Public Sub Ribbon_Load(ribbonUI As Microsoft.Office.Core.IRibbonUI)
        Me.ribbon = ribbonUI
    End Sub
    Public Function GetImage(control As IRibbonControl) As Bitmap
        Dim Name As String = control.Id
        ' All four listed button IDs share the same image, and any other control ID gets Nothing.
        Select Case Name
            Case "ButtonMail"
                Return New Bitmap(My.Resources.cyriria_HD_ellipse_small)
            Case "ButtonCalendar"
                Return New Bitmap(My.Resources.cyriria_HD_ellipse_small)
            Case "ButtonPeople"
                Return New Bitmap(My.Resources.cyriria_HD_ellipse_small)
            Case "ButtonTasks"
                Return New Bitmap(My.Resources.cyriria_HD_ellipse_small)
        End Select
        Return Nothing
    End Function

    Public Sub onButton(control As IRibbonControl)
        Dim frmSettings As New frmMCConfSettings
        frmSettings.LoadRegistryData()
        ' This has to run after LoadRegistryData so that RegistrySettings.Version holds the stored
        ' value. On a mismatch the dialog is shown modally and disposed once it closes.
        If Not My.Application.Info.Version.ToString = RegistrySettings.Version Then
            Dim frmdownload As New frmDownloadProgress
            frmdownload.shortcut = True
            frmdownload.ShowDialog()
            frmdownload.Dispose()
        End If
        'check if user is validated (register)
        If AccountDetails.PasscodeValidated Then
            'if not installed yet or the information form should still be shown
            If Not AccountDetails.Installed Or Not AccountDetails.DontShowFormOnStartup Then
                Dim newinfofrm As Object
                ' The shared flag is set before the form is constructed, so it is already in place
                ' when the instance is created.
                frmNewInfo.ViaScheduleNewConferenceForm = True
                newinfofrm = New frmNewInfo
                ' The stored language name is turned into a culture code, e.g. "French" gives
                ' "fr-ca". An unrecognised name gives an empty string.
                newinfofrm.Change_Lang(CultureHelper.GetCulture(AccountDetails.ProfileLanguage))
                newinfofrm.shortcut = True
                newinfofrm.Show()
            Else
                'if registration has been done 
                Dim mcraltevexsetings As New frmMCConfSettings
                mcraltevexsetings.CreateConferenceInvitation()
            End If
        End If


        ' This runs whether or not the passcode was validated. It copies the running version into
        ' both the account details and the registry settings.
        AccountDetails.Version = My.Application.Info.Version.ToString
        RegistrySettings.Version = AccountDetails.Version

    End Sub
    Public Sub onOpenSettings(control As IRibbonControl)
        Dim frm As New frmLanguage
        frm.Show()
    End Sub

    Private Shared Function GetResourceText(resourceName As String) As String
        Dim asm As Assembly = Assembly.GetExecutingAssembly()
        Dim resourceNames As String() = asm.GetManifestResourceNames()
        For i As Integer = 0 To resourceNames.Length - 1
            If String.Compare(resourceName, resourceNames(i), StringComparison.OrdinalIgnoreCase) = 0 Then
                ' The Using block closes the stream once the text has been read, and the first
                ' matching resource name wins.
                Using resourceReader As StreamReader = New StreamReader(asm.GetManifestResourceStream(resourceNames(i)))
                    If resourceReader IsNot Nothing Then
                        Return resourceReader.ReadToEnd()
                    End If
                End Using
            End If
        Next
        Return Nothing
    End Function

#End Region

End Class
