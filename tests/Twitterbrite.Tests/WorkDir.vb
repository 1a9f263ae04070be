Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test in its own temporary working directory, holding a copy of the stand-in
''' service's sample twitter.xml, and closes the windows the test left open.
''' </summary>
Public MustInherit Class WorkDir
    Implements IDisposable
    Private ReadOnly old_dir As String = Environment.CurrentDirectory
    Protected ReadOnly dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Protected Sub New()
        Directory.CreateDirectory(dir)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "twitter.xml"), Path.Combine(dir, "twitter.xml"))
        Environment.CurrentDirectory = dir
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each fm As Form In Application.OpenForms.Cast(Of Form).ToList()
            fm.Dispose()
        Next
        Environment.CurrentDirectory = old_dir
        Directory.Delete(dir, True)
    End Sub
End Class

''' <summary>Helpers that join the program's windows as a user's clicks would.</summary>
Public Module Windows
    Public Function sample_user(ByVal name As String) As Twitterbrite.user_class
        sample_user = New Twitterbrite.user_class
        sample_user.username = name
        sample_user.OAuth_Token = name & "-token"
        sample_user.OAuth_TokenSecret = name & "-secret"
    End Function

    ''' <summary>Shows the panel in an MDI child of host, as the main window does.</summary>
    Public Function tiles_of(ByVal panel As Twitterbrite.Tweet_Panel, ByVal host As Form) As List(Of Twitterbrite.tweet)
        Dim child As New Form
        panel.Dock = DockStyle.Fill
        child.Controls.Add(panel)
        child.MdiParent = host
        host.Show()
        child.Show()
        Return panel.Controls.OfType(Of Twitterbrite.tweet)().OrderBy(Function(t) t.Top).ToList()
    End Function

    Public Sub click(ByVal control As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    Public Function opened(Of T As Form)(ByVal host As Form) As T
        Return host.MdiChildren.OfType(Of T)().Single()
    End Function
End Module
