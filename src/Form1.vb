''' <summary>
''' The settings dialog. Each value is bound to My.Settings, which keeps it between starts.
''' </summary>
Public Class Form1

    Public Sub New()
        InitializeComponent()
        ' Starts the bindings at once, so that what other forms set here before the dialog is
        ' first shown reaches My.Settings.
        Me.BindingContext = New BindingContext()
    End Sub

End Class
