' Shows and edits a conference account's settings: caller name, host and guest passcodes, country,
' dial-in numbers, language and web-conferencing details. On load, the text fields are filled from
' the Details dictionary, registry values or the main settings form. Then the AccessNumbers
' entries are sorted into four zone list boxes, and the saved selections are reapplied. The
' FormChangeListener records a baseline after loading. OK, Cancel and the close box compare
' against that baseline before SaveChanges copies values into AccountDetails, and before
' saveChangesToRegistry and LoadDataIntoScheduleNewConferenceForm push them on. CleanUp clears the
' shared instance and re-enables the main form's Account Settings controls.
Imports System.Globalization
Imports System.Xml
Imports System.ComponentModel

Public Class frmAccountSettings

    ''' <summary>
    ''' Holds the single open instance of this dialog. Every closing path sets it back to Nothing,
    ''' so callers can tell whether the dialog is still open.
    ''' </summary>
    Public Shared AccountSettings As frmAccountSettings = Nothing

    ''' <summary>
    ''' Tracks control values against the baseline stored by RememberDefaults in Load;
    ''' DetectedFormChanges drives every save prompt.
    ''' </summary>
    Private fc As New FormChangeListener(Me)

    Private response_cache_file As String = Environment.GetEnvironmentVariable("TEMP") & "\cache.xml"
    ''' <summary>
    ''' Snapshot of AccountDetails.LocalPhoneNumberType taken at the end of LoadAccountDetails,
    ''' before access-number loading can change it. It is restored when the user discards changes or
    ''' restores defaults.
    ''' </summary>
    Private local_dialin_type_original As Integer = 0
    ''' <summary>
    ''' Profile values keyed by tag name. The indexer is read directly for keys such as "name",
    ''' "local-number", "web" and "dialin", so each must exist before Load or SaveChanges runs, or a
    ''' KeyNotFoundException is thrown.
    ''' </summary>
    Public Property Details As Dictionary(Of String, String)

    ''' <summary>
    ''' Access-number entries, each wrapped in an AccessNumber to read its zone, country, value and
    ''' bb_support_allowed flag.
    ''' </summary>
    Public Property AccessNumbers As Dictionary(Of String, XmlAttributeCollection)
    ''' <summary>
    ''' Maps each zone type, as an Integer, to the list box that shows that zone; filled in Load and
    ''' iterated by the loading, clearing and validation helpers.
    ''' </summary>
    Private Zones As New Dictionary(Of Integer, ListBox)

    ''' <summary>
    ''' Identifies if this form was called from the shortcut we created on the Systemt Tray
    ''' or from inside MCConfSettings plugin.
    ''' </summary>
    ''' <value>True if comming from shortcut or False if coming from MCConfSettings</value>
    ''' <returns>True or False</returns>
    ''' <remarks></remarks>
    Public Property shortcut() As Boolean = False

    ''' <summary>
    ''' The close box path; btnOK and btnCancel detach this handler before closing so the user is
    ''' not prompted twice.
    ''' </summary>
    Private Sub frmAccount_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Cancel is held True while the prompt runs and released at the end, so the form always
        ' closes once a Yes or No answer is handled.
        e.Cancel = True
        Dim _response As DialogResult

        ' Only a detected change triggers the prompt. Yes writes the passcodes and AccountDetails
        ' via SaveChanges and refreshes the main form; No discards everything.
        If fc.DetectedFormChanges Then
            _response = MessageBox.Show(My.Resources.msgSaveChanges, My.Resources.ttlSaveChanges, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If _response = DialogResult.Yes Then
                SaveChanges()
                LoadDataIntoScheduleNewConferenceForm()

                AccountSettings = Nothing

            ElseIf _response = DialogResult.No Then
                AccountSettings = Nothing
            End If
        Else

            AccountSettings = Nothing

        End If

        ' The main form's Account Settings button and menu item are re-enabled here on every close
        ' path through this handler.
        frmMCConfSettings.Settings.btnAccountSettings.Enabled = True
        frmMCConfSettings.Settings.AccountSettingsToolStripMenuItem.Enabled = True
        e.Cancel = False

    End Sub

    ''' <summary>
    ''' The order matters. Zones must exist before LoadAccessNumbers iterates them, and the text
    ''' boxes must be filled first because the access-number filters read txtCountry,
    ''' txtTollFreeNumber and txtLocalNumber.
    ''' </summary>
    Private Sub frmAccount_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With Zones
            .Add(AccessNumber.ZoneType.NorthAmericanLocal, Me.lstNorthAmericanLocalNumbers)
            .Add(AccessNumber.ZoneType.InternationalLocal, Me.lstInternationalLocalNumbers)
            .Add(AccessNumber.ZoneType.NorthAmericanTollFree, Me.lstNorthAmerican800Numbers)
            .Add(AccessNumber.ZoneType.InternationalTollFree, Me.lstInternational800Numbers)
        End With

        LoadAccountDetails(shortcut) 'This is used when this form is loaded using the shortcut located in the Notification area of the System Tray.

        ' Binds the zone lists and reapplies the saved selections, so the selected items count as
        ' part of the baseline.
        LoadAccessNumbers()

        ' Taken last so that all loaded values form the baseline; anything set after this would
        ' register as a user change.
        fc.RememberDefaults()
    End Sub

    ''' <summary>
    ''' Initially loads text fields with data read from the XML response stored in the detail object.
    ''' </summary>
    ''' <param name="key">XML Tag Name</param>
    ''' <param name="_default">XML Tag Value</param>
    ''' <returns>Returns an empty string or the actual default value.</returns>
    ''' <remarks></remarks>
    Private Function LoadTextField(key As String, _default As String) As String

        ' Before passcodes are validated the profile value always wins; afterwards the caller's
        ' default is used. For example, LoadTextField("language", "English") returns
        ' Details("language") until PasscodeValidated is True, then "English".
        Return If(Not AccountDetails.PasscodeValidated, Me.Details(key), _default)

    End Function

    Private Function NormalizePhone(phone As String) As String

        ' Strips hyphens only; for example "416-555-0100" becomes "4165550100", while spaces and
        ' brackets are kept.
        Return phone.Replace("-", "")

    End Function

    ''' <summary>
    ''' Determines is passcodes have been changed by comparing passcodes in frmMCConfSettings to registry values
    ''' </summary>
    ''' <param name="shortcut">Indicates if this form was called from the shortcut created at the Notification Area of the system tray</param>
    ''' <returns>True if both the hostcode and the guestcode have changed.</returns>
    ''' <remarks></remarks>
    Public Function PasscodesChanged(shortcut As Boolean) As Boolean

        Dim host_code_changed As Boolean = False
        Dim guest_code_changed As Boolean = False

        'This evaluation of passcode changes on the MCConfSettings form
        'is obsolete if called from the shortcut.
        If Not shortcut Then
            ' Passcodes count as changed when the main form's text differs from the stored
            ' registry code; from the shortcut both flags stay False.
            host_code_changed = frmMCConfSettings.Settings.HostCode.Text <> RegistrySettings.ChairpersonCode
            guest_code_changed = frmMCConfSettings.Settings.GuestCode.Text <> RegistrySettings.ParticipantCode
        End If

        ' Both codes must differ for a True result; changing only the host code returns False.
        Return host_code_changed And guest_code_changed

    End Function

    ''' <summary>
    ''' Loads all the account detail information from the profile XML
    ''' </summary>
    ''' <param name="shortcut">Flags if comming from the ShortCut on the system tray</param>
    ''' <remarks>
    ''' This funtion does extra processing when run from the Notification Area shorcut.  The
    ''' passcodes are taken from the registry settings instead of the MCConfSetting form plugin.
    ''' </remarks>
    Private Sub LoadAccountDetails(shortcut As Boolean)

        ' Both arguments resolve to Details("name"), so the profile name is shown whether or not
        ' passcodes were validated.
        Me.txtName.Text = Me.LoadTextField("name", Me.Details("name"))

        ' From the tray shortcut the main settings form is not the source, so the passcodes come
        ' from the registry instead.
        If shortcut Then
            Me.txtHostCode.Text = RegistrySettings.ChairpersonCode
            Me.txtGuestCode.Text = RegistrySettings.ParticipantCode
        Else
            'This code runs every time Account Settings is opening from the MCConfSettings form.
            Me.txtHostCode.Text = frmMCConfSettings.Settings.HostCode.Text
            Me.txtGuestCode.Text = frmMCConfSettings.Settings.GuestCode.Text
        End If

        ' The raw profile or stored country is passed through CultureHelper so that the later
        ' country comparisons in the access-number filters use the standard code.
        Me.txtCountry.Text = CultureHelper.GetStandardCountryCode(Me.LoadTextField("country", AccountDetails.CountryCode))

        Dim _default As String = ""
        Dim passcodes_changed As Boolean = False
        passcodes_changed = Me.PasscodesChanged(shortcut)

        ' When both passcodes differ from the registry, this branch rebuilds the numbers through
        ' LoadTextField. Otherwise the numbers come straight from the profile.
        If passcodes_changed Then

            'check for toll free number first for all users, including toll free users
            passcodes_changed = LoadTextField("toll-free-number", RegistrySettings.TollFreeDialIn).Count > 0
            _default = Me.Details("toll-free-number")

            ' The default here is the profile value itself, so the toll-free box always shows
            ' Details("toll-free-number"), prefixed with "1-" when it is not blank.
            Me.txtTollFreeNumber.Text = MakeValidTollFreeNumber(Me.LoadTextField("toll-free-number", _default), "1-")

            ' Hyphens are removed before the "+1" check, so "416-555-0100" becomes "+14165550100",
            ' while an already prefixed "+14165550100" is kept.
            Me.txtLocalNumber.Text = MakeValidTollFreeNumber(NormalizePhone(Me.LoadTextField("local-number", RegistrySettings.LocalDialIn)), "+1")

            Me.txtIntlTollFreeNumber.Text = MakeValidTollFreeNumber(Me.LoadTextField("intl-toll-free-number", RegistrySettings.InternationalTollFreeDialIn), "+1")

        Else

            ' The toll-free number always gets the "1-" prefix; the local number is prefixed only
            ' for a North American dial-in type, and other types keep the profile text unchanged.
            Me.txtTollFreeNumber.Text = MakeValidTollFreeNumber(Me.Details("toll-free-number"), "1-")

            If AccountDetails.LocalPhoneNumberType = AccountDetails.LocalPhoneType.NorthAmerican Then
                Me.txtLocalNumber.Text = MakeValidTollFreeNumber(NormalizePhone(Me.Details("local-number")), "+1")
            Else
                Me.txtLocalNumber.Text = Me.Details("local-number")
            End If

            Me.txtIntlTollFreeNumber.Text = Me.Details("intl-toll-free-number")

        End If

        ' When passcodes are validated, the language box falls back to "English" rather than the
        ' profile language.
        _default = "English"
        Me.ddLanguage.SelectedItem = Me.LoadTextField("language", _default)

        ' A web service value of "No" is shown as "Not Configured"; any other value is shown as it
        ' is, including an empty one.
        Me.lblWebConferenceLink.Text = If(AccountDetails.WebService = "No", "Not Configured", AccountDetails.WebService)

        Me.chxUseAccountLanguage.Checked = AccountDetails.UseAccountLanguage

        ' Captured before LoadAccessNumbers and ApplyAccessNumberSelections, which may reassign
        ' LocalPhoneNumberType while resolving the saved local number.
        Me.local_dialin_type_original = AccountDetails.LocalPhoneNumberType

    End Sub

    ''' <summary>
    ''' Adds prefix only when it is missing. For example, "8005550100" with "1-" becomes
    ''' "1-8005550100", and a blank or all-space input returns "".
    ''' </summary>
    Private Function MakeValidTollFreeNumber(phone As String, prefix As String) As String

        If phone.Trim = String.Empty Then Return phone.Trim

        Return If(Not phone.StartsWith(prefix), prefix & phone, phone)

    End Function

    Private Function GetBBSupport(phone As String) As Boolean

        ' Linear scan over the configured numbers; the first entry whose value equals phone
        ' decides, and an unknown phone returns False.
        For Each item As KeyValuePair(Of String, XmlAttributeCollection) In AccessNumbers

            Dim access_number_config As AccessNumber = New AccessNumber(item)

            If access_number_config.value = phone Then Return access_number_config.bb_support_allowed

        Next

        Return False

    End Function

    ''' <summary>
    ''' Builds AccessNumber objects, adds two entries from the profile's own numbers, and binds each
    ''' zone's filtered subset to its list box. Selections are reapplied and empty boxes disabled
    ''' after the Try, so they still run if binding throws.
    ''' </summary>
    Private Sub LoadAccessNumbers()

        Try

            Dim access_numbers As List(Of AccessNumber) = New List(Of AccessNumber)

            ' Cleared first so that the flag reflects only the current toll-free and local text
            ' box values found in the loop.
            AccountDetails.EnableBBDialInSupport = False 'reset to default and find value on iteration below

            'Step 1: Filter out connectivity info into access number objects
            For Each item As KeyValuePair(Of String, XmlAttributeCollection) In AccessNumbers

                Dim access_number_config As AccessNumber = New AccessNumber(item)

                ' Support is on when an entry's value equals either displayed number and that
                ' entry allows it; Or and And evaluate both sides.
                Dim bb_support = (access_number_config.value = txtTollFreeNumber.Text Or access_number_config.value = txtLocalNumber.Text) And access_number_config.bb_support_allowed

                If bb_support And Not AccountDetails.EnableBBDialInSupport Then AccountDetails.EnableBBDialInSupport = True

                access_numbers.Add(access_number_config)

            Next

            ' The profile's own toll-free and local numbers are added as entries for the current
            ' country, so they go through the same zone and country filters as the configured
            ' numbers.
            access_numbers.Add(New AccessNumber(AccessNumber.ZoneType.NorthAmericanTollFree, txtCountry.Text, "Toll Free Canada & USA", Details("toll-free-number")))
            access_numbers.Add(New AccessNumber(AccessNumber.ZoneType.NorthAmericanLocal, txtCountry.Text, "Local Number", MakeValidTollFreeNumber(NormalizePhone(Details("local-number")), "+1")))

            'Step 2: Load Access Numbers into UI Control grouped by Zones
            For Each kvp As KeyValuePair(Of Integer, ListBox) In Zones

                ' Always true after the two entries above; an empty list would skip binding and
                ' leave the box for DisableEmptyZoneListBoxes.
                If access_numbers.Count > 0 Then

                    Dim query As IEnumerable(Of AccessNumber) = Nothing
                    Dim binding_source As New BindingSource

                    ' Zone values at or below InternationalLocal are treated as local numbers, and
                    ' those above it as toll-free numbers. Country splits each group into the two
                    ' boxes.
                    If kvp.Key = AccessNumber.ZoneType.NorthAmericanLocal Then

                        ' Local numbers whose country exactly matches the displayed country.
                        query = (From a As AccessNumber In access_numbers Where a.zone <= AccessNumber.ZoneType.InternationalLocal And a.country_code = txtCountry.Text)

                    ElseIf kvp.Key = AccessNumber.ZoneType.InternationalLocal Then

                        ' Local numbers from other countries. In VB, comparing a String to Nothing
                        ' treats Nothing as "", so entries with an empty or missing country are
                        ' excluded.
                        query = (From a As AccessNumber In access_numbers Where a.zone <= AccessNumber.ZoneType.InternationalLocal And a.country_code <> txtCountry.Text And a.country_code <> Nothing)

                    ElseIf kvp.Key = AccessNumber.ZoneType.NorthAmericanTollFree Then

                        ' Like with "*" on both sides is a substring test, so a toll-free entry
                        ' whose country code contains the current country text matches. Any
                        ' wildcard characters in txtCountry act as pattern characters.
                        query = (From a As AccessNumber In access_numbers Where a.zone > AccessNumber.ZoneType.InternationalLocal And a.country_code Like "*" & txtCountry.Text & "*")

                    ElseIf kvp.Key = AccessNumber.ZoneType.InternationalTollFree Then

                        ' An exact inequality, so a toll-free entry whose code contains but does
                        ' not equal the country appears both here and in the North American
                        ' toll-free box.
                        query = (From a As AccessNumber In access_numbers Where a.zone > AccessNumber.ZoneType.InternationalLocal And a.country_code <> txtCountry.Text)

                    End If

                    binding_source.DataSource = query.ToList()

                    ' A box is bound only when its filter found entries; an unbound box keeps no
                    ' items and is later given the placeholder message.
                    If query.Count > 0 Then kvp.Value.DataSource = binding_source

                End If

                ' Items show the AccessNumber "tag" text, and SelectedValue returns its "value",
                ' which is what the registry and the main form store.
                kvp.Value.DisplayMember = "tag"
                kvp.Value.ValueMember = "value"

            Next

        Catch ex As Exception
            ' Errors are only printed to the debug output; the dialog still opens with whatever
            ' was bound before the failure.
            Debug.Print(ex.Message)
        End Try

        ' Selections must be applied before DisableEmptyZoneListBoxes adds its string placeholder,
        ' because GetLocalPhoneType casts every item to AccessNumber.
        ApplyAccessNumberSelections()
        DisableEmptyZoneListBoxes(Zones)

    End Sub

    ''' <summary>
    ''' North American local entries are checked first, so a number listed in both local boxes
    ''' resolves as NorthAmerican; no match returns None.
    ''' </summary>
    Private Function GetLocalPhoneType(phone_number As String) As Integer

        For Each acces_number In Me.lstNorthAmericanLocalNumbers.Items

            Dim access_number_entry As AccessNumber = DirectCast(acces_number, AccessNumber)

            If access_number_entry.PhoneNumber = phone_number Then Return AccountDetails.LocalPhoneType.NorthAmerican

        Next

        For Each acces_number In Me.lstInternationalLocalNumbers.Items

            Dim access_number_entry As AccessNumber = DirectCast(acces_number, AccessNumber)

            If access_number_entry.PhoneNumber = phone_number Then Return AccountDetails.LocalPhoneType.International

        Next

        Return AccountDetails.LocalPhoneType.None

    End Function

    ''' <summary>
    ''' Loads selections (if any) made to the Access Numbers
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ApplyAccessNumberSelections()

        'Step 3: Load Previously selected Access Number: Normal Flow
        'The code below is used when changes have been made to the passcode
        'OR when changes have been made to the Service (OBSOLETE) for the current host, if this is called from
        'the ShortCut on the System Tray.

        Try

            ' Only the local number whose type must be resolved; it is not used for selection,
            ' which uses the registry value.
            Dim local_dialin As String = ""

            'check to see if the passcodes have not changed yet.
            '    If NOT we load the account detials (selected access numbers) from the XML profile
            '    If YES then we read the access numbers from the Registry Settings
            If Me.PasscodesChanged(shortcut) Then
                ' With changed passcodes the profile's local number is used. The type is resolved
                ' only when none is set yet, so an existing type is kept.
                local_dialin = MakeValidTollFreeNumber(NormalizePhone(Me.Details("local-number")), "+1")

                'if dial In type is set to 2 (external or dynamic local dial-in... try to resolve the number from the xml response)
                If AccountDetails.LocalPhoneNumberType = AccountDetails.LocalPhoneType.None Then AccountDetails.LocalPhoneNumberType = GetLocalPhoneType(local_dialin)
            Else

                'When we are loading local_number from registry settings, this variable is decode properly in frmMCConf2 before
                '  being saved to the registry.
                local_dialin = RegistrySettings.LocalDialIn
                ' With unchanged passcodes the stored registry number is the source, and its type
                ' is always recomputed from the bound lists.
                AccountDetails.LocalPhoneNumberType = GetLocalPhoneType(local_dialin)

            End If

            'Step 4: Initialize list controls to no selection
            Me.lstNorthAmericanLocalNumbers.SelectedIndex = -1

            ' A North American local selection is attempted from the registry value whenever a
            ' local number is displayed, before the type-specific step below.
            If Me.txtLocalNumber.Text <> String.Empty Then Me.lstNorthAmericanLocalNumbers.SelectedValue = RegistrySettings.LocalDialIn

            Me.lstInternationalLocalNumbers.SelectedIndex = -1

            ' With unchanged passcodes the registry number is selected in the box matching the
            ' resolved type. With changed passcodes, only the earlier North American attempt
            ' remains.
            If AccountDetails.LocalPhoneNumberType = AccountDetails.LocalPhoneType.NorthAmerican Then
                Dim local_number = MakeValidTollFreeNumber(Me.LoadTextField("local-number", RegistrySettings.LocalDialIn), "1-")
                If Not PasscodesChanged(shortcut) Then Me.lstNorthAmericanLocalNumbers.SelectedValue = RegistrySettings.LocalDialIn
            ElseIf AccountDetails.LocalPhoneNumberType = AccountDetails.LocalPhoneType.International Then
                If Not PasscodesChanged(shortcut) Then Me.lstInternationalLocalNumbers.SelectedValue = RegistrySettings.LocalDialIn
            End If

            'Step 5  - Toll Free 800 numbers
            Me.lstInternational800Numbers.SelectedIndex = -1
            ' The toll-free selection uses the profile value until passcodes are validated, and
            ' the registry value after that.
            Dim toll_free_dialin = Me.LoadTextField("toll-free-number", RegistrySettings.TollFreeDialIn)

            Me.lstNorthAmerican800Numbers.SelectedValue = toll_free_dialin

            ' The international toll-free selection is restored only when passcodes are unchanged;
            ' otherwise that box stays cleared.
            If Not PasscodesChanged(shortcut) Then Me.lstInternational800Numbers.SelectedValue = RegistrySettings.InternationalTollFreeDialIn

        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Any zone box left with no items gets the msgNoAccessNumbers text as its only item and is
    ''' disabled, so it cannot be selected.
    ''' </summary>
    Private Sub DisableEmptyZoneListBoxes(zones As Dictionary(Of Integer, ListBox))

        Try

            Dim dialin_msg As String = My.Resources.msgNoAccessNumbers

            For Each kvp As KeyValuePair(Of Integer, ListBox) In zones

                With kvp.Value
                    If .Items.Count = 0 Then
                        .Items.Add(dialin_msg)
                        .Enabled = False
                    End If
                End With

            Next

        Catch ex As Exception
            Debug.Print(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' True as soon as any zone box has a selected index; the loop still visits every box.
    ''' </summary>
    Private Function HasAccessNumberSelections(zones As Dictionary(Of Integer, ListBox)) As Boolean

        HasAccessNumberSelections = False

        For Each kvp As KeyValuePair(Of Integer, ListBox) In zones

            If kvp.Value.SelectedIndex <> -1 Then HasAccessNumberSelections = True

        Next

    End Function

    ''' <summary>
    ''' The handler is detached first so that CleanUp's Close does not run the save prompt again.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        RemoveHandler Me.FormClosing, AddressOf frmAccount_FormClosing

        Dim flg_changes_made As Boolean = False
        Dim flg_access_numbers_requirement_met = True

        'Setting for the next time the Settings.plugin may be open in the OL client
        RegistrySettings.Version = AccountDetails.Version

        'Step 1:  Verify an Access Number has been selected
        If Not Me.HasAccessNumberSelections(Zones) Then

            ' Without any selected access number nothing is saved, and the dialog stays open.
            MessageBox.Show("You need to select at least one access number in order to save. Please go back and select an access number from one or more of the categories available.", _
                            "Access Number Required")

            flg_access_numbers_requirement_met = False
            ' The dialog stays open, so closing it later asks and releases the main window again.
            AddHandler Me.FormClosing, AddressOf frmAccount_FormClosing

        Else

            'Step 3:  Check to see if a change has been made to the form.
            If Me.fc.DetectedFormChanges Or Not AccountDetails.PasscodeValidated Then
                ' Saves when the user changed something or when passcodes have never been
                ' validated, so a first-time setup is always stored.
                frmMCConfSettings.ChangesFromAccountSettings = True
                SaveChanges()
                ' From the tray shortcut the main settings form is not refreshed; the registry
                ' write below still runs.
                If Not Me.shortcut Then LoadDataIntoScheduleNewConferenceForm()
                Me.saveChangesToRegistry()
                flg_changes_made = True
            End If

        End If

        ' When the main plugin is flagged to close, its own SaveChanges and Close run, except from
        ' the shortcut. Otherwise this dialog closes itself.
        If frmMCConfSettings.ClosePlugin Then
            If Not Me.shortcut Then
                frmMCConfSettings.Settings.SaveChanges()
                frmMCConfSettings.Settings.Close()
            End If
        Else
            ' flg_changes_made is set only on the branch where a selection exists, so the dialog
            ' closes exactly when the access-number requirement is met.
            If flg_changes_made Or flg_access_numbers_requirement_met Then CleanUp()
        End If

    End Sub

    ''' <summary>
    ''' Returns the selected item's ValueMember value, or _default when nothing is selected.
    ''' </summary>
    Private Function LoadSelectedDialInNumber(ByRef lb As ListBox, _default As String) As String

        Return If(lb.SelectedIndex <> -1, lb.SelectedValue.ToString, _default)

    End Function

    ''' <summary>
    ''' Copies the account results into the main settings form and re-enables its scheduling
    ''' controls. A North American local selection takes priority over an international one, and no
    ''' selection leaves the local phone empty.
    ''' </summary>
    Private Sub LoadDataIntoScheduleNewConferenceForm()

        With frmMCConfSettings.Settings

            .UserName.Text = Me.txtName.Text
            .ScheduleNew.Enabled = True
            .ScheduleNewConferenceToolStripMenuItem.Enabled = True
            .btnAccountSettings.Enabled = True
            .AccountSettingsToolStripMenuItem.Enabled = True

            'Update checkbox control on the MCConfSettings plugin to correspond to account type
            With .CheckBoxWeb
                .Visible = AccountDetails.WebConferencingAllowed
                .Checked = AccountDetails.WebConferencingAllowed
                ' The web checkbox label is formatted with the service name; an empty service
                ' keeps the current label.
                .Text = If(AccountDetails.WebService <> String.Empty, String.Format(My.Resources.lblWebShare, AccountDetails.WebService), .Text)
            End With

            If Me.lstNorthAmericanLocalNumbers.SelectedIndex <> -1 Then

                .LocalPhone.Text = Me.lstNorthAmericanLocalNumbers.SelectedValue.ToString

            ElseIf Me.lstInternationalLocalNumbers.SelectedIndex <> -1 Then

                .LocalPhone.Text = Me.lstInternationalLocalNumbers.SelectedValue.ToString

            Else

                .LocalPhone.Text = String.Empty

            End If

            .TollFreePhone.Text = LoadSelectedDialInNumber(Me.lstNorthAmerican800Numbers, String.Empty)
            .txtIntlTollFreePhone.Text = LoadSelectedDialInNumber(Me.lstInternational800Numbers, String.Empty)

        End With

    End Sub

    ''' <summary>
    ''' Writes the two passcodes to the registry and marks them validated. It then derives the
    ''' AccountDetails flags and web settings from Details and shows a confirmation message.
    ''' </summary>
    Private Sub SaveChanges()

        RegistrySettings.ChairpersonCode = Me.txtHostCode.Text
        RegistrySettings.ParticipantCode = Me.txtGuestCode.Text

        ' Once set, LoadTextField switches to its defaults and later saves no longer require a
        ' detected change.
        AccountDetails.PasscodeValidated = True

        AccountDetails.CountryCode = Me.txtCountry.Text

        'Load other values from Resource Details
        AccountDetails.DialIn = Me.Details("dialin") = "Yes"
        ' Flags are True only for the exact text "Yes"; any other value, including "yes", gives
        ' False.
        AccountDetails.DialOut = Me.Details("dialout") = "Yes"
        AccountDetails.CanEditMessage = Me.Details("can-edit-message") = "Yes"
        'Note: UserName is loaded in LoadDataIntoScheduleNewConferenceForm() sub

        AccountDetails.UseAccountLanguage = Me.chxUseAccountLanguage.Checked
        ' The old language is captured before ProfileLanguage is overwritten, so the change notice
        ' below can compare the two.
        Dim previous_language As String = CultureHelper.GetFullLanguageName(AccountDetails.ProfileLanguage)
        AccountDetails.ProfileLanguage = If(AccountDetails.UseAccountLanguage, CultureHelper.GetFullLanguageName(Me.ddLanguage.SelectedItem.ToString), AccountDetails.ProfileLanguage)

        AccountDetails.WebConferencingAllowed = Me.Details("web") <> "No"
        AccountDetails.UseWebConferencing = AccountDetails.WebConferencingAllowed
        AccountDetails.WebConferencingEnabled = AccountDetails.WebConferencingAllowed

        ' For example, "Pro" becomes "ipro" and "Lite" becomes "lite" after ToLower; when web is
        ' "No", the prefix is "".
        Dim web_URL_prefix As String = If(Details("web") = "Pro", "ipro", Details("web"))

        AccountDetails.WebConferencingURLPrefix = If(AccountDetails.WebConferencingAllowed, web_URL_prefix, String.Empty).ToLower

        AccountDetails.WebService = If(AccountDetails.WebConferencingAllowed, Details("web-service"), String.Empty)
        AccountDetails.WebcastURL = Details("webcast")
        AccountDetails.WebsiteURL = Details("website-url")
        AccountDetails.AdURL = Details("ad-url")
        AccountDetails.WebConnect = Details("webconnect")

        ' These Include and Use flags are False only for the exact text "No"; an empty value
        ' counts as included.
        AccountDetails.IncludeWebcastURL = Details("webcast") <> "No"
        AccountDetails.ChatURL = Details("chat")
        AccountDetails.IncludeChatURL = Details("chat") <> "No"

        AccountDetails.EmailInvite = Details("use-email-invite")
        AccountDetails.UseEmailInvite = Details("use-email-invite") <> "No"

        ' The extra notice appears only when the full language name differs; the saved
        ' confirmation always follows.
        If CultureHelper.GetFullLanguageName(AccountDetails.ProfileLanguage) <> previous_language Then
            MessageBox.Show(My.Resources.msgLanguageChanged, My.Resources.ttlLanguageChanged, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        MessageBox.Show(My.Resources.msgChangesSaved, My.Resources.ttlChangesSaved, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' The handler is detached so that CleanUp's Close does not prompt again after this handler has
    ''' asked.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        RemoveHandler Me.FormClosing, AddressOf Me.frmAccount_FormClosing

        'Setting for the next time the Settings.plugin may be open in the OL client
        RegistrySettings.Version = AccountDetails.Version

        Dim response As DialogResult


        ' An unvalidated account is always asked whether to save, even with no edits. A validated
        ' one is asked only if the form changed; otherwise it closes at once.
        If Not AccountDetails.PasscodeValidated Then

            response = MessageBox.Show(My.Resources.msgSaveSettings, My.Resources.ttlSaveSettings, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        ElseIf Me.fc.DetectedFormChanges Then

            response = MessageBox.Show(My.Resources.msgSaveChangesShort, My.Resources.ttlSaveChanges, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        Else

            CleanUp()

        End If

        ' When no prompt was shown, response keeps its default DialogResult.None, so neither
        ' branch runs after CleanUp.
        If response = DialogResult.Yes Then

            SaveChanges()
            LoadDataIntoScheduleNewConferenceForm()
            CleanUp()

        ElseIf response = DialogResult.No Then

            ' Discarding restores the dial-in type captured at load, undoing changes made by list
            ' clicks or selection resolution.
            AccountDetails.LocalPhoneNumberType = Me.local_dialin_type_original

            CleanUp()

        End If

    End Sub

    ''' <summary>
    ''' Copies the saved AccountDetails values and the current list selections into the registry for
    ''' the next time the plugin opens.
    ''' </summary>
    Private Sub saveChangesToRegistry()

        RegistrySettings.Name = Me.txtName.Text
        RegistrySettings.Country = AccountDetails.CountryCode
        RegistrySettings.UseAccountLanguage = AccountDetails.UseAccountLanguage
        RegistrySettings.LocalDialInType = AccountDetails.LocalPhoneNumberType
        RegistrySettings.CanEditMessage = AccountDetails.CanEditMessage
        RegistrySettings.WebService = AccountDetails.WebService
        RegistrySettings.DialIn = AccountDetails.DialIn
        RegistrySettings.DialOut = AccountDetails.DialOut

        ' A North American local selection takes precedence, and no selection stores an empty
        ' local dial-in.
        If Me.lstNorthAmericanLocalNumbers.SelectedIndex <> -1 Then

            RegistrySettings.LocalDialIn = Me.lstNorthAmericanLocalNumbers.SelectedValue.ToString

        ElseIf Me.lstInternationalLocalNumbers.SelectedIndex <> -1 Then

            RegistrySettings.LocalDialIn = Me.lstInternationalLocalNumbers.SelectedValue.ToString

        Else

            RegistrySettings.LocalDialIn = String.Empty

        End If

        RegistrySettings.TollFreeDialIn = LoadSelectedDialInNumber(Me.lstNorthAmerican800Numbers, String.Empty)
        RegistrySettings.InternationalTollFreeDialIn = LoadSelectedDialInNumber(Me.lstInternational800Numbers, String.Empty)

        RegistrySettings.WebConferencingAllowed = AccountDetails.WebConferencingAllowed

        'Setting for the next time the plugin may be opened
        RegistrySettings.PasscodesValidated = AccountDetails.PasscodeValidated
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

    End Sub


    ''' <summary>
    ''' Clearing the shared instance before Close lets callers open a new dialog; from the shortcut
    ''' there are no main-form controls to re-enable.
    ''' </summary>
    Private Sub CleanUp()

        AccountSettings = Nothing

        If Not Me.shortcut Then
            frmMCConfSettings.Settings.btnAccountSettings.Enabled = True
            frmMCConfSettings.Settings.AccountSettingsToolStripMenuItem.Enabled = True
        End If

        Me.Close()

    End Sub

    ''' <summary>
    ''' The two local boxes are kept mutually exclusive: choosing an international number clears the
    ''' North American selection and switches the dial-in type.
    ''' </summary>
    Private Sub lstInternationalLocalNumbers_Click(sender As Object, e As EventArgs) Handles lstInternationalLocalNumbers.Click

        Me.lstNorthAmericanLocalNumbers.SelectedIndex = -1

        AccountDetails.LocalPhoneNumberType = AccountDetails.LocalPhoneType.International

    End Sub

    Private Sub lstNorthAmericanLocalNumbers_Click(sender As Object, e As EventArgs) Handles lstNorthAmericanLocalNumbers.Click
        Me.lstInternationalLocalNumbers.SelectedIndex = -1
        AccountDetails.LocalPhoneNumberType = AccountDetails.LocalPhoneType.NorthAmerican
        ' Convert.ToString turns a missing selection into "", which matches no entry, so support
        ' becomes False.
        AccountDetails.EnableBBDialInSupport = GetBBSupport(Convert.ToString(Me.lstNorthAmericanLocalNumbers.SelectedValue))
    End Sub

    Private Sub btnRestoreDefaults_Click(sender As Object, e As EventArgs) Handles btnRestoreDefaults.Click

        ' Only offered when something changed; No and Cancel leave both the form and the dial-in
        ' type as they are.
        If fc.DetectedFormChanges() Then
            Dim _response As DialogResult = MessageBox.Show(My.Resources.msgRestoreDefaults, My.Resources.ttlRestoreDefaults, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            If _response = DialogResult.Yes Then
                AccountDetails.LocalPhoneNumberType = local_dialin_type_original
                fc.RestoreDefaults()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clears every zone box after confirmation and reports each list's name to fc with an empty
    ''' value; BB dial-in support is turned off with it.
    ''' </summary>
    Private Sub btnClearSelections_Click(sender As Object, e As EventArgs) Handles btnClearSelections.Click

        If Me.HasAccessNumberSelections(Zones) Then

            Dim _response As DialogResult = MessageBox.Show(My.Resources.msgClearSelections, My.Resources.ttlClearSelections, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            If _response = DialogResult.Yes Then
                For Each kvp As KeyValuePair(Of Integer, ListBox) In Me.Zones
                    kvp.Value.SelectedIndex = -1
                    fc.AddChange(kvp.Value.Name, String.Empty)
                Next

                AccountDetails.EnableBBDialInSupport = False
            End If

        End If

    End Sub


    ''' <summary>
    ''' Reapplies localized resources for the given culture name to the form's top-level controls
    ''' and their direct children only. An unknown culture name makes the CultureInfo constructor
    ''' throw.
    ''' </summary>
    Public Sub Change_Lang(ByVal strCulture As String)

        Dim resman As New ComponentResourceManager(Me.GetType())
        For Each ctl As Control In Me.Controls
            resman.ApplyResources(ctl, ctl.Name, New CultureInfo(strCulture))
            If ctl.Controls.Count > 0 Then
                For Each c As Control In ctl.Controls
                    resman.ApplyResources(c, c.Name, New CultureInfo(strCulture))
                Next
            End If
        Next

    End Sub


    ''' <summary>
    ''' Each Clear button empties only its own zone's selection; an already empty box is left
    ''' untouched.
    ''' </summary>
    Private Sub btnClearNALocal_Click(sender As Object, e As EventArgs) Handles btnClearNALocal.Click

        If Me.lstNorthAmericanLocalNumbers.SelectedIndex <> -1 Then _
           Me.lstNorthAmericanLocalNumbers.SelectedIndex = -1

    End Sub

    Private Sub btnClearNA800_Click(sender As Object, e As EventArgs) Handles btnClearNA800.Click

        If Me.lstNorthAmerican800Numbers.SelectedIndex <> -1 Then _
           Me.lstNorthAmerican800Numbers.SelectedIndex = -1

    End Sub

    Private Sub btnClearIntlLocal_Click(sender As Object, e As EventArgs) Handles btnClearIntlLocal.Click

        If Me.lstInternationalLocalNumbers.SelectedIndex <> -1 Then _
           Me.lstInternationalLocalNumbers.SelectedIndex = -1

    End Sub

    Private Sub btnClearIntl800_Click(sender As Object, e As EventArgs) Handles btnClearIntl800.Click

        If Me.lstInternational800Numbers.SelectedIndex <> -1 Then _
           Me.lstInternational800Numbers.SelectedIndex = -1

    End Sub

    Private Sub lstNorthAmerican800Numbers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstNorthAmerican800Numbers.SelectedIndexChanged

    End Sub

End Class
