Imports Twitterbrite

''' <summary>
''' The public timeline of the sample data: tile 0 is carol's status 5, with coordinates; tile 1
''' is bob's status 4, "@alice the map is at http://example.com/map #maps", sent with an anchor.
''' </summary>
Public Class TileTests
    Inherits WorkDir
    ''' <summary>
    ''' xUnit makes a fresh instance for each test, so every test gets its own main window for alice
    ''' and its own listener.
    ''' </summary>
    Private ReadOnly main As mainfrm = main_window("alice")
    Private ReadOnly listener As New Net.HttpListener

    ''' <summary>Serves a 10×20 picture on this machine as bob's profile image.</summary>
    Private Sub serve_bobs_picture()
        ' Port 0 lets the system pick a free port; the probe is stopped at once so the
        ' HttpListener can take that port.
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim url As String = "http://127.0.0.1:" & CType(probe.LocalEndpoint, Net.IPEndPoint).Port & "/"
        probe.Stop()
        listener.Prefixes.Add(url)
        listener.Start()
        Dim png As New IO.MemoryStream
        Call New Bitmap(10, 20).Save(png, Imaging.ImageFormat.Png)
        ' Every request, whatever its path, gets the same PNG bytes; once the listener is closed,
        ' GetContext throws and the empty Catch ends the loop.
        Threading.Tasks.Task.Run(Sub()
                                     Try
                                         While True
                                             Dim context As Net.HttpListenerContext = listener.GetContext()
                                             context.Response.OutputStream.Write(png.ToArray(), 0, CInt(png.Length))
                                             context.Response.Close()
                                         End While
                                     Catch ex As Exception
                                     End Try
                                 End Sub)
        Dim doc As XDocument = XDocument.Load("twitter.xml")
        ' bob's image attribute now points at this server, so his tiles and info window download
        ' the 10×20 picture.
        doc.Root.Elements("user").First(Function(u) u.@screen_name = "bob").@image = url & "bob.png"
        doc.Save("twitter.xml")
    End Sub

    Private Function public_tiles() As List(Of tweet)
        Return view(main, main.Button7)
    End Function

    <Fact>
    Public Sub Tile_links_fall_on_their_words_and_the_picture_is_75_square()
        serve_bobs_picture()
        Dim tiles As List(Of tweet) = public_tiles()
        listener.Close()
        ' Each link is Start, Length and target: "@alice" at 0 for 6 characters, the URL at 21 for
        ' its 22, and "#maps" at 44 for 5, turned into a search link with # written as %23.
        Assert.Equal({"0 6 http://twitter.com/alice", "21 22 http://example.com/map", "44 5 http://twitter.com/#search?q=%23maps"},
                     tiles(1).Label3.Links.Cast(Of LinkLabel.Link).Select(Function(l) l.Start & " " & l.Length & " " & CStr(l.LinkData)))
        Assert.Equal("ExampleClient", tiles(1).LinkLabel1.Text)
        Assert.Equal("http://example.com/client", tiles(1).LinkLabel1.Links.Cast(Of LinkLabel.Link).Last().LinkData)
        ' The 10×20 picture is shown at 75×75 in a tile, while the info window in the last test
        ' keeps it at 10×20.
        Assert.Equal(New Size(75, 75), tiles(1).PictureBox1.Image.Size)
        ' Button2, the map button, shows only on tile 0, the status with coordinates.
        Assert.False(tiles(1).Button2.Visible)
        Assert.True(tiles(0).Button2.Visible)
    End Sub

    <Fact>
    Public Sub Reply_button_sends_a_reply_to_that_status()
        click(public_tiles()(1).Button1)
        Dim fm As replyboxfrm = opened(Of replyboxfrm)(main)
        ' The reply box opens holding the author's name after @, followed by a space.
        Assert.Equal("@bob ", fm.TextBox1.Text)
        fm.TextBox1.Text = " "
        ' A blank reply is refused with the stub's "Status is missing.", and the box stays open
        ' for another try.
        click(fm.Button1)
        Assert.Equal("Status is missing.", opened(Of Twittererrormessages)(main).Label1.Text)
        fm.TextBox1.Text = "@bob see you there"
        click(fm.Button1)
        Dim posted As XElement = XDocument.Load("twitter.xml").Root.Elements("status").Last()
        ' The reply is appended as the last status, by alice, pointing back to bob's status 4.
        Assert.Equal({"alice", "4"}, {posted.@user, posted.@reply_to})
        ' The highest id is the newest, so the reply heads the public timeline.
        Assert.Equal("@bob see you there", public_tiles()(0).Label3.Text)
    End Sub

    <Fact>
    Public Sub Retweet_button_retweets_that_status()
        click(public_tiles()(1).Button3)
        Dim fm As retweetboxfrm = opened(Of retweetboxfrm)(main)
        Assert.Equal("@alice the map is at http://example.com/map #maps", fm.Label1.Text)
        click(fm.Button1)
        Dim top As tweet = public_tiles()(0)
        ' The retweet is posted by alice, with "RT @bob: " in front of bob's text.
        Assert.Equal({"@alice", "RT @bob: @alice the map is at http://example.com/map #maps"}, {top.Label1.Text, top.Label3.Text})
    End Sub

    <Fact>
    Public Sub Map_button_shows_the_coordinates_and_a_map_link()
        click(public_tiles()(0).Button2)
        Dim fm As geolocationfrm = opened(Of geolocationfrm)(main)
        ' Carol's status carries latitude 51.8985 and longitude -8.4756, which the map link passes
        ' as mlat and mlon.
        Assert.Equal("Latitude: 51.8985   Longitude: -8.4756", fm.Label1.Text)
        Assert.Equal("https://www.openstreetmap.org/?mlat=51.8985&mlon=-8.4756", fm.LinkLabel1.Links.Cast(Of LinkLabel.Link).Last().LinkData)
    End Sub

    <Fact>
    Public Sub Picture_click_shows_the_authors_info()
        serve_bobs_picture()
        click(public_tiles()(1).PictureBox1)
        Dim fm As userinfofrm = opened(Of userinfofrm)(main)
        listener.Close()
        Assert.Equal({"@bob", "Bob Baker", "Bristol", "Bakes bread, reads maps."}, {fm.Label1.Text, fm.Label2.Text, fm.Label3.Text, fm.Label4.Text})
        Assert.Equal(New Size(10, 20), fm.PictureBox1.Image.Size)
    End Sub
End Class
