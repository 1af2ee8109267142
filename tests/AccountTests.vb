''' <summary>
''' Drives the account settings form from the settings window, each test starting from the state
''' OpenSettingsWithTheCache builds, with country CA and local dial-in type 1. The first test checks
''' how the access numbers are spread over the four lists and that OK stores the chosen numbers in
''' RegistrySettings. The second records four values as it restores defaults, picks local numbers
''' and clears selections, then cancels without saving. The third clears the stored toll-free number
''' and checks the settings window once the account form is closed.
''' </summary>
Public Class AccountTests

    Private Shared Function OpenSettingsWithTheCache() As frmMCConfSettings
        Ui.Fresh()
        Ui.SaveValidatedSettings()
        RegistrySettings.Country = "CA"
        ' Stored as "1" through SetText; the first test expects 1 to read back after OK.
        RegistrySettings.LocalDialInType = 1
        Ui.WriteCache("123456")
        Return Ui.ShowSettings()
    End Function

    Private Shared Function Numbers(list As ListBox) As String()
        Return list.Items.Cast(Of AccessNumber).Select(Function(n) n.PhoneNumber).ToArray()
    End Function

    <Fact>
    Public Sub AccountSettingsGroupTheAccessNumbersAndOkSavesTheSelection()
        Dim lists As New List(Of String())
        Dim settings As frmMCConfSettings = Nothing
        Ui.Run(
            Sub()
                settings = OpenSettingsWithTheCache()
                settings.btnAccountSettings.PerformClick()
                Assert.Equal("1-888-555-0114", settings.TollFreePhone.Text)
                Assert.Equal("514-555-0111", settings.LocalPhone.Text)
                Assert.Equal(String.Empty, settings.txtIntlTollFreePhone.Text)
            End Sub,
            Ui.Reply("Account Settings",
                     Sub(f)
                         Dim account = CType(f, frmAccountSettings)
                         lists.AddRange({Numbers(account.lstNorthAmericanLocalNumbers), Numbers(account.lstInternationalLocalNumbers),
                                         Numbers(account.lstNorthAmerican800Numbers), Numbers(account.lstInternational800Numbers)})
                         ' Index 1 is the second entry of each list, "1-888-555-0114" in lists(2)
                         ' and "514-555-0111" in lists(0), which are the values the settings
                         ' window and RegistrySettings show afterwards.
                         account.lstNorthAmerican800Numbers.SelectedIndex = 1
                         account.lstNorthAmericanLocalNumbers.SelectedIndex = 1
                         Ui.Click(account.lstNorthAmericanLocalNumbers)
                         account.btnOK.PerformClick()
                     End Sub),
            Ui.Reply("Save Confirmation", DialogResult.OK))
        ' As asserted, the +1 number lands in the North American local list, while the +44 and +33
        ' numbers go to the international lists, local and 800 kept apart.
        Assert.Equal({"416-555-0110", "514-555-0111", "+14165550100"}, lists(0))
        Assert.Equal({"+44-20-555-0112", "+33-1-555-0113"}, lists(1))
        Assert.Equal({"1-800-555-0101", "1-888-555-0114", "1-800-555-0100"}, lists(2))
        Assert.Equal({"+44-800-555-0115", "+33-800-555-0116"}, lists(3))
        Assert.Equal("1-888-555-0114", RegistrySettings.TollFreeDialIn)
        Assert.Equal("514-555-0111", RegistrySettings.LocalDialIn)
        Assert.Equal(1, RegistrySettings.LocalDialInType)
        Assert.True(RegistrySettings.DialOut)
    End Sub

    <Fact>
    Public Sub RestoreDefaultsClearSelectionsAndCancelAnsweringNoUndoOrKeepTheSelections()
        Dim selections As New List(Of Object)
        Ui.Run(
            Sub()
                OpenSettingsWithTheCache().btnAccountSettings.PerformClick()
                Assert.Equal(1, AccountDetails.LocalPhoneNumberType)
                ' Checked after the account form is cancelled with No to Save Changes: the
                ' toll-free number is "1-800-555-0100", the last of the North American 800 list.
                Assert.Equal("1-800-555-0100", RegistrySettings.TollFreeDialIn)
            End Sub,
            Ui.Reply("Account Settings",
                     Sub(f)
                         Dim account = CType(f, frmAccountSettings)
                         account.lstNorthAmerican800Numbers.SelectedIndex = 0
                         selections.Add(account.lstNorthAmerican800Numbers.SelectedValue)
                         account.btnRestoreDefaults.PerformClick()
                         selections.Add(account.lstNorthAmerican800Numbers.SelectedValue)
                         account.lstInternationalLocalNumbers.SelectedIndex = 0
                         Ui.Click(account.lstInternationalLocalNumbers)
                         selections.Add(AccountDetails.LocalPhoneNumberType)
                         account.lstNorthAmericanLocalNumbers.SelectedIndex = 0
                         Ui.Click(account.lstNorthAmericanLocalNumbers)
                         account.btnClearSelections.PerformClick()
                         selections.Add(AccountDetails.EnableBBDialInSupport)
                         account.btnCancel.PerformClick()
                     End Sub),
            Ui.Reply("Restore Defaults", DialogResult.Yes),
            Ui.Reply("Clear Selections", DialogResult.No),
            Ui.Reply("Save Changes", DialogResult.No))
        ' Index 0 gives "1-800-555-0101"; Restore Defaults answered Yes selects "1-800-555-0100";
        ' the international local click makes LocalPhoneNumberType 0; Clear Selections answered No
        ' leaves EnableBBDialInSupport True.
        Assert.Equal(New Object() {"1-800-555-0101", "1-800-555-0100", 0, True}, selections)
    End Sub

    <Fact>
    Public Sub OkWithNoAccessNumberSelectedWarnsAndClosingThenStillReleasesTheSettingsWindow()
        Dim settings As frmMCConfSettings = Nothing
        Ui.Run(
            Sub()
                settings = OpenSettingsWithTheCache()
                RegistrySettings.TollFreeDialIn = String.Empty
                settings.btnAccountSettings.PerformClick()
                ' After the account form is closed with f.Close, the button is enabled again and
                ' the shared frmAccountSettings.AccountSettings reference is Nothing.
                Assert.True(settings.btnAccountSettings.Enabled)
                Assert.Null(frmAccountSettings.AccountSettings)
            End Sub,
            Ui.Reply("Account Settings",
                     Sub(f)
                         Dim account = CType(f, frmAccountSettings)
                         Ui.Click(account.lstNorthAmericanLocalNumbers)
                         account.btnOK.PerformClick()
                         f.Close()
                     End Sub),
            Ui.Reply("Access Number Required", DialogResult.OK))
    End Sub

End Class
