''' <summary>
''' Fills its labels with the branded messages for the BRAND rows and this assembly's version, and
''' closes with DialogResult.OK when OK is clicked.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The brand rows are filled by setbrand when the settings window is created.
        lblName.Text = getbrandedmsg(BRANDNAME, 0)
        ' Version.ToString gives all four parts, e.g. 1.2.0.0.
        lblVersion.Text = "Version " & My.Application.Info.Version.ToString
        lblCopyright.Text = getbrandedmsg(BRANDCOPYRIGHT, 0)
        lblWeb.Text = getbrandedmsg(BRANDWEB, 0)
        lblEmail.Text = getbrandedmsg(BRANDEMAIL, 0)
        lblTollFree.Text = getbrandedmsg(BRANDTOLLFREE, 0)
        lblLocal.Text = getbrandedmsg(BRANDLOCAL, 0)
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
