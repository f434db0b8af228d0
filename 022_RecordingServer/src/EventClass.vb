Option Explicit On
Imports System.Threading
''' <summary>
''' Each instance starts one STA thread that watches the clock for a single schedule entry. The
''' longer constructor waits for the window to start, and the shorter one waits for its end time.
''' </summary>
Public Class EventClass
#Region "delegate"
    Public Delegate Sub StopRecordingEventHandler(ByVal DeviceName As String)
    Public Event StopRecording As StopRecordingEventHandler
    Public Delegate Sub SchedulerAwakeEventEventHandler(ByVal Action As String, ByVal IP As String, ByVal UserName As String, ByVal Passcode As String, _
                          ByVal stream As String, ByVal Channel As String, ByVal sEndTime As String, ByVal sDeviceName As String, ByVal Port As String, ByVal sModelno As String, ByVal useDDNS As Boolean, ByVal ddns As String, ByVal FromAEScheduler As Boolean)
    Public Event SchedulerAwakeEvent As SchedulerAwakeEventEventHandler

    Public Delegate Sub SchedulerSleepEventEventHandler(ByVal Action As String, ByVal IP As String, ByVal UserName As String, ByVal Passcode As String, _
                          ByVal stream As String, ByVal Channel As String)
    Public Event SchedulerSleepEvent As SchedulerSleepEventEventHandler
#End Region
#Region "variable declaration"
    Dim thrd As Threading.Thread
    Dim colDevice As New Collection
#End Region
    Sub New(ByVal startTime As String, ByVal EndTime As String, ByVal Action As String, ByVal IP As String, ByVal UserName As String, ByVal Passcode As String, _
               ByVal stream As String, ByVal Channel As String, ByVal DeviceName As String, ByVal Port As String, ByVal sModelno As String, ByVal useDDNS As Boolean, ByVal ddns As String, ByVal FromAEScheduler As Boolean)
        thrd = New Threading.Thread(AddressOf CheckTimeNowForActionStartStop)
        thrd.SetApartmentState(ApartmentState.STA)
        ' The worker threads read this array by position, so the order of the elements must match
        ' the Info(n) indexes they use.
        thrd.Start(New Object() {startTime, EndTime, Action, IP, UserName, Passcode, stream, Channel, DeviceName, Port, sModelno, useDDNS, ddns, FromAEScheduler})
    End Sub
    Sub New(ByVal startTime As String, ByVal EndTime As String, ByVal Action As String, ByVal IP As String, ByVal UserName As String, ByVal Passcode As String, _
                ByVal stream As String, ByVal Channel As String, ByVal DeviceName As String, ByVal Port As String, ByVal sModelno As String, ByVal useDDNS As Boolean)
        thrd = New Threading.Thread(AddressOf CheckTimeNowForActionStop)
        thrd.SetApartmentState(ApartmentState.STA)
        thrd.Start(New Object() {startTime, EndTime, Action, IP, UserName, Passcode, stream, Channel, DeviceName, Port, sModelno, useDDNS})

    End Sub
    Private Sub CheckTimeNowForActionStartStop(ByVal Info As Object)
        Try
            Dim starttime As String = Info(0)
            Dim arrayt As String() = starttime.Split(":")
            Dim endtime As String = Info(1)
            Dim arrayEt = endtime.Split(":")
            ' Converting the text to a Date throws if it is not a valid time. That exception is
            ' caught and logged below, which ends the thread.
            Dim starttime24 As Date = Info(0)
            Dim endtime24 As Date = Info(1)
            While True
                ' Zero-padded 24-hour "HH:mm" text sorts the same way as the times, so string
                ' comparison works within one day. Both bounds are inclusive: with 09:00–17:30, a
                ' time of 17:30 still matches.
                If (Format(Now(), "HH:mm").ToString >= Format(starttime24, "HH:mm").ToString And Format(Now(), "HH:mm").ToString <= Format(endtime24, "HH:mm").ToString) Then
                    Thread.Sleep(100)
                    ' Info(1), the end time, is passed as sEndTime, so the argument order here
                    ' differs from the array order.
                    RaiseEvent SchedulerAwakeEvent(Info(2), Info(3), Info(4), Info(5), Info(6), Info(7), Info(1), Info(8), Info(9), Info(10), Info(11), Info(12), Info(13))
                    ' Ending the thread means the event is raised at most once per instance. The
                    ' ThreadAbortException is swallowed by the empty Catch below.
                    Thread.CurrentThread.Abort()
                End If
            End While
        Catch ex As System.Threading.ThreadAbortException
        Catch ex As Exception
            If System.IO.Directory.Exists(Application.StartupPath & "\ErrorLog") = False Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
            End If
            Threading.Thread.Sleep(200)
            ' LogFileName is set just before the call so that the entry goes to the
            ' ScheduleLog_yyyyMMdd.log file for the current day.
            LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            UpdateInLogFile(ex.Message & "==" & "CheckTimeNowForActionStartStop")
        End Try
    End Sub

    Private Sub CheckTimeNowForActionStop(ByVal Info As Object)
        Try
            Dim starttime As String = Info(0)
            Dim arrayt As String() = starttime.Split(":")
            Dim endtime As String = Info(1)
            Dim arrayEt = endtime.Split(":")
            Dim starttime24 As Date = Info(0)
            Dim endtime24 As Date = Info(1)
            While True
                ' This is true as soon as the end time is reached or already past, so an entry
                ' created after its end time stops at the first check.
                If Format(Now(), "HH:mm").ToString >= Format(endtime24, "HH:mm").ToString Then
                    Dim count As Integer = 0
                    For count = 0 To Application.OpenForms.Count - 1
                        If Application.OpenForms(count).Name = "NotifyIcon" Then
                            Dim objCtrl As NotifyIcon = Application.OpenForms("NotifyIcon")
                            ' Info(8) is the device name and Info(7) is the channel. If no form
                            ' named "NotifyIcon" is open, nothing is stopped, but the thread still
                            ' ends.
                            objCtrl.StopRecord(Info(8), "ConnectionLost", "", Info(7))
                            Exit For
                        End If
                    Next
                    ' This aborts the current thread, so the Sleep below is not reached.
                    StopCheckStartStopTime()
                End If
                Thread.Sleep(5000)
            End While
        Catch ex As System.Threading.ThreadAbortException
        Catch ex As Exception
            If System.IO.Directory.Exists(Application.StartupPath & "\ErrorLog") = False Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
            End If
            Threading.Thread.Sleep(200)
            LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            UpdateInLogFile(ex.Message & "==" & "CheckTimeNowForActionStop")
        End Try
    End Sub
    ''' <summary>
    ''' Any exception from Abort is ignored.
    ''' </summary>
    Public Sub StopCheckStartStopTime()
        Try
            thrd.Abort()
        Catch ex As Threading.ThreadAbortException
        Catch ex As Exception
        End Try
    End Sub
End Class
