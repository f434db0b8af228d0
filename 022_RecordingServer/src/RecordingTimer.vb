Imports System.Timers

''' <summary>
''' Raises CreateNewFile every TimeInterval minutes and, when CheckRecordStatus is set,
''' CheckRecordingStatus once, two minutes after start. Both events are raised on thread-pool threads.
''' </summary>
Public Class RecordingTimer : Implements IDisposable

    Private tm As System.Timers.Timer
    Public Event CreateNewFile(ByVal SessionID As String)
    Public Event CheckRecordingStatus(ByVal SessionID As String, ByVal DeviceName As String)

    Private _SessionID As String
    Private _DeviceName As String
    Private tmRecordStatus As System.Timers.Timer

    Public Sub InitializeNewFileCreator(ByVal TimeInterval As Double, ByVal SessionID As String, Optional ByVal CheckRecordStatus As Boolean = False, Optional ByVal DeviceName As String = "")
        tm = New System.Timers.Timer

        _SessionID = SessionID
        _DeviceName = DeviceName

        ' TimeInterval is in minutes, so 15 gives 900000 ms. The result must be above 0 and no
        ' more than Int32.MaxValue, or Timer throws.
        tm.Interval = TimeInterval * 1000.0R * 60.0R
        tm.Enabled = True
        tm.Start()
        AddHandler tm.Elapsed, AddressOf OnTimed

        If Not CheckRecordStatus Then Exit Sub
        tmRecordStatus = New System.Timers.Timer
        ' 120000 ms is 2 minutes.
        tmRecordStatus.Interval = 120000
        tmRecordStatus.Enabled = True
        tmRecordStatus.Start()
        AddHandler tmRecordStatus.Elapsed, AddressOf RecordCheckTimed
    End Sub

    Private Sub RecordCheckTimed(ByVal Sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        Try
            RaiseEvent CheckRecordingStatus(_SessionID, _DeviceName)
        Catch ex As Exception
        End Try
        ' Elapsed repeats by default. Disabling the timer here, after any handler errors have been
        ' swallowed, makes the status check fire only once.
        DisposeRecordStatusCheckTimer()
    End Sub

    Private Sub OnTimed(ByVal Sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        RaiseEvent CreateNewFile(_SessionID)
    End Sub

    Public Sub DisposeRecordTimer()
        If Not tm Is Nothing Then
            tm.Enabled = False
        End If
        If Not tmRecordStatus Is Nothing Then
            tmRecordStatus.Enabled = False
        End If
        Me.Finalize()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Does nothing if InitializeNewFileCreator has not run.
    ''' </summary>
    Public Sub DisposeRecordStatusCheckTimer()
        If Not tmRecordStatus Is Nothing Then
            tmRecordStatus.Enabled = False
        End If
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Private disposedValue As Boolean = False        ' To detect redundant calls

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                If Not tm Is Nothing Then
                    RemoveHandler tm.Elapsed, AddressOf OnTimed
                    tm.Dispose()
                End If
                If Not tmRecordStatus Is Nothing Then
                    RemoveHandler tmRecordStatus.Elapsed, AddressOf RecordCheckTimed
                    tmRecordStatus.Dispose()
                End If
            End If
        End If
        Me.disposedValue = True
    End Sub


    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
