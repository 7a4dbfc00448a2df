<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class License
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtLicense = New System.Windows.Forms.TextBox
        Me.btnAccept = New System.Windows.Forms.Button
        Me.btnDecline = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtLicense
        '
        Me.txtLicense.Location = New System.Drawing.Point(12, 12)
        Me.txtLicense.Multiline = True
        Me.txtLicense.Name = "txtLicense"
        Me.txtLicense.ReadOnly = True
        Me.txtLicense.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLicense.Size = New System.Drawing.Size(460, 250)
        Me.txtLicense.TabStop = False
        Me.txtLicense.Text = "Лицензионное соглашение" & vbCrLf & vbCrLf & _
            "1. Программа предоставляется для автоматизации выставления счетов по заказам, полученным по электронной почте." & vbCrLf & _
            "2. Пользователь вправе устанавливать и использовать программу в своей деятельности." & vbCrLf & _
            "3. Программа предоставляется ""как есть"". Правообладатель не несет ответственности за убытки, связанные с ее использованием, в том числе за потерю данных и неотправленные письма." & vbCrLf & _
            "4. Пользователь сам отвечает за сохранность базы данных и настроек почтовых серверов." & vbCrLf & vbCrLf & _
            "Нажимая ""Принимаю"", вы соглашаетесь с условиями соглашения. Если вы не согласны, нажмите ""Не принимаю"": программа будет закрыта."
        '
        'btnAccept
        '
        Me.btnAccept.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnAccept.Location = New System.Drawing.Point(232, 272)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.Size = New System.Drawing.Size(115, 30)
        Me.btnAccept.TabIndex = 1
        Me.btnAccept.Text = "Принимаю"
        '
        'btnDecline
        '
        Me.btnDecline.DialogResult = System.Windows.Forms.DialogResult.No
        Me.btnDecline.Location = New System.Drawing.Point(357, 272)
        Me.btnDecline.Name = "btnDecline"
        Me.btnDecline.Size = New System.Drawing.Size(115, 30)
        Me.btnDecline.TabIndex = 2
        Me.btnDecline.Text = "Не принимаю"
        '
        'License
        '
        Me.ClientSize = New System.Drawing.Size(484, 314)
        Me.Controls.Add(Me.txtLicense)
        Me.Controls.Add(Me.btnAccept)
        Me.Controls.Add(Me.btnDecline)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "License"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Лицензионное соглашение"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtLicense As System.Windows.Forms.TextBox
    Friend WithEvents btnAccept As System.Windows.Forms.Button
    Friend WithEvents btnDecline As System.Windows.Forms.Button
End Class
