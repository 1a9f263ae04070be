Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test in its own temporary working directory, holding a copy of the stand-in
''' service's sample twitter.xml, and closes the windows the test left open.
''' </summary>
Public MustInherit Class WorkDir
    Implements IDisposable
    Private ReadOnly old_dir As String = Environment.CurrentDirectory
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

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

''' <summary>Helpers that drive the program's windows as a user's clicks would.</summary>
Public Module Windows
    ''' <summary>
    ''' Shows the program's main window (the default instance, as My.Application opens it), adds a
    ''' sample account by its form and chooses it.
    ''' </summary>
    Public Function main_window(ByVal name As String) As Twitterbrite.mainfrm
        main_window = Twitterbrite.My.MyProject.Forms.mainfrm
        main_window.Show()
        main_window.TextBox1.Text = name
        main_window.TextBox2.Text = name & "-token"
        main_window.TextBox3.Text = name & "-secret"
        click(main_window.Button1)
        main_window.ListBox1.SelectedIndex = 0
    End Function

    ''' <summary>Clicks a view button of the main window and returns the tiles of the window it opens.</summary>
    Public Function view(ByVal main As Twitterbrite.mainfrm, ByVal button As Button) As List(Of Twitterbrite.tweet)
        click(button)
        Dim panel As Twitterbrite.Tweet_Panel = main.MdiChildren.Last().Controls.OfType(Of Twitterbrite.Tweet_Panel)().Single()
        Return panel.Controls.OfType(Of Twitterbrite.tweet)().OrderBy(Function(t) t.Top).ToList()
    End Function

    Public Sub click(ByVal control As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    Public Function opened(Of T As Form)(ByVal main As Form) As T
        Return main.MdiChildren.OfType(Of T)().Single()
    End Function
End Module
