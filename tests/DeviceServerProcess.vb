Imports System.Net
Imports System.Net.Sockets

' bin/DeviceServer.exe, the device stand-in, on a port of a test class's own: started by the
' class's fixture and stopped after its tests.
Public MustInherit Class DeviceServerProcess
    Implements IDisposable
    Public ReadOnly Port As Integer
    Private ReadOnly proc As Process

    Protected Sub New(ByVal port As Integer)
        Me.Port = port
        proc = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(Application.StartupPath, "DeviceServer.exe") & """ " & port) With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        proc.BeginOutputReadLine()
        Dim until As Date = Now.AddSeconds(20)
        Do
            Try
                Using c As New TcpClient("127.0.0.1", port)
                End Using
                Exit Do
            Catch ex As SocketException
                If Now > until Then Throw
                Threading.Thread.Sleep(100)
            End Try
        Loop
    End Sub

    Public Sub SetOnline(ByVal online As Boolean)
        Using w As New WebClient
            w.DownloadString("http://127.0.0.1:" & Port & "/Control/" & If(online, "Online", "Offline"))
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not proc.HasExited Then proc.Kill()
        proc.WaitForExit()
    End Sub
End Class
