''' <summary>
''' Main window: an MDI container that lists the stored accounts and opens, for the chosen one, a
''' window holding a Tweet_Panel of each timeline.
''' </summary>
Public Class mainfrm
    Private Database As New SQLite_db
    ''' <summary>
    ''' Holds the accounts in the same order as ListBox1's items, so a list index picks its account;
    ''' list_accounts refills both from the database together, and chosen_user relies on that.
    ''' </summary>
    Private users As New List(Of user_class)

    Private Sub mainfrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        list_accounts()
    End Sub

    Private Sub list_accounts()
        ' The list is rebuilt here after every add and remove, so the indexes keep matching the
        ' accounts in the database.
        users = Database.List_users()
        ListBox1.Items.Clear()
        For Each user As user_class In users
            ListBox1.Items.Add(user.username)
        Next
    End Sub

    ''' <summary>
    ''' The account chosen in the list, or Nothing when none is chosen.
    ''' </summary>
    Private Function chosen_user() As user_class
        ' SelectedIndex is -1 when nothing is chosen; any other value indexes users, which has as
        ' many entries as the list.
        If ListBox1.SelectedIndex < 0 Then Return Nothing
        Return users(ListBox1.SelectedIndex)
    End Function

    ''' <summary>
    ''' Builds one timeline view for the chosen account and shows it, filling a plain 800 by 500
    ''' form; without a chosen account it does nothing.
    ''' </summary>
    Private Sub open_panel(ByVal title As String, ByVal Panel_Type As Integer)
        Dim user As user_class = chosen_user()
        If user Is Nothing Then Exit Sub
        Dim panel As Tweet_Panel
        ' Only the search kind takes a query, read from TextBox4 as it stands at the click.
        If Panel_Type = Tweet_Panel.PT_TWITTER_SEARCH Then
            panel = New Tweet_Panel(user, TextBox4.Text, Panel_Type)
        Else
            panel = New Tweet_Panel(user, Panel_Type)
        End If
        Dim fm As New Form
        fm.Text = title & " - @" & user.username
        fm.Size = New Size(800, 500)
        panel.Dock = DockStyle.Fill
        fm.Controls.Add(panel)
        ' Setting MdiParent before Show makes the form open inside this window, where it counts
        ' among MdiChildren.
        fm.MdiParent = Me
        fm.Show()
    End Sub

    'add account click
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' An empty screen name, token or secret adds nothing.
        If TextBox1.Text = "" Or TextBox2.Text = "" Or TextBox3.Text = "" Then Exit Sub
        Dim user As New user_class
        user.username = TextBox1.Text
        user.OAuth_Token = TextBox2.Text
        user.OAuth_TokenSecret = TextBox3.Text
        ' The account is stored first, then the boxes are cleared and the list rebuilt, so the new
        ' name shows at its own index.
        Database.Add_user(user)
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        list_accounts()
    End Sub

    'remove account click
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If chosen_user() Is Nothing Then Exit Sub
        ' chosen_user is read twice, both times from the same selection, so the account removed is
        ' the one shown as chosen.
        Database.Remove_user(chosen_user())
        list_accounts()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        open_panel("Home", Tweet_Panel.PT_TWITTER_STATUS)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        open_panel("Mentions", Tweet_Panel.PT_TWITTER_Mentions)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        open_panel("Replies", Tweet_Panel.PT_TWITTER_REPLY)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        open_panel("Direct messages", Tweet_Panel.PT_TWITTER_DM)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        open_panel("Public", Tweet_Panel.PT_TWITTER_PUBLIC)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        open_panel("Search: " & TextBox4.Text, Tweet_Panel.PT_TWITTER_SEARCH)
    End Sub

    'RSS feeds click
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        If chosen_user() Is Nothing Then Exit Sub
        ' The RSS window gets the account itself and uses its UID for the feeds and its tokens for
        ' the posts.
        Dim fm As New rssfrm(chosen_user())
        fm.MdiParent = Me
        fm.Show()
    End Sub
End Class
