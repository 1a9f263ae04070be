' Stand-in for the TwitterVB2 library and for Twitter's web service that it talks to: neither can be
' had here. The service's accounts, statuses and direct messages are kept in twitter.xml in the
' working directory, read on each call and written on each post.

''' <summary>
''' The calls that the program makes. AuthenticateWith names the account; every other call
''' checks that a user of twitter.xml holds that token pair.
''' </summary>
Public Class TwitterAPI
    Private Const DataFile As String = "twitter.xml"
    Private token As String = ""
    Private token_secret As String = ""

    ''' <summary>
    ''' ConsumerKey and ConsumerKeySecret are ignored in this stub, so any consumer pair works; the
    ''' real library signs each OAuth request with the consumer pair as well as the token pair.
    ''' </summary>
    Public Sub AuthenticateWith(ByVal ConsumerKey As String, ByVal ConsumerKeySecret As String, ByVal OAuthToken As String, ByVal OAuthTokenSecret As String)
        token = OAuthToken
        token_secret = OAuthTokenSecret
    End Sub

    Public Function FriendsTimeline() As List(Of TwitterStatus)
        Dim doc As XDocument = XDocument.Load(DataFile)
        Dim me_user As XElement = account(doc)
        Dim names As New List(Of String)(CStr(me_user.@follows).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries))
        names.Add(me_user.@screen_name)
        Return statuses(doc, Function(s) names.Contains(s.@user, StringComparer.OrdinalIgnoreCase))
    End Function

    Public Function Mentions() As List(Of TwitterStatus)
        Dim doc As XDocument = XDocument.Load(DataFile)
        Dim pattern As String = "@" & Regex.Escape(account(doc).@screen_name) & "\b"
        Return statuses(doc, Function(s) Regex.IsMatch(s.Value, pattern, RegexOptions.IgnoreCase))
    End Function

    Public Function Replies() As List(Of TwitterStatus)
        Dim doc As XDocument = XDocument.Load(DataFile)
        Dim pattern As String = "^@" & Regex.Escape(account(doc).@screen_name) & "\b"
        Return statuses(doc, Function(s) Regex.IsMatch(s.Value, pattern, RegexOptions.IgnoreCase))
    End Function

    Public Function PublicTimeline() As List(Of TwitterStatus)
        Dim doc As XDocument = XDocument.Load(DataFile)
        account(doc)
        Return statuses(doc, Function(s) True)
    End Function

    Public Function DirectMessages() As List(Of TwitterDirectMessage)
        Dim doc As XDocument = XDocument.Load(DataFile)
        Dim name As String = account(doc).@screen_name
        DirectMessages = New List(Of TwitterDirectMessage)
        For Each dm As XElement In doc.Root.Elements("dm").OrderByDescending(Function(e) CLng(e.@id))
            If String.Equals(dm.@to, name, StringComparison.OrdinalIgnoreCase) Then
                Dim message As New TwitterDirectMessage
                message.ID = CLng(dm.@id)
                message.Sender = user(doc, dm.@from)
                message.SenderScreenName = message.Sender.ScreenName
                message.Text = dm.Value
                DirectMessages.Add(message)
            End If
        Next
    End Function

    Public Function Search(ByVal q As String) As List(Of TwitterSearchResult)
        Dim doc As XDocument = XDocument.Load(DataFile)
        account(doc)
        If q Is Nothing OrElse q.Trim() = "" Then Throw refused("Search query is missing.")
        Search = New List(Of TwitterSearchResult)
        For Each status As TwitterStatus In statuses(doc, Function(s) s.Value.IndexOf(q, StringComparison.OrdinalIgnoreCase) >= 0)
            Dim result As New TwitterSearchResult
            result.ID = status.ID
            result.AuthorName = status.User.ScreenName
            result.Title = status.Text
            result.Source = status.Source
            result.ProfileImageUrl = status.User.ProfileImageUrl
            Search.Add(result)
        Next
    End Function

    ''' <summary>Posts a status as the account, in reply to InReplyToID when that is not 0.</summary>
    Public Function Update(ByVal Text As String, Optional ByVal InReplyToID As Long = 0) As TwitterStatus
        Dim doc As XDocument = XDocument.Load(DataFile)
        Dim name As String = account(doc).@screen_name
        If InReplyToID <> 0 Then find_status(doc, InReplyToID)
        If Text Is Nothing OrElse Text.Trim() = "" Then Throw refused("Status is missing.")
        If Text.Length > 140 Then Throw refused("Status is over 140 characters.")
        Dim id As Long = 1
        For Each s As XElement In doc.Root.Elements("status")
            id = Math.Max(id, CLng(s.@id) + 1)
        Next
        Dim posted As New XElement("status", Text)
        posted.@id = id.ToString()
        posted.@user = name
        posted.@source = "API"
        If InReplyToID <> 0 Then posted.@reply_to = InReplyToID.ToString()
        doc.Root.Add(posted)
        doc.Save(DataFile)
        Return to_status(doc, posted)
    End Function

    ''' <summary>Posts "RT @author: text" of status ID as the account.</summary>
    Public Function Retweet(ByVal ID As Long) As TwitterStatus
        Dim doc As XDocument = XDocument.Load(DataFile)
        account(doc)
        Dim original As XElement = find_status(doc, ID)
        Return Update("RT @" & original.@user & ": " & original.Value)
    End Function

    Private Function account(ByVal doc As XDocument) As XElement
        For Each u As XElement In doc.Root.Elements("user")
            If token <> "" AndAlso u.@token = token AndAlso u.@secret = token_secret Then Return u
        Next
        Throw refused("Could not authenticate you.")
    End Function

    Private Function find_status(ByVal doc As XDocument, ByVal id As Long) As XElement
        For Each s As XElement In doc.Root.Elements("status")
            If CLng(s.@id) = id Then Return s
        Next
        Throw refused("No status found with that ID.")
    End Function

    Private Function statuses(ByVal doc As XDocument, ByVal keep As Func(Of XElement, Boolean)) As List(Of TwitterStatus)
        statuses = New List(Of TwitterStatus)
        For Each s As XElement In doc.Root.Elements("status").Where(keep).OrderByDescending(Function(e) CLng(e.@id))
            statuses.Add(to_status(doc, s))
        Next
    End Function

    Private Function to_status(ByVal doc As XDocument, ByVal s As XElement) As TwitterStatus
        to_status = New TwitterStatus
        to_status.ID = CLng(s.@id)
        to_status.User = user(doc, s.@user)
        to_status.Text = s.Value
        to_status.Source = If(s.@source, "")
        to_status.GeoLat = If(s.@lat, "")
        to_status.GeoLong = If(s.@long, "")
    End Function

    Private Function user(ByVal doc As XDocument, ByVal screen_name As String) As TwitterUser
        user = New TwitterUser
        user.ScreenName = screen_name
        For Each u As XElement In doc.Root.Elements("user")
            If String.Equals(u.@screen_name, screen_name, StringComparison.OrdinalIgnoreCase) Then
                user.ScreenName = u.@screen_name
                user.Name = If(u.@name, "")
                user.Location = If(u.@location, "")
                user.Description = If(u.@description, "")
                user.ProfileImageUrl = If(u.@image, "")
            End If
        Next
    End Function

    Private Function refused(ByVal message As String) As TwitterAPIException
        Return New TwitterAPIException(message, New Exception(message))
    End Function
End Class

''' <summary>An error answered by the service; OriginalException carries the service's message.</summary>
Public Class TwitterAPIException
    Inherits Exception
    Public ReadOnly OriginalException As Exception

    Public Sub New(ByVal message As String, ByVal original As Exception)
        MyBase.New(message, original)
        OriginalException = original
    End Sub
End Class
