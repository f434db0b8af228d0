Imports SharedInterfaces
Imports System.Runtime.Remoting.Channels.Ipc
''' <summary>
''' Watches one scheduled row on its own thread and raises SchedulerAwakeEvent once, when the clock
''' reaches that row's xForDate.
''' </summary>
Public Class EventClass
    Public Event SchedulerAwakeEvent(ByVal rw As DataRow)
    Public Event SchedulerSleepEvent(ByVal rw As DataRow)
    Dim thrd As Threading.Thread

    ''' <summary>
    ''' rw must be a DataRow with an xForDate column, because the thread method reads it as one.
    ''' </summary>
    Sub New(ByVal rw As Object)
        thrd = New Threading.Thread(AddressOf CheckTimeNowForActionStartStop)
        thrd.SetApartmentState(Threading.ApartmentState.STA)
        thrd.Start(rw)
    End Sub

    Private Sub CheckTimeNowForActionStartStop(ByVal rw As DataRow)
        Try
            While True
                ' Polled once a second, so the event can fire up to about a second after xForDate.
                If Now >= rw.Item("xForDate") Then
                    Threading.Thread.Sleep(100)
                    ' Raised on the watcher thread, not the UI thread.
                    RaiseEvent SchedulerAwakeEvent(rw)
                    ' Ends the watcher after its one event; the abort is caught below so no
                    ' message box appears.
                    Threading.Thread.CurrentThread.Abort()
                End If
                Threading.Thread.Sleep(1000)
            End While
        Catch tae As Threading.ThreadAbortException

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Scheduler Exception in CheckTimeNowforActionStartStop", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Cancels a watcher that has not fired yet.
    ''' </summary>
    Public Sub StopCheckStartStopTime()
        Try
            thrd.Abort()
        Catch tae As Threading.ThreadAbortException

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Scheduler Exception while aborting thread!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
End Class
