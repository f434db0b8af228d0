''' <summary>
''' Queries a network video device over HTTP for live-stream and recording details and reports what
''' it finds through events. Each public Get method joins its arguments into one pipe-delimited
''' string and starts a new thread on a private worker. The worker splits that string back into
''' fields and requests the device's custom settings endpoint, then its streaming channels endpoint.
''' It reads values out of the response text with getTagValue and getACKValueOf. Results and
''' DeviceNotReachable are raised on that worker thread, not the caller's, and every worker
''' overwrites the shared xUrl and xAckno fields.
''' </summary>
Public Class Communication
    Public xmlHttpPost As String
    ''' <summary>
    ''' Last URL built by whichever worker ran most recently; workers share it, so one request's
    ''' value can be replaced by another's.
    ''' </summary>
    Dim xUrl As String = ""
    ''' <summary>
    ''' Holds the most recent response body; each worker overwrites it before parsing, so its
    ''' contents belong to whichever request finished last.
    ''' </summary>
    Dim xAckno As String

    Public Event LiveStreamInfoRecieved(ByVal Stream1EnabledStatus As Boolean, ByVal Stream2EnabledStatus As Boolean, ByVal Stream1VideoCodecType As String, ByVal Stream2VideoCodecType As String, ByVal Ip As String, ByVal HttpPort As String, ByVal UserName As String, ByVal Password As String, ByVal DeviceName As String, ByVal EncryptedUserName As String, ByVal EncryptedPassword As String, ByVal RTSPPort As Integer, ByVal StreamID As Integer)
    Public Event LiveStreamInfoRecievedEVS410(ByVal Stream1EnabledStatus As Boolean, ByVal Stream2EnabledStatus As Boolean, ByVal Stream3EnabledStatus As Boolean, ByVal Stream4EnabledStatus As Boolean, ByVal Stream5EnabledStatus As Boolean, ByVal Stream6EnabledStatus As Boolean, ByVal Stream7EnabledStatus As Boolean, ByVal Stream8EnabledStatus As Boolean, ByVal Stream1VideoCodecType As String, ByVal Stream2VideoCodecType As String, ByVal Stream3VideoCodecType As String, ByVal Stream4VideoCodecType As String, ByVal Stream5VideoCodecType As String, ByVal Stream6VideoCodecType As String, ByVal Stream7VideoCodecType As String, ByVal Stream8VideoCodecType As String, ByVal Ip As String, ByVal HttpPort As String, ByVal UserName As String, ByVal Password As String, ByVal DeviceName As String, ByVal EncryptedUserName As String, ByVal EncryptedPassword As String, ByVal RTSPPort As Integer, ByVal StreamID As Integer)
    Public Event DeviceNotReachable(ByVal Data As String)
   
    Public Sub GetDataForLiveStream(ByVal Ip As String, ByVal Port As String, ByVal Username As String, ByVal Passcode As String, ByVal EncryptedUserName As String, ByVal devicename As String, ByVal StreamID As Integer)
        ' Thread.Start accepts a single object, so all seven values travel as one string and
        ' GetData splits them back into args(0) through args(6).
        Dim th As New Threading.Thread(AddressOf GetData)
        ' Packed order is Ip|Port|Username|Passcode|devicename|EncryptedUserName|StreamID, so
        ' devicename lands in args(4) and EncryptedUserName in args(5); a '|' inside any value
        ' shifts every later field.
        Call th.Start(Ip & "|" & Port & "|" & Username & "|" & Passcode & "|" & devicename & "|" & EncryptedUserName + "|" & StreamID)
    End Sub

    ''' <summary>
    ''' Makes two synchronous MSXML GET requests in sequence: the settings response supplies the
    ''' password and RTSP port, and the channels response supplies stream 1 and 2 status and codecs.
    ''' Any exception along the way becomes DeviceNotReachable with the exception message.
    ''' </summary>
    Private Sub GetData(ByVal Info As Object)
        Try
            Dim args As String()
            Dim xmlHttp As MSXML2.XMLHTTP
            Dim xPassword As String
            Dim vCodecType1, vCodecType2 As String
            Dim Stream1EnabledStatus As Boolean
            Dim Stream2EnabledStatus As Boolean
            Dim RTSPPortNumber As Integer
            Dim Action As String = Info
            args = Action.Split("|")
            xmlHttp = New MSXML2.XMLHTTPClass()
            ' Seeds Rnd from the system timer so the query value appended below differs between
            ' calls.
            Randomize()

            ' User name and password are escaped so characters such as '@' or ':' in them do not
            ' break the user-info part of the URL.
            xUrl = "http://" & Uri.EscapeDataString(args(2)) & ":" & Uri.EscapeDataString(args(3)) & "@" & args(0) & ":" & args(1)
            ' Rnd returns a fraction below 1; removing the '.' turns, say, 0.7055475 into
            ' 07055475, which gives each request a different query string.
            xUrl = xUrl & "/PSIA/Custom/EverFocus?x=" & Replace(Rnd(), ".", "")

            ' The False argument makes send block until the response arrives, so responseText is
            ' complete on the next line.
            xmlHttp.open("GET", xUrl, False, args(2), args(3))
            xmlHttp.setRequestHeader("Content-Type", "application/x-www-form-urlencoded")
            xmlHttp.send()
            xAckno = xmlHttp.responseText

            ' InStr returns a position, and any nonzero position counts as True. A body containing
            ' "401 unauthorized" in any letter case is therefore reported as unreachable instead
            ' of being parsed.
            If InStr(xAckno.ToLower, "401 unauthorized") Then
                RaiseEvent DeviceNotReachable(xAckno)
                Exit Sub
            End If

            xPassword = ""
            Dim EverfocusUser As String
            EverfocusUser = ""
            ' Checks up to ten user entries. A later entry whose account equals the upper-cased
            ' args(5) and whose Status is ACTIVE overwrites an earlier match, and xPassword stays
            ' empty when nothing matches.
            For i = 1 To 10
                EverfocusUser = getTagValue(xAckno, args(5), "EverFocusUser", i)
                If args(5).ToUpper = getACKValueOf(EverfocusUser, "UserAccount") Then
                    If getACKValueOf(EverfocusUser, "Status") = "ACTIVE" Then
                        xPassword = getACKValueOf(EverfocusUser, "Password")
                    End If
                End If
            Next
            ' CInt throws on a missing or non-numeric port value, which sends the call to the
            ' Catch block and DeviceNotReachable.
            RTSPPortNumber = CInt(getACKValueOf(xAckno, "RtspPortNo"))


            Randomize()
            ' Unlike the first request, the user name and password are not placed in the URL here;
            ' they are passed only through open's user and password arguments.
            xmlHttp.open("GET", "http://" & args(0) & ":" & args(1) & "/PSIA/Streaming/channels?x=" & Replace(Rnd(), ".", ""), False, args(2), args(3))
            xmlHttp.setRequestHeader("Content-Type", "application/x-www-form-urlencoded")
            xmlHttp.send()
            xAckno = xmlHttp.responseText

            ' The extracted text is converted implicitly to Boolean, so "true" or "false" convert
            ' and any other text throws into the Catch block.
            Stream1EnabledStatus = getACKValueOf(getTagValue(xAckno, "enabled", "Video", 1), "enabled")
            Stream2EnabledStatus = getACKValueOf(getTagValue(xAckno, "enabled", "Video", 2), "enabled")
            vCodecType1 = getACKValueOf(getTagValue(xAckno, "videoCodecType", "Video", 1), "videoCodecType")
            vCodecType2 = getACKValueOf(getTagValue(xAckno, "videoCodecType", "Video", 2), "videoCodecType")
            ' args(6) is text and is converted to Integer for StreamID; the matched device
            ' password is passed in the EncryptedPassword slot.
            RaiseEvent LiveStreamInfoRecieved(Stream1EnabledStatus, Stream2EnabledStatus, vCodecType1, vCodecType2, args(0), args(1), args(2), args(3), args(4), args(5), xPassword, RTSPPortNumber, args(6))

        Catch ex As Exception
            RaiseEvent DeviceNotReachable(ex.Message)
            Exit Sub
        End Try
    End Sub

    Public Sub GetDataForLiveStreamForEVS410(ByVal Ip As String, ByVal Port As String, ByVal Username As String, ByVal Passcode As String, ByVal EncryptedUserName As String, ByVal devicename As String, ByVal StreamID As Integer)
        Dim th As New Threading.Thread(AddressOf GetDataEVS410)
        Call th.Start(Ip & "|" & Port & "|" & Username & "|" & Passcode & "|" & devicename & "|" & EncryptedUserName + "|" & StreamID)
    End Sub

    ''' <summary>
    ''' Follows GetData's two-request sequence but uses HttpWebRequest and reads enabled status and
    ''' codec for eight streams. With HttpWebRequest, an HTTP error status such as 401 throws a
    ''' WebException, so that case normally reaches the Catch block rather than the body check.
    ''' </summary>
    Private Sub GetDataEVS410(ByVal Info As Object)
        Try
            Dim args As String()
            Dim xmlHttp As MSXML2.XMLHTTP
            Dim xPassword, Action As String
            Dim vCodecType1, vCodecType2 As String
            Dim Stream1EnabledStatus As Boolean
            Dim Stream2EnabledStatus As Boolean

            Dim vCodecType3 As String
            Dim vCodecType4 As String
            Dim vCodecType5 As String
            Dim vCodecType6 As String
            Dim vCodecType7 As String
            Dim vCodecType8 As String
            Dim Stream3EnabledStatus As Boolean
            Dim Stream4EnabledStatus As Boolean
            Dim Stream5EnabledStatus As Boolean
            Dim Stream6EnabledStatus As Boolean
            Dim Stream7EnabledStatus As Boolean
            Dim Stream8EnabledStatus As Boolean


            Dim RTSPPortNumber As Integer

            Action = Info
            args = Action.Split("|")
            xmlHttp = New MSXML2.XMLHTTPClass()
            Randomize()

            xUrl = "http://" & Uri.EscapeDataString(args(2)) & ":" & Uri.EscapeDataString(args(3)) & "@" & args(0) & ":" & args(1)
            xUrl = xUrl & "/PSIA/Custom/EverFocus?x=" & Replace(Rnd(), ".", "")

            Dim req As System.Net.HttpWebRequest
            Dim Data As String = ""
            ' The same credentials are sent both through this NetworkCredential and embedded in
            ' the URL.
            Dim anc As New System.Net.NetworkCredential(args(2), args(3))
            Dim encd As New System.Text.ASCIIEncoding()
            req = System.Net.HttpWebRequest.Create(xUrl)
            req.Method = "GET"
            ' With Proxy set to Nothing, the request goes straight to the device and skips any
            ' system proxy.
            req.Proxy = Nothing
            req.UseDefaultCredentials = False
            req.Credentials = Nothing

            req.Credentials = anc
            req.ContentType = "application/x-www-form-urlencoded"

            Dim resp As System.Net.HttpWebResponse
            resp = req.GetResponse()


            ' Reads the whole body as text before the response is closed, because the stream is no
            ' longer readable after Close.
            Dim sr As New System.IO.StreamReader(resp.GetResponseStream)
            Data = sr.ReadToEnd
            resp.Close()
            xAckno = Data

            If InStr(xAckno.ToLower, "401 unauthorized") Then
                RaiseEvent DeviceNotReachable(xAckno)
                Exit Sub
            End If

            xPassword = ""
            Dim EverfocusUser As String
            EverfocusUser = ""
            For i = 1 To 10
                EverfocusUser = getTagValue(xAckno, args(5), "EverFocusUser", i)
                If args(5).ToUpper = getACKValueOf(EverfocusUser, "UserAccount") Then
                    If getACKValueOf(EverfocusUser, "Status") = "ACTIVE" Then
                        xPassword = getACKValueOf(EverfocusUser, "Password")
                    End If
                End If
            Next
            ' Converted implicitly to Integer, so a missing or non-numeric value throws just as
            ' CInt does in GetData.
            RTSPPortNumber = getACKValueOf(xAckno, "RtspPortNo")


            Randomize()

            xUrl = "http://" & Uri.EscapeDataString(args(2)) & ":" & Uri.EscapeDataString(args(3)) & "@" & args(0) & ":" & args(1) & "/PSIA/Streaming/channels?x=" & Replace(Rnd(), ".", "")

            req = System.Net.HttpWebRequest.Create(xUrl)
            req.Method = "GET"
            req.Proxy = Nothing
            req.UseDefaultCredentials = False
            req.Credentials = Nothing

            req.Credentials = anc
            req.ContentType = "application/x-www-form-urlencoded"

            resp = req.GetResponse()


            sr = New System.IO.StreamReader(resp.GetResponseStream)
            Data = sr.ReadToEnd
            resp.Close()
            xAckno = Data


            Stream1EnabledStatus = getACKValueOf(getTagValue(xAckno, "enabled", "Video", 1), "enabled")
            Stream2EnabledStatus = getACKValueOf(getTagValue(xAckno, "enabled", "Video", 2), "enabled")
            Stream3EnabledStatus = getACKValueOf(getTagValue(xAckno, "enabled", "Video", 3), "enabled")
            Stream4EnabledStatus = getACKValueOf(getTagValue(xAckno, "enabled", "Video", 4), "enabled")
            Stream5EnabledStatus = getACKValueOf(getTagValue(xAckno, "enabled", "Video", 5), "enabled")
            Stream6EnabledStatus = getACKValueOf(getTagValue(xAckno, "enabled", "Video", 6), "enabled")
            Stream7EnabledStatus = getACKValueOf(getTagValue(xAckno, "enabled", "Video", 7), "enabled")
            Stream8EnabledStatus = getACKValueOf(getTagValue(xAckno, "enabled", "Video", 8), "enabled")


            vCodecType1 = getACKValueOf(getTagValue(xAckno, "videoCodecType", "Video", 1), "videoCodecType")
            vCodecType2 = getACKValueOf(getTagValue(xAckno, "videoCodecType", "Video", 2), "videoCodecType")

            vCodecType3 = getACKValueOf(getTagValue(xAckno, "videoCodecType", "Video", 3), "videoCodecType")
            vCodecType4 = getACKValueOf(getTagValue(xAckno, "videoCodecType", "Video", 4), "videoCodecType")
            vCodecType5 = getACKValueOf(getTagValue(xAckno, "videoCodecType", "Video", 5), "videoCodecType")
            vCodecType6 = getACKValueOf(getTagValue(xAckno, "videoCodecType", "Video", 6), "videoCodecType")
            vCodecType7 = getACKValueOf(getTagValue(xAckno, "videoCodecType", "Video", 7), "videoCodecType")
            vCodecType8 = getACKValueOf(getTagValue(xAckno, "videoCodecType", "Video", 8), "videoCodecType")

            RaiseEvent LiveStreamInfoRecievedEVS410(Stream1EnabledStatus, Stream2EnabledStatus, Stream3EnabledStatus, Stream4EnabledStatus, Stream5EnabledStatus, Stream6EnabledStatus, Stream7EnabledStatus, Stream8EnabledStatus, vCodecType1, vCodecType2, vCodecType3, vCodecType4, vCodecType5, vCodecType6, vCodecType7, vCodecType8, args(0), args(1), args(2), args(3), args(4), args(5), xPassword, RTSPPortNumber, args(6))

        Catch ex As Exception
            RaiseEvent DeviceNotReachable(ex.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' FileSize is reported as the device's ExportSetting FileSize multiplied by 60; for example, 5
    ''' becomes 300.
    ''' </summary>
    Public Event RecordSettingsReceived(ByVal StreamID As Integer, ByVal Format As String, ByVal FileSize As Integer)
    Public Sub GetRecordingSettings(ByVal Ip As String, ByVal Port As String, ByVal Username As String, ByVal Passcode As String)
        Dim th As New Threading.Thread(AddressOf GetRecordSettings)
        Call th.Start(Ip & "|" & Port & "|" & Username & "|" & Passcode)
    End Sub
    ''' <summary>
    ''' Uses the settings response for StreamID, FileFormat and FileSize, and uses the channels
    ''' response only for stream 2's enabled flag. The split happens outside the Try, so a failure
    ''' there is not reported through DeviceNotReachable.
    ''' </summary>
    Private Sub GetRecordSettings(ByVal Info As Object)
        Dim Action As String = Info
        Dim args As String() = Action.Split("|")

        Try
            xUrl = "http://" & Uri.EscapeDataString(args(2)) & ":" & Uri.EscapeDataString(args(3)) & "@" & args(0) & ":" & args(1)
            xUrl = xUrl & "/PSIA/Custom/EverFocus?x=" & Replace(Rnd(), ".", "")

            Dim req As System.Net.HttpWebRequest
            Dim Data As String = ""
            Dim anc As New System.Net.NetworkCredential(args(2), args(3))
            Dim encd As New System.Text.ASCIIEncoding()
            req = System.Net.HttpWebRequest.Create(xUrl)
            req.Method = "GET"
            req.Proxy = Nothing
            req.UseDefaultCredentials = False
            req.Credentials = Nothing

            req.Credentials = anc
            req.ContentType = "application/x-www-form-urlencoded"

            Dim resp As System.Net.HttpWebResponse
            resp = req.GetResponse()


            Dim sr As New System.IO.StreamReader(resp.GetResponseStream)
            Data = sr.ReadToEnd
            resp.Close()
            xAckno = Data

            If InStr(xAckno.ToLower, "401 unauthorized") Then
                RaiseEvent DeviceNotReachable(xAckno)
                Exit Sub
            End If

            Dim xStramEnabledStatus As Boolean
            Dim retVal3 As String

            Randomize()
            xUrl = "http://" & Uri.EscapeDataString(args(2)) & ":" & Uri.EscapeDataString(args(3)) & "@" & args(0) & ":" & args(1) & "/PSIA/Streaming/channels?x=" & Replace(Rnd(), ".", "")
            req = System.Net.HttpWebRequest.Create(xUrl)
            req.Method = "GET"
            req.Proxy = Nothing
            req.UseDefaultCredentials = False
            req.Credentials = Nothing

            req.Credentials = anc
            req.ContentType = "application/x-www-form-urlencoded"

            resp = req.GetResponse()


            sr = New System.IO.StreamReader(resp.GetResponseStream)
            Data = sr.ReadToEnd
            resp.Close()
            retVal3 = Data

            ' Only the second Video entry is checked, because it decides the StreamID adjustment
            ' below.
            xStramEnabledStatus = getACKValueOf(getTagValue(retVal3, "enabled", "Video", 2), "enabled")
            Dim StreamID As Integer = getACKValueOf(getACKValueOf(xAckno, "EverFocusRecSetting"), "StreamID")
            ' A recorded StreamID of 1 stays 1 when stream 2 is enabled and becomes 0 when it is
            ' disabled; any other StreamID passes through unchanged.
            If StreamID = 1 Then StreamID = IIf(xStramEnabledStatus = True, 1, 0)
            ' CInt throws when FileSize is missing or not numeric, so no RecordSettingsReceived is
            ' raised and DeviceNotReachable fires instead.
            RaiseEvent RecordSettingsReceived(StreamID, getACKValueOf(getACKValueOf(xAckno, "EverFocusRecSetting"), "FileFormat"), CInt(getACKValueOf(getACKValueOf(xAckno, "ExportSetting"), "FileSize")) * 60)

        Catch ex As Exception
            RaiseEvent DeviceNotReachable(ex.Message)
            Exit Sub
        End Try
    End Sub
End Class
