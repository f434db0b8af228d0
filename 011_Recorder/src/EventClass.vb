Imports System.Threading
Public Class EventClass

    Public Event SchedulerAwakeEvent(ByVal Action As String, ByVal IP As String, ByVal UserName As String, ByVal Passcode As String, ByVal stream As String, ByVal Channel As String)
    Public Event SchedulerSleepEvent(ByVal Action As String, ByVal IP As String, ByVal UserName As String, ByVal Passcode As String, ByVal stream As String, ByVal Channel As String, ByVal sEndTime As String, ByVal sModelNo As String, ByVal useDDNS As Boolean, ByVal ddnsname As String)

    Private thrd As Thread
    Public Sub New(ByVal startTime As String, ByVal EndTime As String, ByVal Action As String, ByVal IP As String, ByVal UserName As String, ByVal Passcode As String, ByVal stream As String, ByVal Channel As String, ByVal DeviceId As String, ByVal Port As String, ByVal sModelNo As String, ByVal useDDNS As Boolean, ByVal ddnsname As String)
        thrd = New Thread(AddressOf CheckTimeNowForActionStartStop)
        ' CheckTimeNowForActionStartStop reads this array by position.
        thrd.Start(New Object() {startTime, EndTime, Action, IP, UserName, Passcode, stream, Channel, DeviceId, Port, sModelNo, useDDNS, ddnsname})
    End Sub

    Private Sub CheckTimeNowForActionStartStop(ByVal Info As Object)
        Dim sStartTime As String : Dim sEndTime As String
        Dim splitsStartTime() As String : Dim splitsEndTime() As String
        Dim dStartTime As Date
        Dim dEndTime As Date
        Try
            sStartTime = Info(0)
            sEndTime = Info(1)
            splitsStartTime = sStartTime.Split(":")
            splitsEndTime = sEndTime.Split(":")
            ' The string is converted to Date using the current culture; a bad value ends the
            ' thread via the message box.
            dStartTime = Info(0)
            dEndTime = Info(1)

            While True
                ' Zero-padded 24-hour "HH:mm" strings sort like times, e.g. "09:05" < "10:00".
                ' Only the time of day is compared, so an end time already passed today stops on
                ' the first check.
                If Format(Now, "HH:mm") >= Format(dEndTime, "HH:mm") Then
                    Main.frm.StopRecording()
                    ' This aborts the current thread; the empty ThreadAbortException handler below
                    ' ends the loop after one stop.
                    StopCheckStartStopTime()
                End If
                Thread.Sleep(1000)
            End While
        Catch ex As ThreadAbortException
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Scheduler Exception in CheckTimeNowforActionStartStop", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


    Public Sub StopCheckStartStopTime()
        Try
            thrd.Abort()
        Catch ex As ThreadAbortException
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Scheduler Exception while aborting thread!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


End Class
