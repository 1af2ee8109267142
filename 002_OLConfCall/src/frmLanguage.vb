Imports System.Resources
Imports System.Threading
Imports System.Globalization
Imports System.ComponentModel

Public Class frmLanguage

    Dim res As New ResourceManager(Me.[GetType]())

    Public Sub New()

        MyBase.New()

        'The Me.InitializeComponent call is required for Windows Forms designer support.
        Me.InitializeComponent()

        ' Runs in the constructor, before the Load handler reads the registry settings.
        RegistrySettingsHelper.PortRegistrySettings()

    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        AccountDetails.ProfileLanguage = CultureHelper.GetCulture(cbbLanguage.Text)
        RegistrySettings.ProfileLanguage = CultureHelper.GetCulture(cbbLanguage.Text)

        RequireInfoIfNotInstalled()

        frmMCConfSettings.Settings = New frmMCConfSettings
        With frmMCConfSettings.Settings
            ' OK stays disabled until the passcode is validated.
            .OkButton.Enabled = AccountDetails.PasscodeValidated
            .Show()
        End With

        Me.Hide()
    End Sub

    ' Needs to load frmMCConfSettings, but the first time the application starts
    ' With some language.
    Private Sub Language_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim AppLanguage As String = CultureHelper.GetCulture(RegistrySettings.ProfileLanguage)
        ' Set before the settings window is created so its resources load in this culture.
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(AppLanguage)

        If (AppLanguage.Length <= 0) Then
            'No Registry Setting for portable language
            Me.Show()
            Return
        Else

            ' Reuse the existing settings window instead of opening a second one.
            If frmMCConfSettings.Settings Is Nothing Then
                frmMCConfSettings.Settings = New frmMCConfSettings
                With frmMCConfSettings.Settings
                    .CheckBoxWeb.Text = String.Format(My.Resources.lblWebShare, AccountDetails.WebService)
                    .OkButton.Enabled = AccountDetails.PasscodeValidated
                    .Show()
                End With
            Else
                frmMCConfSettings.Settings.Focus()
                frmMCConfSettings.Settings.EnableAccountSettingsIfUpgraded()
            End If

            Me.Close()

            'Display Message if User Information is not Present
            RequireInfoIfNotInstalled()
        End If
    End Sub

    ''' <summary>
    '''  Display Message if User Information is not Present
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RequireInfoIfNotInstalled()

        ' Both codes must be non-empty to count as installed.
        If (RegistrySettings.ChairpersonCode.Length > 0) And (RegistrySettings.ParticipantCode.Length > 0) Then
            RegistrySettings.Installed = True
        End If

        If (RegistrySettings.Installed = False) Then
            MessageBox.Show(My.Resources.msgPleaseEnterYourNameAndCodes, _
                   My.Resources.ttlInformationRequired, _
                   MessageBoxButtons.OK, _
                   MessageBoxIcon.Exclamation)
            ' Mark as installed after prompting so the message appears only once.
            RegistrySettings.Installed = True
        End If
    End Sub


    ''' <summary>
    ''' Translate controls text
    ''' </summary>
    ''' <param name="strCulture">Culture language</param>
    ''' <remarks>Does not work for controls inside containers (TabControl, Panel...).</remarks>
    Public Sub Change_Lang(strCulture As String)

        Dim resources = New ComponentResourceManager(GetType(frmLanguage))

        For Each c As Control In Me.Controls
            ' Each control's resource key is its Name; strCulture must be a valid culture name
            ' such as "fr-CA", or CultureInfo throws.
            resources.ApplyResources(c, c.Name, New CultureInfo(strCulture))
        Next

    End Sub

End Class
