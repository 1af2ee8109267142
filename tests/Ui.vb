Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A dialog a test expects, by its title, and how the test answers it.
''' </summary>
Friend Class Dialog
    Public Title As String
    Public Answer As Action(Of Form)
End Class

''' <summary>
''' Runs a test's body on the thread kept for the forms, as the add-in runs on Outlook's, and
''' answers the message boxes and modal dialogs it meets in the order given, from a timer there.
''' </summary>
Friend Module Ui
    Private pending As Queue(Of Dialog)
    Private unexpected As List(Of String)
    Private answered As HashSet(Of Form)
    Private lastSeen As Form
    Private seenTicks As Integer

    Public Function Reply(title As String, result As DialogResult) As Dialog
        Return New Dialog With {.Title = title, .Answer = Sub(f) f.DialogResult = result}
    End Function

    Public Function Reply(title As String, answer As Action(Of Form)) As Dialog
        Return New Dialog With {.Title = title, .Answer = answer}
    End Function

    ''' <summary>
    ''' Fails on an error in the body, on a dialog it did not expect, or on one that never came.
    ''' Forms still open at the end are disposed, Outlook's window closed.
    ''' </summary>
    Public Sub Run(body As Action, ParamArray dialogs As Dialog())
        pending = New Queue(Of Dialog)(dialogs)
        unexpected = New List(Of String)
        answered = New HashSet(Of Form)
        Dim failure As Exception = Nothing
        Dim finished As New Threading.ManualResetEventSlim
        work.Add(
            Sub()
                Using timer As New Timer With {.Interval = 50}
                    AddHandler timer.Tick, AddressOf AnswerNewestDialog
                    timer.Start()
                    Try
                        body()
                    Catch ex As Exception
                        failure = ex
                    End Try
                End Using
                For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
                    ' Outlook's window shuts the add-in down as it closes.
                    If TypeOf open Is RibbonWindow Then open.Close()
                    open.Dispose()
                Next
                finished.Set()
            End Sub)
        Assert.True(finished.Wait(TimeSpan.FromSeconds(60)), "The test's body did not end: " & String.Join(", ", unexpected))
        If failure IsNot Nothing Then Throw New Exception("The test's body failed", failure)
        Assert.Empty(unexpected)
        Assert.Empty(pending.Select(Function(d) d.Title))
    End Sub

    ''' <summary>
    ''' Every test's body that makes a control runs on this one thread: WinForms under Mono posts
    ''' the completion of background work to the thread that made the first control.
    ''' </summary>
    Private ReadOnly work As Concurrent.BlockingCollection(Of Action) = StartUiThread()

    Private Function StartUiThread() As Concurrent.BlockingCollection(Of Action)
        Dim queue As New Concurrent.BlockingCollection(Of Action)
        Dim thread As New Threading.Thread(
            Sub()
                For Each item As Action In queue.GetConsumingEnumerable()
                    item()
                Next
            End Sub) With {.IsBackground = True}
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
        Return queue
    End Function

    Private Sub AnswerNewestDialog(sender As Object, e As EventArgs)
        Dim newest As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
        ' A dialog is answered once it has been the newest for a few ticks, when its loop runs:
        ' one shown from background work may be visible before.
        If newest IsNot lastSeen Then seenTicks = 0
        lastSeen = newest
        seenTicks += 1
        If seenTicks < 4 Then Return
        ' The validation dialog closes itself once the server has answered.
        If newest Is Nothing OrElse TypeOf newest Is frmDownloadProgress OrElse Not answered.Add(newest) Then Return
        If pending.Count > 0 AndAlso pending.Peek().Title = newest.Text Then
            Dim answer As Action(Of Form) = pending.Dequeue().Answer
            newest.BeginInvoke(
                Sub()
                    Try
                        answer(newest)
                    Catch ex As Exception
                        unexpected.Add(newest.Text & ": " & ex.ToString())
                        newest.Dispose()
                    End Try
                End Sub)
        Else
            unexpected.Add(newest.Text)
            newest.BeginInvoke(Sub() newest.DialogResult = DialogResult.Cancel)
        End If
    End Sub

    ''' <summary>
    ''' Starts from nothing stored: no settings, no cache files, AccountDetails and the forms'
    ''' shared state at their defaults.
    ''' </summary>
    Public Sub Fresh()
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\OLConfCall", False)
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\VB and VBA Program Settings", False)
        IO.File.Delete(CacheFile)
        IO.File.Delete(Environment.GetEnvironmentVariable("TEMP") & "\cache-temp.xml")
        For Each field As FieldInfo In GetType(AccountDetails).GetFields()
            field.SetValue(Nothing, If(field.FieldType Is GetType(String), String.Empty, Activator.CreateInstance(field.FieldType)))
        Next
        frmMCConfSettings.Settings = Nothing
        frmMCConfSettings.ClosePlugin = False
        frmAccountSettings.AccountSettings = Nothing
        frmNewInfo.ViaScheduleNewConferenceForm = False
    End Sub

    ''' <summary>
    ''' Opens the settings window as the language form does: as the shared instance, shown.
    ''' </summary>
    Public Function ShowSettings() As frmMCConfSettings
        frmMCConfSettings.Settings = New frmMCConfSettings
        frmMCConfSettings.Settings.Show()
        Return frmMCConfSettings.Settings
    End Function

    Public ReadOnly Property CacheFile As String
        Get
            Return Environment.GetEnvironmentVariable("TEMP") & "\cache.xml"
        End Get
    End Property

    ''' <summary>
    ''' Starts the add-in in the Outlook stand-in, as its start command does, and shows the
    ''' ribbon window. The host sets Globals once per start, as Outlook does once per process.
    ''' </summary>
    Public Function StartOutlook() As RibbonWindow
        For Each name As String In {"_ThisAddIn", "_factory"}
            GetType(OutlookAddIn1.Globals).GetField(name, BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Nothing)
        Next
        Dim window As New RibbonWindow(Host.LoadAddIn(GetType(OutlookAddIn1.ThisAddIn).Assembly.Location))
        window.Show()
        Return window
    End Function

    ''' <summary>
    ''' Clicks a ribbon button, on its tab, as a user does.
    ''' </summary>
    Public Sub Click(window As RibbonWindow, tab As String, button As String)
        window.Tabs.SelectedTab = window.Tabs.TabPages.Cast(Of TabPage).First(Function(p) p.Text = tab)
        CType(window.Tabs.SelectedTab.Controls.Find(button, True)(0), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' Settings as saved after validating the account with chairperson code 123456 in this build.
    ''' </summary>
    Public Sub SaveValidatedSettings()
        RegistrySettings.Name = "Pat Pro"
        RegistrySettings.ChairpersonCode = "123456"
        RegistrySettings.ParticipantCode = "654321"
        RegistrySettings.TollFreeDialIn = "1-800-555-0100"
        RegistrySettings.LocalDialIn = "416-555-0100"
        RegistrySettings.DialIn = True
        RegistrySettings.PasscodesValidated = True
        RegistrySettings.Installed = True
        RegistrySettings.Version = GetType(frmMCConfSettings).Assembly.GetName().Version.ToString
    End Sub

    ''' <summary>
    ''' Writes cache.xml as the numbers server stand-in answers for the account with that
    ''' chairperson code.
    ''' </summary>
    Public Sub WriteCache(chairperson As String)
        Dim accounts As New XmlDocument
        accounts.Load(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "accounts.xml"))
        Dim response As New XmlDocument
        response.LoadXml("<response><status>OK</status></response>")
        For Each child As XmlNode In accounts.SelectSingleNode("//entry[@chairperson='" & chairperson & "']").SelectNodes("*")
            response.DocumentElement.AppendChild(response.ImportNode(child, True))
        Next
        response.Save(CacheFile)
    End Sub

    ''' <summary>
    ''' What the Outlook stand-in displays while the action runs: the appointment's fields.
    ''' </summary>
    Public Function Displayed(action As Action) As String
        Dim standardOutput As IO.TextWriter = Console.Out
        Dim output As New IO.StringWriter
        Console.SetOut(output)
        Try
            action()
        Finally
            Console.SetOut(standardOutput)
        End Try
        Return output.ToString()
    End Function

    ''' <summary>
    ''' Clicks a list's entry, or another control, as the mouse does.
    ''' </summary>
    Public Sub Click(control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' The open form of the given type, which the code showed without a modal loop.
    ''' </summary>
    Public Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T).Last()
    End Function
End Module
