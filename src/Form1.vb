Imports System.Windows.Forms
Public Class Form1

    Dim url As String
    Dim yuklendi As Integer = 0

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = 55
        Me.Left = 515
    End Sub

    ''' <summary>
    ''' Runs for every finished document, frames included, and expects at least two frames; links
    ''' get a click handler on each run.
    ''' </summary>
    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        For Each link As HtmlElement In WebBrowser1.Document.Window.Frames(1).Document.Links
            link.AttachEventHandler("onclick", New EventHandler(AddressOf LinkClicked1))
        Next
        For Each link As HtmlElement In WebBrowser1.Document.Window.Frames(0).Document.Links
            link.AttachEventHandler("onclick", New EventHandler(AddressOf LinkClicked2))
        Next
        ' Navigating frame 0 raises this event again, so the yuklendi flag makes the saved page
        ' load only once.
        If yuklendi = 0 Then
            yuklendi = 1
            WebBrowser1.Document.Window.Frames(0).Navigate("http://www.panorama.example/pano/" + My.Computer.Registry.GetValue("HKEY_CURRENT_USER\JalsaTia", "JalsaTiaValue3", Nothing) + ".htm")

        End If


    End Sub
    ''' <summary>
    ''' Keeps the clicked link's href so NewWindow can open it.
    ''' </summary>
    Private Sub LinkClicked1(ByVal sender As Object, ByVal e As EventArgs)
        url = WebBrowser1.Document.Window.Frames(1).Document.ActiveElement.GetAttribute("href")
    End Sub
    Private Sub LinkClicked2(ByVal sender As Object, ByVal e As EventArgs)
        url = WebBrowser1.Document.Window.Frames(0).Document.ActiveElement.GetAttribute("href")
    End Sub
    Private Sub WebBrowser1_NewWindow(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WebBrowser1.NewWindow
        ' With no recorded link the new window is not cancelled; only absolute http or https
        ' targets reach the default browser. A link is used once.
        If url <> Nothing Then
            e.Cancel = True
            Dim target As Uri = Nothing
            If Uri.TryCreate(url, UriKind.Absolute, target) AndAlso (target.Scheme = Uri.UriSchemeHttp OrElse target.Scheme = Uri.UriSchemeHttps) Then
                System.Diagnostics.Process.Start(target.AbsoluteUri)
            End If
            url = Nothing
        Else
        End If
    End Sub

End Class
