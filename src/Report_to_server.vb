''' <summary>
''' Shows the stack trace of a failure that the service did not answer.
''' </summary>
Public Class Report_to_server

    Public Sub New(ByVal stack_trace As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        TextBox1.Text = stack_trace
    End Sub

End Class
