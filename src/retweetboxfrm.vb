Imports TwitterVB2

''' <summary>
''' Retweets one status as the account that the tokens name.
''' </summary>
Public Class retweetboxfrm
    Public OAuthToken As String = ""
    Public OAuthTokenSecret As String = ""
    Private Const ConsumerKey As String = "YOUR_CONSUMER_KEY"
    Private Const ConsumerKeySecret As String = "YOUR_CONSUMER_SECRET"
    Private retweet_id As Long

    Public Sub New(ByVal id As Long, ByVal text As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        retweet_id = id
        Label1.Text = text
    End Sub

    'retweet button click
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim tw As New TwitterAPI
        tw.AuthenticateWith(ConsumerKey, ConsumerKeySecret, OAuthToken, OAuthTokenSecret)
        Try
            tw.Retweet(retweet_id)
            Me.Close()
        Catch TAEx As TwitterAPIException
            Dim our_message As New Twittererrormessages(TAEx.OriginalException.Message)
            our_message.MdiParent = Me.MdiParent
            our_message.Show()
        End Try
    End Sub
End Class
