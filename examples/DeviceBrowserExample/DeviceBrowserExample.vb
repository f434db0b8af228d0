' Plays the client program for DeviceBrowser (012): a form holding MyExtendedBrowserControl on a
' device's web page (the device stand-in server's); when the page closes its window, the
' control raises WBWantsToClose and the form closes.
Public Class DeviceBrowserExample
    Inherits Form

    Private WithEvents Browser As New DeviceBrowser.MyExtendedBrowserControl

    Public Sub New(ByVal url As String)
        Text = "Device page - " & url
        Size = New Size(800, 600)
        Browser.Dock = DockStyle.Fill
        Controls.Add(Browser)
        Browser.Navigate(url)
    End Sub

    Private Sub Browser_WBWantsToClose() Handles Browser.WBWantsToClose
        Close()
    End Sub

    Public Shared Sub Main(ByVal args() As String)
        Application.Run(New DeviceBrowserExample(If(args.Length > 0, args(0), "http://127.0.0.1:8090/")))
    End Sub
End Class
