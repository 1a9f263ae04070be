Imports TwitterVB2

''' <summary>
''' Sends TextBox1's text as a reply to one status, as the account that the tokens name.
''' </summary>
Public Class replyboxfrm
    Public OAuthToken As String = ""
    Public OAuthTokenSecret As String = ""
    Private Const ConsumerKey As String = "YOUR_CONSUMER_KEY"
    Private Const ConsumerKeySecret As String = "YOUR_CONSUMER_SECRET"
    Private reply_to As Long

    Public Sub New(ByVal id As Long, ByVal tweet_text As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        reply_to = id
        Label1.Text = tweet_text
    End Sub

    'send button click
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim tw As New TwitterAPI
        tw.AuthenticateWith(ConsumerKey, ConsumerKeySecret, OAuthToken, OAuthTokenSecret)
        Try
            tw.Update(TextBox1.Text, reply_to)
            Me.Close()
        Catch TAEx As TwitterAPIException
            Dim our_message As New Twittererrormessages(TAEx.OriginalException.Message)
            our_message.MdiParent = Me.MdiParent
            our_message.Show()
        End Try
    End Sub
End Class
