' Probes a camera or recorder over HTTP on a background thread and reports the outcome through
' events. thrdGetDeviceStatus packs the connection details into one pipe-separated string and
' starts a thread on GetDeviceStatus. GetDeviceStatus splits that string back by position, picks a
' request by the device type derived from the model field, and sends one authenticated GET. A
' response raises CameraReachable with the original string; any exception is logged to a dated
' file under ErrorLog and raises DeviceNotReachable instead. Both events fire on the worker
' thread, so their handlers run there.
Imports System.IO
Imports System.Threading
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading.Thread
Public Class Communication

    Public Event DeviceNotReachable(ByVal Data As String)
    Public Event LiveStreamInfoRecieved(ByVal Stream1EnabledStatus As Boolean, ByVal Stream2EnabledStatus As Boolean, ByVal Stream1VideoCodecType As String, ByVal Stream2VideoCodecType As String, ByVal Ip As String, ByVal HttpPort As String, ByVal UserName As String, ByVal Password As String, ByVal DeviceName As String, ByVal StreamID As Integer, ByVal SessionID As String)
    Public Event LiveStreamInfoRecievedForDynacolor(ByVal Streams As String)
    Public Event CameraReachable(ByVal data As String)
    Public Event DynaColorDeviceInfoReceived(ByVal Data As String)

    Public Sub thrdGetDeviceStatus(ByVal IPaddress As String, ByVal Port As Integer, ByVal Username As String, ByVal Passcode As String, ByVal ifDynacolor As Boolean, _
    ByVal ifPSIA As Boolean, ByVal DeviceName As String, ByVal DeviceModel As String, Optional ByVal FromAEScheduler As Boolean = False, _
     Optional ByVal RecordingType As String = "", Optional ByVal SessionID As String = "")
        Try

            ' No reference to the thread is kept, so the call returns at once and the result
            ' arrives only through the events.
            Dim statusThread As New Thread(AddressOf GetDeviceStatus)

            ' Field order is fixed: 0 address, 1 port, 2 user, 3 password, 4 and 5 the two flags,
            ' 6 name, 7 model, 8 scheduler flag, 9 recording type, 10 session. Booleans become
            ' True or False text. GetDeviceStatus reads fields by index, so a value containing a
            ' pipe shifts every later field.
            statusThread.Start(IPaddress & "|" & Port & "|" & Username & "|" & Passcode & "|" & ifDynacolor & "|" & ifPSIA & "|" & DeviceName & "|" & DeviceModel & "|" & FromAEScheduler & "|" & RecordingType & "|" & SessionID)


        Catch ex As Exception
            ' Only a failure to create or start the thread lands here, since errors during the
            ' probe are logged by GetDeviceStatus. The folder is created first, and LogFileName is
            ' set to the day's file just before UpdateInLogFile runs.
            If Directory.Exists(Application.StartupPath + "\ErrorLog") = False Then
                Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
            End If
            Threading.Thread.Sleep(200)
            LogFileName = Application.StartupPath + "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            UpdateInLogFile(ex.Message & "==" & "thrdGetDeviceStatus")
        End Try
    End Sub
    ''' <summary>
    ''' Info must be the pipe-joined string from thrdGetDeviceStatus; it is typed Object and split
    ''' through late binding. At most one branch runs, and if the derived type is none of PSIA,
    ''' Dynacolor, Afreey or DVR, no event is raised at all.
    ''' </summary>
    Public Sub GetDeviceStatus(ByVal Info As Object)
        Dim TheMessage As String = ""
        Dim ReturnValueWithOutTimespan As String = ""

        Try
            Dim data() As String = Info.Split("|")

            If DeviceTypeOnLWIP(data(7)) = "PSIA" Then

                Randomize()
                ' Credentials go escaped into the URL and also into a NetworkCredential. The x
                ' parameter is Rnd with its dot removed, so 0.7055475 becomes 07055475 and each
                ' poll asks for a different URL.
                Dim URLAuth As String = "http://" & Uri.EscapeDataString(data(2)) & ":" & Uri.EscapeDataString(data(3)) & "@" & data(0) & ":" & data(1) & "/PSIA/System/deviceInfo?x=" + Replace(Rnd(), ".", "")
                Dim Mycredential As NetworkCredential = New NetworkCredential(data(2), data(3))
                Dim myHttpWebRequest As HttpWebRequest = DirectCast(WebRequest.Create(URLAuth), HttpWebRequest)
                With myHttpWebRequest
                    .Method = "GET"
                    .UseDefaultCredentials = False
                    .Credentials = Mycredential
                    .Proxy = Nothing
                End With
                ' GetResponse throws on an error status or timeout, sending control to the Catch.
                ' The body is read but never checked, so any successful response counts as
                ' reachable. Closing the response gives its connection back for the next request.
                Dim myHttpWebResponse As HttpWebResponse = DirectCast(myHttpWebRequest.GetResponse(), HttpWebResponse)
                Dim streamResponse As Stream = myHttpWebResponse.GetResponseStream()
                Dim streamRead As New StreamReader(streamResponse)
                Dim readBuff As String = streamRead.ReadToEnd()
                Dim Output As String = readBuff
                myHttpWebResponse.Close()
                myHttpWebRequest = Nothing
                RaiseEvent CameraReachable(Info)
            ElseIf DeviceTypeOnLWIP(data(7)) = "Dynacolor" Then

                Randomize()
                ' This branch puts neither credentials nor a random parameter into the URL; only
                ' the NetworkCredential authenticates. The full query is
                ' action=list&group=Brand.ProdShortName.
                Dim URLAuth As String = "http://" & data(0) & ":" & data(1) & "/cgi-bin/admin/param.cgi?"

                URLAuth &= "action=list&group="


                Dim Mycredential As NetworkCredential = New NetworkCredential(data(2), data(3))
                Dim myHttpWebRequest As HttpWebRequest = DirectCast(WebRequest.Create(URLAuth + "Brand.ProdShortName"), HttpWebRequest)
                With myHttpWebRequest
                    .Method = "GET"
                    .UseDefaultCredentials = False
                    .Credentials = Mycredential
                    .Proxy = Nothing
                End With
                Dim myHttpWebResponse As HttpWebResponse = DirectCast(myHttpWebRequest.GetResponse(), HttpWebResponse)
                Dim streamResponse As Stream = myHttpWebResponse.GetResponseStream()
                Dim streamRead As New StreamReader(streamResponse)
                Dim readBuff As String = streamRead.ReadToEnd()
                Dim Output As String = readBuff
                myHttpWebResponse.Close()
                myHttpWebRequest = Nothing
                RaiseEvent CameraReachable(Info)
            ElseIf DeviceTypeOnLWIP(data(7)) = "Afreey" Then
                Randomize()
                ' Asks the config page for the model name, with the same random x suffix as the
                ' PSIA branch.
                Dim URLAuth As String = "http://" & data(0) & ":" & data(1) & "/cgi-bin/config_frminfo.cgi?Act=3&ModelName&x=" + Replace(Rnd(), ".", "")
                Dim Mycredential As NetworkCredential = New NetworkCredential(data(2), data(3))
                Dim myHttpWebRequest As HttpWebRequest = DirectCast(WebRequest.Create(URLAuth), HttpWebRequest)
                With myHttpWebRequest
                    .Method = "GET"
                    .UseDefaultCredentials = False
                    .Proxy = Nothing
                    .Credentials = Mycredential
                End With
                Dim myHttpWebResponse As HttpWebResponse = DirectCast(myHttpWebRequest.GetResponse(), HttpWebResponse)
                Dim streamResponse As Stream = myHttpWebResponse.GetResponseStream()
                Dim streamRead As New StreamReader(streamResponse)
                Dim readBuff As String = streamRead.ReadToEnd()
                Dim Output As String = readBuff
                myHttpWebResponse.Close()
                myHttpWebRequest = Nothing
                RaiseEvent CameraReachable(Info)
            ElseIf DeviceTypeOnLWIP(data(7)) = "DVR" Then
                Randomize()
                Dim URLAuth As String
                ' Models listed in col960Series request Login_Info.cgi under cgi-bin; every other
                ' DVR model requests it from the web root.
                If col960Series.Contains(data(7)) Then
                    URLAuth = "http://" & Uri.EscapeDataString(data(2)) & ":" & Uri.EscapeDataString(data(3)) & "@" & data(0) & ":" & data(1) & "/cgi-bin/Login_Info.cgi?x=" + Replace(Rnd(), ".", "")
                Else
                    URLAuth = "http://" & Uri.EscapeDataString(data(2)) & ":" & Uri.EscapeDataString(data(3)) & "@" & data(0) & ":" & data(1) & "/Login_Info.cgi?x=" + Replace(Rnd(), ".", "")
                End If

                Dim Mycredential As NetworkCredential = New NetworkCredential(data(2), data(3))
                Dim myHttpWebRequest As HttpWebRequest = DirectCast(WebRequest.Create(URLAuth), HttpWebRequest)
                With myHttpWebRequest
                    .Method = "GET"
                    .UseDefaultCredentials = False
                    .Proxy = Nothing
                    .Credentials = Mycredential
                End With
                Dim myHttpWebResponse As HttpWebResponse = DirectCast(myHttpWebRequest.GetResponse(), HttpWebResponse)
                Dim streamResponse As Stream = myHttpWebResponse.GetResponseStream()
                Dim streamRead As New StreamReader(streamResponse)
                Dim readBuff As String = streamRead.ReadToEnd()
                Dim Output As String = readBuff
                myHttpWebResponse.Close()
                myHttpWebRequest = Nothing
                RaiseEvent CameraReachable(Info)
            End If

        Catch ex As Exception
            If Directory.Exists(Application.StartupPath + "\ErrorLog") = False Then
                Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
            End If
            Threading.Thread.Sleep(200)
            LogFileName = Application.StartupPath + "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"

            ' Index 3 exists only when there are at least four fields, so a shorter string is
            ' logged unmasked. The event below still passes the unmasked Info.
            Dim LogInfo() As String = Info.ToString.Split("|"c)
            If LogInfo.Length > 3 Then
                LogInfo(3) = "****"
            End If
            UpdateInLogFile(ex.Message & "==" & Strings.Join(LogInfo, "|") & "==" & "GetDeviceStatus")
            ' Parse errors end here too: a string with fewer than eight fields fails on data(7)
            ' and is reported as unreachable.
            RaiseEvent DeviceNotReachable(Info)
        End Try
    End Sub
End Class
