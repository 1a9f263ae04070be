Imports TwitterVB2

''' <summary>
''' Lists an account's RSS feeds, adds and removes them, and posts each feed's newest item to the
''' account when it differs from the last one posted.
''' </summary>
Public Class rssfrm
    Private Const ConsumerKey As String = "YOUR_CONSUMER_KEY"
    Private Const ConsumerKeySecret As String = "YOUR_CONSUMER_SECRET"
    Private Database As New SQLite_db
    Private this_user As user_class
    Private feeds As New List(Of RSS_Item)

    Public Sub New(ByVal user As user_class)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        this_user = user
        Me.Text = "RSS feeds - @" & user.username
        list_feeds()
    End Sub

    Private Sub list_feeds()
        feeds = Database.list_rss(this_user.UID)
        ListBox1.Items.Clear()
        For Each feed As RSS_Item In feeds
            ListBox1.Items.Add(feed.URL & "   " & feed.Last_msg)
        Next
    End Sub

    'add feed click
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If TextBox1.Text = "" Then Exit Sub
        Database.Add_Rss(TextBox1.Text, this_user.UID)
        TextBox1.Text = ""
        list_feeds()
    End Sub

    'remove feed click
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        Database.Remove_RSS(feeds(ListBox1.SelectedIndex).id)
        list_feeds()
    End Sub

    'post click: each feed's newest item, title and link, unless it was the last one posted
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim tw As New TwitterAPI
        tw.AuthenticateWith(ConsumerKey, ConsumerKeySecret, this_user.OAuth_Token, this_user.OAuth_TokenSecret)
        For Each feed As RSS_Item In feeds
            Try
                Dim item As XElement = XDocument.Parse(New System.Net.WebClient().DownloadString(feed.URL)).Descendants("item").First()
                Dim newest As String = item.Element("title").Value & " " & item.Element("link").Value
                If newest <> feed.Last_msg Then
                    tw.Update(newest)
                    feed.Last_msg = newest
                    Database.update_rss(feed)
                End If
            Catch TAEx As TwitterAPIException
                show_error(TAEx.OriginalException.Message)
            Catch ex As Exception
                show_error(feed.URL & ": " & ex.Message)
            End Try
        Next
        list_feeds()
    End Sub

    Private Sub show_error(ByVal message As String)
        Dim our_message As New Twittererrormessages(message)
        our_message.MdiParent = Me.MdiParent
        our_message.Show()
    End Sub
End Class
