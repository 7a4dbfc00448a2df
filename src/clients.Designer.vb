<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class clients
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle414 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle415 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(clients))
        Me.dgvClients = New System.Windows.Forms.DataGridView
        Me.clientID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clientName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clientEmail = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.discount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clientAdress = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clientBank = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnChanges = New System.Windows.Forms.Button
        Me.btnDelRow = New System.Windows.Forms.Button
        Me.txtID = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.txtSkidka = New System.Windows.Forms.TextBox
        Me.btnAddRow = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblUpdated = New System.Windows.Forms.Label
        Me.tmr1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtAdress = New System.Windows.Forms.TextBox
        Me.txtBank = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        CType(Me.dgvClients, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvClients
        '
        Me.dgvClients.AllowUserToAddRows = False
        Me.dgvClients.AllowUserToResizeRows = False
        Me.dgvClients.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgvClients.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle414.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle414.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle414.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle414.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle414.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle414.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle414.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvClients.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle414
        Me.dgvClients.ColumnHeadersHeight = 34
        Me.dgvClients.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvClients.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clientID, Me.clientName, Me.clientEmail, Me.discount, Me.clientAdress, Me.clientBank})
        DataGridViewCellStyle415.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle415.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle415.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle415.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle415.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle415.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle415.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvClients.DefaultCellStyle = DataGridViewCellStyle415
        Me.dgvClients.Location = New System.Drawing.Point(0, 0)
        Me.dgvClients.Name = "dgvClients"
        Me.dgvClients.RowHeadersVisible = False
        Me.dgvClients.Size = New System.Drawing.Size(684, 588)
        Me.dgvClients.TabIndex = 0
        '
        'clientID
        '
        Me.clientID.HeaderText = "ID клиента"
        Me.clientID.MaxInputLength = 10
        Me.clientID.Name = "clientID"
        Me.clientID.ReadOnly = True
        Me.clientID.Width = 55
        '
        'clientName
        '
        Me.clientName.HeaderText = "Наименование и ИНН"
        Me.clientName.MaxInputLength = 50
        Me.clientName.Name = "clientName"
        Me.clientName.Width = 188
        '
        'clientEmail
        '
        Me.clientEmail.HeaderText = "e-mail"
        Me.clientEmail.MaxInputLength = 50
        Me.clientEmail.Name = "clientEmail"
        Me.clientEmail.Width = 125
        '
        'discount
        '
        Me.discount.HeaderText = "Скидка"
        Me.discount.MaxInputLength = 2
        Me.discount.Name = "discount"
        Me.discount.Width = 50
        '
        'clientAdress
        '
        Me.clientAdress.HeaderText = "Адрес клиента"
        Me.clientAdress.Name = "clientAdress"
        Me.clientAdress.Width = 130
        '
        'clientBank
        '
        Me.clientBank.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.clientBank.FillWeight = 135.0!
        Me.clientBank.HeaderText = "Реквизиты банка"
        Me.clientBank.Name = "clientBank"
        '
        'btnChanges
        '
        Me.btnChanges.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnChanges.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnChanges.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Green
        Me.btnChanges.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(25, Byte), Integer))
        Me.btnChanges.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChanges.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnChanges.Location = New System.Drawing.Point(694, 517)
        Me.btnChanges.Name = "btnChanges"
        Me.btnChanges.Size = New System.Drawing.Size(176, 26)
        Me.btnChanges.TabIndex = 9
        Me.btnChanges.Text = "Сохранить изменения"
        Me.btnChanges.UseVisualStyleBackColor = False
        '
        'btnDelRow
        '
        Me.btnDelRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnDelRow.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnDelRow.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Red
        Me.btnDelRow.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.btnDelRow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelRow.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnDelRow.Location = New System.Drawing.Point(694, 12)
        Me.btnDelRow.Name = "btnDelRow"
        Me.btnDelRow.Size = New System.Drawing.Size(176, 26)
        Me.btnDelRow.TabIndex = 1
        Me.btnDelRow.Text = "Удалить клиента"
        Me.btnDelRow.UseVisualStyleBackColor = False
        '
        'txtID
        '
        Me.txtID.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtID.Location = New System.Drawing.Point(741, 97)
        Me.txtID.MaxLength = 8
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(90, 26)
        Me.txtID.TabIndex = 2
        '
        'txtName
        '
        Me.txtName.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtName.Location = New System.Drawing.Point(694, 157)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(176, 26)
        Me.txtName.TabIndex = 3
        '
        'txtEmail
        '
        Me.txtEmail.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(694, 217)
        Me.txtEmail.MaxLength = 50
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(176, 26)
        Me.txtEmail.TabIndex = 4
        '
        'txtSkidka
        '
        Me.txtSkidka.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtSkidka.Location = New System.Drawing.Point(741, 277)
        Me.txtSkidka.MaxLength = 2
        Me.txtSkidka.Name = "txtSkidka"
        Me.txtSkidka.Size = New System.Drawing.Size(90, 26)
        Me.txtSkidka.TabIndex = 5
        '
        'btnAddRow
        '
        Me.btnAddRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddRow.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnAddRow.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Green
        Me.btnAddRow.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddRow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddRow.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnAddRow.Location = New System.Drawing.Point(694, 442)
        Me.btnAddRow.Name = "btnAddRow"
        Me.btnAddRow.Size = New System.Drawing.Size(176, 26)
        Me.btnAddRow.TabIndex = 8
        Me.btnAddRow.Text = "Добавить клиента"
        Me.btnAddRow.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(741, 75)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 19)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "ID клиента"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(701, 135)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(165, 19)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "наименование и ИНН"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(758, 196)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 19)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "e-mail"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(758, 258)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 19)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "скидка"
        '
        'lblUpdated
        '
        Me.lblUpdated.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblUpdated.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblUpdated.Location = New System.Drawing.Point(694, 555)
        Me.lblUpdated.Name = "lblUpdated"
        Me.lblUpdated.Size = New System.Drawing.Size(176, 23)
        Me.lblUpdated.TabIndex = 13
        Me.lblUpdated.Text = "Обновлено "
        Me.lblUpdated.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmr1
        '
        Me.tmr1.Interval = 2500
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.Location = New System.Drawing.Point(725, 315)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(114, 19)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "адрес клиента"
        '
        'txtAdress
        '
        Me.txtAdress.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtAdress.Location = New System.Drawing.Point(694, 337)
        Me.txtAdress.MaxLength = 140
        Me.txtAdress.Name = "txtAdress"
        Me.txtAdress.Size = New System.Drawing.Size(176, 26)
        Me.txtAdress.TabIndex = 6
        '
        'txtBank
        '
        Me.txtBank.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtBank.Location = New System.Drawing.Point(694, 397)
        Me.txtBank.MaxLength = 140
        Me.txtBank.Name = "txtBank"
        Me.txtBank.Size = New System.Drawing.Size(176, 26)
        Me.txtBank.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.Location = New System.Drawing.Point(715, 375)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(133, 19)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "реквизиты банка"
        '
        'clients
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(118, Byte), Integer), CType(CType(58, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(882, 587)
        Me.Controls.Add(Me.txtBank)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtAdress)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblUpdated)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnAddRow)
        Me.Controls.Add(Me.txtSkidka)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.btnDelRow)
        Me.Controls.Add(Me.btnChanges)
        Me.Controls.Add(Me.dgvClients)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "clients"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Клиенты"
        CType(Me.dgvClients, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvClients As System.Windows.Forms.DataGridView
    Friend WithEvents btnChanges As System.Windows.Forms.Button
    Friend WithEvents btnDelRow As System.Windows.Forms.Button
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtSkidka As System.Windows.Forms.TextBox
    Friend WithEvents btnAddRow As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblUpdated As System.Windows.Forms.Label
    Friend WithEvents tmr1 As System.Windows.Forms.Timer
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtAdress As System.Windows.Forms.TextBox
    Friend WithEvents txtBank As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents clientID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clientName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clientEmail As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents discount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clientAdress As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clientBank As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
