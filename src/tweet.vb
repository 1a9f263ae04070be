' A WinForms user control that shows one tweet. The host fills the public fields and then calls
' Update_data, which fills the labels, turns URLs, hashtags and mentions into clickable links, and
' loads a 75x75 avatar. Every link click goes through OpenWebLink. The reply, retweet, map and
' profile handlers open forms under the MDI container two levels up, passing the tweet id, the
' text or the coordinates, and the token pair where needed. fix_layout sets fixed child positions
' on load and on every resize.
Imports TwitterVB2
Public Class tweet
    Inherits System.Windows.Forms.UserControl
    Public OAuthToken As String = ""
    Public OAuthTokenSecret As String = ""
    Public id As Long
    Public screen_name, tweet_text, img_url, source, source_URL As String
    Public tweet_from As TwitterUser
    Public GeoLong As String = ""
    Public GeoLat As String = ""
    Public Reduced_size As Boolean
    Public can_Reduced As Boolean

    Private Const ConsumerKey As String = "YOUR_CONSUMER_KEY"
    Private Const ConsumerKeySecret As String = "YOUR_CONSUMER_SECRET"
    Dim tw As New TwitterAPI
    Dim Database As SQLite_db

    'function
    Public Sub Update_data()
        'update label
        Label1.Text = "@" & screen_name
        'update source
        LinkLabel1.Text = source
        LinkLabel1.Links.Add(0, Len(source), source_URL)
        ' If either coordinate is empty, the map button is hidden, because geolocationfrm needs
        ' both.
        If GeoLat = "" Or GeoLong = "" Then
            Button2.Visible = False
        End If

        Label3.Text = tweet_text
        ' pos tracks each word's character offset in Label3.Text, assuming words are separated by
        ' single spaces. For example, in "hi @bob #x", @bob starts at 0+2+1=3 and #x starts at
        ' 3+4+1=8.
        Dim pos As Short = 0
        For Each word1 As String In tweet_text.Split(" "c)
            If word1.ToLower.StartsWith("http:") Then
                ' The word itself becomes the link target.
                Label3.Links.Add(pos, word1.Length, word1)
            End If
            If word1.StartsWith("#") Then
                ' The leading # is dropped and re-added as %23 so it survives inside the search
                ' query string.
                Label3.Links.Add(pos, word1.Length, "http://twitter.com/#search?q=%23" & word1.Substring(1))
            End If
            If word1.StartsWith("@") Then
                Label3.Links.Add(pos, word1.Length, "http://twitter.com/" & word1.Substring(1))
            End If
            pos = pos + word1.Length + 1
        Next

        ' When there is no TwitterUser, the avatar comes from img_url. Otherwise it comes from the
        ' user's profile image URL.
        If tweet_from Is Nothing Then
            If img_url IsNot Nothing Then
                If LoadWebImageToPictureBox(PictureBox1, img_url) Then
                    ' The original image is kept so it can be disposed once the resized copy
                    ' replaces it.
                    Dim downloaded As Image = PictureBox1.Image
                    PictureBox1.Image = img_resize(75, 75, PictureBox1)
                    downloaded.Dispose()
                End If
            End If
        Else
            If LoadWebImageToPictureBox(PictureBox1, tweet_from.ProfileImageUrl) Then
                Dim downloaded As Image = PictureBox1.Image
                PictureBox1.Image = img_resize(75, 75, PictureBox1)
                downloaded.Dispose()
            End If
        End If
    End Sub
    Friend Shared Function LoadWebImageToPictureBox(ByVal pb As PictureBox, _
                           ByVal ImageURL As String) As Boolean
        Dim strImageURL As String = Trim(ImageURL)
        Try
            If Not strImageURL.ToLower.StartsWith("http://") AndAlso Not strImageURL.ToLower.StartsWith("https://") Then
                strImageURL = "http://" + strImageURL
            End If
            Dim _WebClient As New System.Net.WebClient
            Dim _ReceivedData As New System.IO.MemoryStream(_WebClient.DownloadData(strImageURL))
            pb.Image = Image.FromStream(_ReceivedData)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Note the parameter order: height first, then width. The whole source is stretched into the
    ''' new size with bicubic filtering, so the aspect ratio is not kept. The caller owns the
    ''' returned bitmap.
    ''' </summary>
    Private Function img_resize(ByVal new_height As Integer, ByVal new_width As Integer, ByRef image As PictureBox) As Image
        Dim imgToResize As Bitmap = New Bitmap(image.Image)
        Dim newImage As New Bitmap(new_width, new_height)
        Dim g As Graphics = Graphics.FromImage(newImage)

        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        g.DrawImage(imgToResize, New Rectangle(0, 0, new_width, new_height), New Rectangle(0, 0, imgToResize.Width, imgToResize.Height), GraphicsUnit.Pixel)
        g.Dispose()
        imgToResize.Dispose()
        Return newImage
    End Function
    'link click
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        OpenWebLink(e.Link.LinkData)
    End Sub
    Private Sub OpenWebLink(ByVal linkData As Object)
        If linkData Is Nothing Then Exit Sub
        ' Only absolute http or https addresses are launched. A null value, a relative word such
        ' as "bob", or another scheme does nothing.
        Dim target As Uri = Nothing
        If Uri.TryCreate(linkData.ToString().Trim(), UriKind.Absolute, target) AndAlso _
           (target.Scheme = Uri.UriSchemeHttp OrElse target.Scheme = Uri.UriSchemeHttps) Then
            System.Diagnostics.Process.Start(target.AbsoluteUri)
        End If
    End Sub


    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub
    'reply button click
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The reply form receives the tweet id and text, and its text box is prefilled with "@name
        ' " so the reply addresses the author.
        Dim fm As New replyboxfrm(id, tweet_text)
        fm.OAuthToken = OAuthToken
        fm.OAuthTokenSecret = OAuthTokenSecret
        fm.TextBox1.Text = "@" & screen_name & " "
        ' This assumes the control sits on a form that is itself an MDI child.
        fm.MdiParent = ParentForm.ParentForm
        fm.Show()
    End Sub
    ''' <summary>
    ''' Fixed pixel layout is reapplied on Load and Resize, so resizing the control never moves its
    ''' children. The three 30 px buttons sit 36 px apart at x=660, 696 and 732.
    ''' </summary>
    Private Sub fix_layout()
        'fix bug of form
        Label2.Left = 0
        Label2.Top = 0
        Label2.Width = 67
        Label2.Height = 18

        Label1.Left = 77
        Label1.Top = 0
        Label1.Width = 557
        Label1.Height = 18

        PictureBox1.Left = 13
        PictureBox1.Top = 21
        PictureBox1.Width = 75
        PictureBox1.Height = 75

        Label3.Left = 94
        Label3.Top = 21
        Label3.Width = 658
        Label3.Height = 58

        Label4.Left = 4
        Label4.Top = 97
        Label4.Width = 53
        Label4.Height = 18

        LinkLabel1.Left = 70
        LinkLabel1.Top = 97
        LinkLabel1.Width = 527
        LinkLabel1.Height = 18

        Button2.Left = 660
        Button2.Top = 81
        Button2.Width = 30
        Button2.Height = 30

        Button1.Left = 696
        Button1.Top = 81
        Button1.Width = 30
        Button1.Height = 30

        Button3.Left = 732
        Button3.Top = 81
        Button3.Width = 30
        Button3.Height = 30
    End Sub

    Private Sub tweet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        fix_layout()
    End Sub
    'map open
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim fm As New geolocationfrm(GeoLong, GeoLat)
        fm.MdiParent = ParentForm.ParentForm
        fm.Show()
    End Sub
    'label tweet link click----------------------------------------------------------------------------------
    Private Sub Label3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Label3.LinkClicked
        OpenWebLink(e.Link.LinkData)
    End Sub
    'resize event 
    Private Sub tweet_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        fix_layout()
    End Sub
    'retweet event
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' After Update_data, Label3.Text equals tweet_text, so the retweet form gets the displayed
        ' text.
        Dim fm As New retweetboxfrm(id, Label3.Text)
        fm.OAuthToken = OAuthToken
        fm.OAuthTokenSecret = OAuthTokenSecret
        fm.MdiParent = ParentForm.ParentForm
        fm.Show()
    End Sub
    'user click to get the user info
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' A tweet loaded only through img_url has no user, so clicking its avatar does nothing.
        If tweet_from Is Nothing Then Exit Sub
        Dim fm As New userinfofrm(tweet_from, OAuthToken, OAuthTokenSecret)
        fm.MdiParent = ParentForm.ParentForm
        fm.Show()
    End Sub
End Class
