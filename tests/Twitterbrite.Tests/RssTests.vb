Imports Twitterbrite

Public Class RssTests
    Inherits WorkDir

    ''' <summary>Writes a.xml, an RSS 2.0 feed whose items, newest first, have these titles.</summary>
    Private Sub write_feed(ByVal ParamArray titles() As String)
        ' Each item's link is the same news base followed by its title, so a feed's newest item
        ' posts as its title, a space and that link.
        Dim items = titles.Select(Function(t) New XElement("item", New XElement("title", t), New XElement("link", "http://news.example/" & t)))
        Call New XDocument(New XElement("rss", New XElement("channel", items))).Save("a.xml")
    End Sub

    Private Function address(ByVal file As String) As String
        ' A file URI of the full path lets WebClient read the feed straight from disk.
        Return New Uri(IO.Path.GetFullPath(file)).AbsoluteUri
    End Function

    <Fact>
    Public Sub Feeds_post_their_newest_item_once()
        Dim main As mainfrm = main_window("alice")
        click(main.Button9)
        Dim fm As rssfrm = opened(Of rssfrm)(main)
        For Each feed As String In {"missing.xml", "a.xml", "b.xml"}
            fm.TextBox1.Text = address(feed)
            click(fm.Button1)
        Next
        fm.ListBox1.SelectedIndex = 2
        ' Index 2 is b.xml, the third feed added, so missing.xml and a.xml remain.
        click(fm.Button2)
        Assert.Equal({address("missing.xml"), address("a.xml")}, New SQLite_db().list_rss(1).Select(Function(f) f.URL))

        write_feed("Second", "First")
        click(fm.Button3)
        ' missing.xml fails to download and its message starts with its URL, yet a.xml still
        ' posts, since each feed has its own Try.
        Assert.StartsWith(address("missing.xml"), opened(Of Twittererrormessages)(main).Label1.Text)
        Assert.Equal("Second http://news.example/Second", New SQLite_db().list_rss(1)(1).Last_msg)
        Assert.Equal("Second http://news.example/Second", view(main, main.Button3)(0).Label3.Text)
        Dim statuses As Integer = XDocument.Load("twitter.xml").Root.Elements("status").Count()
        ' The newest item now equals Last_msg, so a second click posts nothing.
        click(fm.Button3)
        Assert.Equal(statuses, XDocument.Load("twitter.xml").Root.Elements("status").Count())

        write_feed("Third", "Second")
        ' A new newest item differs from Last_msg, so it is posted and heads Home.
        click(fm.Button3)
        Assert.Equal("Third http://news.example/Third", view(main, main.Button3)(0).Label3.Text)
    End Sub
End Class
