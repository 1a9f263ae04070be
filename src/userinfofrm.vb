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
        Try
            Dim _WebClient As New System.Net.WebClient
            PictureBox1.Image = Image.FromStream(New System.IO.MemoryStream(_WebClient.DownloadData(user.ProfileImageUrl)))
        Catch ex As Exception
        End Try
    End Sub

End Class
