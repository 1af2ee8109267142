<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdvanced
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdvanced))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.cbIncludeWeb = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chxIncludeChatUrl = New System.Windows.Forms.CheckBox()
        Me.chxIncludeWebcastURL = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chxHideChairpersonCode = New System.Windows.Forms.CheckBox()
        Me.btnResetLanguage = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnClearSubject = New System.Windows.Forms.Button()
        Me.txtSubjectLine = New System.Windows.Forms.TextBox()
        Me.txtMessageText = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnClearMessage = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.Name = "btnOk"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'cbIncludeWeb
        '
        resources.ApplyResources(Me.cbIncludeWeb, "cbIncludeWeb")
        Me.cbIncludeWeb.Name = "cbIncludeWeb"
        Me.cbIncludeWeb.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.chxIncludeChatUrl)
        Me.GroupBox2.Controls.Add(Me.chxIncludeWebcastURL)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.chxHideChairpersonCode)
        Me.GroupBox2.Controls.Add(Me.btnResetLanguage)
        Me.GroupBox2.Controls.Add(Me.cbIncludeWeb)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'chxIncludeChatUrl
        '
        resources.ApplyResources(Me.chxIncludeChatUrl, "chxIncludeChatUrl")
        Me.chxIncludeChatUrl.Name = "chxIncludeChatUrl"
        Me.chxIncludeChatUrl.UseVisualStyleBackColor = True
        '
        'chxIncludeWebcastURL
        '
        resources.ApplyResources(Me.chxIncludeWebcastURL, "chxIncludeWebcastURL")
        Me.chxIncludeWebcastURL.Name = "chxIncludeWebcastURL"
        Me.chxIncludeWebcastURL.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'chxHideChairpersonCode
        '
        resources.ApplyResources(Me.chxHideChairpersonCode, "chxHideChairpersonCode")
        Me.chxHideChairpersonCode.Name = "chxHideChairpersonCode"
        Me.chxHideChairpersonCode.UseVisualStyleBackColor = True
        '
        'btnResetLanguage
        '
        resources.ApplyResources(Me.btnResetLanguage, "btnResetLanguage")
        Me.btnResetLanguage.Name = "btnResetLanguage"
        Me.btnResetLanguage.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.btnClearSubject)
        Me.GroupBox1.Controls.Add(Me.txtSubjectLine)
        Me.GroupBox1.Controls.Add(Me.txtMessageText)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.btnClearMessage)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnClearSubject
        '
        resources.ApplyResources(Me.btnClearSubject, "btnClearSubject")
        Me.btnClearSubject.Name = "btnClearSubject"
        Me.btnClearSubject.UseVisualStyleBackColor = True
        '
        'txtSubjectLine
        '
        resources.ApplyResources(Me.txtSubjectLine, "txtSubjectLine")
        Me.txtSubjectLine.Name = "txtSubjectLine"
        '
        'txtMessageText
        '
        resources.ApplyResources(Me.txtMessageText, "txtMessageText")
        Me.txtMessageText.Name = "txtMessageText"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'btnClearMessage
        '
        resources.ApplyResources(Me.btnClearMessage, "btnClearMessage")
        Me.btnClearMessage.Name = "btnClearMessage"
        Me.btnClearMessage.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'frmAdvanced
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAdvanced"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents cbIncludeWeb As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnResetLanguage As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnClearSubject As System.Windows.Forms.Button
    Friend WithEvents txtSubjectLine As System.Windows.Forms.TextBox
    Friend WithEvents txtMessageText As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnClearMessage As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chxHideChairpersonCode As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chxIncludeChatUrl As System.Windows.Forms.CheckBox
    Friend WithEvents chxIncludeWebcastURL As System.Windows.Forms.CheckBox
End Class
