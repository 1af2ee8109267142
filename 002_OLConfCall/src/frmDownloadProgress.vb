Imports System.IO
Imports System.IO.IsolatedStorage
Imports System.ComponentModel
Imports System.Xml

Imports System.Net
Imports System.Text
Imports System.Security.Cryptography

''' <summary>
''' A modal progress form that checks the chairperson and participant passcodes against a remote
''' service on a BackgroundWorker, while a timer animates a block progress bar. Load picks the
''' codes, starts the timer and starts the worker. The worker fetches an XML reply and, on an OK
''' status, stages it in a temp file. The completion handler then acts in one of three ways: if
''' validation failed it does nothing; if cancelled it drops the staged file and restores account
''' state from the registry; otherwise it promotes the staged file to the cache and opens the
''' account settings form from it. Cancel and close requests only set a flag, which the timer and
''' the completion handler read.
''' </summary>
Public Class frmDownloadProgress
    ''' <summary>
    ''' Tick counter behind the progress bar; it rises each tick while validating, falls after a
    ''' cancel, and is reset to zero on completion.
    ''' </summary>
    Private XMLResponseElapsedTime As Integer = 0
    ''' <summary>
    ''' Cache file in the TEMP directory holding the last accepted response XML; the completion
    ''' handler reads it back to fill the account settings form.
    ''' </summary>
    Private response_cache_file As String = Environment.GetEnvironmentVariable("TEMP") + "\cache.xml"
    ''' <summary>
    ''' Staging file written by ValidatePasscodes on an OK status; the completion handler either
    ''' moves it over the cache file or deletes it on cancel.
    ''' </summary>
    Private response_cache_temp_file As String = Environment.GetEnvironmentVariable("TEMP") + "\cache-temp.xml"

    ''' <summary>
    ''' Chosen in Load and passed to the worker; each stays empty if neither the registry nor the
    ''' settings form supplies a value.
    ''' </summary>
    Private chairperson_code As String = String.Empty
    Private participant_code As String = String.Empty
    Public Property CancelOperation As Boolean = False
    ''' <summary>
    ''' Cleared by ValidatePasscodes on an empty reply, an ERROR status or any exception, so the
    ''' completion handler skips all cache and account work and just closes.
    ''' </summary>
    Public Property CanValidate As Boolean = True
    ''' <summary>
    ''' UpdateProgressBar maps counters into 1..24, which stays inside the bar's maximum of 25.
    ''' </summary>
    Private bar_block_count As Integer = 24
    ''' <summary>
    ''' When True, the completion handler always builds a fresh account settings form and leaves the
    ''' settings form's buttons untouched.
    ''' </summary>
    Public Property shortcut As Boolean = False

    ''' <summary>
    ''' Returns the Base64 of the AES-CBC/PKCS7 encryption of the text's UTF-8 bytes. Key and IV are
    ''' the UTF-8 bytes of the given strings, so they must come to a valid AES key length and to
    ''' exactly 16 bytes, or the assignment throws.
    ''' </summary>
    Function EncryptAES(strString As String, key As String, iv As String) As String
        Dim aes As New AesManaged
        aes.Key = Encoding.UTF8.GetBytes(key)
        aes.Mode = CipherMode.CBC
        aes.Padding = PaddingMode.PKCS7
        aes.IV = Encoding.UTF8.GetBytes(iv)
        Dim encrypt As ICryptoTransform = aes.CreateEncryptor
        Dim plaindBytes As Byte() = Encoding.UTF8.GetBytes(strString)
        Return Convert.ToBase64String(encrypt.TransformFinalBlock(plaindBytes, 0, plaindBytes.Length))
    End Function

    ''' <summary>
    ''' Reapplies localized resources, keyed by control name, to each top-level control of the form;
    ''' nested controls are not visited.
    ''' </summary>
    Public Sub ChangeLanguage(ByVal strCulture As String)
        Dim resources As New ComponentResourceManager(Me.GetType)
        For Each c As Control In Controls
            resources.ApplyResources(c, c.Name, New Globalization.CultureInfo(strCulture))
        Next
    End Sub

    ''' <summary>
    ''' While the worker runs, the close is cancelled and turned into a cancel request; the
    ''' completion handler's later Close succeeds because the worker is no longer busy.
    ''' </summary>
    Private Sub frmDownloadProgress_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If bwXMLResponse.IsBusy Then
            e.Cancel = True
            btnCancel.Enabled = False

            lblValidatingPasscodes.Text = My.Resources.txtCancelling

            Me.CancelOperation = True
        End If
    End Sub

    ''' <summary>
    ''' Each child of response/account becomes a name-to-text entry, and each child of
    ''' response/access maps its text to its attributes. A repeated name or access number makes Add
    ''' throw.
    ''' </summary>
    Private Sub TransferAccountInfo(response As XmlDocument)
        Dim account_details As New Dictionary(Of String, String)
        Dim access_numbers_list As New Dictionary(Of String, XmlAttributeCollection)

        For Each account_node As XmlNode In response.Item("response").Item("account").ChildNodes
            account_details.Add(account_node.Name, account_node.InnerText)
        Next

        For Each access_node As XmlNode In response.Item("response").Item("access").ChildNodes
            access_numbers_list.Add(access_node.InnerText, access_node.Attributes)
        Next

        PopulateAccountInfo(account_details, access_numbers_list)
    End Sub

    ''' <summary>
    ''' Copies the webcast, website, ad, webconnect and chat values into both AccountDetails and
    ''' RegistrySettings, then shows the account settings form modally. Each lookup throws
    ''' KeyNotFoundException if the account node lacks that element.
    ''' </summary>
    Private Sub PopulateAccountInfo(account_details As Dictionary(Of String, String), access_numbers_list As Dictionary(Of String, XmlAttributeCollection))
        If frmAccountSettings.AccountSettings Is Nothing Then
            frmAccountSettings.AccountSettings = New frmAccountSettings
        End If

        With frmAccountSettings.AccountSettings
            .ddLanguage.Enabled = False
            .chxUseAccountLanguage.Enabled = False
            .lblLanguage.Enabled = False

            .Details = account_details
            .AccessNumbers = access_numbers_list
        End With

        AccountDetails.WebcastURL = account_details("webcast")
        AccountDetails.WebsiteURL = account_details("website-url")
        AccountDetails.AdURL = account_details("ad-url")

        AccountDetails.WebConnect = account_details("webconnect")

        ' Only the exact text "No" turns inclusion off; any other value, even an empty one, turns
        ' it on.
        AccountDetails.IncludeWebcastURL = account_details("webcast") <> "No"
        AccountDetails.ChatURL = account_details("chat")
        AccountDetails.IncludeChatURL = account_details("chat") <> "No"

        RegistrySettings.WebcastURL = account_details("webcast")
        RegistrySettings.WebsiteURL = account_details("website-url")
        RegistrySettings.AdURL = account_details("ad-url")

        RegistrySettings.WebConnect = account_details("webconnect")

        RegistrySettings.IncludeWebcastURL = account_details("webcast") <> "No"
        RegistrySettings.ChatURL = account_details("chat")
        RegistrySettings.IncludeChatURL = account_details("chat") <> "No"

        frmAccountSettings.AccountSettings.ShowDialog()
    End Sub

    ''' <summary>
    ''' An open settings form wins: its HostCode and GuestCode texts are used whenever it exists.
    ''' Registry codes are used only when that form is absent and the stored code is non-empty.
    ''' </summary>
    Private Sub frmDownloadProgress_Load(sender As Object, e As EventArgs) Handles Me.Load
        If RegistrySettings.ChairpersonCode <> String.Empty And frmMCConfSettings.Settings Is Nothing Then
            chairperson_code = RegistrySettings.ChairpersonCode
        ElseIf frmMCConfSettings.Settings IsNot Nothing Then
            chairperson_code = frmMCConfSettings.Settings.HostCode.Text
        End If

        If RegistrySettings.ParticipantCode <> String.Empty And frmMCConfSettings.Settings Is Nothing Then
            participant_code = RegistrySettings.ParticipantCode
        ElseIf frmMCConfSettings.Settings IsNot Nothing Then
            participant_code = frmMCConfSettings.Settings.GuestCode.Text
        End If

        ' At 100 ms per tick the bar advances about ten blocks per second while the request runs.
        tmrXMLResponseTime.Start()
        tmrXMLResponseTime.Interval = 100

        pbXMLResponse.Maximum = 25
        pbXMLResponse.Value = 0
        pbXMLResponse.Style = ProgressBarStyle.Blocks

        bwXMLResponse.WorkerReportsProgress = True
        bwXMLResponse.WorkerSupportsCancellation = True

        bwXMLResponse.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Wraps the counter into 1..24: a counter of 0 shows 1 block, 23 shows 24, 24 wraps back to 1,
    ''' and 30 shows 7.
    ''' </summary>
    Private Sub UpdateProgressBar(ByVal progress_value As Integer)
        pbXMLResponse.Value = (progress_value Mod bar_block_count) + 1
    End Sub

    Private Sub bwXMLResponse_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwXMLResponse.DoWork
        ValidatePasscodes(chairperson_code, participant_code)
    End Sub

    Private Sub bwXMLResponse_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwXMLResponse.RunWorkerCompleted
        XMLResponseElapsedTime = 0
        tmrXMLResponseTime.Stop()

        pbXMLResponse.Value = 0

        If CanValidate Then
            If CancelOperation Then
                If IO.File.Exists(response_cache_temp_file) Then
                    IO.File.Delete(response_cache_temp_file)
                End If

                ' Reloads from the registry the values that ValidatePasscodes changed in memory.
                AccountDetails.Version = RegistrySettings.Version
                AccountDetails.PasscodeValidated = RegistrySettings.PasscodesValidated
                AccountDetails.LocalPhoneNumberType = RegistrySettings.LocalDialInType
                AccountDetails.UseAccountLanguage = RegistrySettings.UseAccountLanguage
                AccountDetails.ChairpersonCode = RegistrySettings.ChairpersonCode
            Else
                Try
                    ' The existing cache is deleted first because File.Move throws when the
                    ' destination exists. Any IO error here is printed and otherwise ignored.
                    If IO.File.Exists(response_cache_temp_file) Then
                        If IO.File.Exists(response_cache_file) Then
                            IO.File.Delete(response_cache_file)
                        End If
                        IO.File.Move(response_cache_temp_file, response_cache_file)
                    End If
                Catch ex As Exception
                    Debug.Print(ex.Message)
                End Try

                MessageBox.Show(My.Resources.msgPasscodesValidated, My.Resources.ttlPasscodesValidated, MessageBoxButtons.OK, MessageBoxIcon.Information)
                If shortcut = False Then
                    frmMCConfSettings.Settings.btnAccountSettings.Enabled = True
                    frmMCConfSettings.Settings.AccountSettingsToolStripMenuItem.Enabled = True
                    frmMCConfSettings.Settings.OkButton.Enabled = True
                    ' A new account settings form is built when none exists or when
                    ' frmMCConfSettings.ClosePlugin is set; otherwise the existing one only gets
                    ' focus.
                    If frmAccountSettings.AccountSettings Is Nothing Or frmMCConfSettings.ClosePlugin Then
                        frmAccountSettings.AccountSettings = New frmAccountSettings
                        frmAccountSettings.AccountSettings.shortcut = False
                        Dim response As New XmlDocument()

                        response.Load(response_cache_file)

                        frmMCConfSettings.Settings.btnAccountSettings.Enabled = False
                        frmMCConfSettings.Settings.AccountSettingsToolStripMenuItem.Enabled = False
                        TransferAccountInfo(response)

                    Else
                        frmAccountSettings.AccountSettings.Focus()
                    End If
                Else
                    ' On the shortcut path the account settings form is always replaced and filled
                    ' from the cache file.
                    frmAccountSettings.AccountSettings = New frmAccountSettings
                    frmAccountSettings.AccountSettings.shortcut = True
                    Dim response As New XmlDocument()

                    response.Load(response_cache_file)

                    TransferAccountInfo(response)
                End If

            End If

        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Compares dotted versions numerically, so "1.10" counts as newer than "1.9"; equal versions
    ''' give False. A malformed string makes the Version constructor throw.
    ''' </summary>
    Public Function IsOutOfDate(latest As String, current As String) As Boolean
        If New Version(latest).CompareTo(New Version(current)) = 1 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Runs on the worker thread. Both codes are trimmed, AES-encrypted with separate keys,
    ''' URL-escaped and sent as the h and g parameters. The status element of the reply decides the
    ''' outcome. Any exception, such as a network failure or a missing element, shows the
    ''' invalid-passcodes warning and clears CanValidate.
    ''' </summary>
    Public Sub ValidatePasscodes(chairperson_code As String, participant_code As String)
        Try
            Dim random As New Random()

            Dim h_param As String = Uri.EscapeDataString(EncryptAES(chairperson_code.Trim, "CHAIR_KEY_HERE__", "CHAIR_IV_HERE___"))
            Dim g_param As String = Uri.EscapeDataString(EncryptAES(participant_code.Trim, "GUEST_KEY_HERE__", "GUEST_IV_HERE___"))
            Dim checkcodes_url As String = ""

            ' A non-empty stored version selects the endpoint whose path contains the running
            ' assembly version; otherwise the unversioned script is used.
            If Not AccountDetails.Version = String.Empty Then
                ' The s parameter interleaves three random numbers with both encrypted codes, so
                ' each request URL differs.
                checkcodes_url = "http://numbers.example/checkcodes/" & My.Application.Info.Version.ToString & "/index.php?h=" & h_param & "&g=" & g_param & "&m=?&s=" & random.Next() & h_param & random.Next() & g_param & random.Next()
            Else
                checkcodes_url = "http://numbers.example/checkcodes.php?h=" & h_param & "&g=" & g_param & "&m=?&s=" & random.Next() & h_param & random.Next() & g_param & random.Next()
            End If

            Dim response_data As String = ""
            Dim request As WebRequest = WebRequest.Create(checkcodes_url)
            ' With Proxy set to Nothing the request goes directly, ignoring any system proxy.
            request.Proxy = Nothing

            Dim response As WebResponse = request.GetResponse()
            ' Passing True lets the reader detect the encoding from a byte order mark.
            Dim SR As StreamReader = New StreamReader(response.GetResponseStream(), True)
            Dim response_file As New XmlDocument

            Dim xml_data As String = SR.ReadToEnd
            If xml_data.Length = 0 Or xml_data Is Nothing Then
                MessageBox.Show(My.Resources.msgInvalidPasscodes, My.Resources.ttlInvalidPasscodes, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.CanValidate = False
            Else
                response_file.LoadXml(xml_data)

                Dim status As String = response_file.Item("response").Item("status").InnerText

                ' A status other than ERROR or OK neither clears CanValidate nor stages a file.
                If status = "ERROR" Then
                    MessageBox.Show(My.Resources.msgInvalidPasscodes, My.Resources.ttlInvalidPasscodes, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.CanValidate = False
                    AccountDetails.PasscodeValidated = False
                ElseIf status = "OK" Then
                    Dim response_version As String = response_file.Item("response").Item("version").InnerText

                    ' A newer server version shows the upgrade dialog, built from the desc,
                    ' upgrade and download-link attributes of the version element. LatestVersion
                    ' is stored as the text "False" or "True" in both settings stores.
                    If IsOutOfDate(response_version, My.Application.Info.Version.ToString) Then
                        Dim action As String = response_file.Item("response").Item("version").Attributes.GetNamedItem("desc").Value +
                            ControlChars.CrLf & ControlChars.CrLf &
                            "Upgrading is " & response_file.Item("response").Item("version").Attributes.GetNamedItem("upgrade").Value & "."
                        Dim dlg As New dlgNewVersionAvailable

                        AccountDetails.LatestVersion = "False"

                        RegistrySettings.LatestVersion = "False"

                        dlg.lblResponse.Text = action
                        dlg.llNewVersion.Text = "Upgrade to the latest Conference Call Scheduler"

                        dlg.DownloadLinkURL = response_file.Item("response").Item("version").Attributes.GetNamedItem("download-link").Value
                        dlg.ShowDialog()
                    Else
                        AccountDetails.LatestVersion = "True"
                        RegistrySettings.LatestVersion = "True"
                    End If


                    AccountDetails.PasscodeValidated = True
                    RegistrySettings.PasscodesValidated = AccountDetails.PasscodeValidated

                    ' These defaults stay only in memory here; on cancel, the completion handler
                    ' restores the dial-in type and account-language flag from the registry.
                    AccountDetails.LocalPhoneNumberType = AccountDetails.LocalPhoneType.None

                    AccountDetails.EnableBBDialInSupport = False

                    AccountDetails.UseAccountLanguage = False

                    AccountDetails.ChairpersonCode = chairperson_code.Trim

                    ' Moved over the cache once validation completes, dropped when it is cancelled.
                    response_file.Save(response_cache_temp_file)
                End If
            End If

            response.Close()
        Catch ex As Exception
            Debug.Print(ex.Message)
            MessageBox.Show(My.Resources.msgInvalidPasscodes, My.Resources.ttlInvalidPasscodes, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.CanValidate = False
        End Try
    End Sub

    ''' <summary>
    ''' After a cancel the counter falls and wraps from below 0 back to 24, so the bar runs
    ''' backwards until the worker finishes.
    ''' </summary>
    Private Sub tmrXMLResponseTime_Tick(sender As Object, e As EventArgs) Handles tmrXMLResponseTime.Tick
        If CancelOperation Then
            XMLResponseElapsedTime -= 1
            If XMLResponseElapsedTime < 0 Then
                XMLResponseElapsedTime = bar_block_count
            End If
        Else
            XMLResponseElapsedTime += 1
        End If
        UpdateProgressBar(XMLResponseElapsedTime)
    End Sub

    ''' <summary>
    ''' Removing the FormClosing handler means the completion handler's Close is not intercepted
    ''' again; the request itself still runs until it returns.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        RemoveHandler FormClosing, AddressOf frmDownloadProgress_FormClosing

        btnCancel.Enabled = False

        lblValidatingPasscodes.Text = My.Resources.txtCancelling

        Me.CancelOperation = True
    End Sub
End Class
