''' <summary>
''' The waiting dialog of Form3: it runs bw3 while it is shown and can't be closed before bw3 is
''' done. Form3 sets Label1 before and after the run.
''' </summary>
Public Class frmMsg

    Private Sub frmMsg_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Form3.bw3.RunWorkerAsync()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Form3.bw3.IsBusy Then
            ' Form3's bw3_ProgressChanged takes the report as the start of the cancellation.
            Form3.bw3.CancelAsync()
            Form3.bw3.ReportProgress(0)
        Else
            Me.Close()
        End If
    End Sub

    Private Sub frmMsg_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Form3.bw3.IsBusy Then e.Cancel = True
    End Sub

End Class
