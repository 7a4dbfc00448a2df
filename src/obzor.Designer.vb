<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class obzor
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
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(obzor))
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.Column0 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.checkemails = New System.Windows.Forms.Button
        Me.orderSold = New System.Windows.Forms.Button
        Me.settingsBtn = New System.Windows.Forms.Button
        Me.orderCancelled = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.zakazSum = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.orderPaid = New System.Windows.Forms.Button
        Me.soldcancellbtn = New System.Windows.Forms.Button
        Me.orderInfo = New System.Windows.Forms.DataGridView
        Me.Col1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.col2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.col3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.col4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnSklad = New System.Windows.Forms.Button
        Me.btnClients = New System.Windows.Forms.Button
        Me.btnRecievePost = New System.Windows.Forms.Button
        Me.autoPost = New System.Windows.Forms.CheckBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.TimerExit = New System.Windows.Forms.Timer(Me.components)
        Me.liniya = New System.Windows.Forms.Label
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.orderInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToResizeRows = False
        Me.DataGridView2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView2.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridView2.ColumnHeadersHeight = 37
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column0, Me.Column1, Me.Column2, Me.Column3})
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridView2.Location = New System.Drawing.Point(388, 0)
        Me.DataGridView2.MultiSelect = False
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.Size = New System.Drawing.Size(325, 388)
        Me.DataGridView2.TabIndex = 22
        Me.DataGridView2.TabStop = False
        '
        'Column0
        '
        Me.Column0.FillWeight = 42.50966!
        Me.Column0.HeaderText = "ID"
        Me.Column0.Name = "Column0"
        Me.Column0.ReadOnly = True
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column1.FillWeight = 175.147!
        Me.Column1.HeaderText = "Товар"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column2
        '
        Me.Column2.FillWeight = 54.67516!
        Me.Column2.HeaderText = "Кол-во"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.ToolTipText = "Количество"
        '
        'Column3
        '
        Me.Column3.FillWeight = 80.66822!
        Me.Column3.HeaderText = "Цена с НДС"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.ToolTipText = "Цена за единицу товара ( включая НДС и скидку )"
        '
        'checkemails
        '
        Me.checkemails.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.checkemails.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.checkemails.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.checkemails.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.checkemails.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.checkemails.Location = New System.Drawing.Point(725, 439)
        Me.checkemails.Name = "checkemails"
        Me.checkemails.Size = New System.Drawing.Size(145, 29)
        Me.checkemails.TabIndex = 9
        Me.checkemails.Text = "Обработать почту"
        Me.checkemails.UseVisualStyleBackColor = False
        '
        'orderSold
        '
        Me.orderSold.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.orderSold.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.orderSold.FlatAppearance.BorderColor = System.Drawing.Color.Lime
        Me.orderSold.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.orderSold.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.orderSold.Location = New System.Drawing.Point(415, 440)
        Me.orderSold.Name = "orderSold"
        Me.orderSold.Size = New System.Drawing.Size(126, 28)
        Me.orderSold.TabIndex = 12
        Me.orderSold.Text = "Заказ отгружен"
        Me.orderSold.UseVisualStyleBackColor = False
        '
        'settingsBtn
        '
        Me.settingsBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.settingsBtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.settingsBtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.settingsBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.settingsBtn.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.settingsBtn.Location = New System.Drawing.Point(725, 12)
        Me.settingsBtn.Name = "settingsBtn"
        Me.settingsBtn.Size = New System.Drawing.Size(145, 27)
        Me.settingsBtn.TabIndex = 2
        Me.settingsBtn.Text = "Настройка"
        Me.settingsBtn.UseVisualStyleBackColor = False
        '
        'orderCancelled
        '
        Me.orderCancelled.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.orderCancelled.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.orderCancelled.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.orderCancelled.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.orderCancelled.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.orderCancelled.Location = New System.Drawing.Point(569, 400)
        Me.orderCancelled.Name = "orderCancelled"
        Me.orderCancelled.Size = New System.Drawing.Size(126, 28)
        Me.orderCancelled.TabIndex = 10
        Me.orderCancelled.Text = "Заказ отменен"
        Me.orderCancelled.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(739, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(119, 19)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Заказ на сумму"
        '
        'zakazSum
        '
        Me.zakazSum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.zakazSum.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.zakazSum.ForeColor = System.Drawing.Color.White
        Me.zakazSum.Location = New System.Drawing.Point(717, 71)
        Me.zakazSum.Name = "zakazSum"
        Me.zakazSum.Size = New System.Drawing.Size(162, 31)
        Me.zakazSum.TabIndex = 9
        Me.zakazSum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.Thistle
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button1.Location = New System.Drawing.Point(725, 305)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(145, 40)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "Ожидающие заказы"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'orderPaid
        '
        Me.orderPaid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.orderPaid.BackColor = System.Drawing.Color.Lime
        Me.orderPaid.FlatAppearance.BorderColor = System.Drawing.Color.Lime
        Me.orderPaid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.orderPaid.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.orderPaid.Location = New System.Drawing.Point(415, 400)
        Me.orderPaid.Name = "orderPaid"
        Me.orderPaid.Size = New System.Drawing.Size(126, 28)
        Me.orderPaid.TabIndex = 11
        Me.orderPaid.Text = "Заказ оплачен"
        Me.orderPaid.UseVisualStyleBackColor = False
        '
        'soldcancellbtn
        '
        Me.soldcancellbtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.soldcancellbtn.BackColor = System.Drawing.Color.Thistle
        Me.soldcancellbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.soldcancellbtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.soldcancellbtn.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.soldcancellbtn.Location = New System.Drawing.Point(725, 252)
        Me.soldcancellbtn.Name = "soldcancellbtn"
        Me.soldcancellbtn.Size = New System.Drawing.Size(145, 40)
        Me.soldcancellbtn.TabIndex = 6
        Me.soldcancellbtn.Text = "Отмененные и Отгруженные"
        Me.soldcancellbtn.UseVisualStyleBackColor = False
        '
        'orderInfo
        '
        Me.orderInfo.AllowUserToAddRows = False
        Me.orderInfo.AllowUserToResizeRows = False
        Me.orderInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.orderInfo.BackgroundColor = System.Drawing.Color.White
        Me.orderInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.orderInfo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.orderInfo.ColumnHeadersHeight = 37
        Me.orderInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.orderInfo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col1, Me.col2, Me.col3, Me.col4})
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(125, Byte), Integer))
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.orderInfo.DefaultCellStyle = DataGridViewCellStyle14
        Me.orderInfo.Location = New System.Drawing.Point(0, 0)
        Me.orderInfo.MultiSelect = False
        Me.orderInfo.Name = "orderInfo"
        Me.orderInfo.RowHeadersVisible = False
        Me.orderInfo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.orderInfo.Size = New System.Drawing.Size(389, 477)
        Me.orderInfo.TabIndex = 1
        '
        'Col1
        '
        Me.Col1.FillWeight = 69.15205!
        Me.Col1.HeaderText = "Номер"
        Me.Col1.Name = "Col1"
        Me.Col1.ReadOnly = True
        Me.Col1.ToolTipText = "номер заказа"
        Me.Col1.Width = 50
        '
        'col2
        '
        Me.col2.FillWeight = 65.0!
        Me.col2.HeaderText = "Оплата"
        Me.col2.Name = "col2"
        Me.col2.ReadOnly = True
        Me.col2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.col2.ToolTipText = "Оплачен заказ или нет"
        Me.col2.Width = 65
        '
        'col3
        '
        Me.col3.FillWeight = 84.0!
        Me.col3.HeaderText = "Дата"
        Me.col3.Name = "col3"
        Me.col3.ReadOnly = True
        Me.col3.Width = 84
        '
        'col4
        '
        Me.col4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.col4.FillWeight = 90.58154!
        Me.col4.HeaderText = "Клиент"
        Me.col4.Name = "col4"
        Me.col4.ReadOnly = True
        '
        'btnSklad
        '
        Me.btnSklad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSklad.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnSklad.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnSklad.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSklad.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(145, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.btnSklad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSklad.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnSklad.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnSklad.Location = New System.Drawing.Point(725, 157)
        Me.btnSklad.Name = "btnSklad"
        Me.btnSklad.Size = New System.Drawing.Size(145, 25)
        Me.btnSklad.TabIndex = 4
        Me.btnSklad.Text = "Склад"
        Me.btnSklad.UseVisualStyleBackColor = False
        '
        'btnClients
        '
        Me.btnClients.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClients.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(118, Byte), Integer), CType(CType(58, Byte), Integer))
        Me.btnClients.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnClients.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnClients.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(88, Byte), Integer))
        Me.btnClients.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClients.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnClients.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnClients.Location = New System.Drawing.Point(725, 120)
        Me.btnClients.Name = "btnClients"
        Me.btnClients.Size = New System.Drawing.Size(145, 25)
        Me.btnClients.TabIndex = 3
        Me.btnClients.Text = "Клиенты"
        Me.btnClients.UseVisualStyleBackColor = False
        '
        'btnRecievePost
        '
        Me.btnRecievePost.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRecievePost.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnRecievePost.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnRecievePost.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRecievePost.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnRecievePost.Location = New System.Drawing.Point(725, 399)
        Me.btnRecievePost.Name = "btnRecievePost"
        Me.btnRecievePost.Size = New System.Drawing.Size(145, 29)
        Me.btnRecievePost.TabIndex = 8
        Me.btnRecievePost.Text = "Получить почту"
        Me.btnRecievePost.UseVisualStyleBackColor = False
        '
        'autoPost
        '
        Me.autoPost.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.autoPost.AutoSize = True
        Me.autoPost.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.autoPost.ForeColor = System.Drawing.Color.White
        Me.autoPost.Location = New System.Drawing.Point(721, 206)
        Me.autoPost.Name = "autoPost"
        Me.autoPost.Size = New System.Drawing.Size(155, 19)
        Me.autoPost.TabIndex = 5
        Me.autoPost.Text = "Автообработка почты"
        Me.autoPost.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "Автоматизация Выставления Счетов"
        '
        'TimerExit
        '
        Me.TimerExit.Interval = 1000
        '
        'liniya
        '
        Me.liniya.BackColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.liniya.Location = New System.Drawing.Point(388, 0)
        Me.liniya.Name = "liniya"
        Me.liniya.Size = New System.Drawing.Size(1, 505)
        Me.liniya.TabIndex = 23
        '
        'obzor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(882, 477)
        Me.Controls.Add(Me.liniya)
        Me.Controls.Add(Me.autoPost)
        Me.Controls.Add(Me.btnRecievePost)
        Me.Controls.Add(Me.btnClients)
        Me.Controls.Add(Me.btnSklad)
        Me.Controls.Add(Me.soldcancellbtn)
        Me.Controls.Add(Me.orderPaid)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.zakazSum)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.orderCancelled)
        Me.Controls.Add(Me.settingsBtn)
        Me.Controls.Add(Me.orderSold)
        Me.Controls.Add(Me.checkemails)
        Me.Controls.Add(Me.orderInfo)
        Me.Controls.Add(Me.DataGridView2)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "obzor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Автоматизация Выставления Счетов"
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.orderInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents checkemails As System.Windows.Forms.Button
    Friend WithEvents orderSold As System.Windows.Forms.Button
    Friend WithEvents settingsBtn As System.Windows.Forms.Button
    Friend WithEvents orderCancelled As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents zakazSum As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents orderPaid As System.Windows.Forms.Button
    Friend WithEvents soldcancellbtn As System.Windows.Forms.Button
    Friend WithEvents orderInfo As System.Windows.Forms.DataGridView
    Friend WithEvents btnSklad As System.Windows.Forms.Button
    Friend WithEvents btnClients As System.Windows.Forms.Button
    Friend WithEvents btnRecievePost As System.Windows.Forms.Button
    Friend WithEvents autoPost As System.Windows.Forms.CheckBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents TimerExit As System.Windows.Forms.Timer
    Friend WithEvents Col1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents liniya As System.Windows.Forms.Label
    Friend WithEvents Column0 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
