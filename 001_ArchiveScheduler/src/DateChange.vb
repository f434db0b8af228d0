''' <summary>
''' Polls the clock once a second on a background thread started by CheckChange and raises
''' SystemDateChange, formatted yyyy-MMM-dd, whenever the day rolls over; StopChecking aborts that
''' thread.
''' </summary>
Public Class DateChange

    Public Event SystemDateChange(ByVal dt As String)

    Dim SysDate As Date = Date.Today
    Dim th As New System.Threading.Thread(AddressOf sysDateChange)
    Dim PrevTime As Date

    Public Sub CheckChange()
        th.Start()
    End Sub

    Sub sysDateChange()

        While True
            If SysDate <> Date.Today Then
                SysDate = Date.Today
                RaiseEvent SystemDateChange(Format(SysDate, "yyyy-MMM-dd"))
            End If
            System.Threading.Thread.Sleep(1000)
        End While

    End Sub

    Public Sub StopChecking()
        th.Abort()
    End Sub

End Class
