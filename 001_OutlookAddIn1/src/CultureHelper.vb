' Converts between language names, culture codes and country codes using small fixed lookup
' tables, and reapplies a form's localized resources to its controls for a chosen culture. Each
' lookup builds its table on every call. It returns an empty string when the input matches neither
' a key nor a value.
Imports System.Globalization
Imports System.Resources
Imports System.Windows.Forms

Module CultureHelper
    Public Sub ChangeLanguage(_form As Form, strCulture As String)
        If _form IsNot Nothing Then
            Dim resources As New System.ComponentModel.ComponentResourceManager(_form.GetType())
            ' Only the form's direct child controls are visited, and each one's resources are
            ' looked up by its Name. A culture string that CultureInfo does not recognise throws.
            For Each ctrl As Control In _form.Controls
                resources.ApplyResources(ctrl, ctrl.Name, New CultureInfo(strCulture))
            Next
        End If
    End Sub
    Public Function GetFullLanguageName(ByVal culture_code As String) As String
        Dim myDictionary As New Dictionary(Of String, String)
        myDictionary.Add("en-ca", "English")
        myDictionary.Add("fr-ca", "French")

        ' The input is lowered before the key lookup, so "FR-CA" gives "French". A full name such
        ' as "English" passes through, but only with exact casing.
        If myDictionary.ContainsKey(culture_code.ToLower()) Then
            Return myDictionary(culture_code.ToLower())
        ElseIf myDictionary.ContainsValue(culture_code) Then
            Return culture_code
        Else
            Return String.Empty
        End If
    End Function
    Public Function GetCulture(ByVal language As String) As String
        Dim myDictionary As New Dictionary(Of String, String)
        myDictionary.Add("english", "en-ca")
        myDictionary.Add("french", "fr-ca")
        myDictionary.Add("français", "fr-ca")

        ' "Français" lowers to a key and gives "fr-ca". "FR-CA" lowers to a stored value and is
        ' returned as given.
        If myDictionary.ContainsKey(language.ToLower()) Then
            Return myDictionary(language.ToLower())
        ElseIf myDictionary.ContainsValue(language.ToLower()) Then
            Return language
        Else
            Return String.Empty
        End If
    End Function

    Public Function GetStandardCountryCode(ByVal code As String) As String
        Dim myDictionary As New Dictionary(Of String, String)
        myDictionary.Add("cda", "CA")
        myDictionary.Add("***", "CA")
        myDictionary.Add("usa", "US")

        ' "USA" lowers to a key and gives "US". An already standard code must match its case
        ' exactly: "US" returns "US", while "us" returns empty.
        If myDictionary.ContainsKey(code.ToLower()) Then
            Return myDictionary(code.ToLower())
        ElseIf myDictionary.ContainsValue(code) Then
            Return code
        Else
            Return String.Empty
        End If
    End Function

End Module
