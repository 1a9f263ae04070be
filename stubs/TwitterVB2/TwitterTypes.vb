' Stand-in for the TwitterVB2 library: the records that the stand-in service (TwitterAPI.vb)
' answers with, holding only what the program reads.

Public Class TwitterUser
    Public ScreenName As String = ""
    Public Name As String = ""
    Public Location As String = ""
    Public Description As String = ""
    Public ProfileImageUrl As String = ""
End Class

Public Class TwitterStatus
    Public ID As Long
    Public User As TwitterUser
    Public Text As String = ""
    Public Source As String = ""
    Public GeoLat As String = ""
    Public GeoLong As String = ""
End Class

Public Class TwitterDirectMessage
    Public ID As Long
    Public Sender As TwitterUser
    Public SenderScreenName As String = ""
    Public Text As String = ""
End Class

Public Class TwitterSearchResult
    Public ID As Long
    Public AuthorName As String = ""
    Public Title As String = ""
    Public Source As String = ""
    Public ProfileImageUrl As String = ""
End Class
