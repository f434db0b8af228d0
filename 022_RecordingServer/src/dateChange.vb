' Watches for the calendar day to change: a thread compares Date.Today with the stored day every
' second and raises SystemDateChange formatted yyyy-MMM-dd; StopChecking aborts it.
Imports System.Threading
Public Class DateChange
    Public Event SystemDateChange(ByVal dt As String)
    Private SysDate As Date = Date.Today
    ''' <summary>
    ''' Created once per instance, so CheckChange can start it only once.
    ''' </summary>
    Private th As New Thread(AddressOf sysDateChange)
    Public Sub CheckChange()
        th.Start()
    End Sub
    Public Sub sysDateChange()
        While 1 = 1
            If SysDate <> Date.Today Then
                SysDate = Date.Today
                RaiseEvent SystemDateChange(Format(SysDate, "yyyy-MMM-dd"))
            End If
            Thread.Sleep(1000)
        End While
    End Sub
    Public Sub StopChecking()

        Try

            th.Abort()
        Catch ex As Exception

        End Try

    End Sub
End Class
