Imports System.Net
Imports System.IO
''' <summary>
''' Checks that the NVR answers before the live view connects. The check runs on its own thread and
''' its result arrives only through the two events, raised on that thread.
''' </summary>
Public Class Communication
    Public Event DeviceReachable()
    Public Event DeviceNotReachable(ByVal Data As String)

    Public Sub thrdCheckNVRStatus(ByVal Ip As String, ByVal Port As String, ByVal Username As String, ByVal Passcode As String)
        Dim ThreadforNVRStatus As New Threading.Thread(AddressOf CheckNVRStatus)
        ThreadforNVRStatus.Start(Ip & "|" & Port & "|" & Username & "|" & Passcode)
    End Sub

    Private Sub CheckNVRStatus(ByVal Info As Object)
        Try
            ' 0 Ip, 1 Port, 2 Username, 3 Passcode.
            Dim information() As String = CType(Info, String).Split("|")
            Dim URL2CheckStatus As String = "http://" & information(0) & ":" & information(1) & "/PSIA/System/status"
            Dim request As HttpWebRequest = CType(WebRequest.Create(URL2CheckStatus), HttpWebRequest)
            With request
                .Method = "GET"
                .UseDefaultCredentials = False
                .Credentials = New NetworkCredential(information(2), information(3))
                .Proxy = Nothing
                ' A wrong password (401), an error status or no answer throws and ends in the Catch.
                Dim response As HttpWebResponse = CType(.GetResponse(), HttpWebResponse)
                Dim reader As New StreamReader(response.GetResponseStream())
                reader.ReadToEnd()
                response.Close()
            End With
            RaiseEvent DeviceReachable()
        Catch ex As Exception
            RaiseEvent DeviceNotReachable(ex.Message)
        End Try
    End Sub
End Class
