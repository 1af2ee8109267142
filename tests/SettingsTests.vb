''' <summary>
''' Drives the settings window along each path it offers: opening it from the ribbon after older
''' stored values are ported, saving with OK, dropping or keeping changes on Exit or close, the
''' rules SaveChanges enforces, and clearing everything. Each test starts from Ui.Fresh, and most
''' also start from Ui.SaveValidatedSettings, so the registry holds a validated account. Every
''' dialog the form raises is answered by the Reply list passed to Ui.Run, matched in order by
''' title. A dialog that is missing, extra or out of order fails the test.
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub SettingsButtonOpensTheSettingsFilledFromTheRegistryAfterPortingOldOnes()
        Ui.Run(
            Sub()
                Ui.Fresh()
                ' Values written through SaveSetting under the OLConfCall key. The name is
                ' expected to be ported, while the participant code 1111 yields to the
                ' RegistrySettings value 654321.
                SaveSetting("OLConfCall", "Settings", "Name", "Pat Pro")
                SaveSetting("OLConfCall", "Settings", "ParticipantCode", "1111")
                RegistrySettings.ParticipantCode = "654321"
                RegistrySettings.ChairpersonCode = "123456"
                RegistrySettings.TollFreeDialIn = "1-800-555-0100"
                RegistrySettings.Version = My.Application.Info.Version.ToString
                Dim window As RibbonWindow = Ui.StartOutlook()
                Ui.Click(window, "Tasks", "SettingsTasks")
                ' With no profile language stored after Ui.Fresh, the first settings click shows
                ' the language form.
                Dim language As frmLanguage = Ui.OpenForm(Of frmLanguage)()
                Assert.True(language.Visible)
                ' Index 0 is expected to be en-ca. OK stores it and then opens the shared settings
                ' form.
                language.cbbLanguage.SelectedIndex = 0
                language.btnOk.PerformClick()
                Assert.Equal("en-ca", RegistrySettings.ProfileLanguage)
                Dim settings As frmMCConfSettings = Ui.OpenForm(Of frmMCConfSettings)()
                Assert.Same(frmMCConfSettings.Settings, settings)
                Assert.Equal("Pat Pro", settings.UserName.Text)
                Assert.Equal("654321", settings.GuestCode.Text)
                Assert.Equal("123456", settings.HostCode.Text)
                Assert.Equal("1-800-555-0100", settings.TollFreePhone.Text)
                ' Opening the settings window marks the add-in as installed.
                Assert.True(RegistrySettings.Installed)
            End Sub)
    End Sub

    <Fact>
    Public Sub OkSavesTheChangesItWasToldToSaveAndClosesTheWindow()
        Ui.Run(
            Sub()
                Ui.Fresh()
                Ui.SaveValidatedSettings()
                Dim settings As New frmMCConfSettings
                settings.Show()
                settings.UserName.Text = "Pat Prowse"
                ' The first OK with a changed name meets the first "Save Changes" reply, Yes, so
                ' the name is written.
                settings.OkButton.PerformClick()
                Assert.Equal("Pat Prowse", RegistrySettings.Name)
                Assert.False(settings.Visible)
                Dim declined As New frmMCConfSettings
                declined.Show()
                declined.UserName.Text = "Pat P."
                ' This OK meets the No reply, so the form closes and the registry keeps the
                ' earlier name.
                declined.OkButton.PerformClick()
                Assert.False(declined.Visible)
                Assert.Equal("Pat Prowse", RegistrySettings.Name)
                Dim unchanged As New frmMCConfSettings
                unchanged.Show()
                ' With nothing changed, OK closes without asking. A question here would have no
                ' reply and would fail as unexpected.
                unchanged.OkButton.PerformClick()
                Assert.False(unchanged.Visible)
            End Sub,
            Ui.Reply("Save Changes", DialogResult.Yes),
            Ui.Reply("Save Changes", DialogResult.No))
    End Sub

    <Fact>
    Public Sub CancelExitAndClosingAskBeforeDroppingChanges()
        Ui.Run(
            Sub()
                Ui.Fresh()
                Ui.SaveValidatedSettings()
                Dim cancelled As New frmMCConfSettings
                cancelled.Show()
                cancelled.UserName.Text = "Pat Prowse"
                ' Exit with a change asks once, and No drops the change. Close asks again and gets
                ' the second No. The unchanged form closes without asking, so the stored name
                ' stays as it was.
                cancelled.ExitToolStripMenuItem.PerformClick()
                Assert.False(cancelled.Visible)
                Dim closed As New frmMCConfSettings
                closed.Show()
                closed.UserName.Text = "Pat Prowse"
                closed.Close()
                Assert.False(closed.Visible)
                Dim unchanged As New frmMCConfSettings
                unchanged.Show()
                unchanged.Close()
                Assert.False(unchanged.Visible)
                Assert.Equal("Pat Pro", RegistrySettings.Name)
            End Sub,
            Ui.Reply("Save Changes", DialogResult.No),
            Ui.Reply("Save Changes", DialogResult.No))
    End Sub

    <Fact>
    Public Sub SaveChangesRefusesUntilValidatedAndWithoutNameAndCodes()
        Ui.Run(
            Sub()
                Ui.Fresh()
                Dim settings As New frmMCConfSettings
                settings.UserName.Text = "Pat Pro"
                ' The account is not yet validated, so saving is refused even though a name is
                ' given.
                Assert.False(settings.SaveChanges())
                settings.UserName.Text = String.Empty
                AccountDetails.PasscodeValidated = True
                ' The account is validated but has no chairperson code, so saving is still
                ' refused, Schedule stays disabled and no name is written.
                Assert.False(settings.SaveChanges())
                Assert.False(settings.ScheduleNew.Enabled)
                Assert.Equal(String.Empty, RegistrySettings.Name)
                settings.HostCode.Text = "123456"
                ' With a chairperson code filled in, saving succeeds even though the name is still
                ' empty.
                Assert.True(settings.SaveChanges())
                AccountDetails.ChairpersonCode = String.Empty
                ' Loading reads the saved code back into AccountDetails and sets the validated
                ' flag again.
                settings.LoadRegistryData()
                Assert.Equal("123456", AccountDetails.ChairpersonCode)
                Assert.True(AccountDetails.PasscodeValidated)
            End Sub,
            Ui.Reply("Information Required", DialogResult.OK))
    End Sub

    <Fact>
    Public Sub ClearSettingsEmptiesTheStoredValuesAndDeletesTheCache()
        ' A second copy of the cache under another name, to check that Clear Settings removes it
        ' too.
        Dim cacheTemp As String = Environment.GetEnvironmentVariable("TEMP") & "\cache-temp.xml"
        Ui.Run(
            Sub()
                Ui.Fresh()
                Ui.SaveValidatedSettings()
                Ui.WriteCache("123456")
                IO.File.Copy(Ui.CacheFile, cacheTemp)
                Dim settings As New frmMCConfSettings
                settings.Show()
                ' Clear Settings asks twice, both answered Yes, then reports with a Settings
                ' Cleared box, and the form hides.
                settings.ClearSettingsToolStripMenuItem.PerformClick()
                Assert.False(settings.Visible)
            End Sub,
            Ui.Reply("Clear Settings", DialogResult.Yes),
            Ui.Reply("Clear Settings", DialogResult.Yes),
            Ui.Reply("Settings Cleared", DialogResult.OK))
        Assert.Equal(String.Empty, RegistrySettings.Name)
        Assert.Equal(String.Empty, RegistrySettings.ParticipantCode)
        Assert.False(RegistrySettings.PasscodesValidated)
        ' After clearing, the local dial-in type goes back to 2, not zero.
        Assert.Equal(2, RegistrySettings.LocalDialInType)
        Assert.False(IO.File.Exists(Ui.CacheFile))
        Assert.False(IO.File.Exists(cacheTemp))
    End Sub

End Class
