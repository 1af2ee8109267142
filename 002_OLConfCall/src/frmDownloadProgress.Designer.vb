<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDownloadProgress
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDownloadProgress))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblValidatingPasscodes = New System.Windows.Forms.Label()
        Me.pbXMLResponse = New System.Windows.Forms.ProgressBar()
        Me.bwXMLResponse = New System.ComponentModel.BackgroundWorker()
        Me.tmrXMLResponseTime = New System.Windows.Forms.Timer(Me.components)
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'lblValidatingPasscodes
        '
        resources.ApplyResources(Me.lblValidatingPasscodes, "lblValidatingPasscodes")
        Me.lblValidatingPasscodes.Name = "lblValidatingPasscodes"
        '
        'pbXMLResponse
        '
        resources.ApplyResources(Me.pbXMLResponse, "pbXMLResponse")
        Me.pbXMLResponse.Name = "pbXMLResponse"
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmDownloadProgress
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.pbXMLResponse)
        Me.Controls.Add(Me.lblValidatingPasscodes)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDownloadProgress"
        Me.ShowIcon = False
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblValidatingPasscodes As System.Windows.Forms.Label
    Friend WithEvents pbXMLResponse As System.Windows.Forms.ProgressBar
    Friend WithEvents bwXMLResponse As System.ComponentModel.BackgroundWorker
    Friend WithEvents tmrXMLResponseTime As System.Windows.Forms.Timer
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
