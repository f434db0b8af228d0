Imports System.Threading
''' <summary>
''' A borderless 15x10 form that follows the HTTP redirects of a dynamic DNS URL and reports the
''' host it ends at.
''' </summary>
Public Class frmResolveHost

#Region "Delegate"
    Public Event ResolvedDDNS(ByVal IP As String, ByVal DDNS As String)
#End Region
#Region "Variable Declaration"
    Private ResolvedURL As String
    Private TobeResolved As String
    Private DDNSName As String
#End Region
    Sub ResolveDDNS(ByVal URL As String, ByVal DDNS As String)
        CreateControl()
        CreateHandle()
        DDNSName = DDNS
        Dim rootFrm As Thread
        rootFrm = New Thread(AddressOf frmThrd)
        ' The request runs on its own thread, so ResolvedDDNS is raised on that thread rather than
        ' the UI thread.
        rootFrm.Start(URL)
    End Sub
    Private Sub frmThrd(ByVal URL As String)
        TobeResolved = URL
        Dim req As System.Net.HttpWebRequest
        Dim resp As System.Net.HttpWebResponse
        Try
            req = System.Net.HttpWebRequest.Create(URL)
            System.Windows.Forms.Application.DoEvents()
            req.AllowAutoRedirect = True
            req.UseDefaultCredentials = False
            resp = req.GetResponse
            resp.Close()
            ResolvedURL = req.Address.AbsoluteUri.ToString
            ResolvedURL = ResolvedURL.Substring(7).Replace("/", "").Trim
            RaiseEvent ResolvedDDNS(ResolvedURL, DDNSName)
        Catch ex As Exception
            Try
                ' Even when the request fails, the address reached so far is reported, and then
                ' the form is disposed.
                ResolvedURL = req.Address.AbsoluteUri.ToString
                ResolvedURL = ResolvedURL.Substring(7).Replace("/", "").Trim
                RaiseEvent ResolvedDDNS(ResolvedURL, DDNSName)
                Me.BeginInvoke(New MethodInvoker(AddressOf Me.Dispose))
            Catch ex1 As Exception
            End Try
        End Try
    End Sub

End Class
