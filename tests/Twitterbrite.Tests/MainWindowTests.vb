Imports Twitterbrite

Public Class MainWindowTests
    Inherits WorkDir

    <Fact>
    Public Sub Lists_adds_and_removes_accounts()
        Dim main As mainfrm = main_window("alice")
        main.TextBox1.Text = "bob"
        main.TextBox2.Text = "bob-token"
        ' The secret box is still empty, so this click adds nothing and alice stays alone.
        click(main.Button1)
        Assert.Equal({"alice"}, main.ListBox1.Items.Cast(Of String))
        main.TextBox3.Text = "bob-secret"
        click(main.Button1)
        main.ListBox1.SelectedIndex = 0
        ' bob was appended after alice, so index 0 removes alice; the database still holds bob's
        ' secret.
        click(main.Button2)
        Assert.Equal({"bob"}, main.ListBox1.Items.Cast(Of String))
        Assert.Equal("bob-secret", New SQLite_db().List_users().Single().OAuth_TokenSecret)
    End Sub

    <Fact>
    Public Sub Opens_a_view_window_only_for_the_chosen_account()
        Dim main As mainfrm = main_window("carol")
        ' With no selection, the Home button opens no window.
        main.ListBox1.SelectedIndex = -1
        click(main.Button3)
        Assert.Empty(main.MdiChildren)
        main.ListBox1.SelectedIndex = 0
        Assert.Equal({"@carol", "@carol"}, view(main, main.Button3).Select(Function(t) t.Label1.Text))
        Assert.Equal("Home - @carol", main.MdiChildren.Single().Text)
    End Sub

    <Fact>
    Public Sub A_service_error_shows_its_message_inside_the_main_window()
        ' mallory's tokens fail the stub service's check, so each of the six kinds ends in "Could
        ' not authenticate you." shown inside the main window instead of tiles; disposing that
        ' message clears the way for the next kind's.
        Dim main As mainfrm = main_window("mallory")
        main.TextBox4.Text = "bread"
        For Each button As Button In {main.Button3, main.Button4, main.Button5, main.Button6, main.Button7, main.Button8}
            Assert.Empty(view(main, button))
            Assert.Equal("Could not authenticate you.", opened(Of Twittererrormessages)(main).Label1.Text)
            opened(Of Twittererrormessages)(main).Dispose()
        Next
    End Sub

    <Fact>
    Public Sub Any_other_failure_opens_the_report()
        Dim main As mainfrm = main_window("alice")
        ' Unparseable data makes loading throw an XML error rather than a TwitterAPIException, so
        ' the stack-trace report opens and names PublicTimeline.
        IO.File.WriteAllText("twitter.xml", "not xml")
        Assert.Empty(view(main, main.Button7))
        Assert.Contains("PublicTimeline", Application.OpenForms.OfType(Of Report_to_server)().Single().TextBox1.Text)
    End Sub
End Class
