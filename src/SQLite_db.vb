' Stores account OAuth credentials, each account's feed URLs with the last message recorded for
' each feed, and a cache that maps UIDs to screen names, all in a local SQLite file. Every public
' method opens its own connection to data.db in the working directory, runs one parameterized
' statement and closes before returning, so calls share no connection. The constructor creates the
' three tables when the file is absent, and several methods also rebuild the schema if opening
' fails. Feeds link to accounts through rss.uid, which callers take from user_class.UID as filled
' by List_users.
Imports System.Net
Imports System.IO
Imports System.Data.SQLite

Public Class SQLite_db
    Private Const filename As String = "data.db"
    Private Const password As String = "YOUR_DB_PASSWORD"
    Private first_time As Boolean
    Private wc As New WebClient

    Public Sub New()
        Dim fi As New IO.FileInfo(filename)
        If fi.Exists Then
            first_time = False
        Else
            first_time = True
            ' Opening a connection to a missing file makes SQLite create it, so new_db creates
            ' both the file and its tables.
            new_db()
        End If

    End Sub

#Region "Member Functions"

    ''' <summary>
    ''' The users row gets its uid from AUTOINCREMENT, and that value is not written back to
    ''' user.UID, so callers must reread List_users to learn it. Null fields are stored as empty
    ''' strings.
    ''' </summary>
    Public Sub Add_user(ByVal user As user_class)
        Dim m_dbConnection As New SQLiteConnection
        m_dbConnection.ConnectionString = "Data Source=data.db;Version=3;"
        m_dbConnection.Open()
        Dim command As SQLiteCommand
        command = m_dbConnection.CreateCommand
        command.CommandText = "INSERT INTO users (name, oauth_Token, oauth_TokenSecret) VALUES (@name, @token, @secret);"
        command.Parameters.AddWithValue("@name", If(user.username, ""))
        command.Parameters.AddWithValue("@token", If(user.OAuth_Token, ""))
        command.Parameters.AddWithValue("@secret", If(user.OAuth_TokenSecret, ""))
        command.ExecuteNonQuery()
        command.Dispose()
        m_dbConnection.Close()
    End Sub

    ''' <summary>
    ''' screennames.uid is the primary key, so inserting a UID that is already cached makes
    ''' ExecuteNonQuery throw. The Finally block still releases the command and connection before
    ''' the exception propagates.
    ''' </summary>
    Public Sub Add_screenname(ByVal UID As String, ByVal name As String)
        Dim m_dbConnection As New SQLiteConnection
        m_dbConnection.ConnectionString = "Data Source=data.db;Version=3;"
        m_dbConnection.Open()
        Dim command As SQLiteCommand
        command = m_dbConnection.CreateCommand
        command.CommandText = "INSERT INTO screennames (UID, screen_name) VALUES (@uid, @name);"
        command.Parameters.AddWithValue("@uid", If(UID, ""))
        command.Parameters.AddWithValue("@name", If(name, ""))
        Try
            command.ExecuteNonQuery()
        Finally
            command.Dispose()
            m_dbConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the cached screen name, or the single space when nothing matches. For example, after
    ''' Add_screenname("42", "sample"), find_screenname("42") gives "sample" and
    ''' find_screenname("7") gives " ".
    ''' </summary>
    Public Function find_screenname(ByVal UID As String) As String
        Dim m_dbConnection As New SQLiteConnection
        Dim command As SQLiteCommand
        Dim temp_reader As SQLiteDataReader
        Dim username As String
        ' A single space is returned when the UID is not cached.
        username = " "

        m_dbConnection.ConnectionString = "Data Source=data.db;Version=3;"
        m_dbConnection.Open()
        command = m_dbConnection.CreateCommand
        command.CommandText = "SELECT uid, screen_name FROM screennames WHERE uid = @uid"
        command.Parameters.AddWithValue("@uid", If(UID, ""))
        temp_reader = command.ExecuteReader()
        ' uid is the primary key, so at most one row comes back and username is assigned at most
        ' once.
        While temp_reader.Read()
            username = temp_reader.Item(1)
        End While
        temp_reader.Close()
        command.Dispose()
        m_dbConnection.Close()
        Return username
    End Function

    ''' <summary>
    ''' Only user.UID is used, and it must hold the users.uid value as set by List_users. Feeds in
    ''' rss that refer to that uid are left in place.
    ''' </summary>
    Public Sub Remove_user(ByVal user As user_class)
        Dim m_dbConnection As New SQLiteConnection
        Try
            m_dbConnection.ConnectionString = "Data Source=data.db;Version=3;"
            m_dbConnection.Open()
        Catch ex As Exception
            ' When opening fails, the schema is created and the open is retried once. If the retry
            ' also fails, its exception escapes to the caller.
            new_db()
            m_dbConnection.ConnectionString = "Data Source=data.db;Version=3;"
            m_dbConnection.Open()

        End Try
        Dim command As SQLiteCommand
        command = m_dbConnection.CreateCommand
        command.CommandText = "DELETE FROM users WHERE uid=@uid"
        command.Parameters.AddWithValue("@uid", user.UID)
        command.ExecuteNonQuery()
        command.Dispose()
        m_dbConnection.Close()
    End Sub

    ''' <summary>
    ''' The argument is matched against rss.id, the feed row key that list_rss puts into
    ''' RSS_Item.id.
    ''' </summary>
    Public Sub Remove_RSS(ByVal id As Integer)
        Dim m_dbConnection As New SQLiteConnection
        Try
            m_dbConnection.ConnectionString = "Data Source=data.db;Version=3;"
            m_dbConnection.Open()
        Catch ex As Exception
            new_db()
            m_dbConnection.ConnectionString = "Data Source=data.db;Version=3;"
            m_dbConnection.Open()

        End Try
        Dim command As SQLiteCommand
        command = m_dbConnection.CreateCommand
        command.CommandText = "DELETE FROM rss WHERE id=@id"
        command.Parameters.AddWithValue("@id", id)
        command.ExecuteNonQuery()
        command.Dispose()
        m_dbConnection.Close()
    End Sub

    ''' <summary>
    ''' Reads every users row into a new list. An empty table gives an empty list.
    ''' </summary>
    Public Function List_users() As List(Of user_class)
        List_users = New List(Of user_class)
        Dim m_dbConnection As New SQLiteConnection
        Dim command As SQLiteCommand
        Dim temp_reader As SQLiteDataReader
        Try
            m_dbConnection.ConnectionString = "Data Source=data.db;Version=3;"
            m_dbConnection.Open()
        Catch ex As Exception
            new_db()
            m_dbConnection.ConnectionString = "Data Source=data.db;Version=3;"
            m_dbConnection.Open()

        End Try
        command = m_dbConnection.CreateCommand
        command.CommandText = "SELECT uid, name, oauth_Token, oauth_TokenSecret FROM users"
        temp_reader = command.ExecuteReader()
        List_users.Clear()
        While temp_reader.Read()
            Dim user_to_add As New user_class
            user_to_add.UID = CInt(temp_reader.Item(0))
            user_to_add.username = temp_reader.Item(1)
            ' Add_user stores empty strings rather than nulls, so the token columns of rows it
            ' wrote always convert with CStr.
            user_to_add.OAuth_Token = CStr(temp_reader.Item(2))
            user_to_add.OAuth_TokenSecret = CStr(temp_reader.Item(3))
            List_users.Add(user_to_add)
        End While
        temp_reader.Close()

        command.Dispose()
        m_dbConnection.Close()
        Return List_users
    End Function

    ''' <summary>
    ''' user_id should be an existing users.uid. It becomes the feed's owner link that list_rss
    ''' filters on.
    ''' </summary>
    Public Sub Add_Rss(ByVal rss_url As String, ByRef user_id As Integer)
        Dim m_dbConnection As New SQLiteConnection
        m_dbConnection.ConnectionString = "Data Source=data.db;Version=3;"
        m_dbConnection.Open()
        Dim command As SQLiteCommand
        command = m_dbConnection.CreateCommand
        Dim sql As String
        ' last starts as an empty string, marking a feed for which no message has been recorded
        ' yet.
        sql = "INSERT INTO rss (feed_URL, uid, last) VALUES (@url, @uid, '');"
        command.CommandText = sql
        command.Parameters.AddWithValue("@url", If(rss_url, ""))
        command.Parameters.AddWithValue("@uid", user_id)
        command.ExecuteNonQuery()
        command.Dispose()
        m_dbConnection.Close()
    End Sub

    ''' <summary>
    ''' Writes rss.Last_msg into the row keyed by rss.id, so the item should come from list_rss. A
    ''' null Last_msg is stored as an empty string, and an id that matches no row changes nothing.
    ''' </summary>
    Public Sub update_rss(ByVal rss As RSS_Item)
        Dim m_dbConnection As New SQLiteConnection
        Try
            m_dbConnection.ConnectionString = "Data Source=data.db;Version=3;"
            m_dbConnection.Open()
        Catch ex As Exception
            new_db()
            m_dbConnection.ConnectionString = "Data Source=data.db;Version=3;"
            m_dbConnection.Open()

        End Try
        Dim command As SQLiteCommand
        command = m_dbConnection.CreateCommand
        command.CommandText = "UPDATE rss SET last=@last WHERE(id = @id);"
        command.Parameters.AddWithValue("@last", If(rss.Last_msg, ""))
        command.Parameters.AddWithValue("@id", rss.id)
        command.ExecuteNonQuery()
        command.Dispose()
        m_dbConnection.Close()
    End Sub

    ''' <summary>
    ''' Returns only the feeds whose uid equals user_ID, each with id, URL and last filled in. No
    ''' match gives an empty list.
    ''' </summary>
    Public Function list_rss(ByVal user_ID As Integer) As List(Of RSS_Item)
        list_rss = New List(Of RSS_Item)
        Dim m_dbConnection As New SQLiteConnection
        Dim command As SQLiteCommand
        Dim temp_reader As SQLiteDataReader
        Try
            m_dbConnection.ConnectionString = "Data Source=data.db;Version=3;"
            m_dbConnection.Open()
        Catch ex As Exception
            new_db()
            m_dbConnection.ConnectionString = "Data Source=data.db;Version=3;"
            m_dbConnection.Open()

        End Try
        command = m_dbConnection.CreateCommand
        command.CommandText = "SELECT id, feed_URL, last FROM rss WHERE uid = @uid;"
        command.Parameters.AddWithValue("@uid", user_ID)
        temp_reader = command.ExecuteReader()
        list_rss.Clear()
        While temp_reader.Read()
            Dim item_to_add As New RSS_Item
            item_to_add.id = CInt(temp_reader.Item(0))
            ' owner is copied from the argument instead of being read from the row; the WHERE
            ' filter guarantees the two are equal.
            item_to_add.owner = user_ID
            item_to_add.URL = temp_reader.Item(1)
            item_to_add.Last_msg = CStr(temp_reader.Item(2))
            list_rss.Add(item_to_add)
        End While
        temp_reader.Close()

        command.Dispose()
        m_dbConnection.Close()
        Return list_rss
    End Function

