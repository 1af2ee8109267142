' Runs a settings window for scheduling conference calls in Outlook. It copies stored registry
' values into the shared AccountDetails state and into the form's text boxes. It lets the user
' validate passcodes through a modal frmDownloadProgress dialog and writes accepted edits back to
' the registry. It builds a new Outlook meeting whose body lists dial-in, SMS, web and footer
' details. Every close path goes through CleanUp or the FormClosing handler, which use the shared
' ClosePlugin flag and the SaveAlreadyOffered and ClearedSettings fields to decide whether to ask
' about saving. A cached XML response in the TEMP folder supplies the account settings dialog, the
' SMS numbers and the download link.
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Threading

Public Class frmMCConfSettings

    ''' <summary>
    ''' Path of the cached XML response in the user's TEMP folder. CreateConferenceInvitation and
    ''' btnAccountSettings_Click read it only when the file exists, and ClearSettings rebuilds the
    ''' same path to delete it.
    ''' </summary>
    Dim response_cache_file As String = System.Environment.GetEnvironmentVariable("TEMP") & "\cache.xml"
    Dim response_cache_temp_file As String = System.Environment.GetEnvironmentVariable("TEMP") & "\cache.xml"

    ''' <summary>
    ''' Shared reference that CleanUpButDontClose sets back to Nothing on every cleanup.
    ''' </summary>
    Public Shared Settings As frmMCConfSettings
    Public Shared ChangesFromAccountSettings As Boolean = False
    ''' <summary>
    ''' When True, FormClosing lets the window close at once without a save prompt. Validation
    ''' errors, changed passcodes and Cancel with empty fields set it, and CleanUpButDontClose
    ''' resets it to False.
    ''' </summary>
    Public Shared ClosePlugin As Boolean = False
    ''' <summary>
    ''' Its baseline is taken at the end of the constructor, so DetectedFormChanges compares against
    ''' the values loaded from the registry.
    ''' </summary>
    Private fc As FormChangeListener = New FormChangeListener(Me)
    ''' <summary>
    ''' Set just before the close that follows a settings clear, so FormClosing skips the save
    ''' prompt. FormClosing then resets it to False.
    ''' </summary>
    Dim ClearedSettings As Boolean = False
    ''' <summary>
    ''' Set when the user has already answered No to a save prompt, so the FormClosing that follows
    ''' closes without asking a second time.
    ''' </summary>
    Dim SaveAlreadyOffered As Boolean = False
    ''' <summary>
    ''' Each click creates and shows a new modeless info form.
    ''' </summary>
    Private Sub HlpButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HlpButton.Click
        Dim new_info_form As New frmNewInfo
        new_info_form.Show()
    End Sub
    ''' <summary>
    ''' Closing raises FormClosing, which sees the flags as they were before CleanUpButDontClose
    ''' resets them.
    ''' </summary>
    Private Sub CleanUp()
        ' Closed first, so that FormClosing still sees ClosePlugin.
        Me.Close()
        CleanUpButDontClose()
    End Sub
    ''' <summary>
    ''' Resets the shared state without closing this form. FormClosing uses it because the form is
    ''' already closing there.
    ''' </summary>
    Private Sub CleanUpButDontClose()
        Settings = Nothing
        ClosePlugin = False
        ' The account settings dialog is shared and created lazily. Closing it and clearing the
        ' reference makes PopulateAccountInfo build a new one next time.
        If frmAccountSettings.AccountSettings IsNot Nothing Then
            frmAccountSettings.AccountSettings.Close()
            frmAccountSettings.AccountSettings = Nothing
        End If
    End Sub


    Private Sub CnclButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CnclButton.Click
        ' Save handling applies only when all three fields are filled. With any of them empty, the
        ' else branch closes without prompting.
        If ((Me.HostCode.Text.Length > 0) And (Me.GuestCode.Text.Length > 0) And (Me.UserName.Text.Length > 0)) Then
            ' Edited passcodes set ClosePlugin, so FormClosing will not prompt again once CleanUp
            ' closes the form.
            If PasscodesChanged() Then
                ClosePlugin = True
            End If
            If fc.DetectedFormChanges() Then
                Dim result As DialogResult = MessageBox.Show(My.Resources.msgSaveChanges, My.Resources.ttlSaveChanges, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If result = Windows.Forms.DialogResult.Yes Then
                    If Not ClosePlugin Then
                        ' The handler is detached so that the Close inside CleanUp does not show a
                        ' second save prompt. When ClosePlugin is set, the handler is kept because
                        ' it closes without prompting anyway.
                        RemoveHandler Me.FormClosing, AddressOf MCConfSettings_FormClosing
                    End If
                    ' The modal dialog runs passcode validation. Saving and closing happen only if
                    ' it leaves AccountDetails.PasscodeValidated True, otherwise the form stays
                    ' open.
                    Dim dlprog As New frmDownloadProgress
                    dlprog.ShowDialog()
                    If AccountDetails.PasscodeValidated Then
                        Me.SaveChanges()
                        CleanUp()
                    End If
                ElseIf result = Windows.Forms.DialogResult.No Then
                    ' Records the refusal so that FormClosing closes without asking again.
                    SaveAlreadyOffered = True
                    If Not ClosePlugin Then
                        RemoveHandler Me.FormClosing, AddressOf MCConfSettings_FormClosing
                    End If
                    CleanUp()
                End If
            Else
                CleanUp()
            End If
        Else
            ' With a required field empty there is nothing to save, so the flag lets FormClosing
            ' close without a prompt.
            ClosePlugin = True
            CleanUp()
        End If
    End Sub


    ''' <summary>
    ''' Turns the cached XML into the two dictionaries the account settings dialog takes. A missing
    ''' response, account or access element makes Item return Nothing, and the loop then throws.
    ''' </summary>
    Private Sub TransferAccountInfo(ByVal response As Xml.XmlDocument)
        Dim account_details As Dictionary(Of String, String) = New Dictionary(Of String, String)
        Dim access_numbers_list As Dictionary(Of String, Xml.XmlAttributeCollection) = New Dictionary(Of String, Xml.XmlAttributeCollection)
        For Each child_node As Xml.XmlNode In response.Item("response").Item("account").ChildNodes
            ' Keys are element names. A repeated element name makes Dictionary.Add throw an
            ' ArgumentException.
            account_details.Add(child_node.Name, child_node.InnerText)
        Next

        Dim access_numbers_node_list As Xml.XmlNodeList = response.Item("response").Item("access").ChildNodes
        For Each child_node As Xml.XmlNode In access_numbers_node_list
            ' Access entries are keyed by their text and keep their attribute collection. Two
            ' entries with the same text throw on Add.
            access_numbers_list.Add(child_node.InnerText, child_node.Attributes)
        Next

        PopulateAccountInfo(account_details, access_numbers_list)


    End Sub

    Private Sub PopulateAccountInfo(ByVal account_details As Dictionary(Of String, String), ByVal access_numbers_list As Dictionary(Of String, Xml.XmlAttributeCollection))
        ' The dialog is created only once, with its language controls disabled, and is reused
        ' until CleanUpButDontClose closes it and clears the shared reference.
        If frmAccountSettings.AccountSettings Is Nothing Then
            frmAccountSettings.AccountSettings = New frmAccountSettings
            With frmAccountSettings.AccountSettings
                .ddLanguage.Enabled = False
                .chxUseAccountLanguage.Enabled = False
                .lblLanguage.Enabled = False
            End With
        End If
        frmAccountSettings.AccountSettings.Details = account_details
        frmAccountSettings.AccountSettings.AccessNumbers = access_numbers_list
        ' Modal, so btnAccountSettings_Click does not continue until the dialog closes.
        frmAccountSettings.AccountSettings.ShowDialog()
    End Sub

    Private Function GetAppVersion() As String
        Return My.Application.Info.Version.ToString
    End Function

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        setbrand()
        ' Add any initialization after the InitializeComponent() call.
        ' LoadRegistryData must run before LoadFormData, which reads HideChairpersonCode,
        ' WebConferencingAllowed and the other AccountDetails values filled here.
        LoadRegistryData()
        LoadFormData()
        'Remember the loaded values so that the user can be told about changes
        fc.RememberDefaults()
    End Sub

    ''' <summary>
    ''' Builds the meeting body as one growing string in a fixed order: header, subject and message,
    ''' dial-in block, call-back block, optional webcast and chat links, a chairperson note, an ad
    ''' line, the download link and footnotes. It then sets the times and shows the new appointment.
    ''' </summary>
    Public Sub CreateConferenceInvitation()
        Dim myExplorer As Outlook.Explorer
        ' Creating the Application object through COM gives this code a handle to Outlook for both
        ' the new item and the active explorer.
        Dim myApp As New Outlook.Application
        Dim myItem As Outlook.AppointmentItem
        Dim strDialin As String = String.Empty

        Dim DialOutNumber As String = String.Empty
        Dim sms_number_count As Integer = 0
        Dim mid As Long = 0
        ' mid records whether the web checkbox is ticked and controls the meeting link in the
        ' header and the chairperson note later on.
        If CheckBoxWeb.Checked = True Then
            mid = 1
        End If
        Dim participantCode As String = Me.GuestCode.Text
        myItem = myApp.CreateItem(Outlook.OlItemType.olAppointmentItem)

        Dim body As String = "Dear Participants," & ControlChars.NewLine

        'The header changes based on whether account is Web Conferencing, it addds more information and changes format
        If AccountDetails.WebConferencingEnabled Then
            body = body & "You have been invited to a web conference call with " & Me.UserName.Text & "." & ControlChars.NewLine
            body = body & "To join, simply click the link below at the indicated date & time" + ControlChars.NewLine + ControlChars.NewLine
            'Only show a URL when the virtual meeting option is checked.
            If mid = 1 And 1 Then
                ' The prefix stored in AccountDetails picks which of the two meeting-link forms is
                ' written.
                If AccountDetails.WebConferencingURLPrefix = "ipro" Then
                    body = body & "https://ipro.cyriria.ca/?mid=" & participantCode & ControlChars.NewLine & ControlChars.NewLine
                Else
                    body = body & "https://secure.cyriria.ca/ifx/?meeting_id=" & participantCode & ControlChars.NewLine & ControlChars.NewLine
                End If
            End If
            ' The instruction is upper-cased here in code, so the meeting shows it in capitals.
            body = body & "Dial in instructions will be found on the Meeting tab in your web browser".ToUpper & ControlChars.NewLine & ControlChars.NewLine
        Else

            body = body & "You have been invited to a conference call with " & Me.UserName.Text & "." + ControlChars.NewLine
            body = body & "Simply call the number below at the indicated" + ControlChars.NewLine
            body = body & "date & time and enter the participant code." + ControlChars.NewLine + ControlChars.NewLine
        End If

        'Get Message text
        Dim MsgTxt = RegistrySettings.MessageText
        Dim messageText As String

        ' A custom message from the registry replaces the default sentence. Either one is indented
        ' five spaces and followed by a blank line.
        If MsgTxt <> String.Empty Then
            messageText = "     " & MsgTxt & ControlChars.NewLine + ControlChars.NewLine
        Else
            messageText = "     Please join my conference call at the appointed date and time." + ControlChars.NewLine + ControlChars.NewLine
        End If

        'Get Subject text
        Dim SubTxt = RegistrySettings.SubjectLine
        Dim subLine As String
        ' The subject text shown inside the body follows the same rule. The appointment's own
        ' Subject property is always set to the fixed title further down.
        If SubTxt <> String.Empty Then
            subLine = "     " & SubTxt & ControlChars.NewLine & ControlChars.NewLine
        Else
            subLine = "     Conference Call Meeting" + ControlChars.NewLine + ControlChars.NewLine
        End If

        'Top of Meeting reads Subject: subLine thus subject is a combination of the account settings
        'Message is the custom message that will be added to the body of the email.
        body = body & "Subject:" + ControlChars.NewLine & subLine
        body = body & "Message:" + ControlChars.NewLine & messageText
        body = body & "Dial In Information" + ControlChars.NewLine + ControlChars.NewLine
        'If account has web conference but it is disabled by button use only this info tag
        If AccountDetails.WebConferencingEnabled Then
            body = body & "Audio Only (Use this dial information ONLY if you are not joining the web portion of the meeting):" + ControlChars.NewLine
        End If
        ' Every dial-in line, including the Local Dial In line, is written only when the account
        ' has dial-in enabled.
        If AccountDetails.DialIn Then

            If Me.txtIntlTollFreePhone.Text <> String.Empty Then
                body = body & "Intl. Toll-Free Dial In:" & ControlChars.Tab & Me.txtIntlTollFreePhone.Text & ControlChars.NewLine
            End If
            ' The branch is taken when either the text box or the stored registry value holds a
            ' toll-free number. The line that is written, however, always uses the text box value.
            If Me.TollFreePhone.Text <> String.Empty Or RegistrySettings.TollFreeDialIn <> String.Empty Then
                'Grab value from object if it is not empty, the correct billing backup numbers are filled when account settings loads
                If Me.TollFreePhone.Text = "1-800-555-0100" Or Me.TollFreePhone.Text = "1-800-555-0101" Or AccountDetails.EnableBBDialInSupport Then 'BB toll free number
                End If
                strDialin = TollFreePhone.Text
                body = body & "Toll Free Dial In: " & ControlChars.Tab & TollFreePhone.Text & ControlChars.NewLine
                body = body & "Global Dial In: " & ControlChars.Tab & ControlChars.Tab & "https://numbers.cyriria.ca/?pc=" & GuestCode.Text & ControlChars.NewLine
            Else
                ' strDialin falls back to the local number, and to the hard-coded toll-free number
                ' when the local field is empty as well.
                If Me.LocalPhone.Text <> String.Empty Then
                    strDialin = LocalPhone.Text
                Else
                    'If we get to this point then it is likely that we are using billing backup numbers and thus we will insert the toll free number
                    strDialin = "1-800-555-0100"  'If you have no number selected automatically give them the 1800 number
                End If

                If AccountDetails.EnableBBDialInSupport Or strDialin = "1-800-555-0100" Then 'BB toll free number on local dialins if BB is signed up
                End If
            End If

            ' Written in both branches, even when the local field is empty, so the label can
            ' appear with no number after it.
            body = body & "Local Dial In:" & ControlChars.Tab & ControlChars.Tab & LocalPhone.Text & ControlChars.NewLine
        End If

        ' The participant code always appears, followed by " #".
        body = body & "Participant Code:" & ControlChars.Tab & participantCode & " #" + ControlChars.NewLine + ControlChars.NewLine
        ' The call-back section needs both a toll-free number and dial-out. Setting
        ' sms_number_count makes the footnotes for the ^ and ^^ markers appear at the end of the
        ' body.
        If Me.TollFreePhone.Text <> String.Empty And AccountDetails.DialOut Then
            sms_number_count = 1
            body = body & "CALL" + ControlChars.NewLine
            ' SMS numbers come only from the cached response. Without the file this section is
            ' skipped, but the two web lines after it are still written.
            If IO.File.Exists(response_cache_file) Then
                Dim response As New System.Xml.XmlDocument()
                response.Load(response_cache_file)
                Dim sms_nodes As Xml.XmlNodeList
                sms_nodes = response.Item("response").Item("sms_numbers").ChildNodes
                If sms_nodes.Count > 0 Then

                    Dim node_string As String = ""
                    Dim connection_count As Integer = 0
                    ' Joins the entries as "number (desc)" with commas and " or " before the last
                    ' one. For three nodes, index 0 gets ", ", index 1 equals Count - 2 and gets "
                    ' or ", and index 2 gets nothing: "A (a), B (b) or C (c)". Two nodes give "A
                    ' (a) or B (b)". One node gets no separator.
                    For Each node As Xml.XmlNode In sms_nodes
                        node_string = node_string & String.Format("{0} ({1})", node.Attributes.GetNamedItem("number").Value, node.Attributes.GetNamedItem("desc").Value)
                        If sms_nodes.Count > 1 Then
                            If connection_count = sms_nodes.Count - 2 Then
                                node_string &= " or "
                            ElseIf connection_count < sms_nodes.Count - 1 Then
                                node_string &= ", "
                            End If

                        End If
                        connection_count += 1
                    Next

                    body = body & String.Format("Mobile Phone Call Me ^: TXT {0} to {1}", Me.GuestCode.Text, node_string)
                    body = body + ControlChars.NewLine + ControlChars.NewLine

                    body = body & "Or by Mobile TXT Link ^^" + ControlChars.NewLine
                    ' Writes one line per SMS number, so a recipient on a supported handset can
                    ' open a text message already addressed with the participant code.
                    For Each node As Xml.XmlNode In sms_nodes
                        Dim line As String = "{0}smsto:{2}:{3}"
                        Dim desc As String = node.Attributes.GetNamedItem("desc").Value & ":"
                        Dim number As String = node.Attributes.GetNamedItem("number").Value
                        ' The label is padded to a total width of 48 minus its own length. For
                        ' example, a 10-character label is padded to 38 characters, so shorter
                        ' labels get more trailing spaces.
                        body = body + String.Format(line, desc.PadRight(48 - desc.Length, " "c), ControlChars.Tab + ControlChars.Tab, number, Me.GuestCode.Text)
                        body = body + ControlChars.NewLine
                    Next
                    body = body + ControlChars.NewLine
                End If

            End If
            ' Both web links end with the participant code so they open this meeting directly.
            body = body & "Web Connect:" & ControlChars.Tab & ControlChars.Tab & "https://secure.cyriria.ca/phoneWidget/index.html#meeting/" & GuestCode.Text + ControlChars.NewLine
            body = body & "Call Me: " & ControlChars.Tab & ControlChars.Tab & "https://secure.cyriria.ca/callme/?pc=" & GuestCode.Text + ControlChars.NewLine + ControlChars.NewLine

        End If 'End if toll free phone number does not equal null

        ' Each optional link is included only when its Include flag is set in AccountDetails.
        If AccountDetails.IncludeWebcastURL Then
            body = body & "Webcast URL: " & ControlChars.Tab & ControlChars.Tab & AccountDetails.WebcastURL & ControlChars.NewLine
        End If

        If AccountDetails.IncludeChatURL Then
            body = body & "Chat Room URL: " & ControlChars.Tab & AccountDetails.ChatURL & ControlChars.NewLine + ControlChars.NewLine
        End If

        ' The expression is True only when the web checkbox is ticked. In that case no chairperson
        ' note is written; otherwise the note is appended.
        If mid = 1 And 1 Then
            Dim meeting_id_url As String = "https://secure.cyriria.ca/ifx/?meeting_id={1}"
            If AccountDetails.WebConferencingURLPrefix = "ipro" Then
                meeting_id_url = "https://{0}.cyriria.ca/?mid={1}"
            End If
        Else
            body = body & "Note to Chairperson: Please use your Chairperson Code when joining this conference call." + ControlChars.NewLine + ControlChars.NewLine
        End If 'virtual meeting checkbox code

        body = body & AccountDetails.AdURL + ControlChars.NewLine + ControlChars.NewLine

        Dim download_link As String = ""
        ' The cache file is read a second time here. The download line appears only when the file
        ' exists, and a missing version element or download-link attribute throws.
        If IO.File.Exists(response_cache_file) Then
            Dim response As New System.Xml.XmlDocument()
            response.Load(response_cache_file)
            download_link = response.Item("response").Item("version").Attributes.GetNamedItem("download-link").Value
            body = body & _
                "Download this Outlook tool.. FREE! " + download_link + ControlChars.NewLine
        End If

        ' The footnotes explain the ^ and ^^ markers and are added only when the call-back section
        ' was written.
        If sms_number_count = 1 Then
            body = body & ControlChars.NewLine & "^  - allow up to 2 minutes for call back, your carrier's standard msg&data rates may apply"
            body = body & ControlChars.NewLine & "^^ - supported mobile handsets only"
        End If

        Dim invitees_emails As String

        ' The invitees go into OptionalAttendees below, and the address list is left empty unless
        ' e-mail invites are enabled.
        If AccountDetails.UseEmailInvite = True Then
            invitees_emails = AccountDetails.EmailInvite
        Else
            invitees_emails = ""
        End If

        ' Rounds the current time up to the next half-hour slot. Minutes 1 to 30 give hh:30 and
        ' minutes 31 to 59 give the next hour at :00. At minute 0 the current hour at :00 is kept.
        ' For example, 14:10 becomes 14:30 and 14:45 becomes 15:00.
        Dim starthour As Integer = DateTime.Now.Hour
        Dim startminute As Integer = 0
        'give the start Time
        If (DateTime.Now.Minute > 0 And DateTime.Now.Minute <= 30) Then
            starthour = DateTime.Now.Hour
            startminute = 30
        ElseIf DateTime.Now.Minute > 30 Then
            starthour = DateTime.Now.Hour + 1
            startminute = 0
        End If

        ' AddHours on today's midnight carries past 24, so a start computed at 23:45 falls at
        ' midnight of the next day.
        Dim startingTime As DateTime = DateTime.Today.AddHours(starthour).AddMinutes(startminute)

        Dim endhour As Integer = 0
        Dim endminute As Integer = 0
        Dim endhourincr As Integer = starthour

        ' The end is 30 minutes after the start. A :00 start ends at :30 of the same hour, and a
        ' :30 start ends at :00 of the next hour, so 14:30 ends at 15:00.
        If startminute < 30 Then
            endminute = 30
        Else
            endhourincr = starthour + 1
        End If
        Dim endTime As DateTime = DateTime.Today.AddHours(endhourincr).AddMinutes(endminute)

        myExplorer = myApp.ActiveExplorer()

        ' When the active view is a calendar, the time range the user selected there replaces the
        ' computed slot.
        Dim v As Outlook.View = DirectCast(myExplorer.CurrentView, Outlook.View)
        If v.ViewType.Equals(Outlook.OlViewType.olCalendarView) Then
            Dim vv As Outlook.CalendarView = DirectCast(v, Outlook.CalendarView)

            ' Both selected times must differ from this date literal for the selection to be used.
            ' Otherwise the computed half-hour slot stays.
            If vv.SelectedStartTime <> #1/1/4501# And vv.SelectedEndTime <> #1/1/4501# Then
                startingTime = vv.SelectedStartTime
                endTime = vv.SelectedEndTime
            End If
        End If

        ' The item is marked as a tentative, high-importance meeting with a fixed subject and
        ' location. Display opens it for the user to edit and send, and nothing is sent here.
        With myItem
            .Start = startingTime
            .End = endTime
            .OptionalAttendees = invitees_emails
            .Subject = "Conference Call Meeting"
            .Importance = Outlook.OlImportance.olImportanceHigh
            .Location = "Virtual Meeting"
            .MeetingStatus = Microsoft.Office.Interop.Outlook.OlMeetingStatus.olMeeting
            .BusyStatus = Microsoft.Office.Interop.Outlook.OlBusyStatus.olTentative
            .Body = body
            .Display()  'Display
        End With

    End Sub

    Private Sub ScheduleNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScheduleNew.Click
        ' The info form is shown unless the tool is installed and its startup form is turned off.
        ' Only then is the invitation built directly.
        If Not AccountDetails.Installed Or Not AccountDetails.DontShowFormOnStartup Then
            ' The shared flag is set before the form is created and shown.
            frmNewInfo.ViaScheduleNewConferenceForm = True
            Dim new_info_form As New frmNewInfo
            new_info_form.Change_Lang(CultureHelper.GetCulture(AccountDetails.ProfileLanguage))
            new_info_form.Show()
        Else
            CreateConferenceInvitation()
        End If

    End Sub

    ''' <summary>
    ''' Copies the stored settings into the shared AccountDetails values. The constructor needs this
    ''' before LoadFormData, and CreateConferenceInvitation and SaveChanges read these values later.
    ''' </summary>
    Public Sub LoadRegistryData()
        AccountDetails.CanEditMessage = RegistrySettings.CanEditMessage
        AccountDetails.CountryCode = RegistrySettings.Country
        AccountDetails.DialIn = RegistrySettings.DialIn
        AccountDetails.DialOut = RegistrySettings.DialOut
        ' A stored type of None leaves the current LocalPhoneNumberType unchanged instead of
        ' overwriting it.
        If RegistrySettings.LocalDialInType <> AccountDetails.LocalPhoneType.None Then 'Local Dial In Type
            AccountDetails.LocalPhoneNumberType = RegistrySettings.LocalDialInType
        End If
        AccountDetails.EnableBBDialInSupport = RegistrySettings.EnableBBDialInSupport
        AccountDetails.ProfileLanguage = RegistrySettings.ProfileLanguage
        AccountDetails.AccountLanguage = RegistrySettings.AccountLanguage
        AccountDetails.PasscodeValidated = RegistrySettings.PasscodesValidated
        AccountDetails.UseWebConferencing = RegistrySettings.UseWebConferencing
        AccountDetails.WebConferencingEnabled = RegistrySettings.WebConferencingEnabled
        AccountDetails.WebConferencingURLPrefix = RegistrySettings.WebConferencingURLPrefix
        AccountDetails.WebConferencingAllowed = RegistrySettings.WebConferencingAllowed
        AccountDetails.UseAccountLanguage = RegistrySettings.UseAccountLanguage
        AccountDetails.WebService = RegistrySettings.WebService
        AccountDetails.Version = RegistrySettings.Version
        AccountDetails.Installed = RegistrySettings.Installed
        AccountDetails.HideChairpersonCode = RegistrySettings.HideChairpersonCode
        AccountDetails.ChairpersonCode = RegistrySettings.ChairpersonCode
        AccountDetails.ParticipantCode = RegistrySettings.ParticipantCode
        AccountDetails.DontShowFormOnStartup = RegistrySettings.DontShowFormOnStartUp
        AccountDetails.WebcastURL = RegistrySettings.WebcastURL
        AccountDetails.AdURL = RegistrySettings.AdURL
        AccountDetails.WebConnect = RegistrySettings.WebConnect
        AccountDetails.ChatURL = RegistrySettings.ChatURL
        AccountDetails.IncludeWebcastURL = RegistrySettings.IncludeWebcastURL
        AccountDetails.IncludeChatURL = RegistrySettings.IncludeChatURL
        AccountDetails.UseEmailInvite = RegistrySettings.UseEmailInvite
        AccountDetails.EmailInvite = RegistrySettings.EmailInvite
        AccountDetails.LatestVersion = RegistrySettings.LatestVersion
    End Sub

    ''' <summary>
    ''' Fills the text boxes from the registry and sets up the web checkbox. Setting Checked raises
    ''' CheckedChanged when the value changes, and that handler writes the value back into
    ''' AccountDetails.WebConferencingEnabled.
    ''' </summary>
    Private Sub LoadFormData()

        Me.GuestCode.Text = RegistrySettings.ParticipantCode

        With Me.HostCode
            ' Masking is applied before the text is assigned, so the chairperson code is never
            ' shown unmasked while hiding is on.
            If AccountDetails.HideChairpersonCode Then
                .PasswordChar = "*"c
            End If
            .Text = RegistrySettings.ChairpersonCode
        End With
        Me.UserName.Text = RegistrySettings.Name
        Me.LocalPhone.Text = RegistrySettings.LocalDialIn
        Me.TollFreePhone.Text = RegistrySettings.TollFreeDialIn
        Me.txtIntlTollFreePhone.Text = RegistrySettings.InternationalTollFreeDialIn
        ' When web conferencing is allowed, UseWebConferencing sets the checkbox's visibility, the
        ' stored enabled value sets its tick, and the service name goes into its label.
        If AccountDetails.WebConferencingAllowed Then
            With Me.CheckBoxWeb
                .Visible = AccountDetails.UseWebConferencing ' hides
                .Checked = AccountDetails.WebConferencingEnabled
                .Text = String.Format(My.Resources.lblWebShare, AccountDetails.WebService)
            End With
        Else 'If user sign up for OLUSL or Equivalent Show the checkbox in read only mode
            With Me.CheckBoxWeb
                ' In this branch WebConferencingAllowed is False, so the checkbox ends up hidden
                ' and unticked.
                .Visible = AccountDetails.WebConferencingAllowed
                .Checked = AccountDetails.WebConferencingAllowed
            End With
        End If
        EnableAccountSettingsIfUpgraded()
    End Sub

    ''' <summary>
    ''' Compares the text boxes with the registry rather than with AccountDetails. It stays True
    ''' after an edit until SaveChanges writes the new codes.
    ''' </summary>
    Public Function PasscodesChanged() As Boolean
        Dim host As Boolean = (Me.HostCode.Text <> RegistrySettings.ChairpersonCode)
        Dim guest As Boolean = (Me.GuestCode.Text <> RegistrySettings.ParticipantCode)
        Return host Or guest
    End Function

    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        ' Both codes are required. ClosePlugin is set on each error so that a later close skips
        ' the save prompt.
        If (Me.HostCode.Text.Length = 0) Or Me.GuestCode.Text.Length = 0 Then
            MessageBox.Show(My.Resources.msgPasscodesRequired, My.Resources.ttlPasscodesRequired,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ClosePlugin = True
        ElseIf (Me.HostCode.Text.Length < 4) Or (Me.GuestCode.Text.Length < 4 And Me.GuestCode.Text <>
                                                 "1") Then
            MessageBox.Show(My.Resources.msgPasscodesTooShort, My.Resources.ttlPasscodesTooShort,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ClosePlugin = True
        ElseIf PasscodesChanged() Then
            ClosePlugin = True
            Dim dlprog As New frmDownloadProgress
            dlprog.ShowDialog()
        ElseIf fc.DetectedFormChanges() Then
            Dim result = MessageBox.Show(My.Resources.msgSaveChangesShort, My.Resources.ttlSaveChanges, MessageBoxButtons.YesNo,
                MessageBoxIcon.Question)
            If result = Windows.Forms.DialogResult.Yes Then
                ' The handler is detached only after a successful save, so the Close inside
                ' CleanUp does not prompt again. A failed save leaves the form open.
                If SaveChanges() Then
                    RemoveHandler Me.FormClosing, AddressOf MCConfSettings_FormClosing
                    CleanUp()
                End If
            ElseIf result = Windows.Forms.DialogResult.No Then
                SaveAlreadyOffered = True
                CleanUp()
            End If
        Else
            CleanUp()
        End If
    End Sub

    ''' <summary>
    ''' Both the button and the menu item follow the validated flag stored in the registry, not the
    ''' value in memory. They stay disabled until a validation has been saved.
    ''' </summary>
    Public Sub EnableAccountSettingsIfUpgraded()
        Me.btnAccountSettings.Enabled = RegistrySettings.PasscodesValidated
        Me.AccountSettingsToolStripMenuItem.Enabled = RegistrySettings.PasscodesValidated
    End Sub


    Private Sub MCConfSettings_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is cancelled first and allowed again only on the paths below that finish without
        ' an unsaved, unvalidated change.
        e.Cancel = True
        Dim change_cancelled As Boolean = False 'flag
        ' Flags set by earlier handlers close the form without asking.
        If ClosePlugin Or SaveAlreadyOffered Then
            CleanUpButDontClose()
            e.Cancel = False
        Else
            ' The save prompt appears only when all three fields are filled, no clear was just
            ' done, and the form differs from its loaded values.
            If (Me.HostCode.Text.Length > 0) And (Me.GuestCode.Text.Length > 0) And (Me.UserName.Text.Length > 0) And (Not ClearedSettings) Then
                If fc.DetectedFormChanges() Then
                    Dim result = MessageBox.Show(My.Resources.msgSaveChangesShort, My.Resources.ttlSaveChanges, MessageBoxButtons.YesNo,
                    MessageBoxIcon.Question)
                    If result = Windows.Forms.DialogResult.Yes Then
                        Dim dlprog As New frmDownloadProgress
                        dlprog.ShowDialog()
                        ' The changes are saved only if the modal validation succeeded. Otherwise
                        ' change_cancelled keeps e.Cancel True and the window stays open.
                        If AccountDetails.PasscodeValidated Then
                            SaveChanges()
                            CleanUpButDontClose()
                        Else
                            change_cancelled = True
                        End If
                    ElseIf result = Windows.Forms.DialogResult.No Then
                        CleanUpButDontClose()
                    End If
                End If
            Else
                ' Consumes the one-shot clear flag so that later closes behave normally.
                ClearedSettings = False
                CleanUpButDontClose()
            End If

            If change_cancelled = False Then
                CleanUpButDontClose()
                e.Cancel = False
            End If
        End If

    End Sub
    Private Sub MCConfSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' AccountDetails.Version takes the running assembly version, and SaveChanges later writes
        ' it to the registry, so the check below fires only until the next save.
        AccountDetails.Version = My.Application.Info.Version.ToString
        ' When any field holds data and the stored version differs from the running one,
        ' validation runs at once with shortcut set to False.
        If Not (GuestCode.Text & HostCode.Text & UserName.Text = String.Empty) And My.Application.Info.Version.ToString <> RegistrySettings.Version Then
            Dim dlprog As New frmDownloadProgress
            dlprog.shortcut = False
            dlprog.ShowDialog()
        End If

        EnableAccountSettingsIfUpgraded()
        ToolTip1.SetToolTip(btnAccountSettings, "Click to view and control your conference call")
        ' Scheduling needs at least one non-empty field and a validated passcode. The menu item
        ' mirrors the button.
        ScheduleNew.Enabled = ((GuestCode.Text & HostCode.Text & UserName.Text <> String.Empty) And AccountDetails.PasscodeValidated)
        ScheduleNewConferenceToolStripMenuItem.Enabled = ScheduleNew.Enabled
    End Sub
    ''' <summary>
    ''' Without the cached response the dialog has no data, so the user is told to validate first.
    ''' </summary>
    Private Sub btnAccountSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccountSettings.Click
        'Show Account Settings dialog box
        If IO.File.Exists(response_cache_file) Then
            Dim response As New System.Xml.XmlDocument()
            response.Load(response_cache_file)
            ' Both entry points are disabled before the modal account dialog opens, so it cannot
            ' be opened twice.
            btnAccountSettings.Enabled = False
            AccountSettingsToolStripMenuItem.Enabled = False
            TransferAccountInfo(response)

        Else
            MessageBox.Show(My.Resources.msgPasscodeValidationRequired, My.Resources.ttlPasscodeValidationRequired,
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        'This button should be disabled until a successful validation
        'is made.  
    End Sub

    ''' <summary>
    ''' Writes the form and the AccountDetails values to the registry and returns True only when it
    ''' did. It returns False when passcodes are not validated, and also when name and both codes
    ''' are all empty, which disables scheduling and shows a message.
    ''' </summary>
    Public Function SaveChanges() As Boolean
        Dim changes_saved As Boolean = False
        If AccountDetails.PasscodeValidated Then
            If (Me.GuestCode.Text & Me.HostCode.Text & Me.UserName.Text) = String.Empty Then
                Me.ScheduleNew.Enabled = False
                Me.ScheduleNewConferenceToolStripMenuItem.Enabled = False
                MessageBox.Show(My.Resources.msgPleaseEnterYourNameAndCodes, My.Resources.ttlInformationRequired, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                Me.ScheduleNew.Enabled = AccountDetails.PasscodeValidated
                Me.ScheduleNewConferenceToolStripMenuItem.Enabled = AccountDetails.PasscodeValidated
                If AccountDetails.PasscodeValidated Then
                    ' The codes are written first. After that, PasscodesChanged compares against
                    ' the new values and returns False.
                    RegistrySettings.ParticipantCode = Me.GuestCode.Text
                    RegistrySettings.ChairpersonCode = Me.HostCode.Text
                End If
                RegistrySettings.Name = Me.UserName.Text
                RegistrySettings.Country = AccountDetails.CountryCode
                RegistrySettings.UseAccountLanguage = AccountDetails.UseAccountLanguage
                RegistrySettings.LocalDialInType = AccountDetails.LocalPhoneNumberType
                RegistrySettings.CanEditMessage = AccountDetails.CanEditMessage
                RegistrySettings.WebService = AccountDetails.WebService
                RegistrySettings.DialIn = AccountDetails.DialIn
                RegistrySettings.DialOut = AccountDetails.DialOut
                RegistrySettings.LocalDialIn = Me.LocalPhone.Text
                RegistrySettings.TollFreeDialIn = Me.TollFreePhone.Text
                RegistrySettings.InternationalTollFreeDialIn = Me.txtIntlTollFreePhone.Text
                RegistrySettings.WebConferencingEnabled = Me.CheckBoxWeb.Checked
                RegistrySettings.WebConferencingAllowed = AccountDetails.WebConferencingAllowed
                RegistrySettings.PasscodesValidated = AccountDetails.PasscodeValidated
                ' The running version is stored here, which ends the version-mismatch validation
                ' in the Load handler.
                RegistrySettings.Version = AccountDetails.Version
                RegistrySettings.HideChairpersonCode = AccountDetails.HideChairpersonCode
                RegistrySettings.UseWebConferencing = AccountDetails.UseWebConferencing
                RegistrySettings.DontShowFormOnStartUp = AccountDetails.DontShowFormOnStartup
                RegistrySettings.WebConferencingURLPrefix = AccountDetails.WebConferencingURLPrefix
                RegistrySettings.EnableBBDialInSupport = AccountDetails.EnableBBDialInSupport
                RegistrySettings.WebcastURL = AccountDetails.WebcastURL
                RegistrySettings.WebsiteURL = AccountDetails.WebsiteURL
                RegistrySettings.AdURL = AccountDetails.AdURL
                RegistrySettings.WebConnect = AccountDetails.WebConnect
                RegistrySettings.ChatURL = AccountDetails.ChatURL
                RegistrySettings.IncludeChatURL = AccountDetails.IncludeChatURL
                RegistrySettings.IncludeWebcastURL = AccountDetails.IncludeWebcastURL
                changes_saved = True
            End If
            Return changes_saved
        Else
            Return False
        End If
    End Function

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' And evaluates both operands, so SaveChanges always runs. The confirmation appears only
        ' when it saved and the form also differs from its loaded values.
        If SaveChanges() And fc.DetectedFormChanges() Then
            MessageBox.Show(My.Resources.msgChangesSaved, My.Resources.ttlChangesSaved, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnValidatePasscode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnValidatePasscode.Click
        ' Uses the same passcode rules as the OK button, but an error here does not set
        ' ClosePlugin.
        If (Me.HostCode.Text.Length = 0) Or Me.GuestCode.Text.Length = 0 Then
            MessageBox.Show(My.Resources.msgPasscodesRequired, My.Resources.ttlPasscodesRequired,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf (Me.HostCode.Text.Length < 4) Or (Me.GuestCode.Text.Length < 4 And Me.GuestCode.Text <>
                                                 "1") Then
            MessageBox.Show(My.Resources.msgPasscodesTooShort, My.Resources.ttlPasscodesTooShort,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Dim dlprog As New frmDownloadProgress
            dlprog.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Two confirmations are needed before every stored value is reset to empty, False or None.
    ''' </summary>
    Private Sub ClearSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearSettingsToolStripMenuItem.Click
        Dim dlgResult As DialogResult = MessageBox.Show(My.Resources.msgClearSettings,
                                                        My.Resources.ttlClearSettings, MessageBoxButtons.YesNo)
        If dlgResult = Windows.Forms.DialogResult.Yes Then
            Dim dlgresult2 As DialogResult = MessageBox.Show(My.Resources.msgClearSettingsFinal,
                                                             My.Resources.ttlClearSettings, MessageBoxButtons.YesNo)
            If dlgresult2 = Windows.Forms.DialogResult.Yes Then
                RegistrySettings.ParticipantCode = String.Empty
                RegistrySettings.ChairpersonCode = String.Empty
                RegistrySettings.WebConferencingEnabled = False
                RegistrySettings.Name = String.Empty
                RegistrySettings.ProfileLanguage = String.Empty
                RegistrySettings.AccountLanguage = String.Empty
                RegistrySettings.Country = String.Empty
                RegistrySettings.UseAccountLanguage = False
                RegistrySettings.LocalDialInType = AccountDetails.LocalPhoneType.None
                RegistrySettings.CanEditMessage = False
                RegistrySettings.WebService = String.Empty
                RegistrySettings.DialIn = False
                RegistrySettings.DialOut = False
                RegistrySettings.LocalDialIn = String.Empty
                RegistrySettings.TollFreeDialIn = String.Empty
                RegistrySettings.InternationalTollFreeDialIn = String.Empty
                RegistrySettings.WebConferencingEnabled = False
                RegistrySettings.WebConferencingAllowed = False
                RegistrySettings.PasscodesValidated = False
                RegistrySettings.Version = "1.6" 'The first version that is supporting this feature.
                RegistrySettings.HideChairpersonCode = False
                RegistrySettings.UseWebConferencing = False
                RegistrySettings.DontShowFormOnStartUp = False
                RegistrySettings.MessageText = String.Empty
                RegistrySettings.SubjectLine = String.Empty
                RegistrySettings.EnableBBDialInSupport = False
                RegistrySettings.WebcastURL = String.Empty
                RegistrySettings.WebsiteURL = String.Empty
                RegistrySettings.AdURL = String.Empty
                RegistrySettings.WebConnect = String.Empty
                RegistrySettings.ChatURL = String.Empty
                RegistrySettings.IncludeChatURL = False
                RegistrySettings.IncludeWebcastURL = False
                RegistrySettings.UseEmailInvite = False
                RegistrySettings.EmailInvite = String.Empty
                RegistrySettings.LatestVersion = False
                ' Deletes the cached response and its temp copy, so the account dialog and the SMS
                ' and download sections are unavailable until data is fetched again.
                Dim cache_file As String = System.Environment.GetEnvironmentVariable("TEMP") & "\cache.xml"
                If IO.File.Exists(cache_file) Then
                    IO.File.Delete(cache_file)
                End If

                Dim cache_temp_file As String = System.Environment.GetEnvironmentVariable("TEMP") & "\cache-temp.xml"
                If IO.File.Exists(cache_temp_file) Then
                    IO.File.Delete(cache_temp_file)
                End If

                MessageBox.Show(My.Resources.msgSettingsCleared, My.Resources.ttlSettingsCleared)
                ' An empty culture name gives the invariant culture, so the UI no longer uses the
                ' cleared profile language.
                Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("")
                ' Set before CleanUp so that the FormClosing raised by its Close skips the save
                ' prompt.
                ClearedSettings = True
                CleanUp()
            End If
        End If
    End Sub

    Private Sub AccountSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccountSettingsToolStripMenuItem.Click
        ' Each menu item replays its button's click, so both share one code path.
        btnAccountSettings.PerformClick()
    End Sub

    Private Sub ScheduleNewConferenceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScheduleNewConferenceToolStripMenuItem.Click
        ScheduleNew.PerformClick()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Exit takes the same path as the Cancel button, including its save prompt.
        CnclButton.PerformClick()
    End Sub

    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        HlpButton.PerformClick()
    End Sub

    Private Sub ValidatePasscodesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValidatePasscodesToolStripMenuItem.Click
        btnValidatePasscode.PerformClick()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("http://www.cyriria.ca")
    End Sub
    'THIS IS UPSELL PORTION.
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
    End Sub

    Private Sub lblConfViewerLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblConfViewerLink.LinkClicked
        ' The participant code is added only when the passcodes are validated and a stored code
        ' exists. Otherwise the plain login page opens.
        If AccountDetails.PasscodeValidated And RegistrySettings.ParticipantCode <> "" Then
            System.Diagnostics.Process.Start("https://secure.cyriria.ca/viewer/login.php?meeting_id=" + RegistrySettings.ParticipantCode)
        Else
            System.Diagnostics.Process.Start("https://secure.cyriria.ca/viewer/login.php")
        End If
    End Sub

    Private Sub CheckBoxWeb_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBoxWeb.CheckedChanged
        ' Keeps AccountDetails in step with the checkbox, so the invitation header follows the box
        ' at once. The box state itself is persisted only by SaveChanges.
        AccountDetails.WebConferencingEnabled = CheckBoxWeb.Checked
    End Sub
End Class
