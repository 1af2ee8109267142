<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMCConfSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMCConfSettings))
        Me.OkButton = New System.Windows.Forms.Button()
        Me.btnValidatePasscode = New System.Windows.Forms.Button()
        Me.HlpButton = New System.Windows.Forms.Button()
        Me.CnclButton = New System.Windows.Forms.Button()
        Me.ScheduleNew = New System.Windows.Forms.Button()
        Me.MCConf1 = New System.Windows.Forms.Label()
        Me.MCConf2 = New System.Windows.Forms.Label()
        Me.MCConf3 = New System.Windows.Forms.Label()
        Me.MCConf4 = New System.Windows.Forms.Label()
        Me.MCConf5 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.copyrightinfo = New System.Windows.Forms.Label()
        Me.CheckBoxWeb = New System.Windows.Forms.CheckBox()
        Me.TollFreePhone = New System.Windows.Forms.TextBox()
        Me.LocalPhone = New System.Windows.Forms.TextBox()
        Me.HostCode = New System.Windows.Forms.TextBox()
        Me.GuestCode = New System.Windows.Forms.TextBox()
        Me.UserName = New System.Windows.Forms.TextBox()
        Me.txtIntlTollFreePhone = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnAccountSettings = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScheduleNewConferenceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValidatePasscodesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ClearSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AccountSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.lblConfViewerLink = New System.Windows.Forms.LinkLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OkButton
        '
        resources.ApplyResources(Me.OkButton, "OkButton")
        Me.OkButton.Name = "OkButton"
        Me.ToolTip1.SetToolTip(Me.OkButton, resources.GetString("OkButton.ToolTip"))
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'btnValidatePasscode
        '
        resources.ApplyResources(Me.btnValidatePasscode, "btnValidatePasscode")
        Me.btnValidatePasscode.Name = "btnValidatePasscode"
        Me.ToolTip1.SetToolTip(Me.btnValidatePasscode, resources.GetString("btnValidatePasscode.ToolTip"))
        Me.btnValidatePasscode.UseVisualStyleBackColor = True
        '
        'HlpButton
        '
        resources.ApplyResources(Me.HlpButton, "HlpButton")
        Me.HlpButton.Name = "HlpButton"
        Me.ToolTip1.SetToolTip(Me.HlpButton, resources.GetString("HlpButton.ToolTip"))
        Me.HlpButton.UseVisualStyleBackColor = True
        '
        'CnclButton
        '
        resources.ApplyResources(Me.CnclButton, "CnclButton")
        Me.CnclButton.Name = "CnclButton"
        Me.ToolTip1.SetToolTip(Me.CnclButton, resources.GetString("CnclButton.ToolTip"))
        Me.CnclButton.UseVisualStyleBackColor = True
        '
        'ScheduleNew
        '
        resources.ApplyResources(Me.ScheduleNew, "ScheduleNew")
        Me.ScheduleNew.Name = "ScheduleNew"
        Me.ToolTip1.SetToolTip(Me.ScheduleNew, resources.GetString("ScheduleNew.ToolTip"))
        Me.ScheduleNew.UseVisualStyleBackColor = True
        '
        'MCConf1
        '
        resources.ApplyResources(Me.MCConf1, "MCConf1")
        Me.MCConf1.Name = "MCConf1"
        Me.ToolTip1.SetToolTip(Me.MCConf1, resources.GetString("MCConf1.ToolTip"))
        '
        'MCConf2
        '
        resources.ApplyResources(Me.MCConf2, "MCConf2")
        Me.MCConf2.Name = "MCConf2"
        Me.ToolTip1.SetToolTip(Me.MCConf2, resources.GetString("MCConf2.ToolTip"))
        '
        'MCConf3
        '
        resources.ApplyResources(Me.MCConf3, "MCConf3")
        Me.MCConf3.Name = "MCConf3"
        Me.ToolTip1.SetToolTip(Me.MCConf3, resources.GetString("MCConf3.ToolTip"))
        '
        'MCConf4
        '
        resources.ApplyResources(Me.MCConf4, "MCConf4")
        Me.MCConf4.Name = "MCConf4"
        Me.ToolTip1.SetToolTip(Me.MCConf4, resources.GetString("MCConf4.ToolTip"))
        '
        'MCConf5
        '
        resources.ApplyResources(Me.MCConf5, "MCConf5")
        Me.MCConf5.Name = "MCConf5"
        Me.ToolTip1.SetToolTip(Me.MCConf5, resources.GetString("MCConf5.ToolTip"))
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        Me.ToolTip1.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
        '
        'copyrightinfo
        '
        resources.ApplyResources(Me.copyrightinfo, "copyrightinfo")
        Me.copyrightinfo.Name = "copyrightinfo"
        Me.ToolTip1.SetToolTip(Me.copyrightinfo, resources.GetString("copyrightinfo.ToolTip"))
        '
        'CheckBoxWeb
        '
        resources.ApplyResources(Me.CheckBoxWeb, "CheckBoxWeb")
        Me.CheckBoxWeb.Name = "CheckBoxWeb"
        Me.ToolTip1.SetToolTip(Me.CheckBoxWeb, resources.GetString("CheckBoxWeb.ToolTip"))
        Me.CheckBoxWeb.UseVisualStyleBackColor = True
        '
        'TollFreePhone
        '
        resources.ApplyResources(Me.TollFreePhone, "TollFreePhone")
        Me.TollFreePhone.Name = "TollFreePhone"
        Me.TollFreePhone.ReadOnly = True
        Me.ToolTip1.SetToolTip(Me.TollFreePhone, resources.GetString("TollFreePhone.ToolTip"))
        '
        'LocalPhone
        '
        resources.ApplyResources(Me.LocalPhone, "LocalPhone")
        Me.LocalPhone.Name = "LocalPhone"
        Me.LocalPhone.ReadOnly = True
        Me.ToolTip1.SetToolTip(Me.LocalPhone, resources.GetString("LocalPhone.ToolTip"))
        '
        'HostCode
        '
        resources.ApplyResources(Me.HostCode, "HostCode")
        Me.HostCode.Name = "HostCode"
        Me.ToolTip1.SetToolTip(Me.HostCode, resources.GetString("HostCode.ToolTip"))
        '
        'GuestCode
        '
        resources.ApplyResources(Me.GuestCode, "GuestCode")
        Me.GuestCode.Name = "GuestCode"
        Me.ToolTip1.SetToolTip(Me.GuestCode, resources.GetString("GuestCode.ToolTip"))
        '
        'UserName
        '
        resources.ApplyResources(Me.UserName, "UserName")
        Me.UserName.Name = "UserName"
        Me.ToolTip1.SetToolTip(Me.UserName, resources.GetString("UserName.ToolTip"))
        '
        'txtIntlTollFreePhone
        '
        resources.ApplyResources(Me.txtIntlTollFreePhone, "txtIntlTollFreePhone")
        Me.txtIntlTollFreePhone.Name = "txtIntlTollFreePhone"
        Me.txtIntlTollFreePhone.ReadOnly = True
        Me.ToolTip1.SetToolTip(Me.txtIntlTollFreePhone, resources.GetString("txtIntlTollFreePhone.ToolTip"))
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'btnAccountSettings
        '
        resources.ApplyResources(Me.btnAccountSettings, "btnAccountSettings")
        Me.btnAccountSettings.Name = "btnAccountSettings"
        Me.ToolTip1.SetToolTip(Me.btnAccountSettings, resources.GetString("btnAccountSettings.ToolTip"))
        Me.btnAccountSettings.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.ToolTip1.SetToolTip(Me.MenuStrip1, resources.GetString("MenuStrip1.ToolTip"))
        '
        'FileToolStripMenuItem
        '
        resources.ApplyResources(Me.FileToolStripMenuItem, "FileToolStripMenuItem")
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ScheduleNewConferenceToolStripMenuItem, Me.ToolStripSeparator2, Me.SaveToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        '
        'ScheduleNewConferenceToolStripMenuItem
        '
        resources.ApplyResources(Me.ScheduleNewConferenceToolStripMenuItem, "ScheduleNewConferenceToolStripMenuItem")
        Me.ScheduleNewConferenceToolStripMenuItem.Name = "ScheduleNewConferenceToolStripMenuItem"
        '
        'ToolStripSeparator2
        '
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'SaveToolStripMenuItem
        '
        resources.ApplyResources(Me.SaveToolStripMenuItem, "SaveToolStripMenuItem")
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        '
        'ExitToolStripMenuItem
        '
        resources.ApplyResources(Me.ExitToolStripMenuItem, "ExitToolStripMenuItem")
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        '
        'EditToolStripMenuItem
        '
        resources.ApplyResources(Me.EditToolStripMenuItem, "EditToolStripMenuItem")
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ValidatePasscodesToolStripMenuItem, Me.ToolStripSeparator3, Me.ClearSettingsToolStripMenuItem, Me.ToolStripSeparator1, Me.AccountSettingsToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        '
        'ValidatePasscodesToolStripMenuItem
        '
        resources.ApplyResources(Me.ValidatePasscodesToolStripMenuItem, "ValidatePasscodesToolStripMenuItem")
        Me.ValidatePasscodesToolStripMenuItem.Name = "ValidatePasscodesToolStripMenuItem"
        '
        'ToolStripSeparator3
        '
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'ClearSettingsToolStripMenuItem
        '
        resources.ApplyResources(Me.ClearSettingsToolStripMenuItem, "ClearSettingsToolStripMenuItem")
        Me.ClearSettingsToolStripMenuItem.Name = "ClearSettingsToolStripMenuItem"
        '
        'ToolStripSeparator1
        '
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'AccountSettingsToolStripMenuItem
        '
        resources.ApplyResources(Me.AccountSettingsToolStripMenuItem, "AccountSettingsToolStripMenuItem")
        Me.AccountSettingsToolStripMenuItem.Name = "AccountSettingsToolStripMenuItem"
        '
        'HelpToolStripMenuItem
        '
        resources.ApplyResources(Me.HelpToolStripMenuItem, "HelpToolStripMenuItem")
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabel1, resources.GetString("LinkLabel1.ToolTip"))
        '
        'lblConfViewerLink
        '
        resources.ApplyResources(Me.lblConfViewerLink, "lblConfViewerLink")
        Me.lblConfViewerLink.Name = "lblConfViewerLink"
        Me.lblConfViewerLink.TabStop = True
        Me.ToolTip1.SetToolTip(Me.lblConfViewerLink, resources.GetString("lblConfViewerLink.ToolTip"))
        '
        'frmMCConfSettings
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblConfViewerLink)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.btnAccountSettings)
        Me.Controls.Add(Me.txtIntlTollFreePhone)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.UserName)
        Me.Controls.Add(Me.GuestCode)
        Me.Controls.Add(Me.HostCode)
        Me.Controls.Add(Me.LocalPhone)
        Me.Controls.Add(Me.TollFreePhone)
        Me.Controls.Add(Me.CheckBoxWeb)
        Me.Controls.Add(Me.copyrightinfo)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.MCConf5)
        Me.Controls.Add(Me.MCConf4)
        Me.Controls.Add(Me.MCConf3)
        Me.Controls.Add(Me.MCConf2)
        Me.Controls.Add(Me.MCConf1)
        Me.Controls.Add(Me.ScheduleNew)
        Me.Controls.Add(Me.CnclButton)
        Me.Controls.Add(Me.HlpButton)
        Me.Controls.Add(Me.btnValidatePasscode)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMCConfSettings"
        Me.ShowIcon = False
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents btnValidatePasscode As System.Windows.Forms.Button
    Friend WithEvents HlpButton As System.Windows.Forms.Button
    Friend WithEvents CnclButton As System.Windows.Forms.Button
    Friend WithEvents ScheduleNew As System.Windows.Forms.Button 'creates new conference appointment
    Friend WithEvents MCConf1 As System.Windows.Forms.Label
    Friend WithEvents MCConf2 As System.Windows.Forms.Label
    Friend WithEvents MCConf3 As System.Windows.Forms.Label
    Friend WithEvents MCConf4 As System.Windows.Forms.Label
    Friend WithEvents MCConf5 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents copyrightinfo As System.Windows.Forms.Label
    Friend WithEvents CheckBoxWeb As System.Windows.Forms.CheckBox
    Friend WithEvents TollFreePhone As System.Windows.Forms.TextBox
    Friend WithEvents LocalPhone As System.Windows.Forms.TextBox
    Friend WithEvents HostCode As System.Windows.Forms.TextBox
    Friend WithEvents GuestCode As System.Windows.Forms.TextBox
    Friend WithEvents UserName As System.Windows.Forms.TextBox
    Friend WithEvents txtIntlTollFreePhone As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnAccountSettings As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AccountSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScheduleNewConferenceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ValidatePasscodesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblConfViewerLink As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
