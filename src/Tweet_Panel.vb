' Fills a scrolling panel with tweet controls for one user. A constructor picks a loader by panel
' type. The loader authenticates the panel's TwitterAPI client with the consumer key pair and the
' user's OAuth tokens, fetches one timeline, direct message list or search, and copies each item
' into a Tweet_data held in tweet_ctr. stack_tweets then places each item's tweet control down the
' panel, each overlapping the one before. An API error opens a message form under mainfrm, and any
' other exception opens Report_to_server with the stack trace.
Imports TwitterVB2
Imports System.Text.RegularExpressions

Public Class Tweet_Panel

    ''' <summary>
    ''' Items from the latest fetch. Each loader clears it first, and stack_tweets reads it
    ''' afterwards.
    ''' </summary>
    Private tweet_ctr As New List(Of Tweet_data)
    ''' <summary>
    ''' Top offset for the next tweet control. Only stack_tweets changes it and no loader resets it,
    ''' so a second load on the same panel continues from where the last control was placed.
    ''' </summary>
    Private pos_tracker As Integer
    ''' <summary>
    ''' One API client per panel, authenticated again at the start of every loader.
    ''' </summary>
    Private tw As New TwitterAPI
    Private Const ConsumerKey As String = "YOUR_CONSUMER_KEY"
    Private Const ConsumerKeySecret As String = "YOUR_CONSUMER_SECRET"
    Private OAuthToken As String = ""
    Private OAuthTokenSecret As String = ""
    Private this_user As New user_class

    ''' <summary>
    ''' Panel type codes for the constructors. The first constructor handles every code except
    ''' SEARCH, and the search constructor handles only SEARCH.
    ''' </summary>
    Public Const PT_TWITTER_STATUS As Integer = 1
    Public Const PT_TWITTER_DM As Integer = 2
    Public Const PT_TWITTER_REPLY As Integer = 3
    Public Const PT_TWITTER_PUBLIC As Integer = 4
    Public Const PT_TWITTER_SEARCH As Integer = 5
    Public Const PT_TWITTER_Mentions As Integer = 6

    ''' <summary>
    ''' The token pair is copied before dispatching because every loader authenticates with these
    ''' fields. A type with no case, such as PT_TWITTER_SEARCH here, fetches nothing and leaves
    ''' Visible untouched.
    ''' </summary>
    Public Sub New(ByVal user As user_class, Optional ByVal Panel_Type As Integer = PT_TWITTER_STATUS)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        'set the token
        this_user = user
        Me.OAuthToken = user.OAuth_Token
        Me.OAuthTokenSecret = user.OAuth_TokenSecret

        Select Case Panel_Type
            Case PT_TWITTER_STATUS

                SP_Status()

            Case PT_TWITTER_DM

                SP_DM()

            Case PT_TWITTER_PUBLIC

                SP_Public()

            Case PT_TWITTER_REPLY

                SP_Reply()

            Case PT_TWITTER_Mentions

                SP_Mentions()

            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Only PT_TWITTER_SEARCH runs a load here, and the default is PT_TWITTER_STATUS. Callers must
    ''' therefore pass PT_TWITTER_SEARCH explicitly, or nothing is fetched. The search text is only
    ''' read.
    ''' </summary>
    Public Sub New(ByVal user As user_class, ByRef search As String, Optional ByVal Panel_Type As Integer = PT_TWITTER_STATUS)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        'set the token
        this_user = user
        Me.OAuthToken = user.OAuth_Token
        Me.OAuthTokenSecret = user.OAuth_TokenSecret

        Select Case Panel_Type
            Case PT_TWITTER_SEARCH

                SP_Search(search)

            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Loads mentions of the user. SP_Status, SP_Reply and SP_Public follow the same steps and
    ''' differ only in the API call.
    ''' </summary>
    Private Sub SP_Mentions()
        Dim tweets As New List(Of TwitterStatus)
        Dim td As Tweet_data

        ' Drops items from any earlier fetch so stack_tweets places only the new ones.
        tweet_ctr.Clear()

        Me.Visible = True
        Me.BringToFront()

        'ensure the login credentials are set
        tw.AuthenticateWith(ConsumerKey, ConsumerKeySecret, OAuthToken, OAuthTokenSecret)

        ' If the fetch or the copy loop throws, stack_tweets is never reached, so none of the
        ' items gathered before the failure are shown.
        Try
            tweets = tw.Mentions()

            For Each tweet As TwitterStatus In tweets

                'create the tweet object
                td = New Tweet_data

                td.this_tweet.id = tweet.ID
                td.this_tweet.screen_name = tweet.User.ScreenName
                td.this_tweet.tweet_text = tweet.Text
                ' Source arrives as an HTML anchor. Its tag-free text becomes source and its href
                ' becomes source_URL. An empty source gives an empty string and the fallback link.
                td.this_tweet.source = StripHTMLTags(tweet.Source)
                td.this_tweet.source_URL = PullHTMLref(tweet.Source)
                td.this_tweet.tweet_from = tweet.User
                ' Each tweet control receives the user's token pair along with the status data.
                td.this_tweet.OAuthToken = OAuthToken
                td.this_tweet.OAuthTokenSecret = OAuthTokenSecret
                td.this_tweet.GeoLong = tweet.GeoLong
                td.this_tweet.GeoLat = tweet.GeoLat

                tweet_ctr.Add(td)
            Next

            stack_tweets()
        Catch TAEx As TwitterAPIException
            Dim our_message As New Twittererrormessages(TAEx.OriginalException.Message)
            our_message.MdiParent = mainfrm
            our_message.Show()
        Catch ex As Exception
            Dim report_bug As New Report_to_server(ex.StackTrace)
            report_bug.Show()
        End Try
    End Sub

    Private Sub SP_Status()
        Dim tweets As New List(Of TwitterStatus)
        Dim td As Tweet_data

        tweet_ctr.Clear()

        Me.Visible = True
        Me.BringToFront()

        'ensure the login credentials are set
        tw.AuthenticateWith(ConsumerKey, ConsumerKeySecret, OAuthToken, OAuthTokenSecret)

        Try
            tweets = tw.FriendsTimeline()

            For Each tweet As TwitterStatus In tweets

                'create the tweet object
                td = New Tweet_data

                td.this_tweet.id = tweet.ID
                td.this_tweet.screen_name = tweet.User.ScreenName
                td.this_tweet.tweet_text = tweet.Text
                td.this_tweet.source = StripHTMLTags(tweet.Source)
                td.this_tweet.source_URL = PullHTMLref(tweet.Source)
                td.this_tweet.tweet_from = tweet.User
                td.this_tweet.OAuthToken = OAuthToken
                td.this_tweet.OAuthTokenSecret = OAuthTokenSecret
                td.this_tweet.GeoLong = tweet.GeoLong
                td.this_tweet.GeoLat = tweet.GeoLat

                tweet_ctr.Add(td)
            Next

            stack_tweets()
        Catch TAEx As TwitterAPIException
            Dim our_message As New Twittererrormessages(TAEx.OriginalException.Message)
            our_message.MdiParent = mainfrm
            our_message.Show()
        Catch ex As Exception
            Dim report_bug As New Report_to_server(ex.StackTrace)
            report_bug.Show()
        End Try
    End Sub

    Private Sub SP_Reply()
        Dim tweets As New List(Of TwitterStatus)
        Dim td As Tweet_data

        tweet_ctr.Clear()

        Me.Visible = True
        Me.BringToFront()

        'ensure the login credentials are set
        tw.AuthenticateWith(ConsumerKey, ConsumerKeySecret, OAuthToken, OAuthTokenSecret)

        Try
            tweets = tw.Replies()

            For Each tweet As TwitterStatus In tweets

                'create the tweet object
                td = New Tweet_data

                td.this_tweet.id = tweet.ID
                td.this_tweet.screen_name = tweet.User.ScreenName
                td.this_tweet.tweet_text = tweet.Text
                td.this_tweet.source = StripHTMLTags(tweet.Source)
                td.this_tweet.source_URL = PullHTMLref(tweet.Source)
                td.this_tweet.tweet_from = tweet.User
                td.this_tweet.OAuthToken = OAuthToken
                td.this_tweet.OAuthTokenSecret = OAuthTokenSecret
                td.this_tweet.GeoLong = tweet.GeoLong
                td.this_tweet.GeoLat = tweet.GeoLat

                tweet_ctr.Add(td)
            Next

            stack_tweets()
        Catch TAEx As TwitterAPIException
            Dim our_message As New Twittererrormessages(TAEx.OriginalException.Message)
            our_message.MdiParent = mainfrm
            our_message.Show()
        Catch ex As Exception
            Dim report_bug As New Report_to_server(ex.StackTrace)
            report_bug.Show()
        End Try
    End Sub

    ''' <summary>
    ''' Search results have another shape. AuthorName is used as the screen name, Title as the text,
    ''' and ProfileImageUrl fills img_url, while tweet_from is left unset.
    ''' </summary>
    Private Sub SP_Search(ByVal search_string As String)
        Dim tweets As New List(Of TwitterSearchResult)
        Dim td As Tweet_data

        tweet_ctr.Clear()

        Me.Visible = True
        Me.BringToFront()

        'ensure the login credentials are set
        tw.AuthenticateWith(ConsumerKey, ConsumerKeySecret, OAuthToken, OAuthTokenSecret)

        Try

            tweets = tw.Search(search_string)

            For Each tweet As TwitterSearchResult In tweets

                'create the tweet object
                td = New Tweet_data

                td.this_tweet.id = tweet.ID
                td.this_tweet.screen_name = tweet.AuthorName
                td.this_tweet.tweet_text = tweet.Title
                td.this_tweet.source = StripHTMLTags(tweet.Source)
                td.this_tweet.source_URL = PullHTMLref(tweet.Source)
                td.this_tweet.img_url = tweet.ProfileImageUrl
                td.this_tweet.OAuthToken = OAuthToken
                td.this_tweet.OAuthTokenSecret = OAuthTokenSecret
                td.GeoLong = "" 'data unused here
                td.GeoLat = ""  'data unused here

                tweet_ctr.Add(td)
            Next

            stack_tweets()
        Catch TAEx As TwitterAPIException
            Dim our_message As New Twittererrormessages(TAEx.OriginalException.Message)
            our_message.MdiParent = mainfrm
            our_message.Show()
        Catch ex As Exception
            Dim report_bug As New Report_to_server(ex.StackTrace)
            report_bug.Show()
        End Try
    End Sub

    Private Sub SP_Public()
        Dim tweets As New List(Of TwitterStatus)
        Dim td As Tweet_data

        tweet_ctr.Clear()

        Me.Visible = True
        Me.BringToFront()

        'ensure the login credentials are set
        tw.AuthenticateWith(ConsumerKey, ConsumerKeySecret, OAuthToken, OAuthTokenSecret)

        Try

            tweets = tw.PublicTimeline()

            For Each tweet As TwitterStatus In tweets

                'create the tweet object
                td = New Tweet_data

                td.this_tweet.id = tweet.ID
                td.this_tweet.screen_name = tweet.User.ScreenName
                td.this_tweet.tweet_text = tweet.Text
                td.this_tweet.source = StripHTMLTags(tweet.Source)
                td.this_tweet.source_URL = PullHTMLref(tweet.Source)
                td.this_tweet.tweet_from = tweet.User
                td.this_tweet.OAuthToken = OAuthToken
                td.this_tweet.OAuthTokenSecret = OAuthTokenSecret
                td.this_tweet.GeoLong = tweet.GeoLong
                td.this_tweet.GeoLat = tweet.GeoLat

                tweet_ctr.Add(td)
            Next

            stack_tweets()
        Catch TAEx As TwitterAPIException
            Dim our_message As New Twittererrormessages(TAEx.OriginalException.Message)
            our_message.MdiParent = mainfrm
            our_message.Show()
        Catch ex As Exception
            Dim report_bug As New Report_to_server(ex.StackTrace)
            report_bug.Show()
        End Try
    End Sub

    ''' <summary>
    ''' Direct messages carry no source, so source and source_URL are blank and the sender becomes
    ''' tweet_from.
    ''' </summary>
    Private Sub SP_DM()
        Dim temp_tweet As TwitterDirectMessage
        Dim tweets As New List(Of TwitterDirectMessage)
        Dim td As Tweet_data

        tweet_ctr.Clear()

        Me.Visible = True
        Me.BringToFront()

        'ensure the login credentials are set
        tw.AuthenticateWith(ConsumerKey, ConsumerKeySecret, OAuthToken, OAuthTokenSecret)

        Try

            tweets = tw.DirectMessages()

            For Each temp_tweet In tweets

                'create the tweet object
                td = New Tweet_data

                td.this_tweet.id = temp_tweet.ID
                td.this_tweet.screen_name = temp_tweet.SenderScreenName
                td.this_tweet.tweet_text = temp_tweet.Text
                td.this_tweet.source = ""
                td.this_tweet.source_URL = ""
                td.this_tweet.tweet_from = temp_tweet.Sender
                td.this_tweet.OAuthToken = OAuthToken
                td.this_tweet.OAuthTokenSecret = OAuthTokenSecret
                td.GeoLong = ""
                td.GeoLat = ""

                tweet_ctr.Add(td)
            Next

            stack_tweets()
        Catch TAEx As TwitterAPIException
            Dim our_message As New Twittererrormessages(TAEx.OriginalException.Message)
            our_message.MdiParent = mainfrm
            our_message.Show()
        Catch ex As Exception
            Dim report_bug As New Report_to_server(ex.StackTrace)
            report_bug.Show()
        End Try
    End Sub

    ''' <summary>
    ''' Adds each item's tweet control to the panel in list order, starting each one 20 pixels above
    ''' the bottom of the previous. With heights of 100, the tops are 0, 80 and 160. BringToFront
    ''' draws each newer control over the strip it shares with the one before, and Update_data runs
    ''' only once the control is placed.
    ''' </summary>
    Private Sub stack_tweets()
        ' Lets the panel scroll once the stacked controls run past its height.
        Me.AutoScroll = True

        'loop through array readding tweets
        For Each td As Tweet_data In tweet_ctr
            td.this_tweet.Top = pos_tracker
            Me.Controls.Add(td.this_tweet)
            td.this_tweet.BringToFront()
            pos_tracker += td.this_tweet.Height
            pos_tracker -= 20
            td.this_tweet.Update_data()
        Next
    End Sub

    ''' <summary>
    ''' Removes each tag with a lazy match from &lt; to the nearest &gt;, newlines included, so
    ''' &lt;a href="x"&gt;Web&lt;/a&gt; becomes Web. VB compares Nothing as equal to an empty
    ''' string, so both return an empty string.
    ''' </summary>
    Private Function StripHTMLTags(ByVal HTMLToStrip As String) As String
        If HTMLToStrip <> "" Then
            Return Regex.Replace(HTMLToStrip, "<(.|\n)+?>", String.Empty)
        Else
            Return ""
        End If
    End Function

    Private Function PullHTMLref(ByVal HTMLa As String) As String
        Dim doc As New XDocument
        Try
            'load the anchor element as an xml document
            doc = XDocument.Parse(HTMLa)

            'get the href value from the anchor
            PullHTMLref = doc.Root.Attribute("href").ToString

            'strip off the href=" and the closing quote
            PullHTMLref = PullHTMLref.Substring(6, Len(PullHTMLref) - 7)

        Catch ex As Exception
            'fall back to the service's home page
            PullHTMLref = "http://twitter.com/"
        End Try
    End Function
End Class
