' Snapshots the values of a form's input controls as text keyed by control name, then compares
' current values against that snapshot to keep a dictionary of changed controls, and can write the
' snapshot back. RememberDefaults must run first, since DetectedFormChanges and RestoreDefaults
' look up keys from Defaults and find controls by those names. Values pass through GetControlValue
' and SetControlValue as strings, so comparison is plain text equality.
Imports System.Windows.Forms

Public Class FormChangeListener
    ''' <summary>
    ''' Control name to value text captured by RememberDefaults; Add throws on a duplicate name, so
    ''' each name appears at most once.
    ''' </summary>
    Public Defaults As New Dictionary(Of String, String)
    ''' <summary>
    ''' Control name to current value text for controls that differed from Defaults at the last
    ''' DetectedFormChanges call.
    ''' </summary>
    Public Changes As New Dictionary(Of String, String)
    Private form As Form

    Public Sub New(ByVal _form As Form)
        Me.form = _form
    End Sub

    Public Sub RememberDefaults()
        Try
            ' Only top-level controls and their direct children are read: a container's own value
            ' is skipped and grandchildren are not reached. A duplicate name makes Add throw,
            ' which ends the whole walk at the catch.
            For Each parent_control As Control In Me.form.Controls
                If parent_control.Controls.Count > 0 Then
                    'Loop through those
                    For Each sub_control As Control In parent_control.Controls
                        Defaults.Add(sub_control.Name, GetControlValue(sub_control))
                    Next
                Else
                    Defaults.Add(parent_control.Name, GetControlValue(parent_control))
                End If
            Next

        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

    End Sub

    Private Sub SetControlValue(ByRef c As Control, ByVal new_value As String)
        ' Type checks are exact, so a subclass of these controls and any other control type are
        ' left unchanged. A checkbox value must be text Convert.ToBoolean accepts, such as the
        ' "True" or "False" that GetControlValue produces.
        If c.GetType Is GetType(CheckBox) Then
            CType(c, CheckBox).Checked = Convert.ToBoolean(new_value)
        ElseIf c.GetType Is GetType(ComboBox) Then
            CType(c, ComboBox).SelectedItem = new_value
        ElseIf c.GetType Is GetType(ListBox) Then
            CType(c, ListBox).SelectedValue() = new_value
        ElseIf c.GetType Is GetType(TextBox) Then
            c.Text = new_value
        End If

    End Sub

    Private Function GetControlValue(ByVal c As Control) As String
        Try

            If c.GetType Is GetType(CheckBox) Then
                Return CType(c, CheckBox).Checked.ToString
            ElseIf c.GetType Is GetType(ComboBox) Then
                ' With no selection SelectedItem is Nothing, so ToString throws and the catch
                ' turns it into an empty string.
                Return CType(c, ComboBox).SelectedItem.ToString
            ElseIf c.GetType Is GetType(ListBox) Then
                If CType(c, ListBox).SelectedValue Is Nothing Then
                    Return String.Empty
                Else
                    Return CType(c, ListBox).SelectedValue().ToString
                End If

            ElseIf c.GetType Is GetType(TextBox) Then
                Return c.Text
            Else
                Return c.Text
            End If

        Catch ex As Exception
            Debug.Print(ex.Message)

        End Try

        Return String.Empty

    End Function

    Public Sub ClearChanges()
        Me.Changes.Clear()
    End Sub

    Public Sub AddChange(ByVal key As String, ByVal value As String)
        ' An existing entry is kept; AddChange never overwrites a value.
        If Not Me.Changes.ContainsKey(key) Then
            Me.Changes.Add(key, value)
        End If
    End Sub

    Public Sub RemoveChange(ByVal key As String)
        If Me.Changes.ContainsKey(key) Then Me.Changes.Remove(key)
    End Sub

    Public Function DetectedFormChanges() As Boolean
        Try

            If Me.Defaults.Count > 0 Then

                ' Find searches nested controls too; a name with no match makes the (0) index
                ' throw, and the catch then ends the scan with Changes partly updated.
                For Each kvp As KeyValuePair(Of String, String) In Me.Defaults

                    'Determine if the control changed.
                    Dim found_control As Control = Me.form.Controls.Find(kvp.Key, True)(0)

                    ' A value that differs from its default is added or updated; a control set
                    ' back to its default loses its entry.
                    If Not GetControlValue(found_control) = kvp.Value Then
                        'value is different...
                        If Me.Changes.ContainsKey(kvp.Key) Then
                            If Not Me.Changes(kvp.Key) = kvp.Value Then
                                Me.Changes(kvp.Key) = GetControlValue(found_control)
                            End If
                        ElseIf Not Me.Changes.ContainsKey(kvp.Key) Then
                            Me.Changes.Add(kvp.Key, GetControlValue(found_control))
                        End If
                    Else
                        'Is NOT different from default, so remove it from the list of changes.
                        Me.RemoveChange(kvp.Key)
                    End If
                Next
            End If

        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

        ' For example, a checkbox remembered as "False" and now checked reads "True", so it is
        ' stored as "True" and this returns True; unchecking it again removes the entry.
        Return Me.Changes.Count > 0

    End Function

    Public Sub RestoreDefaults()
        Try
            ' Keys are queued and removed after the loop because removing from a Dictionary while
            ' enumerating it throws.
            Dim REMOVE_FROM_CHANGES As New Queue(Of String)

            If Me.Changes.Count > 0 Then
                For Each kvp As KeyValuePair(Of String, String) In Me.Changes

                    Dim found_control As Control = Me.form.Controls.Find(kvp.Key, True)(0)
                    SetControlValue(found_control, Me.Defaults(kvp.Key))
                    REMOVE_FROM_CHANGES.Enqueue(kvp.Key)

                Next
            End If

            If REMOVE_FROM_CHANGES.Count > 0 Then
                For Each key As String In REMOVE_FROM_CHANGES
                    Me.RemoveChange(key)
                Next

            End If

        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try


    End Sub

End Class
