''' <summary>
''' Dialog that lets the user decide whether it appears at startup, and that may create a new
''' conference invitation when OK is pressed. Creating the form shows it straight away unless the
''' stored setting says to hide it. When the shared flag ViaScheduleNewConferenceForm is True,
''' saveChanges creates the invitation once and then clears the flag. The shortcut property makes
''' saveChanges also run frmMCConfSettings.SaveChanges, and Change_Lang reapplies localized
''' resources to the form's controls.
''' </summary>
Public Class frmNewInfo
    Public Shared ViaScheduleNewConferenceForm As Boolean = False
    Public Property shortcut As Boolean = False
    Private language As String = "en-CA"
    Private Sub AboutBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutBtn.Click
        'show the about form
        Dim aboutform As New frmAbout
        aboutform.ShowDialog()
        ' ShowDialog does not dispose the form when it closes, so it is disposed here once the
        ' modal dialog returns.
        aboutform.Dispose()
    End Sub

    Private Sub btnAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
        Dim frmAdvanced As New frmAdvanced
        frmAdvanced.GetWebShareServiceName()
        frmAdvanced.ShowDialog()
        frmAdvanced.Dispose()
    End Sub

    Private Sub saveChanges(ByVal shortcut As Boolean)
        ' create new form
        If ViaScheduleNewConferenceForm Then
            If Not AccountDetails.Installed Then
                ' re-install the confcall account
                AccountDetails.Installed = True
                Dim newcall As New frmMCConfSettings
                newcall.CreateConferenceInvitation()

            ElseIf Not AccountDetails.DontShowFormOnStartup Then
                Dim newcall As New frmMCConfSettings
                newcall.CreateConferenceInvitation()
            End If

            ' Cleared so that a later save does not create a second invitation.
            ViaScheduleNewConferenceForm = False
        End If

        AccountDetails.DontShowFormOnStartup = cbNoShowForm.Checked
        ' The choice is stored in RegistrySettings as well as in AccountDetails.
        RegistrySettings.DontShowFormOnStartUp = AccountDetails.DontShowFormOnStartup
        If shortcut Then
            Dim frm As New frmMCConfSettings
            frm.SaveChanges()
        End If

        Me.Close()
    End Sub

    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        ' Passes the shortcut property along, since inside saveChanges the parameter of the same
        ' name hides it.
        Call saveChanges(shortcut)
    End Sub

    Public Sub New()
        InitializeComponent()
        With Me
            'check the button if don't show
            .cbNoShowForm.Checked = AccountDetails.DontShowFormOnStartup
            If Not .cbNoShowForm.Checked Then
                ' Show is called from the constructor, so just creating the form displays it
                ' modelessly whenever the box is unchecked.
                Me.Show()
            End If
        End With
    End Sub
    Public Sub Change_Lang(ByVal strCulture As String)
        language = strCulture
        ' Only top-level controls and their direct children are updated, so controls nested deeper
        ' keep their current text. A culture name that CultureInfo does not recognize makes its
        ' constructor throw.
        For Each ctrl As Control In Me.Controls
            ' Put culture to one you need
            Dim resources As System.ComponentModel.ComponentResourceManager = _
               New System.ComponentModel.ComponentResourceManager(GetType(frmNewInfo))
            resources.ApplyResources(ctrl, ctrl.Name, New System.Globalization.CultureInfo(strCulture))
            If (ctrl.Controls.Count > 0) Then
                For Each subctrl As Control In ctrl.Controls
                    resources = New System.ComponentModel.ComponentResourceManager(GetType(frmNewInfo))
                    resources.ApplyResources(subctrl, subctrl.Name, New System.Globalization.CultureInfo(strCulture))
                Next
            End If
        Next

    End Sub
End Class
