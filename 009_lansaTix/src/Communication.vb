' Fetches stream settings from network video devices, or only checks that they answer, on a new
' background thread for each call. Each public method packs its arguments into one pipe-separated
' string and starts a thread on the matching private worker. The worker splits the string back,
' builds an http URL holding the escaped user name and password, and takes one of two request
' paths chosen by the two Boolean flags. Results and failures come back only through events,
' raised on that worker thread, so handlers that touch UI must marshal back themselves.
Imports System.Net
Imports System.IO
Public Class Communication
    Implements IDisposable
    ''' <summary>
    ''' Raised with an exception message when any request or parse step throws, or with the whole
    ''' response body when the second-flag path finds "401 unauthorized" in it.
    ''' </summary>
    Public Event DeviceNotReachable(ByVal Data As String)
    ''' <summary>
    ''' Carries the parsed settings of video channels 1 and 2, plus the caller's own connection
    ''' values and StreamID passed back unchanged, so a handler can tell which request it answers.
    ''' </summary>
    Public Event LiveStreamInfoRecieved(ByVal Stream1EnabledStatus As Boolean, ByVal Stream2EnabledStatus As Boolean, ByVal Stream1VideoCodecType As String, ByVal Stream2VideoCodecType As String, ByVal Ip As String, ByVal HttpPort As String, ByVal UserName As String, ByVal Password As String, ByVal DeviceName As String, ByVal StreamID As Integer)
    ''' <summary>
    ''' Carries the raw, unparsed body of the cgi-bin/ret.cgi reply.
    ''' </summary>
    Public Event LiveStreamInfoRecievedForDynacolor(ByVal Streams As String)
    Public Event DynaColorDeviceInfoReceived(ByVal Data As String)
    Public Event DeviceOnline()

    ''' <summary>
    ''' Returns at once, and the outcome arrives later as one of the events above. If both flags are
    ''' False, the worker does nothing and no event is raised. No field may contain "|", because the
    ''' worker splits on it and reads exactly eight parts in order.
    ''' </summary>
    Public Sub GetDataForLiveStream(ByVal Ip As String, ByVal Port As String, ByVal Username As String, ByVal Passcode As String, ByVal devicename As String, ByVal StreamID As Integer, ByVal ifDynacolor As Boolean, ByVal ifPSIA As Boolean)
        Dim ThreadforliveStreamInfo As New Threading.Thread(AddressOf GetData)
        ' Each Boolean becomes "True" or "False" here, which is the text the worker compares
        ' against.
        ThreadforliveStreamInfo.Start(Ip & "|" & Port & "|" & Username & "|" & Passcode & "|" & devicename & "|" & StreamID & "|" & ifDynacolor & "|" & ifPSIA)
    End Sub
    Private Sub GetData(ByVal Info As Object)
        Try
            Dim url As String
            ' Index map: 0 ip, 1 port, 2 user, 3 password, 4 device name, 5 StreamID, 6 first
            ' flag, 7 second flag.
            Dim information() As String = CType(Info, String).Split("|")
            Dim ControlPanel As String = ""
            url = "http://" & Uri.EscapeDataString(information(2)) & ":" & Uri.EscapeDataString(information(3)) & "@" & information(0) & ":" & information(1)
            ' The first flag is checked first, so it wins when both flags are True.
            If information(6) = "True" Then
                Dim i As Integer
                ' Ten sleeps of 15 ms delay the request by about 150 ms in total;
                ' OnlineStatusCheck has no such pause.
                For i = 0 To 9
                    Threading.Thread.Sleep(15)
                Next
                Dim URL2fetchStreamValues As String = url & "/cgi-bin/ret.cgi"
                Dim networkCredential As New NetworkCredential(information(2), information(3))
                Dim request As HttpWebRequest = CType(WebRequest.Create(URL2fetchStreamValues), HttpWebRequest)
                With request
                    .Method = "GET"
                    .UseDefaultCredentials = False
                    .Credentials = networkCredential
                    .Proxy = Nothing
                    ' GetResponse throws on an error status such as 401, so those failures land in
                    ' the Catch below. Using closes the response once the body is read.
                    Using response As HttpWebResponse = CType(.GetResponse(), HttpWebResponse)
                    Dim dataStream As Stream = response.GetResponseStream()
                    Dim reader As New StreamReader(dataStream)
                    Dim responseFromServer As String = reader.ReadToEnd
                    RaiseEvent LiveStreamInfoRecievedForDynacolor(responseFromServer)
                    End Using
                End With

            ElseIf information(7) = "True" Then
                ' Seeds Rnd from the timer. A value such as 0.7055475 becomes "07055475" once the
                ' dot is removed, so each request URL carries a different x value.
                Randomize()
                Dim URL2WakeUpDevice As String = url & "/PSIA/Custom/EverFocus?x=" & Replace(Rnd(), ".", "")

                Dim networkCredential2 As New NetworkCredential(information(2), information(3))
                Dim request2 As HttpWebRequest = CType(WebRequest.Create(URL2WakeUpDevice), HttpWebRequest)
                With request2
                    .Method = "GET"
                    .UseDefaultCredentials = False
                    .Credentials = networkCredential2
                    .Proxy = Nothing
                    Using response As HttpWebResponse = CType(.GetResponse(), HttpWebResponse)
                    Dim dataStream As Stream = response.GetResponseStream()
                    Dim reader As New StreamReader(dataStream)
                    ControlPanel = reader.ReadToEnd
                    End Using
                End With
                ' InStr returns the match position, and any nonzero position counts as True. This
                ' check catches a 401 page that arrives with a success status, for which
                ' GetResponse does not throw.
                If InStr(ControlPanel.ToLower, "401 unauthorized") Then
                    RaiseEvent DeviceNotReachable(ControlPanel)
                    Exit Sub
                End If

                ' The second Rnd call gives a new value, so this URL differs from the wake-up URL
                ' within the same call.
                Dim URL2fetchStreamValues As String = url & "/PSIA/Streaming/channels?x=" & Replace(Rnd(), ".", "")

                Dim request3 As HttpWebRequest = CType(WebRequest.Create(URL2fetchStreamValues), HttpWebRequest)
                With request3
                    .Method = "GET"
                    .UseDefaultCredentials = False
                    .Credentials = networkCredential2
                    .Proxy = Nothing
                    Using response As HttpWebResponse = CType(.GetResponse(), HttpWebResponse)
                    Dim dataStream As Stream = response.GetResponseStream()
                    Dim reader As New StreamReader(dataStream)
                    ControlPanel = reader.ReadToEnd
                    End Using
                End With
                Dim Stream1EnabledStatus, Stream2EnabledStatus As Boolean
                Dim Stream1VideoCodecType, Stream2VideoCodecType As String


                ' Reads the values for channels 1 and 2 from the channel-list text through the
                ' General helpers, keyed on the tag name and "Video".
                Stream1EnabledStatus = General.getACKValueOf(General.getTagValue(ControlPanel, "enabled", "Video", 1), "enabled")
                Stream2EnabledStatus = General.getACKValueOf(General.getTagValue(ControlPanel, "enabled", "Video", 2), "enabled")

                Stream1VideoCodecType = General.getACKValueOf(General.getTagValue(ControlPanel, "videoCodecType", "Video", 1), "videoCodecType")
                Stream2VideoCodecType = General.getACKValueOf(General.getTagValue(ControlPanel, "videoCodecType", "Video", 2), "videoCodecType")

                ' information(5) is a string, and VB's implicit conversion turns it back into the
                ' Integer StreamID the caller passed in.
                RaiseEvent LiveStreamInfoRecieved(Stream1EnabledStatus, Stream2EnabledStatus, Stream1VideoCodecType, Stream2VideoCodecType, information(0), information(1), information(2), information(3), information(4), information(5))
            End If
        Catch ex As Exception
            ' Every exception in either branch, whether from indexing, the network or parsing,
            ' ends up as this event with only its message text.
            RaiseEvent DeviceNotReachable(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Packs its arguments and starts a thread the same way as GetDataForLiveStream, but reports
    ''' success only as DeviceOnline, without the fetched data.
    ''' </summary>
    Public Sub CheckDeviceOnlineStatus(ByVal Ip As String, ByVal Port As String, ByVal Username As String, ByVal Passcode As String, ByVal devicename As String, ByVal StreamID As Integer, ByVal ifDynacolor As Boolean, ByVal ifPSIA As Boolean)
        Dim ThreadforliveStreamInfo As New Threading.Thread(AddressOf OnlineStatusCheck)
        ThreadforliveStreamInfo.Start(Ip & "|" & Port & "|" & Username & "|" & Passcode & "|" & devicename & "|" & StreamID & "|" & ifDynacolor & "|" & ifPSIA)
    End Sub
    Private Sub OnlineStatusCheck(ByVal Info As Object)
        Try
            Dim url As String
            Dim information() As String = CType(Info, String).Split("|")
            Dim ControlPanel As String = ""
            url = "http://" & Uri.EscapeDataString(information(2)) & ":" & Uri.EscapeDataString(information(3)) & "@" & information(0) & ":" & information(1)
            ' On the first-flag path, getting a readable response counts as online; the body is
            ' read but not inspected.
            If information(6) = "True" Then

                Dim URL2fetchStreamValues As String = url & "/cgi-bin/ret.cgi"
                Dim networkCredential As New NetworkCredential(information(2), information(3))
                Dim request As HttpWebRequest = CType(WebRequest.Create(URL2fetchStreamValues), HttpWebRequest)
                With request
                    .Method = "GET"
                    .UseDefaultCredentials = False
                    .Credentials = networkCredential
                    .Proxy = Nothing
                    Using response As HttpWebResponse = CType(.GetResponse(), HttpWebResponse)
                    Dim dataStream As Stream = response.GetResponseStream()
                    Dim reader As New StreamReader(dataStream)
                    Dim responseFromServer As String = reader.ReadToEnd
                    ' Raised inside the Using block, so handlers run before the response is
                    ' closed.
                    RaiseEvent DeviceOnline()
                    End Using
                End With

            ElseIf information(7) = "True" Then
                Randomize()
                Dim URL2WakeUpDevice As String = url & "/PSIA/Custom/EverFocus?x=" & Replace(Rnd(), ".", "")

                Dim networkCredential2 As New NetworkCredential(information(2), information(3))
                Dim request2 As HttpWebRequest = CType(WebRequest.Create(URL2WakeUpDevice), HttpWebRequest)
                With request2
                    .Method = "GET"
                    .UseDefaultCredentials = False
                    .Credentials = networkCredential2
                    .Proxy = Nothing
                    Using response As HttpWebResponse = CType(.GetResponse(), HttpWebResponse)
                    Dim dataStream As Stream = response.GetResponseStream()
                    Dim reader As New StreamReader(dataStream)
                    ControlPanel = reader.ReadToEnd
                    End Using
                End With
                If InStr(ControlPanel.ToLower, "401 unauthorized") Then
                    RaiseEvent DeviceNotReachable(ControlPanel)
                    Exit Sub
                End If

                Dim URL2fetchStreamValues As String = url & "/PSIA/Streaming/channels?x=" & Replace(Rnd(), ".", "")

                Dim request3 As HttpWebRequest = CType(WebRequest.Create(URL2fetchStreamValues), HttpWebRequest)
                With request3
                    .Method = "GET"
                    .UseDefaultCredentials = False
                    .Credentials = networkCredential2
                    .Proxy = Nothing
                    Using response As HttpWebResponse = CType(.GetResponse(), HttpWebResponse)
                    Dim dataStream As Stream = response.GetResponseStream()
                    Dim reader As New StreamReader(dataStream)
                    ControlPanel = reader.ReadToEnd
                    End Using
                End With
                Dim Stream1EnabledStatus, Stream2EnabledStatus As Boolean
                Dim Stream1VideoCodecType, Stream2VideoCodecType As String


                Stream1EnabledStatus = General.getACKValueOf(General.getTagValue(ControlPanel, "enabled", "Video", 1), "enabled")
                Stream2EnabledStatus = General.getACKValueOf(General.getTagValue(ControlPanel, "enabled", "Video", 2), "enabled")

                Stream1VideoCodecType = General.getACKValueOf(General.getTagValue(ControlPanel, "videoCodecType", "Video", 1), "videoCodecType")
                Stream2VideoCodecType = General.getACKValueOf(General.getTagValue(ControlPanel, "videoCodecType", "Video", 2), "videoCodecType")
                ' Raised only after both requests and all four parse calls finish without
                ' throwing, so a parse failure reports the device as not reachable instead.
                RaiseEvent DeviceOnline()
            End If
        Catch ex As Exception
            ' The handler gets only the message text and cannot tell an offline device from any
            ' other error.
            RaiseEvent DeviceNotReachable(ex.Message)
        End Try
    End Sub

    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        ' Only this flag changes, so calling Dispose again leaves the object as it was.
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        ' Tells the garbage collector that no finalizer needs to run for this instance.
        GC.SuppressFinalize(Me)
    End Sub

#End Region


End Class
