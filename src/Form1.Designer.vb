<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits Global.System.Windows.Forms.Form

    Friend WithEvents txtName As Global.System.Windows.Forms.TextBox
    Friend WithEvents txtSN As Global.System.Windows.Forms.TextBox
    Friend WithEvents btnRegister As Global.System.Windows.Forms.Button
    Friend WithEvents lblStatus As Global.System.Windows.Forms.Label

    <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
    Private Sub InitializeComponent()
        Me.txtName = New Global.System.Windows.Forms.TextBox()
        Me.txtSN = New Global.System.Windows.Forms.TextBox()
        Me.btnRegister = New Global.System.Windows.Forms.Button()
        Me.lblStatus = New Global.System.Windows.Forms.Label()
        Me.SuspendLayout()
        Me.txtName.Location = New Global.System.Drawing.Point(12, 12)
        Me.txtName.Size = New Global.System.Drawing.Size(260, 20)
        Me.txtName.TabIndex = 0
        Me.txtSN.Location = New Global.System.Drawing.Point(12, 40)
        Me.txtSN.Size = New Global.System.Drawing.Size(260, 20)
        Me.txtSN.TabIndex = 1
        Me.btnRegister.Location = New Global.System.Drawing.Point(12, 68)
        Me.btnRegister.Size = New Global.System.Drawing.Size(80, 24)
        Me.btnRegister.TabIndex = 2
        Me.btnRegister.Text = "Register"
        Me.lblStatus.Location = New Global.System.Drawing.Point(12, 100)
        Me.lblStatus.Size = New Global.System.Drawing.Size(260, 20)
        Me.lblStatus.TabIndex = 3
        Me.ClientSize = New Global.System.Drawing.Size(284, 130)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtSN)
        Me.Controls.Add(Me.btnRegister)
        Me.Controls.Add(Me.lblStatus)
        Me.Text = "MyKadLite"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
