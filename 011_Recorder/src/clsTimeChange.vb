' Starts a background recording process from one "|"-separated command-line argument and keeps the
' device and session settings in module-level fields. It reads the enabled storage folder and
' today's recording schedules from a password-protected Access database through one shared
' connection. Each matching schedule is queued on a TimeChange object, using either the direct-IP
' query path or the DDNS query path depending on the useDDNS flag. A lookup table from model name
' to device library group is filled before the schedules are queued. The thread then keeps a
' hidden form alive by pumping messages once a second forever, and unhandled exceptions are
' appended to a dated log file.
Imports System.Threading
Imports System.Data.OleDb
Imports System.IO
Imports System.Globalization
Imports ElneTec3Wrapper
Imports Elnetec2Wrapper
''' <summary>
''' Orders FileInfo objects by last write time, oldest first, for use by any sort that takes a
''' non-generic IComparer.
''' </summary>
Public Class CompareFileInfo
    Implements IComparer
    ''' <summary>
    ''' Both arguments are assigned straight to FileInfo, so passing anything else raises an invalid
    ''' cast error instead of returning a result.
    ''' </summary>
    Public Overloads Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim xInfo As FileInfo = x
        Dim yInfo As FileInfo = y
        Return DateTime.Compare(xInfo.LastWriteTime, yInfo.LastWriteTime)
    End Function
End Class

