<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfo
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.count1 = New System.Windows.Forms.Label
        Me.count2 = New System.Windows.Forms.Label
        Me.statusmsg = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.bw1 = New System.ComponentModel.BackgroundWorker
        Me.bw2 = New System.ComponentModel.BackgroundWorker
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(220, 20)
        '
        'count1
        '
        Me.count1.Location = New System.Drawing.Point(240, 12)
        Me.count1.Name = "count1"
        Me.count1.Size = New System.Drawing.Size(80, 20)
        Me.count1.Text = "0"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(220, 20)
        '
        'count2
        '
        Me.count2.Location = New System.Drawing.Point(240, 40)
        Me.count2.Name = "count2"
        Me.count2.Size = New System.Drawing.Size(80, 20)
        Me.count2.Text = "0"
        '
        'statusmsg
        '
        Me.statusmsg.Location = New System.Drawing.Point(12, 68)
        Me.statusmsg.Name = "statusmsg"
        Me.statusmsg.Size = New System.Drawing.Size(340, 40)
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(132, 116)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 28)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Стоп"
        '
        'bw1
        '
        Me.bw1.WorkerReportsProgress = True
        Me.bw1.WorkerSupportsCancellation = True
        '
        'bw2
        '
        Me.bw2.WorkerReportsProgress = True
        Me.bw2.WorkerSupportsCancellation = True
        '
        'frmInfo
        '
        Me.ClientSize = New System.Drawing.Size(364, 156)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.count1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.count2)
        Me.Controls.Add(Me.statusmsg)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents count1 As System.Windows.Forms.Label
    Friend WithEvents count2 As System.Windows.Forms.Label
    Friend WithEvents statusmsg As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents bw1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents bw2 As System.ComponentModel.BackgroundWorker
End Class
