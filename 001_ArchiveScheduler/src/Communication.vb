' Queries networked recording devices over HTTP for rows of a DataTable and reports each outcome
' through events. Each public Thrd method starts a new thread that runs one private worker with
' the DataRow. The worker reads connection fields such as IP, Port, UserName and PassCode from the
' row, writes its results back into columns prefixed with x, and raises an event carrying the same
' row. Models listed in General.col960Series use paths under /cgi-bin, and other models use the
' root path. An exception inside a worker becomes DeviceNotReachable with a suffix naming the
' step, and every event fires on the worker thread.
Imports System.Net
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Xml
Imports MSXML2

Public Class Communication

    Public Event HDAvailable(ByVal rw As DataRow)
    Public Event HDNotAvaliable(ByVal rw As DataRow)
    Public Event CIDReceived(ByVal rw As DataRow)
    Public Event DeviceNotReachable(ByVal rw As DataRow, ByVal ErrorMsg As String)
    Public Event MaxSizeReceived(ByVal rw As DataRow)
    Public Event ArchiveProcessCompleted(ByVal DeviceName As String)
    Public Event NoDataFound(ByVal rw As DataRow)
    Public Event ProcessMessageStatus(ByVal strMessage As String)


    ''' <summary>
    ''' Returns at once, and the outcome arrives only through HDAvailable, HDNotAvaliable or
    ''' DeviceNotReachable. The thread is set to STA before it starts, since the worker creates a
    ''' COM XMLHTTP object on it.
    ''' </summary>
    Public Sub ThrdCheckHDStatus(ByVal rw As DataRow)
        Try
            Dim thfrststart As New Thread(AddressOf CheckHDStatus)
            thfrststart.SetApartmentState(ApartmentState.STA)
            thfrststart.Start(rw)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckHDStatus(ByVal rw As DataRow)

        Try
            RaiseEvent ProcessMessageStatus(StartUpMain.CheckCollection("Trying to connect to the device") & " '" & rw("DeviceName") & "'")

            Dim responseText As String
            Dim XMLRequest As New XMLHTTP

            Randomize()
            If General.col960Series.Contains(CStr(rw("DeviceModel"))) Then
                ' This is a synchronous GET, because the third argument is False, and it sends the
                ' row's credentials. The x parameter carries Rnd with its decimal point removed,
                ' so each request URL differs; for example, 0.7055475 gives x=07055475.
                XMLRequest.open("get", "http://" & rw("IP") & ":" & rw("Port") & "/cgi-bin/Disk.xml?x=" & Replace(Rnd(), ".", ""), False, rw("UserName"), rw("PassCode"))
                XMLRequest.setRequestHeader("Content-Type", "application/x-www-form-urlencoded")
                XMLRequest.send()
                responseText = XMLRequest.responseText
            Else
                XMLRequest.open("get", "http://" & rw("IP") & ":" & rw("Port") & "/Disk.xml?x=" & Replace(Rnd(), ".", ""), False, rw("UserName"), rw("PassCode"))
                XMLRequest.setRequestHeader("Content-Type", "application/x-www-form-urlencoded")
                XMLRequest.send()
                responseText = XMLRequest.responseText
            End If

            RaiseEvent ProcessMessageStatus(StartUpMain.CheckCollection("Checking disk status for") & " '" & rw("DeviceName") & "'")

            ' The match is a literal substring test. The disk counts as present only when Status 1
            ' directly follows Disk with no whitespace between the tags, or when install is 1. Any
            ' other text, including an error page, ends in HDNotAvaliable.
            If InStr(responseText, "<Disk><Status>1</Status>") <> 0 Then
                RaiseEvent HDAvailable(rw)
                Exit Sub
            ElseIf InStr(responseText, "<install>1</install>") <> 0 Then
                'Ipcam D4lightGen2
                RaiseEvent HDAvailable(rw)
                Exit Sub
            End If
            RaiseEvent HDNotAvaliable(rw)

        Catch ex As Exception
            RaiseEvent DeviceNotReachable(rw, ex.Message & " CheckStatus")
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same STA threading pattern as ThrdCheckHDStatus, and results arrive through
    ''' CIDReceived or DeviceNotReachable.
    ''' </summary>
    Public Sub ThrdGetCID(ByVal rw As DataRow)

        Try
            Dim thfrststart As New Thread(AddressOf GetCid)
            thfrststart.SetApartmentState(ApartmentState.STA)
            thfrststart.Start(rw)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the ID locally without contacting the device. It draws 32 characters from a
    ''' 62-character alphabet of lowercase letters, digits and uppercase letters, using a Random
    ''' seeded from a new Guid's hash so that threads started at the same moment get different
    ''' seeds.
    ''' </summary>
    Private Sub GetCid(ByVal rw As DataRow)
        Try
            Randomize()
            Dim rand As New Random(Guid.NewGuid().GetHashCode())
            Dim allowableChars() As Char = New Char(61) {}
            allowableChars(0) = "a"
            allowableChars(1) = "b"
            allowableChars(2) = "c"
            allowableChars(3) = "d"
            allowableChars(4) = "e"
            allowableChars(5) = "f"
            allowableChars(6) = "g"
            allowableChars(7) = "h"
            allowableChars(8) = "i"
            allowableChars(9) = "j"
            allowableChars(10) = "k"
            allowableChars(11) = "l"
            allowableChars(12) = "m"
            allowableChars(13) = "n"
            allowableChars(14) = "o"
            allowableChars(15) = "p"
            allowableChars(16) = "q"
            allowableChars(17) = "r"
            allowableChars(18) = "s"
            allowableChars(19) = "t"
            allowableChars(20) = "u"
            allowableChars(21) = "v"
            allowableChars(22) = "w"
            allowableChars(23) = "x"
            allowableChars(24) = "y"
            allowableChars(25) = "z"
            allowableChars(26) = "1"
            allowableChars(27) = "2"
            allowableChars(28) = "3"
            allowableChars(29) = "4"
            allowableChars(30) = "5"
            allowableChars(31) = "6"
            allowableChars(32) = "7"
            allowableChars(33) = "8"
            allowableChars(34) = "9"
            allowableChars(35) = "0"
            allowableChars(36) = "A"
            allowableChars(37) = "B"
            allowableChars(38) = "C"
            allowableChars(39) = "D"
            allowableChars(40) = "E"
            allowableChars(41) = "F"
            allowableChars(42) = "G"
            allowableChars(43) = "H"
            allowableChars(44) = "I"
            allowableChars(45) = "J"
            allowableChars(46) = "K"
            allowableChars(47) = "L"
            allowableChars(48) = "M"
            allowableChars(49) = "N"
            allowableChars(50) = "O"
            allowableChars(51) = "P"
            allowableChars(52) = "Q"
            allowableChars(53) = "R"
            allowableChars(54) = "S"
            allowableChars(55) = "T"
            allowableChars(56) = "U"
            allowableChars(57) = "V"
            allowableChars(58) = "W"
            allowableChars(59) = "X"
            allowableChars(60) = "Y"
            allowableChars(61) = "Z"
            Dim chars As Char() = New Char(31) {}
            Dim intCounter As Integer
            For intCounter = 0 To chars.Length - 1
                ' Next(62) returns a value from 0 to 61, so every index falls within
                ' allowableChars.
                chars(intCounter) = allowableChars(Math.Round(rand.[Next](allowableChars.Length)))
            Next
            Dim cid As New [String](chars)

            ' The ID is stored in the row's xCID column before the event is raised, so handlers
            ' read it from the row.
            rw("xCID") = cid
            RaiseEvent CIDReceived(rw)

        Catch ex As Exception
            RaiseEvent DeviceNotReachable(rw, ex.Message & " getCID")
        End Try
    End Sub

    Public Sub ThrdGetMaxSize(ByVal rw As DataRow)
        Try
            Dim thfrststart As New Thread(AddressOf GetMaxSize)
            thfrststart.Start(rw)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Asks the device how much archived data one channel holds between the row's StartTime and
    ''' EndTime, then stores the size and the query parameters back into the row.
    ''' </summary>
    Private Sub GetMaxSize(ByVal rw As DataRow)

        Try
            Dim BaseTime As Date = "01-Jan-1970"
            ' Round-tripping through a string formatted to the minute drops the seconds; for
            ' example, 10:15:42 becomes 10:15.
            Dim dStartTime As Date = Format(CDate(rw("StartTime")), "dd-MMM-yyyy HH:mm")
            Dim dbStartTime As Long = DateDiff(DateInterval.Second, BaseTime, dStartTime)
            Dim dEndTime As Date = Format(CDate(rw("EndTime")), "dd-MMM-yyyy HH:mm")
            Dim dbEndTime As Long = DateDiff(DateInterval.Second, BaseTime, dEndTime)
            ' The second counts sent in the query are these TimeSpan totals, which replace the
            ' DateDiff results above.
            Dim seconds As TimeSpan = dStartTime - BaseTime
            dbStartTime = Convert.ToInt64(seconds.TotalSeconds)
            Dim seconds1 As TimeSpan = dEndTime - BaseTime
            dbEndTime = Convert.ToInt64(seconds1.TotalSeconds)

            If General.col960Series.Contains(CStr(rw("DeviceModel"))) Then
                Dim sTimeZone As String
                Dim sZoneTag As String
                Dim requestPost1 As Net.WebRequest
                ' Only col960Series models fetch DateTime.xml to shift the times by the device's
                ' time zone. If this request or its parsing fails, the exception is swallowed and
                ' the query runs with the unadjusted times.
                Try
                    sTimeZone = ""
                    Dim credential As New NetworkCredential(CStr(rw("UserName")), CStr(rw("Passcode")))
                    Dim txtEncoding As New ASCIIEncoding()
                    requestPost1 = WebRequest.Create("http://" & Uri.EscapeDataString(CStr(rw("UserName"))) & ":" & Uri.EscapeDataString(CStr(rw("Passcode"))) & "@" & rw("IP") & ":" & rw("Port") & "/cgi-bin/DateTime.xml?x=" & Replace(Rnd(), ".", ""))

                    With requestPost1

                        .Method = "GET"
                        .Proxy = Nothing
                        .UseDefaultCredentials = False
                        .Credentials = Nothing
                        .Credentials = credential
                        .ContentType = "application/x-www-form-urlencoded"
                        Dim responsePost1 As Net.WebResponse = .GetResponse()
                        Dim streamPost1 As Stream = responsePost1.GetResponseStream()
                        Dim readerPost1 As New StreamReader(streamPost1)
                        sTimeZone = readerPost1.ReadToEnd()
                        sZoneTag = Common.getACKValueOf(sTimeZone, "timeZone")
                        ' The first four characters are dropped and the rest is parsed as a time
                        ' of day. Its seconds are subtracted when the tag has a plus sign and
                        ' added when it has a minus sign; for example, a remainder of 05:30 with a
                        ' plus sign removes 19800 seconds. A tag with neither sign leaves the
                        ' times unchanged.
                        If InStr(sZoneTag, "+") > 0 Then
                            sZoneTag = Common.getACKValueOf(sTimeZone, "timeZone").Remove(0, 4)
                            dbStartTime = dbStartTime - CLng(DateTime.Parse(sZoneTag).TimeOfDay.TotalSeconds)
                            dbEndTime = dbEndTime - CLng(DateTime.Parse(sZoneTag).TimeOfDay.TotalSeconds)
                        ElseIf InStr(sZoneTag, "-") > 0 Then
                            sZoneTag = Common.getACKValueOf(sTimeZone, "timeZone").Remove(0, 4)
                            dbStartTime = dbStartTime + CLng(DateTime.Parse(sZoneTag).TimeOfDay.TotalSeconds)
                            dbEndTime = dbEndTime + CLng(DateTime.Parse(sZoneTag).TimeOfDay.TotalSeconds)
                        End If
                    End With
                Catch ex As Exception
                End Try

            End If

            ' Credentials go both in the URL's user-info part, escaped with EscapeDataString, and
            ' in the open call below.
            Dim GetMaxSizeURL As String
            If General.col960Series.Contains(CStr(rw("DeviceModel"))) Then
                GetMaxSizeURL = "http://" & Uri.EscapeDataString(CStr(rw("UserName"))) & ":" & Uri.EscapeDataString(CStr(rw("Passcode"))) & "@" & rw("IP") & ":" & rw("Port") & "/cgi-bin/Archive.cgi?"
                Randomize()
                GetMaxSizeURL = GetMaxSizeURL + ("x=" & Replace(Rnd(), ".", ""))
                GetMaxSizeURL = GetMaxSizeURL + "&cmd=query"
            Else
                GetMaxSizeURL = "http://" & Uri.EscapeDataString(CStr(rw("UserName"))) & ":" & Uri.EscapeDataString(CStr(rw("Passcode"))) & "@" & rw("IP") & ":" & rw("Port") & "/Archive.cgi?"
                Randomize()
                GetMaxSizeURL = GetMaxSizeURL & "x=" & Replace(Rnd(), ".", "")
                GetMaxSizeURL = GetMaxSizeURL + "&cmd=query"
            End If

            Dim sChannel As String
            ' A MaskValue containing a bar supplies the channel as its second field, so 'a|3'
            ' yields camera=3; otherwise the Channel column is used.
            If InStr(CStr(rw("MaskValue")), "|") Then
                Dim arrMask As Object = rw("MaskValue").ToString.Split("|"c)
                sChannel = arrMask(1)
            Else
                sChannel = rw("Channel")
            End If

            GetMaxSizeURL = GetMaxSizeURL + ("&camera=" & sChannel)
            GetMaxSizeURL = GetMaxSizeURL + ("&start_time=" & dbStartTime)
            GetMaxSizeURL = GetMaxSizeURL + ("&end_time=" & dbEndTime)
            GetMaxSizeURL = GetMaxSizeURL + "&block_id=-1"
            ' video_type is 0 for 'Main Stream' and 1 for any other VideoType, and it is left out
            ' for the EPARA264-32X4 model.
            If rw("DeviceModel") <> "EPARA264-32X4" Then
                GetMaxSizeURL = GetMaxSizeURL + ("&video_type=" & If(rw("VideoType") = "Main Stream", 0, 1))
            End If

            Dim responseText As String
            Dim XMLRequest As New XMLHTTP

            Randomize()
            XMLRequest.open("get", GetMaxSizeURL, False, rw("UserName"), rw("PassCode"))
            XMLRequest.setRequestHeader("Content-Type", "application/x-www-form-urlencoded")
            Thread.Sleep(100)
            XMLRequest.send()
            responseText = XMLRequest.responseText

            ' The response must be XML with at least one Size element. Otherwise LoadXml or the
            ' access to Item(0) throws, and the row goes to DeviceNotReachable.
            Dim xmldoc As New System.Xml.XmlDocument
            xmldoc.LoadXml(responseText)
            rw("xMaxSize") = xmldoc.GetElementsByTagName("Size").Item(0).InnerText
            ' The resolved channel and the adjusted second counts are saved with the size, so
            ' later handlers see the exact values sent to the device.
            rw("xstrMaskValue") = sChannel
            rw("xUTCStartTime") = dbStartTime
            rw("xUTCEndTime") = dbEndTime


            ' A size of 0 raises NoDataFound instead of MaxSizeReceived, and the row still holds
            ' the stored query values.
            If rw("xMaxSize") = 0 Then
                RaiseEvent NoDataFound(rw)
                Exit Sub
            End If
            RaiseEvent MaxSizeReceived(rw)

        Catch ex As Exception
            RaiseEvent DeviceNotReachable(rw, ex.Message & " GetMaxSize")
        End Try
    End Sub

End Class
