Imports System.ComponentModel
Imports System.Globalization

Module CultureHelper
    ''' <summary>
    ''' Changes the form's language.
    ''' </summary>
    ''' <param name="_form">The form to modify</param>
    ''' <param name="strCulture">Culture id.</param>

    Sub ChangeLanguage(ByVal _form As Form, ByVal strCulture As String)
        ' A missing form is ignored. The form's caption and every control, inside containers too,
        ' are re-applied. An unknown culture name throws.
        If Not _form Is Nothing Then
            ' Get the component resource manager
            Dim resources As ComponentResourceManager = New ComponentResourceManager(_form.[GetType]())
            resources.ApplyResources(_form, "$this", New CultureInfo(strCulture))

            ' Loop over controls in the form and in its containers
            Dim controls As New Queue(Of Control)(_form.Controls.Cast(Of Control))
            While controls.Count > 0
                Dim ctrl As Control = controls.Dequeue()

                ' Apply the resource
                resources.ApplyResources(ctrl, ctrl.Name, New CultureInfo(strCulture))
                For Each child As Control In ctrl.Controls
                    controls.Enqueue(child)
                Next
            End While
        End If
    End Sub

    ''' <summary>
    ''' Gets language culture based on language name.
    ''' </summary>
    ''' <param name="language">Language name.</param>
    Public Function GetCulture(ByVal language As String) As String
        Dim dict As New Dictionary(Of String, String)
        dict.Add("english", "en-ca")
        dict.Add("french", "fr-ca")
        dict.Add("français", "fr-ca")

        ' Matching ignores case; a known culture code is returned as passed, so "French" gives
        ' "fr-ca" and "FR-CA" stays "FR-CA". Unknown names give an empty string.
        If dict.ContainsKey(language.ToLower) Then
            Return dict(language.ToLower)
        Else
            If dict.ContainsValue(language.ToLower) Then
                Return language
            Else
                Return String.Empty ' Default culture
            End If
        End If
    End Function

    Public Function GetStandardCountryCode(ByVal code As String) As String
        Dim dict As New Dictionary(Of String, String)
        dict.Add("cda", "CA")
        dict.Add("***", "CA")
        dict.Add("usa", "US")

        If dict.ContainsKey(code.ToLower) Then
            Return dict(code.ToLower)
        Else
            ' This check keeps the caller's case, so "USA" gives "US" but "ca" gives an empty
            ' string.
            If dict.ContainsValue(code) Then
                Return code
            Else
                Return String.Empty
            End If
        End If
    End Function

    Public Function GetFullLanguageName(ByVal culture_code As String) As String
        Dim dict As New Dictionary(Of String, String)
        dict.Add("en-ca", "English")
        dict.Add("fr-ca", "French")

        If dict.ContainsKey(culture_code.ToLower) Then
            Return dict(culture_code.ToLower)
        Else
            ' Likewise "English" passes through but "english" gives an empty string.
            If dict.ContainsValue(culture_code) Then
                Return culture_code
            Else
                Return String.Empty
            End If
        End If
    End Function
End Module
