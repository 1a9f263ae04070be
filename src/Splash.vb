''' <summary>
''' Startup window with no control box or taskbar entry, centred on screen.
''' </summary>
Public NotInheritable Class Splash

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

End Class
