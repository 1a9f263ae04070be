''' <summary>
''' Shows an error message answered by the service.
''' </summary>
Public Class Twittererrormessages

    Public Sub New(ByVal message As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Label1.Text = message
    End Sub

End Class
