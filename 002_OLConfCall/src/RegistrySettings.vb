''' <summary>
''' The settings kept between runs, one value each under HKEY_CURRENT_USER\Software\OLConfCall. A
''' value never stored reads as String.Empty, False, or LocalPhoneType.None for LocalDialInType.
''' </summary>
Public Class RegistrySettings
    ''' <summary>
    ''' The full path, hive name included, as Registry.GetValue and SetValue take it;
    ''' RegistrySettingsHelper.PortRegistrySettings writes under the same constant, so changing it
    ''' moves both the values read here and the ones copied there.
    ''' </summary>
    Friend Const KeyName As String = "HKEY_CURRENT_USER\Software\OLConfCall"

    ''' <summary>
    ''' Every property read comes through here and goes to the registry each time, with nothing
    ''' cached, so a value written by another process or by PortRegistrySettings is seen on the next
    ''' read.
    ''' </summary>
    Private Shared Function GetText(ByVal name As String) As String
        ' GetValue gives Nothing both when the key does not exist and when the value is missing,
        ' and If turns either case into String.Empty; a value of another kind is turned to text by
        ' CStr, so a DWORD 1 reads as "1".
        Return CStr(If(Microsoft.Win32.Registry.GetValue(KeyName, name, Nothing), String.Empty))
    End Function

    ''' <summary>
    ''' Every value, Boolean and Integer included, is stored as text: CStr gives "True" or "False"
    ''' for a Boolean and digits such as "2" for an Integer, and because a String reaches SetValue
    ''' it is written as REG_SZ. SetValue creates the key on the first write.
    ''' </summary>
    Private Shared Sub SetText(ByVal name As String, ByVal value As Object)
        ' A String property set to Nothing passes Nothing here, which SetValue rejects with
        ' ArgumentNullException; a value stored as String.Empty reads back the same as one never
        ' stored.
        Microsoft.Win32.Registry.SetValue(KeyName, name, CStr(value))
    End Sub

    ''' <summary>
    ''' Reads a Boolean kept as text: CBool accepts "True" and "False" and also numeric text such as
    ''' "1" (True) or "0" (False), while other text such as "yes" throws InvalidCastException.
    ''' </summary>
    Private Shared Function GetFlag(ByVal name As String) As Boolean
        Dim text As String = GetText(name)
        ' AndAlso skips CBool for an unset or empty value, which CBool would reject, so such a
        ' value reads as False.
        Return text <> String.Empty AndAlso CBool(text)
    End Function

    ''' <summary>
    ''' Each property uses its own name as the registry value name, and its getter and setter must
    ''' pass the same literal; that name is also what PortRegistrySettings matches against the old
    ''' settings' value names.
    ''' </summary>
    Public Shared Property AccountLanguage As String
        Get
            Return GetText("AccountLanguage")
        End Get
        Set(ByVal value As String)
            SetText("AccountLanguage", value)
        End Set
    End Property

    Public Shared Property AdURL As String
        Get
            Return GetText("AdURL")
        End Get
        Set(ByVal value As String)
            SetText("AdURL", value)
        End Set
    End Property

    ''' <summary>
    ''' A Boolean setting: stored through SetText as "True" or "False" and read back through
    ''' GetFlag, so it reads False until first set.
    ''' </summary>
    Public Shared Property CanEditMessage As Boolean
        Get
            Return GetFlag("CanEditMessage")
        End Get
        Set(ByVal value As Boolean)
            SetText("CanEditMessage", value)
        End Set
    End Property

    Public Shared Property ChairpersonCode As String
        Get
            Return GetText("ChairpersonCode")
        End Get
        Set(ByVal value As String)
            SetText("ChairpersonCode", value)
        End Set
    End Property

    Public Shared Property ChatURL As String
        Get
            Return GetText("ChatURL")
        End Get
        Set(ByVal value As String)
            SetText("ChatURL", value)
        End Set
    End Property

    Public Shared Property Country As String
        Get
            Return GetText("Country")
        End Get
        Set(ByVal value As String)
            SetText("Country", value)
        End Set
    End Property

    Public Shared Property DialIn As Boolean
        Get
            Return GetFlag("DialIn")
        End Get
        Set(ByVal value As Boolean)
            SetText("DialIn", value)
        End Set
    End Property

    Public Shared Property DialOut As Boolean
        Get
            Return GetFlag("DialOut")
        End Get
        Set(ByVal value As Boolean)
            SetText("DialOut", value)
        End Set
    End Property

    Public Shared Property DontShowFormOnStartUp As Boolean
        Get
            Return GetFlag("DontShowFormOnStartUp")
        End Get
        Set(ByVal value As Boolean)
            SetText("DontShowFormOnStartUp", value)
        End Set
    End Property

    Public Shared Property EmailInvite As String
        Get
            Return GetText("EmailInvite")
        End Get
        Set(ByVal value As String)
            SetText("EmailInvite", value)
        End Set
    End Property

    Public Shared Property EnableBBDialInSupport As Boolean
        Get
            Return GetFlag("EnableBBDialInSupport")
        End Get
        Set(ByVal value As Boolean)
            SetText("EnableBBDialInSupport", value)
        End Set
    End Property

    Public Shared Property HideChairpersonCode As Boolean
        Get
            Return GetFlag("HideChairpersonCode")
        End Get
        Set(ByVal value As Boolean)
            SetText("HideChairpersonCode", value)
        End Set
    End Property

    Public Shared Property IncludeChatURL As Boolean
        Get
            Return GetFlag("IncludeChatURL")
        End Get
        Set(ByVal value As Boolean)
            SetText("IncludeChatURL", value)
        End Set
    End Property

    Public Shared Property IncludeWebcastURL As Boolean
        Get
            Return GetFlag("IncludeWebcastURL")
        End Get
        Set(ByVal value As Boolean)
            SetText("IncludeWebcastURL", value)
        End Set
    End Property

    Public Shared Property Installed As Boolean
        Get
            Return GetFlag("Installed")
        End Get
        Set(ByVal value As Boolean)
            SetText("Installed", value)
        End Set
    End Property

    Public Shared Property InternationalTollFreeDialIn As String
        Get
            Return GetText("InternationalTollFreeDialIn")
        End Get
        Set(ByVal value As String)
            SetText("InternationalTollFreeDialIn", value)
        End Set
    End Property

    ''' <summary>
    ''' Kept as text rather than read through GetFlag: Notifier_starter_alt compares it with the
    ''' string "False", which an unset value (String.Empty) never equals, so no balloon shows before
    ''' a value is stored.
    ''' </summary>
    Public Shared Property LatestVersion As String
        Get
            Return GetText("LatestVersion")
        End Get
        Set(ByVal value As String)
            SetText("LatestVersion", value)
        End Set
    End Property

    Public Shared Property LocalDialIn As String
        Get
            Return GetText("LocalDialIn")
        End Get
        Set(ByVal value As String)
            SetText("LocalDialIn", value)
        End Set
    End Property

    ''' <summary>
    ''' The only setting that is neither plain text nor a Boolean; when unset it falls back to
    ''' AccountDetails.LocalPhoneType.None, which the If widens to Integer.
    ''' </summary>
    Public Shared Property LocalDialInType As Integer
        Get
            Dim text As String = GetText("LocalDialInType")
            ' CInt parses the stored digits, so after LocalDialInType = 1 the stored "1" reads
            ' back as 1; non-numeric text throws InvalidCastException.
            Return If(text = String.Empty, AccountDetails.LocalPhoneType.None, CInt(text))
        End Get
        Set(ByVal value As Integer)
            SetText("LocalDialInType", value)
        End Set
    End Property

    Public Shared Property MessageText As String
        Get
            Return GetText("MessageText")
        End Get
        Set(ByVal value As String)
            SetText("MessageText", value)
        End Set
    End Property

    Public Shared Property Name As String
        Get
            Return GetText("Name")
        End Get
        Set(ByVal value As String)
            SetText("Name", value)
        End Set
    End Property

    Public Shared Property ParticipantCode As String
        Get
            Return GetText("ParticipantCode")
        End Get
        Set(ByVal value As String)
            SetText("ParticipantCode", value)
        End Set
    End Property

    Public Shared Property PasscodesValidated As Boolean
        Get
            Return GetFlag("PasscodesValidated")
        End Get
        Set(ByVal value As Boolean)
            SetText("PasscodesValidated", value)
        End Set
    End Property

    Public Shared Property ProfileLanguage As String
        Get
            Return GetText("ProfileLanguage")
        End Get
        Set(ByVal value As String)
            SetText("ProfileLanguage", value)
        End Set
    End Property

    Public Shared Property SubjectLine As String
        Get
            Return GetText("SubjectLine")
        End Get
        Set(ByVal value As String)
            SetText("SubjectLine", value)
        End Set
    End Property

    Public Shared Property TollFreeDialIn As String
        Get
            Return GetText("TollFreeDialIn")
        End Get
        Set(ByVal value As String)
            SetText("TollFreeDialIn", value)
        End Set
    End Property

    Public Shared Property UseAccountLanguage As Boolean
        Get
            Return GetFlag("UseAccountLanguage")
        End Get
        Set(ByVal value As Boolean)
            SetText("UseAccountLanguage", value)
        End Set
    End Property

    Public Shared Property UseEmailInvite As Boolean
        Get
            Return GetFlag("UseEmailInvite")
        End Get
        Set(ByVal value As Boolean)
            SetText("UseEmailInvite", value)
        End Set
    End Property

    Public Shared Property UseWebConferencing As Boolean
        Get
            Return GetFlag("UseWebConferencing")
        End Get
        Set(ByVal value As Boolean)
            SetText("UseWebConferencing", value)
        End Set
    End Property

    ''' <summary>
    ''' As with every String setting here, callers cannot tell an unset value from one stored as
    ''' String.Empty, since both read as String.Empty.
    ''' </summary>
    Public Shared Property Version As String
        Get
            Return GetText("Version")
        End Get
        Set(ByVal value As String)
            SetText("Version", value)
        End Set
    End Property

    Public Shared Property WebcastURL As String
        Get
            Return GetText("WebcastURL")
        End Get
        Set(ByVal value As String)
            SetText("WebcastURL", value)
        End Set
    End Property

    ''' <summary>
    ''' WebConferencingAllowed, WebConferencingEnabled and UseWebConferencing are three separate
    ''' values, each read and written on its own; nothing in this class keeps them consistent with
    ''' one another.
    ''' </summary>
    Public Shared Property WebConferencingAllowed As Boolean
        Get
            Return GetFlag("WebConferencingAllowed")
        End Get
        Set(ByVal value As Boolean)
            SetText("WebConferencingAllowed", value)
        End Set
    End Property

    Public Shared Property WebConferencingEnabled As Boolean
        Get
            Return GetFlag("WebConferencingEnabled")
        End Get
        Set(ByVal value As Boolean)
            SetText("WebConferencingEnabled", value)
        End Set
    End Property

    Public Shared Property WebConferencingURLPrefix As String
        Get
            Return GetText("WebConferencingURLPrefix")
        End Get
        Set(ByVal value As String)
            SetText("WebConferencingURLPrefix", value)
        End Set
    End Property

    Public Shared Property WebConnect As String
        Get
            Return GetText("WebConnect")
        End Get
        Set(ByVal value As String)
            SetText("WebConnect", value)
        End Set
    End Property

    Public Shared Property WebService As String
        Get
            Return GetText("WebService")
        End Get
        Set(ByVal value As String)
            SetText("WebService", value)
        End Set
    End Property

    Public Shared Property WebsiteURL As String
        Get
            Return GetText("WebsiteURL")
        End Get
        Set(ByVal value As String)
            SetText("WebsiteURL", value)
        End Set
    End Property
End Class
