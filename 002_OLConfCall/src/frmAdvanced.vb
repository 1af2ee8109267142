' Dialog that edits the meeting message text, the subject line and several account flags. The
' constructor fills the controls from RegistrySettings and AccountDetails. OK writes the values
' back, copies the host and guest codes from frmMCConfSettings.Settings, masks the host code when
' asked, and closes through Cancel. The clear buttons store their empty values at once, outside
' the OK path. Change_Lang reapplies localized resources to controls for a given culture.
Imports System.Resources
Public Class frmAdvanced

	''' <summary>
	''' GetWebShareServiceName reads the base caption of the web checkbox from this manager.
	''' </summary>
	Dim res As New System.Resources.ResourceManager(Me.GetType())


	Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
		Me.Close()

	End Sub

	Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
		' These values are stored as soon as OK is pressed.
		RegistrySettings.MessageText = txtMessageText.Text
		RegistrySettings.SubjectLine = txtSubjectLine.Text

		' When web conferencing is not allowed, UseWebConferencing and the settings form's web
		' checkbox keep their previous values.
		If AccountDetails.WebConferencingAllowed Then
			AccountDetails.UseWebConferencing = cbIncludeWeb.Checked
			frmMCConfSettings.Settings.CheckBoxWeb.Visible = cbIncludeWeb.Checked
		End If

		AccountDetails.HideChairpersonCode = chxHideChairpersonCode.Checked
		' The codes come from the settings form's text boxes, not from controls on this dialog.
		AccountDetails.ChairpersonCode = frmMCConfSettings.Settings.HostCode.Text
		AccountDetails.ParticipantCode = frmMCConfSettings.Settings.GuestCode.Text
    AccountDetails.IncludeWebcastURL = chxIncludeWebcastURL.Checked
    RegistrySettings.IncludeWebcastURL = AccountDetails.IncludeWebcastURL
    AccountDetails.IncludeChatURL = chxIncludeChatUrl.Checked
    RegistrySettings.IncludeChatURL = AccountDetails.IncludeChatURL


    ' Masking with "*" hides the host code on the settings form, and Nothing shows it as plain
    ' text again.
    If chxHideChairpersonCode.Checked Then
			frmMCConfSettings.Settings.HostCode.PasswordChar = "*"c
		Else
			frmMCConfSettings.Settings.HostCode.PasswordChar = Nothing
		End If

		' Closing through Cancel's click handler gives both buttons a single close path.
		Me.btnCancel.PerformClick()
	End Sub

	Public Sub New()
		InitializeComponent()

        ' The form stays at the narrow width unless CanEditMessage widens it to 779.
        Me.Width = 399

		Me.txtMessageText.Text = RegistrySettings.MessageText
		Me.txtSubjectLine.Text = RegistrySettings.SubjectLine

		If AccountDetails.CanEditMessage Then
			Me.Width = 779
		End If

        'Disabling Advanced checkbox since ChSharFile (Lync) allows to schedule conferences with Web Sharing by default
        'Hence, no need to show checkbox as ticked and disabled
        Dim bEnableFeature As Boolean = False
        ' bEnableFeature is always False, so the Else branch runs. GetWebShareServiceName may then
        ' overwrite Checked with UseWebConferencing.
        If (bEnableFeature) Then
            Me.cbIncludeWeb.Visible = False
            Me.cbIncludeWeb.Checked = False
        Else
            Me.cbIncludeWeb.Visible = True
            Me.cbIncludeWeb.Checked = RegistrySettings.WebConferencingEnabled
        End If

        GetWebShareServiceName()
        Me.chxHideChairpersonCode.Checked = AccountDetails.HideChairpersonCode
        With Me.chxIncludeChatUrl
          ' A URL value of "No" disables the checkbox and forces it unchecked, whatever the stored
          ' flag holds.
          .Enabled = AccountDetails.ChatURL <> "No"
          .Checked = If(AccountDetails.ChatURL <> "No", AccountDetails.IncludeChatURL, False)
        End With
        With Me.chxIncludeWebcastURL
          .Enabled = AccountDetails.WebcastURL <> "No"
          .Checked = If(AccountDetails.WebcastURL <> "No", AccountDetails.IncludeWebcastURL, False)
        End With
    End Sub

    Public Sub GetWebShareServiceName()
        If AccountDetails.WebConferencingAllowed Then
            Me.cbIncludeWeb.Enabled = True
            Me.cbIncludeWeb.Checked = AccountDetails.UseWebConferencing
            If Not AccountDetails.WebService = String.Empty Then
                ' The caption becomes the resource text followed by the lblWebShare format, filled
                ' with the service name, in parentheses.
                Me.cbIncludeWeb.Text = String.Format("{0} ({1})", res.GetString("cbIncludeWeb.Text"), String.Format(My.Resources.lblWebShare, AccountDetails.WebService))
            End If
        Else
            Me.cbIncludeWeb.Text = res.GetString("cbIncludeWeb.Text")
            Me.cbIncludeWeb.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Only top-level controls and their direct children are updated, so controls nested deeper
    ''' keep their current text.
    ''' </summary>
    Public Sub Change_Lang(strCulture As String)
        Dim res As System.ComponentModel.ComponentResourceManager

        For Each ctl As Control In Me.Controls
            res = New System.ComponentModel.ComponentResourceManager(GetType(frmAdvanced))
            res.ApplyResources(ctl, ctl.Name, New System.Globalization.CultureInfo(strCulture))

            If ctl.Controls.Count > 0 Then
                For Each ctl2 As Control In ctl.Controls
                    res = New System.ComponentModel.ComponentResourceManager(GetType(frmAdvanced))
                    res.ApplyResources(ctl2, ctl2.Name, New System.Globalization.CultureInfo(strCulture))
                Next
            End If
        Next
    End Sub

	Private Sub btnResetLanguage_Click(sender As Object, e As EventArgs) Handles btnResetLanguage.Click
		System.Windows.Forms.MessageBox.Show(My.Resources.msgLanguageReset, My.Resources.ttlLanguageReset, MessageBoxButtons.OK, MessageBoxIcon.Information)
		' An empty string is stored as the profile language after the notice is closed.
		AccountDetails.ProfileLanguage = String.Empty
    End Sub

    Private Sub frmAdvanced_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnClearSubject_Click(sender As Object, e As EventArgs) Handles btnClearSubject.Click
		' The cleared subject is stored immediately, so Cancel afterwards does not restore it.
		RegistrySettings.SubjectLine = String.Empty
		Me.txtSubjectLine.Text = String.Empty
    End Sub

    Private Sub btnClearMessage_Click(sender As Object, e As EventArgs) Handles btnClearMessage.Click
		' The cleared message is stored immediately, so Cancel afterwards does not restore it.
		RegistrySettings.MessageText = String.Empty
		Me.txtMessageText.Text = String.Empty
    End Sub
End Class
