Namespace Bank
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBankLogin
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.USERTEXT = New System.Windows.Forms.TextBox()
        Me.PASSTEXT = New System.Windows.Forms.TextBox()
        Me.LOGINBUTTON = New System.Windows.Forms.Button()
        Me.BANK1BUTTON = New System.Windows.Forms.Button()
        Me.BANK2BUTTON = New System.Windows.Forms.Button()
        Me.BANK3BUTTON = New System.Windows.Forms.Button()
        Me.BANK4BUTTON = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(120, 26)
        Me.Label1.Text = "اسم المستخدم"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 50)
        Me.Label2.Size = New System.Drawing.Size(120, 26)
        Me.Label2.Text = "كلمة المرور"
        '
        'USERTEXT
        '
        Me.USERTEXT.Location = New System.Drawing.Point(140, 12)
        Me.USERTEXT.Name = "USERTEXT"
        Me.USERTEXT.Size = New System.Drawing.Size(220, 26)
        Me.USERTEXT.TabIndex = 0
        '
        'PASSTEXT
        '
        Me.PASSTEXT.Location = New System.Drawing.Point(140, 47)
        Me.PASSTEXT.Name = "PASSTEXT"
        Me.PASSTEXT.PasswordChar = "*"c
        Me.PASSTEXT.Size = New System.Drawing.Size(220, 26)
        Me.PASSTEXT.TabIndex = 1
        '
        'LOGINBUTTON
        '
        Me.LOGINBUTTON.Location = New System.Drawing.Point(140, 82)
        Me.LOGINBUTTON.Name = "LOGINBUTTON"
        Me.LOGINBUTTON.Size = New System.Drawing.Size(220, 32)
        Me.LOGINBUTTON.TabIndex = 2
        Me.LOGINBUTTON.Text = "دخول"
        '
        'BANK1BUTTON
        '
        Me.BANK1BUTTON.Enabled = False
        Me.BANK1BUTTON.Location = New System.Drawing.Point(12, 130)
        Me.BANK1BUTTON.Name = "BANK1BUTTON"
        Me.BANK1BUTTON.Size = New System.Drawing.Size(348, 32)
        Me.BANK1BUTTON.TabIndex = 3
        Me.BANK1BUTTON.Text = "العملاء"
        '
        'BANK2BUTTON
        '
        Me.BANK2BUTTON.Enabled = False
        Me.BANK2BUTTON.Location = New System.Drawing.Point(12, 168)
        Me.BANK2BUTTON.Name = "BANK2BUTTON"
        Me.BANK2BUTTON.Size = New System.Drawing.Size(348, 32)
        Me.BANK2BUTTON.TabIndex = 4
        Me.BANK2BUTTON.Text = "حسابات التوفير و الجارية"
        '
        'BANK3BUTTON
        '
        Me.BANK3BUTTON.Enabled = False
        Me.BANK3BUTTON.Location = New System.Drawing.Point(12, 206)
        Me.BANK3BUTTON.Name = "BANK3BUTTON"
        Me.BANK3BUTTON.Size = New System.Drawing.Size(348, 32)
        Me.BANK3BUTTON.TabIndex = 5
        Me.BANK3BUTTON.Text = "فتح حساب"
        '
        'BANK4BUTTON
        '
        Me.BANK4BUTTON.Enabled = False
        Me.BANK4BUTTON.Location = New System.Drawing.Point(12, 244)
        Me.BANK4BUTTON.Name = "BANK4BUTTON"
        Me.BANK4BUTTON.Size = New System.Drawing.Size(348, 32)
        Me.BANK4BUTTON.TabIndex = 6
        Me.BANK4BUTTON.Text = "الحوالات"
        '
        'frmBankLogin
        '
        Me.AcceptButton = Me.LOGINBUTTON
        Me.ClientSize = New System.Drawing.Size(372, 290)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.USERTEXT)
        Me.Controls.Add(Me.PASSTEXT)
        Me.Controls.Add(Me.LOGINBUTTON)
        Me.Controls.Add(Me.BANK1BUTTON)
        Me.Controls.Add(Me.BANK2BUTTON)
        Me.Controls.Add(Me.BANK3BUTTON)
        Me.Controls.Add(Me.BANK4BUTTON)
        Me.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmBankLogin"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "تسجيل الدخول"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents USERTEXT As System.Windows.Forms.TextBox
    Friend WithEvents PASSTEXT As System.Windows.Forms.TextBox
    Friend WithEvents LOGINBUTTON As System.Windows.Forms.Button
    Friend WithEvents BANK1BUTTON As System.Windows.Forms.Button
    Friend WithEvents BANK2BUTTON As System.Windows.Forms.Button
    Friend WithEvents BANK3BUTTON As System.Windows.Forms.Button
    Friend WithEvents BANK4BUTTON As System.Windows.Forms.Button
End Class
End Namespace
