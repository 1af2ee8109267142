''' <summary>
''' Holds one dial-in number with its zone, country code and description, built either from explicit
''' values or from an XML attribute collection keyed by the number. PhoneNumber derives the shown
''' number from the raw value and zone, tag and ToString pair it with the description, and Equals
''' compares only that derived number.
''' </summary>
Public Class AccessNumber
    Public Enum ZoneType
        NorthAmericanLocal = 1
        InternationalLocal = 2
        NorthAmericanTollFree = 3
        InternationalTollFree = 4
    End Enum

    Public Property zone As Integer
    Public Property country_code As String
    Public Property description As String
    Public Property value As String
    Public Property bb_support_allowed As Boolean

    Public ReadOnly Property tag() As String
        Get
            Return String.Format("{0}({1})", description, PhoneNumber)
        End Get
    End Property
    Public ReadOnly Property PhoneNumber() As String
        Get
            Return GetPhoneNumber()
        End Get
    End Property

    Public Sub New(z As Integer, cc As String, desc As String, phone_no As String)
        With Me
            .zone = z
            .country_code = cc
            .description = desc
            .value = phone_no
        End With
    End Sub

    Public Sub New(number As KeyValuePair(Of String, System.Xml.XmlAttributeCollection))
        With Me
            ' Attributes are read by position (0 zone, 3 country code, 4 support flag, 5
            ' description). An empty zone defaults to InternationalTollFree, while non-numeric
            ' text makes Convert.ToInt16 throw.
            If number.Value.Item(0).Value = String.Empty Then
                .zone = ZoneType.InternationalTollFree
            Else
                .zone = Convert.ToInt16(number.Value.Item(0).Value)
            End If
            .country_code = number.Value.Item(3).Value
            .description = number.Value.Item(5).Value
            .value = number.Key
            ' This is True only for the exact lowercase text true, so True or an empty value gives
            ' False.
            .bb_support_allowed = ((number.Value.Item(4).Value = "true") And (number.Value.Item(4).Value <> String.Empty))
        End With
    End Sub

    Public Overrides Function Equals(obj As Object) As Boolean
        Dim number As AccessNumber = TryCast(obj, AccessNumber)

        If number Is Nothing Then
            Return False
        Else
            Return number.PhoneNumber = PhoneNumber
        End If
    End Function

    Public Overrides Function ToString() As String
        Return Me.tag
    End Function

    Private Function GetPhoneNumber() As String
        Dim dashedPrefix As String = "1-"

        ' Only NorthAmericanTollFree numbers that lack the prefix get it. For example, value
        ' 800-5550 in zone 3 yields 1-800-5550, and Equals then matches it to a zone 3 number
        ' stored as 1-800-5550.
        If Not value.StartsWith(dashedPrefix) And zone = ZoneType.NorthAmericanTollFree Then
            Return String.Format("{0}{1}", dashedPrefix, value)
        Else
            Return value
        End If
    End Function
End Class
