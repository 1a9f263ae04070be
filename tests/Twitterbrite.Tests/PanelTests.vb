Imports Twitterbrite

Public Class PanelTests
    Inherits WorkDir

    <Theory>
    <InlineData(Tweet_Panel.PT_TWITTER_STATUS, "@bob @alice @bob", "@alice the map is at http://example.com/map #maps")>
    <InlineData(Tweet_Panel.PT_TWITTER_Mentions, "@carol @bob", "@bob lovely bread, say hi to @alice")>
    <InlineData(Tweet_Panel.PT_TWITTER_REPLY, "@bob", "@alice the map is at http://example.com/map #maps")>
    <InlineData(Tweet_Panel.PT_TWITTER_DM, "@carol @bob", "Sent you the photos.")>
    <InlineData(Tweet_Panel.PT_TWITTER_PUBLIC, "@carol @bob @alice @bob @carol", "@bob lovely bread, say hi to @alice")>
    <InlineData(Tweet_Panel.PT_TWITTER_SEARCH, "@carol @bob", "@bob lovely bread, say hi to @alice")>
    Public Sub Each_kind_stacks_its_tiles_newest_first(ByVal kind As Integer, ByVal names As String, ByVal first_text As String)
        Dim panel As Tweet_Panel
        If kind = Tweet_Panel.PT_TWITTER_SEARCH Then
            panel = New Tweet_Panel(sample_user("alice"), "BREAD", kind)
        Else
            panel = New Tweet_Panel(sample_user("alice"), kind)
        End If
        Dim tiles As List(Of tweet) = tiles_of(panel, New Form With {.IsMdiContainer = True})
        Assert.Equal(names, String.Join(" ", tiles.Select(Function(t) t.Label1.Text)))
        Assert.Equal(first_text, tiles(0).Label3.Text)
        Assert.Equal((tiles.Count - 1) * (tiles(0).Height - 20), tiles.Last().Top)
    End Sub
End Class
