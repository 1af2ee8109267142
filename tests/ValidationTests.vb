''' <summary>
''' Tests passcode validation in the settings form. Each test fills the name, host code and guest
''' code fields, then clicks the validate or cancel button. It then checks the cache file, the
''' stored registry values and which dialog titles appeared, in order. Valid codes lead to the
''' account settings form. Unknown codes leave no cache file and no validated flag. Empty or short
''' codes are refused with their own messages.
''' </summary>
Public Class ValidationTests

    ''' <summary>
    ''' Every test except the cancel test starts here, so each one begins after Ui.Fresh with the
    ''' same user name and only the two codes varying.
    ''' </summary>
    Private Shared Function OpenSettings(host As String, guest As String) As frmMCConfSettings
        Ui.Fresh()
        Dim settings As frmMCConfSettings = Ui.ShowSettings()
        settings.UserName.Text = "Dana Dial"
        settings.HostCode.Text = host
        settings.GuestCode.Text = guest
        Return settings
    End Function

    <Fact>
    Public Sub ValidCodesAreCachedOfferTheNewerVersionAndOpenTheAccount()
        Dim numbers As New List(Of String)
        Ui.Run(
            Sub()
                OpenSettings("24680", "13579").btnValidatePasscode.PerformClick()
                Assert.True(IO.File.Exists(Ui.CacheFile))
                Assert.True(RegistrySettings.PasscodesValidated)
                ' The stored value is expected to be the text "False", not a Boolean.
                Assert.Equal("False", RegistrySettings.LatestVersion)
            End Sub,
            Ui.Reply("New Version Available", DialogResult.OK),
            Ui.Reply("Passcodes Validated", DialogResult.OK),
            Ui.Reply("Account Settings",
                     Sub(f)
                         Dim account = CType(f, frmAccountSettings)
                         Assert.Equal("Dana Dial", account.txtName.Text)
                         Assert.Equal("24680", account.txtHostCode.Text)
                         ' The numbers are copied out of the callback so the assertion after
                         ' Ui.Run can inspect them once the form is closed.
                         numbers.AddRange(account.lstNorthAmerican800Numbers.Items.Cast(Of AccessNumber).Select(Function(n) n.PhoneNumber))
                         f.Close()
                     End Sub))
        Assert.Contains("1-877-555-0134", numbers)
    End Sub

    <Fact>
    Public Sub CancelAnsweringYesValidatesOnceAndSavesTheEdits()
        ' The same reply is passed twice, because each accepted save in this test is expected to
        ' validate and then open account settings again.
        Dim closeAccount As Dialog = Ui.Reply("Account Settings", Sub(f) f.Close())
        Ui.Run(
            Sub()
                Ui.Fresh()
                Ui.SaveValidatedSettings()
                Dim edited As frmMCConfSettings = Ui.ShowSettings()
                edited.UserName.Text = "Pat Prowse"
                ' Only the name changed here, yet Save Changes is still asked, and the Yes answer
                ' is what puts the new name in the registry.
                edited.CnclButton.PerformClick()
                Assert.Equal("Pat Prowse", RegistrySettings.Name)
                Dim changed As frmMCConfSettings = Ui.ShowSettings()
                changed.HostCode.Text = "24680"
                changed.GuestCode.Text = "13579"
                changed.CnclButton.PerformClick()
                Assert.Equal("24680", RegistrySettings.ChairpersonCode)
                ' After saving changed codes, the form is expected to hide rather than stay open.
                Assert.False(changed.Visible)
            End Sub,
            Ui.Reply("Save Changes", DialogResult.Yes), Ui.Reply("Passcodes Validated", DialogResult.OK), closeAccount,
            Ui.Reply("Save Changes", DialogResult.Yes), Ui.Reply("New Version Available", DialogResult.OK),
            Ui.Reply("Passcodes Validated", DialogResult.OK), closeAccount)
    End Sub

    <Fact>
    Public Sub UnknownCodesAreInvalid()
        Ui.Run(
            Sub()
                OpenSettings("99999", "11111").btnValidatePasscode.PerformClick()
                ' Unknown codes get an Invalid Passcodes reply and leave neither a cache file nor
                ' a validated flag.
                Assert.False(IO.File.Exists(Ui.CacheFile))
                Assert.False(AccountDetails.PasscodeValidated)
            End Sub,
            Ui.Reply("Invalid Passcodes", DialogResult.OK))
    End Sub

    <Fact>
    Public Sub EmptyOrShortCodesAreRefusedBeforeAnyRequest()
        Ui.Run(
            Sub()
                ' An empty host code gets the Passcodes Required message, while three-digit host
                ' or guest codes each get Passcodes Too Short. None of them writes the cache file.
                OpenSettings("", "13579").btnValidatePasscode.PerformClick()
                OpenSettings("246", "13579").btnValidatePasscode.PerformClick()
                OpenSettings("24680", "135").btnValidatePasscode.PerformClick()
                Assert.False(IO.File.Exists(Ui.CacheFile))
            End Sub,
            Ui.Reply("Passcodes Required", DialogResult.OK),
            Ui.Reply("Passcodes Too Short", DialogResult.OK),
            Ui.Reply("Passcodes Too Short", DialogResult.OK))
    End Sub

End Class
