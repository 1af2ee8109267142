<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccountSettings))
        Me.txtHostCode = New System.Windows.Forms.TextBox()
        Me.txtGuestCode = New System.Windows.Forms.TextBox()
        Me.lblHostCode = New System.Windows.Forms.Label()
        Me.lblGuestCode = New System.Windows.Forms.Label()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblAccessNumbers = New System.Windows.Forms.GroupBox()
        Me.btnClearIntl800 = New System.Windows.Forms.Button()
        Me.btnClearIntlLocal = New System.Windows.Forms.Button()
        Me.btnClearNALocal = New System.Windows.Forms.Button()
        Me.btnClearNA800 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lstInternational800Numbers = New System.Windows.Forms.ListBox()
        Me.lstNorthAmerican800Numbers = New System.Windows.Forms.ListBox()
        Me.lblNorthAmerican800Numbers = New System.Windows.Forms.Label()
        Me.lblInternationalNumbers = New System.Windows.Forms.Label()
        Me.lblLocalNumbers = New System.Windows.Forms.Label()
        Me.lstNorthAmericanLocalNumbers = New System.Windows.Forms.ListBox()
        Me.lstInternationalLocalNumbers = New System.Windows.Forms.ListBox()
        Me.grpInfo = New System.Windows.Forms.GroupBox()
        Me.txtIntlTollFreeNumber = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ddLanguage = New System.Windows.Forms.ComboBox()
        Me.chxUseAccountLanguage = New System.Windows.Forms.CheckBox()
        Me.txtLocalNumber = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTollFreeNumber = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblWebConferenceLink = New System.Windows.Forms.Label()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.lbl = New System.Windows.Forms.Label()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnRestoreDefaults = New System.Windows.Forms.Button()
        Me.btnClearSelections = New System.Windows.Forms.Button()
        Me.lblAccessNumbers.SuspendLayout()
        Me.grpInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtHostCode
        '
        resources.ApplyResources(Me.txtHostCode, "txtHostCode")
        Me.txtHostCode.Name = "txtHostCode"
        '
        'txtGuestCode
        '
        resources.ApplyResources(Me.txtGuestCode, "txtGuestCode")
        Me.txtGuestCode.Name = "txtGuestCode"
        '
        'lblHostCode
        '
        resources.ApplyResources(Me.lblHostCode, "lblHostCode")
        Me.lblHostCode.Name = "lblHostCode"
        '
        'lblGuestCode
        '
        resources.ApplyResources(Me.lblGuestCode, "lblGuestCode")
        Me.lblGuestCode.Name = "lblGuestCode"
        '
        'lblLanguage
        '
        resources.ApplyResources(Me.lblLanguage, "lblLanguage")
        Me.lblLanguage.Name = "lblLanguage"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtName
        '
        resources.ApplyResources(Me.txtName, "txtName")
        Me.txtName.Name = "txtName"
        '
        'lblAccessNumbers
        '
        resources.ApplyResources(Me.lblAccessNumbers, "lblAccessNumbers")
        Me.lblAccessNumbers.Controls.Add(Me.btnClearIntl800)
        Me.lblAccessNumbers.Controls.Add(Me.btnClearIntlLocal)
        Me.lblAccessNumbers.Controls.Add(Me.btnClearNALocal)
        Me.lblAccessNumbers.Controls.Add(Me.btnClearNA800)
        Me.lblAccessNumbers.Controls.Add(Me.Label5)
        Me.lblAccessNumbers.Controls.Add(Me.Label3)
        Me.lblAccessNumbers.Controls.Add(Me.lstInternational800Numbers)
        Me.lblAccessNumbers.Controls.Add(Me.lstNorthAmerican800Numbers)
        Me.lblAccessNumbers.Controls.Add(Me.lblNorthAmerican800Numbers)
        Me.lblAccessNumbers.Controls.Add(Me.lblInternationalNumbers)
        Me.lblAccessNumbers.Controls.Add(Me.lblLocalNumbers)
        Me.lblAccessNumbers.Controls.Add(Me.lstNorthAmericanLocalNumbers)
        Me.lblAccessNumbers.Controls.Add(Me.lstInternationalLocalNumbers)
        Me.lblAccessNumbers.Name = "lblAccessNumbers"
        Me.lblAccessNumbers.TabStop = False
        '
        'btnClearIntl800
        '
        resources.ApplyResources(Me.btnClearIntl800, "btnClearIntl800")
        Me.btnClearIntl800.Name = "btnClearIntl800"
        Me.btnClearIntl800.UseVisualStyleBackColor = True
        '
        'btnClearIntlLocal
        '
        resources.ApplyResources(Me.btnClearIntlLocal, "btnClearIntlLocal")
        Me.btnClearIntlLocal.Name = "btnClearIntlLocal"
        Me.btnClearIntlLocal.UseVisualStyleBackColor = True
        '
        'btnClearNALocal
        '
        resources.ApplyResources(Me.btnClearNALocal, "btnClearNALocal")
        Me.btnClearNALocal.Name = "btnClearNALocal"
        Me.btnClearNALocal.UseVisualStyleBackColor = True
        '
        'btnClearNA800
        '
        resources.ApplyResources(Me.btnClearNA800, "btnClearNA800")
        Me.btnClearNA800.Name = "btnClearNA800"
        Me.btnClearNA800.UseVisualStyleBackColor = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'lstInternational800Numbers
        '
        resources.ApplyResources(Me.lstInternational800Numbers, "lstInternational800Numbers")
        Me.lstInternational800Numbers.FormattingEnabled = True
        Me.lstInternational800Numbers.Name = "lstInternational800Numbers"
        '
        'lstNorthAmerican800Numbers
        '
        resources.ApplyResources(Me.lstNorthAmerican800Numbers, "lstNorthAmerican800Numbers")
        Me.lstNorthAmerican800Numbers.FormattingEnabled = True
        Me.lstNorthAmerican800Numbers.Name = "lstNorthAmerican800Numbers"
        '
        'lblNorthAmerican800Numbers
        '
        resources.ApplyResources(Me.lblNorthAmerican800Numbers, "lblNorthAmerican800Numbers")
        Me.lblNorthAmerican800Numbers.Name = "lblNorthAmerican800Numbers"
        '
        'lblInternationalNumbers
        '
        resources.ApplyResources(Me.lblInternationalNumbers, "lblInternationalNumbers")
        Me.lblInternationalNumbers.Name = "lblInternationalNumbers"
        '
        'lblLocalNumbers
        '
        resources.ApplyResources(Me.lblLocalNumbers, "lblLocalNumbers")
        Me.lblLocalNumbers.Name = "lblLocalNumbers"
        '
        'lstNorthAmericanLocalNumbers
        '
        resources.ApplyResources(Me.lstNorthAmericanLocalNumbers, "lstNorthAmericanLocalNumbers")
        Me.lstNorthAmericanLocalNumbers.FormattingEnabled = True
        Me.lstNorthAmericanLocalNumbers.Name = "lstNorthAmericanLocalNumbers"
        '
        'lstInternationalLocalNumbers
        '
        resources.ApplyResources(Me.lstInternationalLocalNumbers, "lstInternationalLocalNumbers")
        Me.lstInternationalLocalNumbers.FormattingEnabled = True
        Me.lstInternationalLocalNumbers.Name = "lstInternationalLocalNumbers"
        '
        'grpInfo
        '
        resources.ApplyResources(Me.grpInfo, "grpInfo")
        Me.grpInfo.Controls.Add(Me.txtIntlTollFreeNumber)
        Me.grpInfo.Controls.Add(Me.Label6)
        Me.grpInfo.Controls.Add(Me.ddLanguage)
        Me.grpInfo.Controls.Add(Me.chxUseAccountLanguage)
        Me.grpInfo.Controls.Add(Me.txtLocalNumber)
        Me.grpInfo.Controls.Add(Me.Label4)
        Me.grpInfo.Controls.Add(Me.txtTollFreeNumber)
        Me.grpInfo.Controls.Add(Me.Label2)
        Me.grpInfo.Controls.Add(Me.lblWebConferenceLink)
        Me.grpInfo.Controls.Add(Me.txtCountry)
        Me.grpInfo.Controls.Add(Me.lbl)
        Me.grpInfo.Controls.Add(Me.lblCountry)
        Me.grpInfo.Controls.Add(Me.txtName)
        Me.grpInfo.Controls.Add(Me.txtHostCode)
        Me.grpInfo.Controls.Add(Me.Label1)
        Me.grpInfo.Controls.Add(Me.txtGuestCode)
        Me.grpInfo.Controls.Add(Me.lblLanguage)
        Me.grpInfo.Controls.Add(Me.lblHostCode)
        Me.grpInfo.Controls.Add(Me.lblGuestCode)
        Me.grpInfo.Name = "grpInfo"
        Me.grpInfo.TabStop = False
        '
        'txtIntlTollFreeNumber
        '
        resources.ApplyResources(Me.txtIntlTollFreeNumber, "txtIntlTollFreeNumber")
        Me.txtIntlTollFreeNumber.Name = "txtIntlTollFreeNumber"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'ddLanguage
        '
        resources.ApplyResources(Me.ddLanguage, "ddLanguage")
        Me.ddLanguage.FormattingEnabled = True
        Me.ddLanguage.Items.AddRange(New Object() {resources.GetString("ddLanguage.Items"), resources.GetString("ddLanguage.Items1")})
        Me.ddLanguage.Name = "ddLanguage"
        '
        'chxUseAccountLanguage
        '
        resources.ApplyResources(Me.chxUseAccountLanguage, "chxUseAccountLanguage")
        Me.chxUseAccountLanguage.Name = "chxUseAccountLanguage"
        Me.chxUseAccountLanguage.UseVisualStyleBackColor = True
        '
        'txtLocalNumber
        '
        resources.ApplyResources(Me.txtLocalNumber, "txtLocalNumber")
        Me.txtLocalNumber.Name = "txtLocalNumber"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtTollFreeNumber
        '
        resources.ApplyResources(Me.txtTollFreeNumber, "txtTollFreeNumber")
        Me.txtTollFreeNumber.Name = "txtTollFreeNumber"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'lblWebConferenceLink
        '
        resources.ApplyResources(Me.lblWebConferenceLink, "lblWebConferenceLink")
        Me.lblWebConferenceLink.Name = "lblWebConferenceLink"
        '
        'txtCountry
        '
        resources.ApplyResources(Me.txtCountry, "txtCountry")
        Me.txtCountry.Name = "txtCountry"
        '
        'lbl
        '
        resources.ApplyResources(Me.lbl, "lbl")
        Me.lbl.Name = "lbl"
        '
        'lblCountry
        '
        resources.ApplyResources(Me.lblCountry, "lblCountry")
        Me.lblCountry.Name = "lblCountry"
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnRestoreDefaults
        '
        resources.ApplyResources(Me.btnRestoreDefaults, "btnRestoreDefaults")
        Me.btnRestoreDefaults.Name = "btnRestoreDefaults"
        Me.btnRestoreDefaults.UseVisualStyleBackColor = True
        '
        'btnClearSelections
        '
        resources.ApplyResources(Me.btnClearSelections, "btnClearSelections")
        Me.btnClearSelections.Name = "btnClearSelections"
        Me.btnClearSelections.UseVisualStyleBackColor = True
        '
        'frmAccountSettings
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnClearSelections)
        Me.Controls.Add(Me.btnRestoreDefaults)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpInfo)
        Me.Controls.Add(Me.lblAccessNumbers)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccountSettings"
        Me.ShowIcon = False
        Me.lblAccessNumbers.ResumeLayout(False)
        Me.lblAccessNumbers.PerformLayout()
        Me.grpInfo.ResumeLayout(False)
        Me.grpInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtHostCode As System.Windows.Forms.TextBox
    Friend WithEvents txtGuestCode As System.Windows.Forms.TextBox
    Friend WithEvents lblHostCode As System.Windows.Forms.Label
    Friend WithEvents lblGuestCode As System.Windows.Forms.Label
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblAccessNumbers As System.Windows.Forms.GroupBox
    Friend WithEvents lstInternationalLocalNumbers As System.Windows.Forms.ListBox
    Friend WithEvents grpInfo As System.Windows.Forms.GroupBox
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents lbl As System.Windows.Forms.Label
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblInternationalNumbers As System.Windows.Forms.Label
    Friend WithEvents lblLocalNumbers As System.Windows.Forms.Label
    Friend WithEvents lstNorthAmericanLocalNumbers As System.Windows.Forms.ListBox
    Friend WithEvents lstNorthAmerican800Numbers As System.Windows.Forms.ListBox
    Friend WithEvents lblNorthAmerican800Numbers As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lstInternational800Numbers As System.Windows.Forms.ListBox
    Friend WithEvents lblWebConferenceLink As System.Windows.Forms.Label
    Friend WithEvents txtLocalNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTollFreeNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chxUseAccountLanguage As System.Windows.Forms.CheckBox
    Friend WithEvents ddLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtIntlTollFreeNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnRestoreDefaults As System.Windows.Forms.Button
    Friend WithEvents btnClearSelections As System.Windows.Forms.Button
    Friend WithEvents btnClearIntl800 As System.Windows.Forms.Button
    Friend WithEvents btnClearIntlLocal As System.Windows.Forms.Button
    Friend WithEvents btnClearNALocal As System.Windows.Forms.Button
    Friend WithEvents btnClearNA800 As System.Windows.Forms.Button
End Class
