Imports Twitterbrite

Public Class DatabaseTests
    Inherits WorkDir

    ''' <summary>
    ''' Token and secret are built from the name, so "alice" gives "alice-token" and "alice-secret",
    ''' and each account's fields can be checked by name.
    ''' </summary>
    Private Function account(ByVal name As String) As user_class
        account = New user_class
        account.username = name
        account.OAuth_Token = name & "-token"
        account.OAuth_TokenSecret = name & "-secret"
    End Function

    <Fact>
    Public Sub Accounts_are_added_listed_and_removed()
        Dim db As New SQLite_db
        ' Making a SQLite_db is enough to create data.db in the working directory.
        Assert.True(IO.File.Exists("data.db"))
        db.Add_user(account("alice"))
        db.Add_user(account("bob"))
        ' Entry 0 must be alice, the first added, because removing it leaves only bob, with his
        ' own token and secret.
        db.Remove_user(db.List_users()(0))
        Dim users As List(Of user_class) = db.List_users()
        Assert.Equal("bob", users.Single().username)
        Assert.Equal("bob-token", users(0).OAuth_Token)
        Assert.Equal("bob-secret", users(0).OAuth_TokenSecret)
    End Sub

    <Fact>
    Public Sub Feeds_belong_to_their_account_and_keep_the_last_item()
        Dim db As New SQLite_db
        db.Add_Rss("http://a.example/rss", 1)
        db.Add_Rss("http://b.example/rss", 1)
        db.Add_Rss("http://c.example/rss", 2)
        ' Only owner 1's feeds come back, in the order added, each starting with an empty
        ' Last_msg.
        Dim feeds As List(Of RSS_Item) = db.list_rss(1)
        Assert.Equal({"http://a.example/rss", "http://b.example/rss"}, feeds.Select(Function(f) f.URL))
        Assert.All(feeds, Sub(f) Assert.Equal("", f.Last_msg))
        feeds(0).Last_msg = "News http://a.example/1"
        db.update_rss(feeds(0))
        ' The update is written before feed b is removed, so the single feed left for owner 1 must
        ' carry the stored item.
        db.Remove_RSS(feeds(1).id)
        Assert.Equal("News http://a.example/1", db.list_rss(1).Single().Last_msg)
        Assert.Equal(2, db.list_rss(2).Single().owner)
    End Sub

    <Fact>
    Public Sub Screen_names_are_cached_once_and_found_as_written()
        Dim db As New SQLite_db
        ' An unknown id gives a single space, not an empty string or Nothing.
        Assert.Equal(" ", db.find_screenname("1"))
        db.Add_screenname("1", "alice")
        ' A second write for the same id throws, so each id is cached once.
        Assert.ThrowsAny(Of Exception)(Sub() db.Add_screenname("1", "alice"))
        db.Add_screenname("2", "bob")
        db.Add_user(account("carol"))
        Assert.Equal("alice", db.find_screenname("1"))
        Assert.Equal("bob", db.find_screenname("2"))
        Assert.Equal(" ", db.find_screenname("3"))
    End Sub
End Class
