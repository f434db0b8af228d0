' Resolves a dynamic DNS URL through an HTTP request on a worker thread, and reports the final
' post-redirect host through ResolvedDDNS.
Imports System.Threading
Public Class frmResolveHost
    Public Event ResolvedDDNS(ByVal IP As String)
    Dim ResolvedURL As String
    Dim TobeResolved As String
    Public Sub ResolveDDNS(ByVal URL As String)
        Me.CreateControl()
        ' The worker's BeginInvoke calls need a window handle to marshal Dispose onto the UI
        ' thread.
        CreateHandle()

        Dim td As New Threading.Thread(AddressOf frmThrd)
        td.Start(URL)

    End Sub

    Private Sub frmThrd(ByVal URL As String)
        TobeResolved = URL

        Dim request As System.Net.HttpWebRequest
        Try
            request = Net.WebRequest.Create(URL)
        Catch ex As Exception
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Dispose))
            Return
        End Try
        Dim response As Net.HttpWebResponse

        Try
            Application.DoEvents()
            request.AllowAutoRedirect = True
            request.UseDefaultCredentials = False
            response = request.GetResponse
            response.Close()
            ResolvedURL = request.Address.AbsoluteUri.ToString
            ResolvedURL = ResolvedURL.Substring(7).Replace("/", "").Trim
            RaiseEvent ResolvedDDNS(ResolvedURL)
        Catch ex As Exception
            ' An error response still reports the last redirect target, and the event fires on the
            ' worker thread.
            ResolvedURL = request.Address.AbsoluteUri.ToString
            ResolvedURL = ResolvedURL.Substring(7).Replace("/", "").Trim
            RaiseEvent ResolvedDDNS(ResolvedURL)
            If Not Me.IsDisposed Then Me.BeginInvoke(New MethodInvoker(AddressOf Me.Dispose))
        End Try

    End Sub


End Class
