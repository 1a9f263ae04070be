Imports Twitterbrite

Public Class PanelTests
    Inherits WorkDir

    ' The main window's buttons: 3 home, 4 mentions, 5 replies, 6 direct messages, 7 public,
    ' 8 search for TextBox4's text.
    <Theory>
    <InlineData("Button3", "@bob @alice @bob", "@alice the map is at http://example.com/map #maps")>
    <InlineData("Button4", "@carol @bob", "@bob lovely bread, say hi to @alice")>
    <InlineData("Button5", "@bob", "@alice the map is at http://example.com/map #maps")>
    <InlineData("Button6", "@carol @bob", "Sent you the photos.")>
    <InlineData("Button7", "@carol @bob @alice @bob @carol", "@bob lovely bread, say hi to @alice")>
    <InlineData("Button8", "@carol @bob", "@bob lovely bread, say hi to @alice")>
    Public Sub Each_kind_stacks_its_tiles_newest_first(ByVal button As String, ByVal names As String, ByVal first_text As String)
        Dim main As mainfrm = main_window("alice")
        ' Upper case checks that search ignores case; the stub matches the query in status text
        ' without regard to case.
        main.TextBox4.Text = "BREAD"
        Dim tiles As List(Of tweet) = view(main, main.Panel1.Controls(button))
        ' The labels joined by spaces give the authors newest first, for example "@bob @alice
        ' @bob" for Home.
        Assert.Equal(names, String.Join(" ", tiles.Select(Function(t) t.Label1.Text)))
        Assert.Equal(first_text, tiles(0).Label3.Text)
        ' Each tile sits Height minus 20 below the one before, so tiles overlap by 20: four tiles
        ' of height 100 put the last at Top 240.
        Assert.Equal((tiles.Count - 1) * (tiles(0).Height - 20), tiles.Last().Top)
    End Sub
End Class
