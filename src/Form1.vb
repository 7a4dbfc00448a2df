''' <summary>
''' The settings dialog. Each value is bound to My.Settings, which keeps it between starts.
''' </summary>
Public Class Form1

End Class
