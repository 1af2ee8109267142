Imports Microsoft.Office.Interop

Public Class InvitationTests

    Private Shared Function Field(appointment As String, name As String) As String
        Return appointment.Split({Environment.NewLine}, StringSplitOptions.None).First(Function(l) l.StartsWith(name & ": ")).Substring(name.Length + 2)
    End Function

    <Fact>
    Public Sub ScheduleButtonDisplaysTheInvitationAtTheNextHalfHourOrTheCalendarSelection()
        Dim mail As String = Nothing, calendar As String = Nothing
        ' Captured before the click so the computed start can be bounded: the next half hour lies
        ' at most 30 minutes ahead, and the range below allows a minute of slack.
        Dim clicked As Date = Now
        Ui.Run(
            Sub()
                Ui.Fresh()
                Ui.SaveValidatedSettings()
                ' Keeps the info form from opening on startup, so the ribbon click is the first
                ' thing that produces output.
                RegistrySettings.DontShowFormOnStartUp = True
                ' With the email invite turned on, its address is expected to appear as
                ' OptionalAttendees.
                RegistrySettings.UseEmailInvite = True
                RegistrySettings.EmailInvite = "team@example.com"
                Dim window As RibbonWindow = Ui.StartOutlook()
                mail = Ui.Displayed(Sub() Ui.Click(window, "Mail", "ButtonMail"))
                ' A calendar view with a selected range makes the schedule button use that range
                ' instead of the next half hour.
                Dim selection As New Outlook.CalendarView With {.SelectedStartTime = #12/17/2026 9:00 AM#, .SelectedEndTime = #12/17/2026 10:15 AM#}
                Dim explorer As Outlook.Explorer = New Outlook.Application().ActiveExplorer()
                explorer.CurrentView = selection
                ' Called directly with no ribbon control, after the explorer's current view
                ' already holds the selection.
                calendar = Ui.Displayed(Sub() Call New OutlookAddIn1.Ribbon1().onButton(Nothing))
            End Sub)
        Assert.Equal("Conference Call Meeting", Field(mail, "Subject"))
        Assert.Equal("Virtual Meeting", Field(mail, "Location"))
        Assert.Equal("olImportanceHigh", Field(mail, "Importance"))
        Assert.Equal("olMeeting", Field(mail, "MeetingStatus"))
        Assert.Equal("olTentative", Field(mail, "BusyStatus"))
        Assert.Equal("team@example.com", Field(mail, "OptionalAttendees"))
        Dim start As Date = Date.Parse(Field(mail, "Start"))
        ' The start must fall on :00 or :30. For example, a click at 10:14 gives 10:30, which lies
        ' inside the range 9:44 to 10:45.
        Assert.Contains(start.Minute, {0, 30})
        Assert.InRange(start, clicked.AddMinutes(-30), clicked.AddMinutes(31))
        ' An invitation created from the ribbon lasts exactly 30 minutes.
        Assert.Equal(start.AddMinutes(30), Date.Parse(Field(mail, "End")))
        Assert.Contains("You have been invited to a conference call with Pat Pro.", mail)
        Assert.Contains("Toll Free Dial In: " & vbTab & "1-800-555-0100", mail)
        Assert.Contains("Local Dial In:" & vbTab & vbTab & "416-555-0100", mail)
        ' The codes come from Ui.SaveValidatedSettings, and the participant code is followed by "
        ' #".
        Assert.Contains("Participant Code:" & vbTab & "654321 #", mail)
        ' The chairperson note appears in this audio-only invitation, but the web conferencing
        ' test expects it to be absent.
        Assert.Contains("Note to Chairperson", mail)
        ' The calendar selection's times pass through unchanged, 9:00 to 10:15, and are not
        ' rounded to half hours.
        Assert.Equal("2026-12-17 09:00", Field(calendar, "Start"))
        Assert.Equal("2026-12-17 10:15", Field(calendar, "End"))
    End Sub

    <Fact>
    Public Sub WebConferencingDialOutWebcastAndChatAccountsGetTheirLinesAndTheDownloadLink()
        Dim body As String = Nothing
        Ui.Run(
            Sub()
                Ui.Fresh()
                Ui.SaveValidatedSettings()
                ' Writes the cache from the account entry for chairperson code 123456, so the
                ' invitation can draw on that cached account data.
                Ui.WriteCache("123456")
                RegistrySettings.DialOut = True
                RegistrySettings.WebConferencingAllowed = True
                RegistrySettings.UseWebConferencing = True
                RegistrySettings.WebConferencingEnabled = True
                ' The prefix becomes the first label of the meeting link's host name, and the
                ' participant code becomes its mid value.
                RegistrySettings.WebConferencingURLPrefix = "ipro"
                RegistrySettings.WebcastURL = "https://webcast.example.com/pat"
                RegistrySettings.IncludeWebcastURL = True
                RegistrySettings.ChatURL = "https://chat.example.com/pat"
                RegistrySettings.IncludeChatURL = True
                RegistrySettings.AdURL = "https://www.example.org/offers"
                body = Ui.Displayed(Sub() Call New frmMCConfSettings().CreateConferenceInvitation())
            End Sub)
        Assert.Contains("You have been invited to a web conference call with Pat Pro.", body)
        Assert.Contains("https://ipro.cyriria.ca/?mid=654321", body)
        Assert.Contains("Audio Only", body)
        Assert.Contains("Mobile Phone Call Me ^: TXT 654321 to 416-555-0120 (Canada), 212-555-0121 (USA) or +44-20-555-0122 (UK)", body)
        ' The SMS link uses the USA number and the participant code.
        Assert.Contains("smsto:212-555-0121:654321", body)
        Assert.Contains("Webcast URL: " & vbTab & vbTab & "https://webcast.example.com/pat", body)
        Assert.Contains("Chat Room URL: " & vbTab & "https://chat.example.com/pat", body)
        Assert.Contains("https://www.example.org/offers", body)
        Assert.Contains("Download this Outlook tool.. FREE! https://www.example.com/download/", body)
        Assert.Contains("^^ - supported mobile handsets only", body)
        ' With web conferencing on, the chairperson note is left out.
        Assert.DoesNotContain("Note to Chairperson", body)
    End Sub

    <Fact>
    Public Sub ScheduleInTheSettingsOpensTheInfoFormUnlessTurnedOff()
        Dim body As String = Nothing
        Ui.Run(
            Sub()
                Ui.Fresh()
                Ui.SaveValidatedSettings()
                Dim settings As frmMCConfSettings = Ui.ShowSettings()
                ' Clicking Schedule while the info form is still turned on opens frmNewInfo
                ' without a modal loop and flags it as opened from the schedule form.
                settings.ScheduleNew.PerformClick()
                Assert.True(Ui.OpenForm(Of frmNewInfo)().Visible)
                Assert.True(frmNewInfo.ViaScheduleNewConferenceForm)
                ' Pressing OK on the info form creates the invitation. Its output is captured only
                ' so it does not reach the console.
                Ui.Displayed(Sub() Ui.OpenForm(Of frmNewInfo)().OkButton.PerformClick())
                Assert.Same(settings, frmMCConfSettings.Settings)
                ' With the info form turned off, the menu item schedules directly, and the
                ' captured body proves that.
                AccountDetails.DontShowFormOnStartup = True
                body = Ui.Displayed(Sub() settings.ScheduleNewConferenceToolStripMenuItem.PerformClick())
            End Sub)
        Assert.Contains("Participant Code:" & vbTab & "654321 #", body)
    End Sub

    <Fact>
    Public Sub AdvancedSubjectAndMessageReachTheInvitationAndHidingMasksTheChairpersonCode()
        Dim body As String = Nothing, cleared As String = Nothing
        Ui.Run(
            Sub()
                Ui.Fresh()
                Ui.SaveValidatedSettings()
                Ui.ShowSettings()
                Dim info As New frmNewInfo
                ' The Advanced button opens frmAdvanced modally, and the first queued Reply fills
                ' it in and presses OK. Hiding the chairperson code is expected to mask HostCode
                ' with '*'.
                info.btnAdvanced.PerformClick()
                Assert.Equal("*"c, frmMCConfSettings.Settings.HostCode.PasswordChar)
                body = Ui.Displayed(Sub() frmMCConfSettings.Settings.CreateConferenceInvitation())
                ' The second click reopens the dialog, which still shows the saved subject.
                ' Clearing both fields and then pressing Cancel still resets the invitation to the
                ' default subject and message, as the cleared body shows.
                info.btnAdvanced.PerformClick()
                cleared = Ui.Displayed(Sub() frmMCConfSettings.Settings.CreateConferenceInvitation())
            End Sub,
            Ui.Reply("Advanced",
                     Sub(f)
                         Dim advanced = CType(f, frmAdvanced)
                         advanced.txtSubjectLine.Text = "Budget review"
                         advanced.txtMessageText.Text = "Bring the quarterly numbers."
                         advanced.chxHideChairpersonCode.Checked = True
                         advanced.btnOk.PerformClick()
                     End Sub),
            Ui.Reply("Advanced",
                     Sub(f)
                         Dim advanced = CType(f, frmAdvanced)
                         Assert.Equal("Budget review", advanced.txtSubjectLine.Text)
                         advanced.btnClearSubject.PerformClick()
                         advanced.btnClearMessage.PerformClick()
                         advanced.btnCancel.PerformClick()
                     End Sub))
        Assert.Contains("Subject:" & vbCrLf & "     Budget review", body)
        Assert.Contains("Message:" & vbCrLf & "     Bring the quarterly numbers.", body)
        Assert.Contains("     Conference Call Meeting", cleared)
        Assert.Contains("     Please join my conference call at the appointed date and time.", cleared)
    End Sub

    <Fact>
    Public Sub InfoFormShowsAboutRemembersItsBoxAndSchedulesWhenOpenedForIt()
        Dim body As String = Nothing
        Ui.Run(
            Sub()
                Ui.Fresh()
                Ui.SaveValidatedSettings()
                ' With Installed false and a new shared settings form, the info form's OK is
                ' expected to schedule, because ViaScheduleNewConferenceForm is set.
                RegistrySettings.Installed = False
                frmMCConfSettings.Settings = New frmMCConfSettings
                frmNewInfo.ViaScheduleNewConferenceForm = True
                Dim info As New frmNewInfo
                info.AboutBtn.PerformClick()
                ' Ticking the box before OK is what stores DontShowFormOnStartUp in the registry.
                info.cbNoShowForm.Checked = True
                body = Ui.Displayed(Sub() info.OkButton.PerformClick())
                Assert.False(info.Visible)
                Assert.True(RegistrySettings.DontShowFormOnStartUp)
                ' OK resets the flag, so the info form does not schedule again the next time it
                ' opens.
                Assert.False(frmNewInfo.ViaScheduleNewConferenceForm)
            End Sub,
            Ui.Reply("About",
                     Sub(f)
                         Dim about = CType(f, frmAbout)
                         Assert.NotEmpty(about.lblName.Text)
                         ' Each label shows the branded message for its key at index 0.
                         Assert.Equal(getbrandedmsg(BRANDNAME, 0), about.lblName.Text)
                         Assert.Equal(getbrandedmsg(BRANDCOPYRIGHT, 0), about.lblCopyright.Text)
                         Assert.Equal(getbrandedmsg(BRANDLOCAL, 0), about.lblLocal.Text)
                         about.OK_Button.PerformClick()
                     End Sub))
        Assert.Contains("Participant Code:" & vbTab & "654321 #", body)
    End Sub

End Class
