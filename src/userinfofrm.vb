Imports TwitterVB2

''' <summary>
''' Shows a user's picture, screen name, name, location and description.
''' </summary>
Public Class userinfofrm

    Public Sub New(ByVal user As TwitterUser, ByVal OAuthToken As String, ByVal OAuthTokenSecret As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Label1.Text = "@" & user.ScreenName
        Label2.Text = user.Name
        Label3.Text = user.Location
        Label4.Text = user.Description
        ' The picture is downloaded as the tweet tile does it, and stays blank when that fails.
        tweet.LoadWebImageToPictureBox(PictureBox1, user.ProfileImageUrl)
    End Sub

End Class