Module Main
    ''' <summary>
    ''' Declared WithEvents so the module can handle TimeChange events, and main replaces this
    ''' instance before any schedule is added.
    ''' </summary>
    Private WithEvents tcObj As New TimeChange

    Public frm As New Form1

    Public Ip As String
    Public Port As String
    Public username As String
    Public Passcode As String
    Public Channel As Integer
    Public Stream As Integer
    Public sEndTime As String
    Public DeviceName As String
    Public sModelNo As String

    Public sPath As String

    Public LogFileName As String


    Public useDDNS As Boolean
    Public ddnsname As String

    ''' <summary>
    ''' VB Collection keyed by model name, with the library group string as the item, so
    ''' DeviceColl("EAN3200") returns "lwIP"; keys match case-insensitively.
    ''' </summary>
    Public DeviceColl As New Collection
    ''' <summary>
    ''' ThreadAbortException is skipped because it is raised when a thread is deliberately aborted,
    ''' not by a real failure.
    ''' </summary>
    Private Sub UnhandledExceptionEventHandler(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        If (TypeOf (e.ExceptionObject) IsNot ThreadAbortException) Then
            Dim ut As Exception = TryCast(e.ExceptionObject, Exception)
            If Directory.Exists(Application.StartupPath & "\ErrorLog") = False Then
                Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
            End If
            Thread.Sleep(200)
            ' The log name is set here, so every message written later in the same process goes to
            ' this day's file, for example RecorderLog_ followed by the eight-digit year, month
            ' and day.
            LogFileName = Application.StartupPath & "\ErrorLog\RecorderLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            UpdateInLogFile(ut.ToString() & "==UnhandledExceptionEventHandler")
        End If
    End Sub
    ''' <summary>
    ''' Appends one timestamped line to the file named by LogFileName; every error is swallowed, so
    ''' logging can never throw into the caller.
    ''' </summary>
    Public Sub UpdateInLogFile(ByVal strMessage As String)
        Try
            If File.Exists(LogFileName) = False Then File.Create(LogFileName).Close()
            Dim oStreamWriter As New StreamWriter(LogFileName, True)
            oStreamWriter.WriteLine(Now & " : " & strMessage)
            oStreamWriter.Flush()
            oStreamWriter.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' No code here opens this shared connection, and DataAdapter.Fill opens a closed connection
    ''' and closes it again after each query.
    ''' </summary>
    Dim connectionObj As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0.;Data Source=" & Application.StartupPath & "\Config\Para.apl" & ";Jet OLEDB:Database Password=<db-password>")
    Dim i As Integer = 1
    ''' <summary>
    ''' Windows Forms and the referenced device wrappers run on this thread, so it is marked as a
    ''' single-threaded apartment.
    ''' </summary>
    <STAThread()> _
    Public Sub main()
        Dim cmd As OleDbCommand
        Dim adapter As OleDbDataAdapter
        Dim dt As DataTable
        Dim dr As DataRow

        Try
            ' With no argument, indexing element 1 throws, and the outer Catch ends main silently.
            If Not (Environment.GetCommandLineArgs()(1) Is Nothing) Then
                Dim str, s() As String
                str = Environment.GetCommandLineArgs()(1)
                ' The expected layout is
                ' Recording|ip|user|pass|stream|channel|endtime|name|port|model|useDDNS|ddnsname,
                ' which is twelve fields; if fewer fields are given, an index error ends main
                ' silently.
                s = str.Split("|")

                If s(0) = "Recording" Then
                    Ip = s(1)
                    username = s(2)
                    Passcode = s(3)
                    Stream = CInt(s(4))
                    Channel = s(5)
                    sEndTime = s(6)
                    ' Spaces in the device name travel as "$" in the argument, so "Gate$Cam"
                    ' becomes "Gate Cam".
                    DeviceName = Replace(s(7), "$", " ")
                    Port = s(8)
                    sModelNo = s(9)

                    Try
                        dt = New DataTable
                        ' Only the first enabled row is used if several storage paths are enabled.
                        adapter = New OleDbDataAdapter("select path from StoragePath where isEnabled=True", connectionObj)
                        dt.Clear()
                        adapter.Fill(dt)
                        If dt.Rows.Count > 0 Then
                            sPath = dt.Rows(0)("path").ToString
                        Else
                            ' The root of C: is used when no storage path is enabled, while a
                            ' failed query leaves sPath as Nothing.
                            sPath = "C:\"
                        End If
                    Catch ex As Exception
                    End Try

                    useDDNS = CBool(s(10))
                    ddnsname = Trim(s(11))
                    tcObj = New TimeChange
                    SetDeviceModelOCXInfo()
                    ' The handler is attached only after settings and the device table are loaded,
                    ' so an exception raised earlier is not logged.
                    AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf Recorder.Main.UnhandledExceptionEventHandler

                    If useDDNS = True Then
                        GetPrioritizedScheduledDataDDNS(Ip, ddnsname)
                    Else
                        GetPrioritizedScheduledData()
                    End If

                    ' Showing and then hiding creates the form's window so it can receive messages
                    ' while staying invisible.
                    frm.Show()
                    frm.Hide()

                    ' This loop stands in for Application.Run: DoEvents processes pending messages
                    ' and events once a second, and main never returns.
                    While True
                        Application.DoEvents()
                        Thread.Sleep(1000)
                    End While
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Holiday schedules take priority over weekday schedules, and rows flagged for DDNS are
    ''' skipped here.
    ''' </summary>
    Sub GetPrioritizedScheduledData()
        Try
            Dim cmd, x As String, s() As String, i As Integer
            Dim adapter As OleDbDataAdapter
            Dim dt As DataTable
            Dim dr As DataRow
            Dim today As DateTime = DateTime.Now
            Dim dtfi As DateTimeFormatInfo = New CultureInfo("en-US").DateTimeFormat
            ' The date literal is built as day/full English month name/year, so Access parses it
            ' the same way whatever the machine culture is. The zero-padded 24-hour HH:mm strings
            ' compare correctly as text, so only schedules whose end time is still ahead are
            ' returned.
            cmd = "select FORMAT(s.StartTime, 'HH:mm') as StartTime,FORMAT(s.EndTime, 'HH:mm') as EndTime,s.ActionRec,d.IP,d.Port,d.UserName,d.Passcode,s.Channel,s.Stream,d.DeviceName,d.DeviceModel,d.useddns,d.ddns from hsday h,schedules s,deviceconfig d where h.dateT=#" & Now.Day & "/" & dtfi.GetMonthName(Now.Month) & "/" & Now.Year & "# and s.Days='Holiday' and h.DayType='Oth' and FORMAT(s.EndTime, 'HH:mm')>FORMAT(Now(), 'HH:mm') and s.DeviceId=d.DeviceID and ActionRec='Recording' and Base in ('Normal','Normal-Event') and ScheduleEnabled=True;"
            cmd += "|select FORMAT(s.StartTime, 'HH:mm') as StartTime,FORMAT(s.EndTime, 'HH:mm') as EndTime,s.ActionRec,d.IP,d.Port,d.UserName,d.Passcode,s.Channel,s.Stream,d.DeviceName,d.DeviceModel,d.useddns,d.ddns from hsday h,schedules s,deviceconfig d where h.dateT=#" & Now.Day & "/" & dtfi.GetMonthName(Now.Month) & "/" & Now.Year & "# and s.Days='Holiday' and h.DayType='Hol' and FORMAT(s.EndTime, 'HH:mm')>FORMAT(now(), 'HH:mm') and s.DeviceId=d.DeviceId and ActionRec='Recording' and Base in ('Normal','Normal-Event')and ScheduleEnabled=True;"
            ' The day name comes from en-US abbreviations such as "Mon", which must match the
            ' values stored in schedules.Days.
            cmd += "|select distinct FORMAT(s.StartTime, 'HH:mm') as StartTime,FORMAT(s.EndTime, 'HH:mm') as EndTime,s.ActionRec,d.IP,d.Port,d.UserName,d.Passcode,s.Channel,s.Stream,d.DeviceName,d.DeviceModel,d.useddns,d.ddns from schedules s,deviceconfig d where s.Days='" & today.ToString("ddd", dtfi) & "' and FORMAT(s.EndTime, 'HH:mm')>FORMAT(Now(), 'HH:mm') and s.DeviceId=d.DeviceID and ActionRec='Recording' and Base in ('Normal','Normal-Event') and ScheduleEnabled=True;"
            s = cmd.Split("|")

            dt = New DataTable
            i = 1
            ' Queries run in priority order: holiday type Oth, then type Hol, then today's
            ' weekday. For example, if query 0 returns nothing and query 1 returns rows, those
            ' rows are queued, i becomes 2, and the weekday rows from query 2 are ignored.
            For j As Integer = 0 To 2
                adapter = New OleDbDataAdapter(s(j), connectionObj)
                ' One DataTable is reused for all three queries, so it is cleared to make the row
                ' count reflect only the current query.
                dt.Clear()
                adapter.Fill(dt)
                If dt.Rows.Count <> 0 Then
                    If i = 1 Then
                        For Each dr In dt.Rows

                            If dr("useddns") = False Then

                                ' The end time comes from the command line and not from the
                                ' schedule row, and the device name is the global one from the
                                ' argument.
                                tcObj.Add(dr("StartTime"), sEndTime, dr("ActionRec"), dr("IP"), dr("UserName"), dr("Passcode"), dr("Stream"), dr("Channel"), DeviceName, dr("Port"), dr("DeviceModel"), dr("useDDNS"), IIf(IsDBNull(dr("ddns")), "", dr("ddns")))
                            End If
                        Next
                        ' i switches even when every row was skipped because of its DDNS flag, so
                        ' a holiday match still blocks the weekday schedules.
                        If j = 0 Or j = 1 Then i = 2
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same three-level priority as GetPrioritizedScheduledData but filters on the DDNS
    ''' name. It has no Try block of its own, so a database error ends main through main's Catch.
    ''' </summary>
    Public Sub GetPrioritizedScheduledDataDDNS(ByVal ip As String, ByVal ddns As String)
        Dim cmd, x As String, s() As String, i As Integer
        Dim adapter As OleDbDataAdapter
        Dim dt As DataTable
        Dim dr As DataRow
        Dim today As DateTime = DateTime.Now
        Dim dtfi As DateTimeFormatInfo = New CultureInfo("en-US").DateTimeFormat
        ' The "?" is an OleDb positional parameter, which the AddWithValue call below fills for
        ' each query.
        cmd = "select FORMAT(s.StartTime, 'HH:mm') as StartTime,FORMAT(s.EndTime, 'HH:mm') as EndTime,s.ActionRec,d.IP,d.Port,d.UserName,d.Passcode,s.Channel,s.Stream,d.DeviceName,d.DeviceModel,d.useddns,d.ddns from hsday h,schedules s,deviceconfig d where h.dateT=#" & Now.Day & "/" & dtfi.GetMonthName(Now.Month) & "/" & Now.Year & "# and s.Days='Holiday' and h.DayType='Oth' and FORMAT(s.EndTime, 'HH:mm')>FORMAT(Now(), 'HH:mm') and s.DeviceId=d.DeviceId and d.ddns=? and ActionRec='Recording' and Base in ('Normal','Normal-Event') and ScheduleEnabled=True;"
        cmd += "|select FORMAT(s.StartTime, 'HH:mm') as StartTime,FORMAT(s.EndTime, 'HH:mm') as EndTime,s.ActionRec,d.IP,d.Port,d.UserName,d.Passcode,s.Channel,s.Stream,d.DeviceName,d.DeviceModel,d.useddns,d.ddns from hsday h,schedules s,deviceconfig d   where h.dateT=#" & Now.Day & "/" & dtfi.GetMonthName(Now.Month) & "/" & Now.Year & "# and s.Days='Holiday' and h.DayType='Hol' and FORMAT(s.EndTime, 'HH:mm')>FORMAT(now(), 'HH:mm') and s.DeviceId=d.DeviceId and d.ddns=? and ActionRec='Recording' and Base in ('Normal','Normal-Event') and ScheduleEnabled=True;"
        cmd += "|select distinct FORMAT(s.StartTime, 'HH:mm') as StartTime,FORMAT(s.EndTime, 'HH:mm') as EndTime,s.ActionRec,d.IP,d.Port,d.UserName,d.Passcode,s.Channel,s.Stream,d.DeviceName,d.DeviceModel,d.useddns,d.ddns from schedules s,deviceconfig d where s.Days='" & today.ToString("ddd", dtfi) & "' and FORMAT(s.EndTime, 'HH:mm')>FORMAT(Now(), 'HH:mm') and s.DeviceId=d.DeviceId and d.ddns=? and ActionRec='Recording' and Base in ('Normal','Normal-Event') and ScheduleEnabled=True;"

        s = cmd.Split("|")

        dt = New DataTable
        i = 1
        Dim token() As String
        ' A colon after the first character marks a host:port pair; otherwise port 80 is assumed,
        ' so "cam.example" becomes host "cam.example" and port "80".
        If ip.IndexOf(":") > 0 Then
            token = ip.Split(":")

        Else
            ip = ip + ":80"
            token = ip.Split(":")

        End If
        For j As Integer = 0 To 2
            adapter = New OleDbDataAdapter(s(j), connectionObj)
            ' A Nothing DDNS name is sent as an empty string.
            adapter.SelectCommand.Parameters.AddWithValue("ddns", If(ddns, ""))
            dt.Clear()
            adapter.Fill(dt)
            If dt.Rows.Count <> 0 Then
                If i = 1 Then

                    For Each dr In dt.Rows
                        ' Rows are paced with 100 ms pauses, and a further second passes after
                        ' each queued schedule, so ten queued rows add about eleven seconds before
                        ' the form appears.
                        Threading.Thread.Sleep(100)
                        If dr("useddns") = True Then

                            ' Host and port come from the command-line address instead of the row,
                            ' while the device name comes from the row, unlike the non-DDNS path.
                            tcObj.Add(dr("StartTime"), sEndTime, dr("ActionRec"), token(0), dr("UserName"), dr("Passcode"), dr("Stream"), dr("Channel"), dr("DeviceName"), token(1), dr("DeviceModel"), dr("useDDNS"), IIf(IsDBNull(dr("ddns")), "", dr("ddns")))
                            Threading.Thread.Sleep(1000)
                        End If
                    Next
                    If j = 0 Or j = 1 Then i = 2
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' Rebuilds the model-to-library lookup table.
    ''' </summary>
    Public Sub SetDeviceModelOCXInfo()
        Try
            ' Clearing first lets the table be rebuilt without duplicate-key errors.
            DeviceColl.Clear()

            'eplus
            DeviceColl.Add("eplus", "ECOR264-4D2")
            DeviceColl.Add("eplus", "ECOR264-4F2")
            DeviceColl.Add("eplus", "ECOR264-4F1")
            DeviceColl.Add("eplus", "ECOR264-8D2")
            DeviceColl.Add("eplus", "ECOR264-8F2")
            DeviceColl.Add("eplus", "ECOR264-4D1")
            DeviceColl.Add("eplus", "Paragon 2")
            DeviceColl.Add("eplus", "ECOR264-16X1")
            DeviceColl.Add("eplus", "ECOR264-9X1")
            DeviceColl.Add("eplus", "ECOR264-4X1")
            DeviceColl.Add("eplus", "ELR4D")
            DeviceColl.Add("eplus", "ELR4F")
            DeviceColl.Add("eplus", "ELR8D")
            DeviceColl.Add("eplus", "ELR8F")
            DeviceColl.Add("eplus", "EDR HD-2H14")
            DeviceColl.Add("eplus", "EDR HD-4H4")
            DeviceColl.Add("eplus", "ENDEAVOR264X4")
            DeviceColl.Add("eplus", "ENDEAVOR264L4")
            DeviceColl.Add("eplus", "EMV200")
            DeviceColl.Add("eplus", "EMV400")
            DeviceColl.Add("eplus", "EMV800")
            DeviceColl.Add("eplus", "EMV1200")
            DeviceColl.Add("eplus", "EMV400USPS")
            DeviceColl.Add("eplus", "EMV200S1")
            DeviceColl.Add("eplus", "EMV400S1")
            DeviceColl.Add("eplus", "EMV200S")
            DeviceColl.Add("eplus", "EMV400S")
            DeviceColl.Add("eplus", "EMV400RU")
            DeviceColl.Add("eplus", "EPARA264-32X4")
            DeviceColl.Add("eplus", "EPARA264-16X1")
            DeviceColl.Add("eplus", "P264X1-16D1")


            'epara
            DeviceColl.Add("epara", "EPARA264-16X4")
            DeviceColl.Add("epara", "EPARA16X2")
            DeviceColl.Add("epara", "EPARA16D3")
            DeviceColl.Add("epara", "EPHD-08")
            DeviceColl.Add("epara", "EPHD04Plus")
            DeviceColl.Add("epara", "Paragon H.264x4")
            DeviceColl.Add("epara", "Paragon H.264x2")

            'lwIP
            DeviceColl.Add("lwIP", "EAN3200")
            DeviceColl.Add("lwIP", "EDN3240")
            DeviceColl.Add("lwIP", "EHN3200")
            DeviceColl.Add("lwIP", "EZN3240")
            DeviceColl.Add("lwIP", "EAN3300")
            DeviceColl.Add("lwIP", "EAN3220")
            DeviceColl.Add("lwIP", "EAN3120")
            DeviceColl.Add("lwIP", "EZN3160")
            DeviceColl.Add("lwIP", "EZN3260")
            DeviceColl.Add("lwIP", "EZN3340")
            DeviceColl.Add("lwIP", "EPN4220")
            DeviceColl.Add("lwIP", "EPN4122")
            DeviceColl.Add("lwIP", "EAN2150")
            DeviceColl.Add("lwIP", "EAN2218")
            DeviceColl.Add("lwIP", "EAN2350")
            DeviceColl.Add("lwIP", "EPN2218")
            DeviceColl.Add("lwIP", "EDN2245")
            DeviceColl.Add("lwIP", "EDN3260")
            DeviceColl.Add("lwIP", "EHN3160")
            DeviceColl.Add("lwIP", "EHN3340")
            DeviceColl.Add("lwIP", "EHN3260")
            DeviceColl.Add("lwIP", "EDN3340")
            DeviceColl.Add("lwIP", "EDN3160")

            DeviceColl.Add("elnetec2", "EAN800A")
            DeviceColl.Add("elnetec2", "EAN800AW")
            DeviceColl.Add("elnetec2", "EAN850A")
            DeviceColl.Add("elnetec2", "EDN800")
            DeviceColl.Add("elnetec2", "EDN850H")
            DeviceColl.Add("elnetec2", "EZN850")
            DeviceColl.Add("elnetec2", "EAN900")
            DeviceColl.Add("elnetec2", "EPN3600")
            DeviceColl.Add("elnetec2", "EPN3100")
            DeviceColl.Add("elnetec2", "EVS200A")
            DeviceColl.Add("elnetec2", "EVS200AW")
            DeviceColl.Add("elnetec2", "EQN2200")
            DeviceColl.Add("elnetec2", "EQN2201")
            ' This is the only model mapped to the elnetec3 group.
            DeviceColl.Add("elnetec3", "EVS410")
        Catch ex As Exception
            ' A duplicate or invalid key stops the remaining Add calls, so the models after it are
            ' missing from the table.
            MsgBox(ex.Message)
        End Try
    End Sub


End Module
