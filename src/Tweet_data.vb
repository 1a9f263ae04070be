' Holds one item's fields and the tweet control that Tweet_Panel fills through this_tweet and
' places on the panel.
Imports TwitterVB2

Public Class Tweet_data
    Public id As Long
    Public screen_name As String
    Public tweet_text As String
    Public source As String
    Public source_URL As String
    Public tweet_from As TwitterUser
    Public GeoLong As String = ""
    Public GeoLat As String = ""
    Public this_tweet As New tweet
    Public OAuthToken As String = ""
    Public OAuthTokenSecret As String = ""
    Private our_pb As New PictureBox
    Private tw As New TwitterAPI

End Class
