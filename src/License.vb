''' <summary>
''' The agreement that obzor_Load shows until it is accepted.
''' </summary>
Public Class License

    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        ' Accepting once is enough: the next start goes straight to the main window.
        My.Settings.LicenseReaded = True
    End Sub

End Class
