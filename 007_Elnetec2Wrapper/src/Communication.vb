Imports MSXML2
Public Class Communication
    ''' <summary>
    ''' Each worker method declares locals with these same names, which hide the fields, so
    ''' concurrent worker threads do not pass URL, request or response text to each other through
    ''' them.
    ''' </summary>
    Dim cid As String = ""
    Public xmlHttpPost As String
    Dim xUrl As String = ""
    Dim xAckno As String

    ''' <summary>
    ''' StreamID arrives as text at index 6 of the worker's array and is converted to Integer when
    ''' this is raised. EncryptedPassword carries the password found in the device's user list, or
    ''' an empty string when no active matching account is found.
    ''' </summary>
    Public Event LiveStreamInfoRecievedPSIA(ByVal Stream1EnabledStatus As Boolean, ByVal Stream2EnabledStatus As Boolean, ByVal Stream1VideoCodecType As String, ByVal Stream2VideoCodecType As String, ByVal Ip As String, ByVal HttpPort As String, ByVal UserName As String, ByVal Password As String, ByVal DeviceName As String, ByVal EncryptedUserName As String, ByVal EncryptedPassword As String, ByVal RTSPPort As Integer, ByVal StreamID As Integer)
    Public Event LiveStreamInfoRecievedNEVIO(ByVal cid As String, ByVal Stream1EnabledStatus As Boolean, ByVal Stream2EnabledStatus As Boolean, ByVal Stream3EnabledStatus As Boolean, ByVal Stream4EnabledStatus As Boolean, ByVal Stream1VideoCodecType As String, ByVal Stream2VideoCodecType As String, ByVal Stream3VideoCodecType As String, ByVal Stream4VideoCodecType As String, ByVal Ip As String, ByVal HttpPort As String, ByVal UserNameEncrypted As String, ByVal PasswordEncrypted As String, ByVal DeviceName As String, ByVal StreamID As Integer)
    ''' <summary>
    ''' The payload is either an exception's Message, an exception's full ToString text, or the raw
    ''' response body when it contains "401 unauthorized". Like every event here, it is raised on
    ''' the worker thread, so UI handlers must marshal back themselves.
    ''' </summary>
    Public Event DeviceNotReachable(ByVal Data As String)
    Public Event RecordSettingsReceivedPSIA(ByVal Format As String)
    Public Event RecordSettingsReceivedNevio(ByVal Format As String)
    Public Event RecordSettingsReceivedNevioForEVS(ByVal FileFormat As String)
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Returns at once. The blocking HTTP calls run on a new thread, and the result comes back only
    ''' through LiveStreamInfoRecievedPSIA or DeviceNotReachable. The array order (ip, port, user,
    ''' pass, device name, account, stream id) is what GetDataPSIA indexes.
    ''' </summary>
    Public Sub GetDataForLiveStreamPSIA(ByVal Ip As String, ByVal Port As String, ByVal Username As String, ByVal Passcode As String, ByVal EncryptedUserName As String, ByVal devicename As String, ByVal StreamID As Integer)
        Dim t As New System.Threading.Thread(AddressOf GetDataPSIA)
        t.Start(New String() {Ip, Port, Username, Passcode, devicename, EncryptedUserName, CStr(StreamID)})
    End Sub
    Public Sub GetDataPSIA(ByVal Info As Object)
        Try
            Dim inf As String
            inf = TryCast(Info, String)
            ' Accepts either the String array built by GetDataForLiveStreamPSIA or one
            ' pipe-delimited string. For example, "ip|port|user|pass|name|acct|1" splits into
            ' seven entries with InfoArr(6) = "1". Fewer than seven entries makes a later index
            ' throw, which the Catch reports as DeviceNotReachable.
            Dim InfoArr() As String = If(inf Is Nothing, CType(Info, String()), inf.Split("|"))
            Dim xmlHttpNET As XMLHTTP = New XMLHTTPClass
            Dim xAckno As String, xUrl As String = "", xmlHttpPost As String

            'Call to Stream Request
            Randomize()
            ' Credentials are escaped before going into the URL's user-info part, so a user name
            ' such as "a@b" becomes "a%40b" and cannot be read as the host separator. They are
            ' also passed to open as plain user and password.
            xUrl = "http://" & Uri.EscapeDataString(InfoArr(2)) & ":" & Uri.EscapeDataString(InfoArr(3)) & "@" & InfoArr(0) & ":" & InfoArr(1)
            ' Rnd gives a value such as 0.7055475. Removing the dot yields "07055475", so each
            ' request URL carries a different x value.
            xUrl = xUrl & "/PSIA/Custom/EverFocus?x=" & Replace(Rnd(), ".", "")
            ' The False argument makes open and send synchronous, which is why this work runs on
            ' its own thread. The same XMLHTTP object is reopened for the second request below.
            xmlHttpNET.open("GET", xUrl, False, InfoArr(2), InfoArr(3))
            xmlHttpNET.setRequestHeader("Content-Type", "application/x-www-form-urlencoded")
            xmlHttpNET.send()
            xAckno = xmlHttpNET.responseText

            ' A plain case-insensitive substring test on the body. A match ends the method without
            ' raising the stream event.
            If InStr(xAckno.ToLower, "401 unauthorized") <> 0 Then
                RaiseEvent DeviceNotReachable(xAckno)
                Exit Sub
            End If

            Dim MyPasscode As String
            MyPasscode = ""

            Dim me_User As String = ""
            ' Ten lookups are made with i from 1 to 10. There is no Exit For, so every hit with a
            ' matching UserAccount and Status "ACTIVE" overwrites MyPasscode, and the last such
            ' hit wins. With no hit, MyPasscode stays "".
            For i As Integer = 1 To 10
                me_User = General.getTagValue(xAckno, InfoArr(5), "EverFocusUser", i)
                If InfoArr(5).ToUpper = General.getACKValueOf(me_User, "UserAccount") Then
                    If General.getACKValueOf(me_User, "Status") = "ACTIVE" Then
                        MyPasscode = General.getACKValueOf(me_User, "Password")
                    End If
                End If
            Next
            Dim RTSPPort As Integer
            ' The looked-up value is converted implicitly to Integer. Text that is not numeric
            ' throws, and the Catch turns that into DeviceNotReachable.
            RTSPPort = General.getACKValueOf(xAckno, "RtspPortNo")

            'Call To stremselect
            Randomize()
            xmlHttpPost = "xml=<EverFocusEstablish></EverFocusEstablish>"
            ' This URL carries no embedded credentials, so authentication relies on the user and
            ' password arguments to open. The established body is sent even though the method is
            ' GET.
            xmlHttpNET.open("GET", "http://" & InfoArr(0) & ":" & InfoArr(1) & "/PSIA/Streaming/channels?x=" & Replace(Rnd(), ".", ""), False, InfoArr(2), InfoArr(3))
            xmlHttpNET.setRequestHeader("Content-Type", "application/x-www-form-urlencoded")
            xmlHttpNET.send(xmlHttpPost)

            xAckno = xmlHttpNET.responseText

            'check stream 1 enabled
            Dim Stream1EnabledStatus As Boolean
            ' The "enabled" value from the first Video block is converted to Boolean. Text that
            ' does not convert throws and ends in DeviceNotReachable.
            Stream1EnabledStatus = General.getACKValueOf(General.getTagValue(xAckno, "enabled", "Video", 1), "enabled")
            Dim Stream2EnabledStatus As Boolean
            Stream2EnabledStatus = General.getACKValueOf(General.getTagValue(xAckno, "enabled", "Video", 2), "enabled")

            Dim Stream1VideoCodecType As String
            Stream1VideoCodecType = General.getACKValueOf(General.getTagValue(xAckno, "videoCodecType", "Video", 1), "videoCodecType")
            'Stream2 video Codec type
            Dim Stream2VideoCodecType As String
            Stream2VideoCodecType = General.getACKValueOf(General.getTagValue(xAckno, "videoCodecType", "Video", 2), "videoCodecType")
            ' Stream data from the device is combined with the caller's inputs passed back
            ' unchanged. InfoArr(4) is the device name and InfoArr(5) the account name.
            RaiseEvent LiveStreamInfoRecievedPSIA(Stream1EnabledStatus, Stream2EnabledStatus, Stream1VideoCodecType, Stream2VideoCodecType, InfoArr(0), InfoArr(1), InfoArr(2), InfoArr(3), InfoArr(4), InfoArr(5), MyPasscode, RTSPPort, InfoArr(6))
        Catch ex As Exception
            RaiseEvent DeviceNotReachable(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as the PSIA starter, but with six entries (ip, port, user, pass, device name,
    ''' stream id) and no account name. Results arrive through LiveStreamInfoRecievedNEVIO or
    ''' DeviceNotReachable.
    ''' </summary>
    Public Sub GetDataForLiveStreamNEVIO(ByVal Ip As String, ByVal Port As String, ByVal Username As String, ByVal Passcode As String, ByVal devicename As String, ByVal StreamID As Integer)
        Dim t As New System.Threading.Thread(AddressOf GetDataNEVIO)
        t.Start(New String() {Ip, Port, Username, Passcode, devicename, CStr(StreamID)})
    End Sub

    Public Sub GetDataNEVIO(ByVal Info As Object)
        Try
            Dim xAckno As String = "", cid As String = "", xmlHttpPost As String
            Dim inf As String
            inf = TryCast(Info, String)
            Dim InfoArr() As String = If(inf Is Nothing, CType(Info, String()), inf.Split("|"))
            Dim cred As System.Net.NetworkCredential
            Dim RequestStream As System.IO.Stream
            Dim ResponseStream As System.IO.Stream
            Dim requestBuffer As Byte()
            Dim byteEncoding As System.Text.ASCIIEncoding
            Dim Reader As System.IO.StreamReader
            Dim WebRequest As System.Net.WebRequest
            Dim WebResponse As System.Net.WebResponse

            'Get the User Name and Password of the Device
            Dim UserName, UPasscode, Packet As String
            Dim StreamAckno As String
            StreamAckno = ""
            Packet = ""
            Dim CGI As String
            ' The inner Try covers only the session request. If it fails, the error is reported
            ' and the method exits before any request that needs cid is built.
            Try
                Packet = "video=2&xml=<CMD>00010101</CMD>"
                ' Unlike the PSIA methods, this path does not call Randomize. The x value comes
                ' from the continuing Rnd sequence.
                CGI = "http://" & Uri.EscapeDataString(InfoArr(2)) & ":" & Uri.EscapeDataString(InfoArr(3)) & "@" & InfoArr(0) & ":" & InfoArr(1) & "/cgi-bin/cgiStream?x=" & Replace(Rnd(), ".", "")
                cred = New System.Net.NetworkCredential(InfoArr(2), InfoArr(3))
                byteEncoding = New System.Text.ASCIIEncoding
                requestBuffer = byteEncoding.GetBytes(Packet)

                WebRequest = System.Net.WebRequest.Create(CGI)
                With WebRequest
                    .Method = "POST"
                    ' Setting Proxy to Nothing sends the request straight to the device rather
                    ' than through a configured proxy.
                    .Proxy = Nothing

                    ' ContentLength must equal the number of ASCII bytes written below. The packet
                    ' is pure ASCII, so one byte per character.
                    .ContentLength = requestBuffer.Length

                    .UseDefaultCredentials = False
                    .Credentials = Nothing
                    .Credentials = cred
                    .ContentType = "application/x-www-form-urlencoded"

                    RequestStream = .GetRequestStream()
                    RequestStream.Write(requestBuffer, 0, requestBuffer.Length)
                    ' The request stream is closed before GetResponse so the body is complete when
                    ' the response is requested.
                    RequestStream.Close()

                    WebResponse = .GetResponse()
                    ResponseStream = WebResponse.GetResponseStream()

                    Reader = New System.IO.StreamReader(ResponseStream)
                    StreamAckno = Reader.ReadToEnd()
                    xAckno = StreamAckno
                    WebResponse.Close()
                End With


            Catch ex As Exception
                RaiseEvent DeviceNotReachable(ex.Message)
                Exit Sub
            End Try
            ' CID from this first reply is the session id that every later request in this method
            ' appends as sessionid. That is why this request must come first. USERNAME and
            ' PASSWORD are forwarded to the event as the encrypted credentials.
            cid = General.getACKValueOf(xAckno, "CID")
            UserName = General.getACKValueOf(xAckno, "USERNAME")
            UPasscode = General.getACKValueOf(xAckno, "PASSWORD")

            'Call for checking user name and account
            Dim xmlHttpNET As XMLHTTP
            xmlHttpNET = New XMLHTTPClass
            xmlHttpPost = "video=2&xml=<CMD>00020104</CMD>"
            xmlHttpNET.open("post", "http://" & InfoArr(0) & ":" & InfoArr(1) & "/cgi-bin/cgiStream?sessionid=" & cid, False, InfoArr(2), InfoArr(3))
            xmlHttpNET.setRequestHeader("Content-Type", "application/x-www-form-urlencoded")
            xmlHttpNET.send(xmlHttpPost)
            xAckno = xmlHttpNET.responseText


            'Call -- for checking  channel1 stream format
            xmlHttpPost = "video=2&xml=<CMD>00010201"
            ' The body is built by concatenation with the cid and the caller's stream id
            ' (InfoArr(5)) inserted as element text. For example, cid "42" and stream "1" give
            ' "...<LIVEV>1<CID>42</CID><STREAMID>1</STREAMID></LIVEV></CMD>".
            xmlHttpPost = xmlHttpPost & "<LIVEV>1"
            xmlHttpPost = xmlHttpPost & "<CID>" & cid & "</CID>"

            xmlHttpPost = xmlHttpPost & "<STREAMID>" & InfoArr(5) & "</STREAMID>"
            xmlHttpPost = xmlHttpPost & "</LIVEV></CMD>"
            xmlHttpNET.open("post", "http://" & InfoArr(0) & ":" & InfoArr(1) & "/cgi-bin/cgiStream?sessionid=" & cid, False, InfoArr(2), InfoArr(3))
            xmlHttpNET.setRequestHeader("Content-Type", "application/x-www-form-urlencoded")
            xmlHttpNET.send(xmlHttpPost)
            xAckno = xmlHttpNET.responseText

            'Call -- for checking  Channel1 stream format
            xmlHttpPost = "video=2&xml=<CMD>00030106"
            xmlHttpPost = xmlHttpPost & "<LIVEV>1"
            xmlHttpPost = xmlHttpPost & "<CID>" & cid & "</CID>"

            xmlHttpPost = xmlHttpPost & "<STREAMID>" & InfoArr(5) & "</STREAMID>"
            xmlHttpPost = xmlHttpPost & "</LIVEV></CMD>"
            xmlHttpNET.open("post", "http://" & InfoArr(0) & ":" & InfoArr(1) & "/cgi-bin/cgiStream?sessionid=" & cid, False, InfoArr(2), InfoArr(3))
            xmlHttpNET.setRequestHeader("Content-Type", "application/x-www-form-urlencoded")
            xmlHttpNET.send(xmlHttpPost)
            ' Only this last reply is parsed. The four stream lookups below all read it.
            xAckno = xmlHttpNET.responseText

            'Get the status of all 4 stream first
            Dim Stream1EnabledStatus As Boolean
            ' Streams 1 to 3 are converted straight to Boolean, so a value that does not convert
            ' throws into the outer Catch.
            Stream1EnabledStatus = General.getACKValueOf(General.getTagValue(xAckno, "ENABLE", "STREAMID", 1), "ENABLE")
            Dim Stream2EnabledStatus As Boolean
            Stream2EnabledStatus = General.getACKValueOf(General.getTagValue(xAckno, "ENABLE", "STREAMID", 2), "ENABLE")
            Dim Stream3EnabledStatus As Boolean
            Stream3EnabledStatus = General.getACKValueOf(General.getTagValue(xAckno, "ENABLE", "STREAMID", 3), "ENABLE")
            Dim Stream4EnabledStatus As Boolean
            ' Only stream 4 maps a lookup result of "err" to False; any other value is converted
            ' as for the first three streams.
            Stream4EnabledStatus = IIf(General.getACKValueOf(General.getTagValue(xAckno, "ENABLE", "STREAMID", 4), "ENABLE") = "err", False, General.getACKValueOf(General.getTagValue(xAckno, "ENABLE", "STREAMID", 4), "ENABLE"))


            'Stream1 video Codec type
            Dim Stream1VideoCodecType As String
            Stream1VideoCodecType = General.getACKValueOf(General.getTagValue(xAckno, "FORMAT", "STREAMID", 1), "FORMAT")
            'Stream2 video Codec type
            Dim Stream2VideoCodecType As String
            Stream2VideoCodecType = General.getACKValueOf(General.getTagValue(xAckno, "FORMAT", "STREAMID", 2), "FORMAT")
            'Stream3 video Codec type
            Dim Stream3VideoCodecType As String
            Stream3VideoCodecType = General.getACKValueOf(General.getTagValue(xAckno, "FORMAT", "STREAMID", 3), "FORMAT")

            'Stream4 video Codec type
            Dim Stream4VideoCodecType As String
            Stream4VideoCodecType = General.getACKValueOf(General.getTagValue(xAckno, "FORMAT", "STREAMID", 4), "FORMAT")


            ' StreamID is passed as the text at InfoArr(5) and converted to the event's Integer
            ' parameter. Device name comes from InfoArr(4).
            RaiseEvent LiveStreamInfoRecievedNEVIO(cid, Stream1EnabledStatus, Stream2EnabledStatus, Stream3EnabledStatus, Stream4EnabledStatus, Stream1VideoCodecType, Stream2VideoCodecType, Stream3VideoCodecType, Stream4VideoCodecType, InfoArr(0), InfoArr(1), UserName, UPasscode, InfoArr(4), InfoArr(5))
        Catch ex As Exception
            RaiseEvent DeviceNotReachable(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Packs only ip, port, user and pass. The worker below casts the argument straight to a String
    ''' array and has no pipe-string form.
    ''' </summary>
    Public Sub GetRecordingSettingsPSIA(ByVal Ip As String, ByVal Port As String, ByVal Username As String, ByVal Passcode As String)
        Dim t As New System.Threading.Thread(AddressOf GetRecordSettingsPSIA)
        t.Start(New String() {Ip, Port, Username, Passcode})
    End Sub
    Private Sub GetRecordSettingsPSIA(ByVal Info As Object)

        Try
            Dim xAckno As String, xUrl As String
            ' A non-array argument fails this CType, and the Catch reports it as
            ' DeviceNotReachable with the full exception text.
            Dim InfoArr() As String = CType(Info, String())

            Dim xmlHttpNET As XMLHTTP
            xmlHttpNET = New XMLHTTPClass

            'Call to Stream Request
            Randomize()
            xUrl = "http://" & Uri.EscapeDataString(InfoArr(2)) & ":" & Uri.EscapeDataString(InfoArr(3)) & "@" & InfoArr(0) & ":" & InfoArr(1)
            xUrl = xUrl & "/PSIA/Custom/EverFocus?x=" & Replace(Rnd(), ".", "")
            xmlHttpNET.open("GET", xUrl, False, InfoArr(2), InfoArr(3))
            xmlHttpNET.setRequestHeader("Content-Type", "application/x-www-form-urlencoded")
            xmlHttpNET.send()
            xAckno = xmlHttpNET.responseText
            If InStr(xAckno.ToLower, "401 unauthorized") <> 0 Then
                RaiseEvent DeviceNotReachable(xAckno)
                Exit Sub
            End If


            'Sub to check stream enabled disabled
            Randomize()
            xmlHttpNET.open("GET", "http://" & Uri.EscapeDataString(InfoArr(2)) & ":" & Uri.EscapeDataString(InfoArr(3)) & "@" & InfoArr(0) & ":" & InfoArr(1) & "/PSIA/Streaming/channels?x=" & Replace(Rnd(), ".", ""), False, InfoArr(2), InfoArr(3))
            xmlHttpNET.setRequestHeader("Content-Type", "application/x-www-form-urlencoded")
            xmlHttpNET.send()
            Dim xs As String
            xs = ""
            xs = xmlHttpNET.responseText
            Dim Stream2EnabledStatus As Boolean
            ' Only the second Video block's "enabled" value is read from this reply. It is kept
            ' separate in xs so xAckno still holds the first reply for the lookups below.
            Stream2EnabledStatus = General.getACKValueOf(General.getTagValue(xs, "enabled", "Video", 2), "enabled")

            'Stream1 selected
            Dim Stream1Selected As Integer
            ' Nested lookup: the EverFocusRecSetting section is pulled from the first reply, then
            ' StreamID from within it. The value is converted to Integer.
            Stream1Selected = General.getACKValueOf(General.getACKValueOf(xAckno, "EverFocusRecSetting"), "StreamID")

            If Stream1Selected = 1 Then
                Stream1Selected = IIf(Stream2EnabledStatus, 1, 0)
            End If
            ' The event carries only FileFormat, read with the same nested lookup from the first
            ' reply.
            RaiseEvent RecordSettingsReceivedPSIA(General.getACKValueOf(General.getACKValueOf(xAckno, "EverFocusRecSetting"), "FileFormat"))

        Catch ex As Exception
            RaiseEvent DeviceNotReachable(ex.ToString)
        End Try
    End Sub

    Public Sub GetRecordSettingsNEVIO(ByVal Ip As String, ByVal Port As String, ByVal Username As String, ByVal Passcode As String, ByVal devicename As String, ByVal StreamID As Integer)
        ' AddressOf picks the overload whose single Object parameter fits the thread's
        ' parameterized delegate, not this six-argument starter.
        Dim t As New System.Threading.Thread(AddressOf GetRecordSettingsNEVIO)
        t.Start(New String() {Ip, Port, Username, Passcode, devicename, CStr(StreamID)})
    End Sub
    Public Sub GetRecordSettingsNEVIO(ByVal Info As Object)
        Try
            Dim xAckno As String, xmlHttpPost As String
            Dim inf As String
            inf = TryCast(Info, String)
            Dim InfoArr() As String = If(inf Is Nothing, CType(Info, String()), inf.Split("|"))

            Dim xmlHttpNET As XMLHTTP
            xmlHttpNET = New XMLHTTPClass

            'Sub to check stream enabled disabled
            Randomize()
            Dim STREAMID As String
            xmlHttpPost = "video=2&xml=<CMD>00030202</CMD>"
            ' Unlike the live-stream method, this is a single POST with no session id. The
            ' device's reply to this one command supplies the format.
            xmlHttpNET.open("post", "http://" & InfoArr(0) & ":" & InfoArr(1) & "/cgi-bin/cgiStream?x=" & Replace(Rnd(), ".", ""), False, InfoArr(2), InfoArr(3))
            xmlHttpNET.setRequestHeader("Content-Type", "application/x-www-form-urlencoded")
            xmlHttpNET.send(xmlHttpPost)
            xAckno = xmlHttpNET.responseText
            STREAMID = General.getACKValueOf(xAckno, "STREAMID")

            ' STREAMFORMAT from the reply is the only value passed on. An absent key yields
            ' whatever getACKValueOf returns for a missing key, which then goes out in the event.
            Dim Stream1VideoCodecType = General.getACKValueOf(xAckno, "STREAMFORMAT")

            RaiseEvent RecordSettingsReceivedNevio(Stream1VideoCodecType)
        Catch ex As Exception
            RaiseEvent DeviceNotReachable(ex.ToString)
        End Try
    End Sub
    Public Sub GetRecordSettingsNEVIOForEVS(ByVal Ip As String, ByVal Port As String, ByVal Username As String, ByVal Passcode As String, ByVal devicename As String, ByVal StreamID As Integer)
        ' Same overload selection as GetRecordSettingsNEVIO. The work is identical, but the result
        ' goes to RecordSettingsReceivedNevioForEVS so the two callers can handle it separately.
        Dim t As New System.Threading.Thread(AddressOf GetRecordSettingsNEVIOForEVS)
        t.Start(New String() {Ip, Port, Username, Passcode, devicename, CStr(StreamID)})
    End Sub
    Public Sub GetRecordSettingsNEVIOForEVS(ByVal Info As Object)
        Try
            Dim xAckno As String, xmlHttpPost As String
            Dim inf As String
            inf = TryCast(Info, String)
            Dim InfoArr() As String = If(inf Is Nothing, CType(Info, String()), inf.Split("|"))

            Dim xmlHttpNET As XMLHTTP
            xmlHttpNET = New XMLHTTPClass

            'Sub to check stream enabled disabled
            Randomize()
            Dim STREAMID As String
            xmlHttpPost = "video=2&xml=<CMD>00030202</CMD>"
            ' Same request and reply parsing as GetRecordSettingsNEVIO. Only the event raised at
            ' the end differs.
            xmlHttpNET.open("post", "http://" & InfoArr(0) & ":" & InfoArr(1) & "/cgi-bin/cgiStream?x=" & Replace(Rnd(), ".", ""), False, InfoArr(2), InfoArr(3))
            xmlHttpNET.setRequestHeader("Content-Type", "application/x-www-form-urlencoded")
            xmlHttpNET.send(xmlHttpPost)
            xAckno = xmlHttpNET.responseText
            STREAMID = General.getACKValueOf(xAckno, "STREAMID")

            Dim Stream1VideoCodecType = General.getACKValueOf(xAckno, "STREAMFORMAT")

            ' The format text is raised unchanged. Failures anywhere in the Try go to
            ' DeviceNotReachable with ex.ToString, which includes the stack trace, rather than
            ' just the message.
            RaiseEvent RecordSettingsReceivedNevioForEVS(Stream1VideoCodecType)
        Catch ex As Exception
            RaiseEvent DeviceNotReachable(ex.ToString)
        End Try

    End Sub


End Class
