<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewInfo))
        Me.instructions = New System.Windows.Forms.Label()
        Me.AboutBtn = New System.Windows.Forms.Button()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.btnAdvanced = New System.Windows.Forms.Button()
        Me.cbNoShowForm = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'instructions
        '
        resources.ApplyResources(Me.instructions, "instructions")
        Me.instructions.Name = "instructions"
        '
        'AboutBtn
        '
        resources.ApplyResources(Me.AboutBtn, "AboutBtn")
        Me.AboutBtn.Name = "AboutBtn"
        Me.AboutBtn.UseVisualStyleBackColor = True
        '
        'OkButton
        '
        resources.ApplyResources(Me.OkButton, "OkButton")
        Me.OkButton.Name = "OkButton"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'btnAdvanced
        '
        Me.btnAdvanced.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.btnAdvanced, "btnAdvanced")
        Me.btnAdvanced.Name = "btnAdvanced"
        Me.btnAdvanced.UseVisualStyleBackColor = False
        '
        'cbNoShowForm
        '
        resources.ApplyResources(Me.cbNoShowForm, "cbNoShowForm")
        Me.cbNoShowForm.Name = "cbNoShowForm"
        Me.cbNoShowForm.UseVisualStyleBackColor = True
        '
        'frmNewInfo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cbNoShowForm)
        Me.Controls.Add(Me.btnAdvanced)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.AboutBtn)
        Me.Controls.Add(Me.instructions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNewInfo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents instructions As System.Windows.Forms.Label
    Friend WithEvents AboutBtn As System.Windows.Forms.Button
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents btnAdvanced As System.Windows.Forms.Button
    Friend WithEvents cbNoShowForm As System.Windows.Forms.CheckBox
End Class
