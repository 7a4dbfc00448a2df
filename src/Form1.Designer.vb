<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.POP3PORTtxt = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.SMTPtxt = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.SMTPPORTtxt = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtSubject = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtPisma = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.timerMin = New System.Windows.Forms.NumericUpDown
        Me.Label9 = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.RadioHTML = New System.Windows.Forms.RadioButton
        Me.RadioExcel = New System.Windows.Forms.RadioButton
        CType(Me.timerMin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "E-mail магазина (логин)"
        '
        'TextBox2
        '
        Me.TextBox2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.emailclient.My.MySettings.Default, "Email", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBox2.Location = New System.Drawing.Point(190, 12)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(250, 20)
        Me.TextBox2.TabIndex = 0
        Me.TextBox2.Text = Global.emailclient.My.MySettings.Default.Email
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Пароль"
        '
        'TextBox3
        '
        Me.TextBox3.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.emailclient.My.MySettings.Default, "Password", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBox3.Location = New System.Drawing.Point(190, 40)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(250, 20)
        Me.TextBox3.TabIndex = 1
        Me.TextBox3.UseSystemPasswordChar = True
        Me.TextBox3.Text = Global.emailclient.My.MySettings.Default.Password
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Сервер POP3"
        '
        'TextBox1
        '
        Me.TextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.emailclient.My.MySettings.Default, "POP3Server", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBox1.Location = New System.Drawing.Point(190, 68)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(250, 20)
        Me.TextBox1.TabIndex = 2
        Me.TextBox1.Text = Global.emailclient.My.MySettings.Default.POP3Server
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Порт POP3"
        '
        'POP3PORTtxt
        '
        Me.POP3PORTtxt.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.emailclient.My.MySettings.Default, "POP3Port", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.POP3PORTtxt.Location = New System.Drawing.Point(190, 96)
        Me.POP3PORTtxt.Name = "POP3PORTtxt"
        Me.POP3PORTtxt.Size = New System.Drawing.Size(250, 20)
        Me.POP3PORTtxt.TabIndex = 3
        Me.POP3PORTtxt.Text = Global.emailclient.My.MySettings.Default.POP3Port
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 127)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Сервер SMTP"
        '
        'SMTPtxt
        '
        Me.SMTPtxt.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.emailclient.My.MySettings.Default, "SMTPServer", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SMTPtxt.Location = New System.Drawing.Point(190, 124)
        Me.SMTPtxt.Name = "SMTPtxt"
        Me.SMTPtxt.Size = New System.Drawing.Size(250, 20)
        Me.SMTPtxt.TabIndex = 4
        Me.SMTPtxt.Text = Global.emailclient.My.MySettings.Default.SMTPServer
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 155)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Порт SMTP"
        '
        'SMTPPORTtxt
        '
        Me.SMTPPORTtxt.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.emailclient.My.MySettings.Default, "SMTPPort", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SMTPPORTtxt.Location = New System.Drawing.Point(190, 152)
        Me.SMTPPORTtxt.Name = "SMTPPORTtxt"
        Me.SMTPPORTtxt.Size = New System.Drawing.Size(250, 20)
        Me.SMTPPORTtxt.TabIndex = 5
        Me.SMTPPORTtxt.Text = Global.emailclient.My.MySettings.Default.SMTPPort
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 183)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Тема письма со счетом"
        '
        'txtSubject
        '
        Me.txtSubject.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.emailclient.My.MySettings.Default, "Subject", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtSubject.Location = New System.Drawing.Point(190, 180)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(250, 20)
        Me.txtSubject.TabIndex = 6
        Me.txtSubject.Text = Global.emailclient.My.MySettings.Default.Subject
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 211)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Текст письма со счетом"
        '
        'txtPisma
        '
        Me.txtPisma.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.emailclient.My.MySettings.Default, "Letter", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtPisma.Location = New System.Drawing.Point(190, 208)
        Me.txtPisma.Name = "txtPisma"
        Me.txtPisma.Size = New System.Drawing.Size(250, 70)
        Me.txtPisma.TabIndex = 7
        Me.txtPisma.Multiline = True
        Me.txtPisma.Text = Global.emailclient.My.MySettings.Default.Letter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 289)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Интервал автообработки, мин."
        '
        'timerMin
        '
        Me.timerMin.DataBindings.Add(New System.Windows.Forms.Binding("Value", Global.emailclient.My.MySettings.Default, "TimerMin", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.timerMin.Location = New System.Drawing.Point(190, 286)
        Me.timerMin.Name = "timerMin"
        Me.timerMin.Size = New System.Drawing.Size(250, 20)
        Me.timerMin.TabIndex = 8
        Me.timerMin.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.timerMin.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.timerMin.Value = Global.emailclient.My.MySettings.Default.TimerMin
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Global.emailclient.My.MySettings.Default, "SSL", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBox1.Location = New System.Drawing.Point(190, 258)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Text = "Использовать SSL"
        Me.CheckBox1.Checked = Global.emailclient.My.MySettings.Default.SSL
        '
        'RadioHTML
        '
        Me.RadioHTML.AutoSize = True
        Me.RadioHTML.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Global.emailclient.My.MySettings.Default, "RadioHTML", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.RadioHTML.Location = New System.Drawing.Point(12, 20)
        Me.RadioHTML.Name = "RadioHTML"
        Me.RadioHTML.Text = "HTML"
        Me.RadioHTML.Checked = Global.emailclient.My.MySettings.Default.RadioHTML
        Me.GroupBox1.Controls.Add(Me.RadioHTML)
        '
        'RadioExcel
        '
        Me.RadioExcel.AutoSize = True
        Me.RadioExcel.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Global.emailclient.My.MySettings.Default, "RadioExcel", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.RadioExcel.Location = New System.Drawing.Point(120, 20)
        Me.RadioExcel.Name = "RadioExcel"
        Me.RadioExcel.Text = "Excel"
        Me.RadioExcel.Checked = Global.emailclient.My.MySettings.Default.RadioExcel
        Me.GroupBox1.Controls.Add(Me.RadioExcel)
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(12, 316)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(428, 50)
        Me.GroupBox1.Text = "Формат счета"
        '
        'Form1
        '
        Me.ClientSize = New System.Drawing.Size(454, 378)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.POP3PORTtxt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.SMTPtxt)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.SMTPPORTtxt)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtSubject)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtPisma)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.timerMin)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Настройка"
        CType(Me.timerMin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents POP3PORTtxt As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SMTPtxt As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents SMTPPORTtxt As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPisma As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents timerMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioHTML As System.Windows.Forms.RadioButton
    Friend WithEvents RadioExcel As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
