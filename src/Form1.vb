''' <summary>
''' The settings dialog. Each value is bound to My.Settings, which keeps it between starts.
''' </summary>
Public Class Form1

    Public Sub New()
        InitializeComponent()
        ' Under Mono a binding works only once its control has a binding context and a handle: both
        ' made here, so that what other forms set before the dialog is first shown reaches
        ' My.Settings and stays.
        Me.BindingContext = New BindingContext()
        CreateHandles(Me)
    End Sub

    Private Sub CreateHandles(ByVal c As Control)
        Dim h As IntPtr = c.Handle
        For Each child As Control In c.Controls
            CreateHandles(child)
        Next
    End Sub

End Class
