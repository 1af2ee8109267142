''' <summary>
''' Keeps account and application settings in Shared fields, so one copy is read and written by all
''' code in the process and no instance is ever needed. Strings start empty, flags start False and
''' the local phone type starts as International.
''' </summary>
Public Class AccountDetails
    ''' <summary>
    ''' Members take the implicit values International 0, NorthAmerican 1 and None 2, which do not
    ''' line up with the AccessNumber.ZoneType values 1 to 4.
    ''' </summary>
    Public Enum LocalPhoneType
        International
        NorthAmerican
        None
    End Enum

    ''' <summary>
    ''' Typed Integer rather than LocalPhoneType, so it starts at 0 and accepts integers outside the
    ''' enum without complaint.
    ''' </summary>
    Public Shared LocalPhoneNumberType As Integer = LocalPhoneType.International
    Public Shared CountryCode As String = String.Empty
    Public Shared PasscodeValidated As Boolean = False
    Public Shared ProfileLanguage As String = String.Empty
    Public Shared AccountLanguage As String = String.Empty
    Public Shared Country As String = String.Empty
    Public Shared UseAccountLanguage As Boolean = False
    Public Shared UseWebConferencing As Boolean = False
    Public Shared DialIn As Boolean = False
    Public Shared DialOut As Boolean = False
    Public Shared WebService As String = String.Empty
    Public Shared Version As String = String.Empty
    Public Shared CanEditMessage As Boolean = False
    Public Shared Installed As Boolean = False

    Public Shared WebConferencingEnabled As Boolean = False
    Public Shared WebConferencingAllowed As Boolean = False
    Public Shared HideChairpersonCode As Boolean = False
    Public Shared ChairpersonCode As String = String.Empty
    Public Shared ParticipantCode As String = String.Empty
    Public Shared DontShowFormOnStartup As Boolean = False
    Public Shared WebConferencingURLPrefix As String = String.Empty

    ''' <summary>
    ''' Starts False and is separate from each AccessNumber's own bb_support_allowed flag.
    ''' </summary>
    Public Shared EnableBBDialInSupport As Boolean = False
    Public Shared WebcastURL As String = String.Empty
    Public Shared WebsiteURL As String = String.Empty
    Public Shared AdURL As String = String.Empty
    Public Shared ChatURL As String = String.Empty
    Public Shared IncludeWebcastURL As Boolean = False
    Public Shared IncludeChatURL As Boolean = False

    Public Shared UseEmailInvite As Boolean = False
    Public Shared EmailInvite As String = String.Empty

    Public Shared WebConnect As String = String.Empty
    Public Shared LatestVersion As String = String.Empty
End Class
