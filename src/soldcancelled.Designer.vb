<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class soldcancelled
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
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(soldcancelled))
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.Column0 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.orderInfo = New System.Windows.Forms.DataGridView
        Me.Col1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.col3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.col4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.bwSold = New System.ComponentModel.BackgroundWorker
        Me.lblOtmeneno = New System.Windows.Forms.Label
        Me.grouppanel = New System.Windows.Forms.Panel
        Me.btnDelSold = New System.Windows.Forms.Button
        Me.btnDelCanc = New System.Windows.Forms.Button
        Me.RadioSold = New System.Windows.Forms.RadioButton
        Me.RadioCancelled = New System.Windows.Forms.RadioButton
        Me.Liniya2 = New System.Windows.Forms.Label
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.orderInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grouppanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToResizeRows = False
        Me.DataGridView2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView2.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle49.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle49.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle49.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle49.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle49.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle49.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle49.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle49
        Me.DataGridView2.ColumnHeadersHeight = 30
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column0, Me.Column1, Me.Column2, Me.Column3})
        DataGridViewCellStyle52.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle52.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle52.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle52.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle52.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle52.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle52.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2.DefaultCellStyle = DataGridViewCellStyle52
        Me.DataGridView2.Location = New System.Drawing.Point(359, 0)
        Me.DataGridView2.MultiSelect = False
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.Size = New System.Drawing.Size(443, 376)
        Me.DataGridView2.TabIndex = 25
        Me.DataGridView2.TabStop = False
        '
        'Column0
        '
        Me.Column0.FillWeight = 56.85281!
        Me.Column0.HeaderText = "ID"
        Me.Column0.Name = "Column0"
        Me.Column0.ReadOnly = True
        '
        'Column1
        '
        Me.Column1.FillWeight = 156.382!
        Me.Column1.HeaderText = "Товар"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column2
        '
        Me.Column2.FillWeight = 70.0!
        Me.Column2.HeaderText = "Количество"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        '
        'Column3
        '
        Me.Column3.FillWeight = 70.0!
        Me.Column3.HeaderText = "Цена ед."
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.ToolTipText = "Цена за единицу товара ( включая НДС и скидку )"
        '
        'orderInfo
        '
        Me.orderInfo.AllowUserToAddRows = False
        Me.orderInfo.AllowUserToResizeRows = False
        Me.orderInfo.BackgroundColor = System.Drawing.Color.White
        Me.orderInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle50.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle50.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle50.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle50.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle50.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle50.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.orderInfo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle50
        Me.orderInfo.ColumnHeadersHeight = 30
        Me.orderInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.orderInfo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col1, Me.col3, Me.col4})
        DataGridViewCellStyle51.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle51.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle51.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle51.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle51.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle51.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle51.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.orderInfo.DefaultCellStyle = DataGridViewCellStyle51
        Me.orderInfo.Location = New System.Drawing.Point(0, 0)
        Me.orderInfo.MultiSelect = False
        Me.orderInfo.Name = "orderInfo"
        Me.orderInfo.RowHeadersVisible = False
        Me.orderInfo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.orderInfo.Size = New System.Drawing.Size(360, 475)
        Me.orderInfo.TabIndex = 5
        '
        'Col1
        '
        Me.Col1.FillWeight = 45.0!
        Me.Col1.HeaderText = "Номер"
        Me.Col1.Name = "Col1"
        Me.Col1.ReadOnly = True
        Me.Col1.Width = 45
        '
        'col3
        '
        Me.col3.FillWeight = 85.0!
        Me.col3.HeaderText = "Дата"
        Me.col3.Name = "col3"
        Me.col3.ReadOnly = True
        Me.col3.Width = 85
        '
        'col4
        '
        Me.col4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.col4.FillWeight = 1.0!
        Me.col4.HeaderText = "Клиент"
        Me.col4.Name = "col4"
        Me.col4.ReadOnly = True
        '
        'bwSold
        '
        Me.bwSold.WorkerReportsProgress = True
        Me.bwSold.WorkerSupportsCancellation = True
        '
        'lblOtmeneno
        '
        Me.lblOtmeneno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOtmeneno.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblOtmeneno.Location = New System.Drawing.Point(155, 206)
        Me.lblOtmeneno.Name = "lblOtmeneno"
        Me.lblOtmeneno.Size = New System.Drawing.Size(502, 50)
        Me.lblOtmeneno.TabIndex = 21
        Me.lblOtmeneno.Text = "Отображение заказов было прервано"
        Me.lblOtmeneno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblOtmeneno.Visible = False
        '
        'grouppanel
        '
        Me.grouppanel.Controls.Add(Me.btnDelSold)
        Me.grouppanel.Controls.Add(Me.btnDelCanc)
        Me.grouppanel.Controls.Add(Me.RadioSold)
        Me.grouppanel.Controls.Add(Me.RadioCancelled)
        Me.grouppanel.Location = New System.Drawing.Point(416, 385)
        Me.grouppanel.Name = "grouppanel"
        Me.grouppanel.Size = New System.Drawing.Size(348, 93)
        Me.grouppanel.TabIndex = 22
        '
        'btnDelSold
        '
        Me.btnDelSold.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnDelSold.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelSold.Location = New System.Drawing.Point(195, 57)
        Me.btnDelSold.Name = "btnDelSold"
        Me.btnDelSold.Size = New System.Drawing.Size(119, 23)
        Me.btnDelSold.TabIndex = 4
        Me.btnDelSold.Text = "Удалить все"
        Me.btnDelSold.UseVisualStyleBackColor = True
        '
        'btnDelCanc
        '
        Me.btnDelCanc.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnDelCanc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelCanc.Location = New System.Drawing.Point(26, 57)
        Me.btnDelCanc.Name = "btnDelCanc"
        Me.btnDelCanc.Size = New System.Drawing.Size(110, 23)
        Me.btnDelCanc.TabIndex = 3
        Me.btnDelCanc.Text = "Удалить все"
        Me.btnDelCanc.UseVisualStyleBackColor = True
        '
        'RadioSold
        '
        Me.RadioSold.AutoSize = True
        Me.RadioSold.Checked = True
        Me.RadioSold.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RadioSold.Location = New System.Drawing.Point(195, 16)
        Me.RadioSold.Name = "RadioSold"
        Me.RadioSold.Size = New System.Drawing.Size(118, 22)
        Me.RadioSold.TabIndex = 2
        Me.RadioSold.TabStop = True
        Me.RadioSold.Text = "отгруженные"
        Me.RadioSold.UseVisualStyleBackColor = True
        '
        'RadioCancelled
        '
        Me.RadioCancelled.AutoSize = True
        Me.RadioCancelled.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RadioCancelled.Location = New System.Drawing.Point(26, 16)
        Me.RadioCancelled.Name = "RadioCancelled"
        Me.RadioCancelled.Size = New System.Drawing.Size(110, 22)
        Me.RadioCancelled.TabIndex = 1
        Me.RadioCancelled.TabStop = True
        Me.RadioCancelled.Text = "отмененные"
        Me.RadioCancelled.UseVisualStyleBackColor = True
        '
        'Liniya2
        '
        Me.Liniya2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Liniya2.Location = New System.Drawing.Point(359, 0)
        Me.Liniya2.Name = "Liniya2"
        Me.Liniya2.Size = New System.Drawing.Size(1, 477)
        Me.Liniya2.TabIndex = 26
        '
        'soldcancelled
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(802, 477)
        Me.Controls.Add(Me.lblOtmeneno)
        Me.Controls.Add(Me.Liniya2)
        Me.Controls.Add(Me.grouppanel)
        Me.Controls.Add(Me.orderInfo)
        Me.Controls.Add(Me.DataGridView2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "soldcancelled"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Отгруженные заказы"
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.orderInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grouppanel.ResumeLayout(False)
        Me.grouppanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents orderInfo As System.Windows.Forms.DataGridView
    Friend WithEvents bwSold As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblOtmeneno As System.Windows.Forms.Label
    Friend WithEvents grouppanel As System.Windows.Forms.Panel
    Friend WithEvents RadioSold As System.Windows.Forms.RadioButton
    Friend WithEvents RadioCancelled As System.Windows.Forms.RadioButton
    Friend WithEvents btnDelSold As System.Windows.Forms.Button
    Friend WithEvents btnDelCanc As System.Windows.Forms.Button
    Friend WithEvents Liniya2 As System.Windows.Forms.Label
    Friend WithEvents Column0 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col4 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
