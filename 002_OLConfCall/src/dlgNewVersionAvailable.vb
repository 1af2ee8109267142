' Dialog announcing a newer version: OK and Cancel close it with the matching DialogResult, and
' the link label opens DownloadLinkURL, which the caller sets before showing it.
Imports System.Windows.Forms

Public Class dlgNewVersionAvailable
    Public Property DownloadLinkURL As String = ""

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub llNewVersion_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llNewVersion.LinkClicked
        ' Hands the URL to the shell to open.
        Process.Start(Me.DownloadLinkURL)
    End Sub

    Private Sub dlgNewVersionAvailable_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
