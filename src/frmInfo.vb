Public Class frmInfo
    Public autobilling As Boolean

    Public Sub avto()
    End Sub
End Class