#End Region

#Region "Private functions"
    ''' <summary>
    ''' Creates the three tables with plain CREATE TABLE, so it throws on a file that already holds
    ''' a users table. Callers reach it only when the file is missing or opening has failed.
    ''' </summary>
    Private Sub new_db()

        Dim m_dbConnection As New SQLiteConnection
        m_dbConnection.ConnectionString = "Data Source=data.db;Version=3;"
        m_dbConnection.Open()
        Dim command As SQLiteCommand
        command = m_dbConnection.CreateCommand
        command.CommandText = "CREATE TABLE users (uid INTEGER PRIMARY KEY AUTOINCREMENT, name TEXT, oauth_Token TEXT, oauth_TokenSecret TEXT);"
        command.ExecuteNonQuery()
        ' rss.uid references users.uid. Because of AUTOINCREMENT, the first feed row gets id 1,
        ' the value Remove_RSS and update_rss use as their key.
        command.CommandText = "CREATE TABLE rss (id INTEGER PRIMARY KEY AUTOINCREMENT, feed_URL TEXT, uid INTEGER REFERENCES users(uid), last TEXT);"
        command.ExecuteNonQuery()
        ' screennames keys on uid as TEXT, unlike the integer uid of users, so cached UIDs are
        ' strings such as "42".
        command.CommandText = "CREATE TABLE screennames (uid TEXT PRIMARY KEY , screen_name TEXT);"
        command.ExecuteNonQuery()
        command.Dispose()
        m_dbConnection.Close()
    End Sub

#End Region

End Class

''' <summary>
''' Plain record mapped to a users row. UID holds users.uid and is filled only by List_users.
''' </summary>
Public Class user_class
    Public UID As Integer
    Public username As String
    Public OAuth_Token As String
    Public OAuth_TokenSecret As String
End Class

''' <summary>
''' id holds rss.id and owner the users.uid of the feed's account; only list_rss fills them.
''' </summary>
Public Class RSS_Item
    Public id As Integer
    Public owner As Integer
    Public URL As String
    Public Last_msg As String
End Class
