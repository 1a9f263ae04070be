''' <summary>
''' Shows a status's coordinates and a link to a map of that point.
''' </summary>
Public Class geolocationfrm

    Public Sub New(ByVal GeoLong As String, ByVal GeoLat As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Label1.Text = "Latitude: " & GeoLat & "   Longitude: " & GeoLong
        LinkLabel1.Links.Add(0, Len(LinkLabel1.Text), "https://www.openstreetmap.org/?mlat=" & GeoLat & "&mlon=" & GeoLong)
    End Sub

    'map link click
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start(e.Link.LinkData.ToString)
    End Sub
End Class
