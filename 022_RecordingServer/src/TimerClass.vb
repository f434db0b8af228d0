' Delays a camera reconnect. Each init method stores connection details in shared fields and
' starts a System.Timers.Timer. When the timer elapses, the matching handler disables it and
' raises the matching reconnect event with the stored values. ReconnectInit uses the caller's
' timeout and raises ReconnectNow with only the device name and substream flag. ReconnectInitLWIP
' and ReconnectInitLWIP1 wait a fixed ten seconds and raise the LWIP events; the second also
' carries the DDNS values. Because the fields are shared, one instance holds one pending
' reconnect, and a later init call overwrites both the fields and tm.
Imports System.timers
Public Class TimerClass
    Implements IDisposable
    Private tm As System.Timers.Timer

    Public Event ReconnectNow(ByVal DeviceName As String, ByVal SubStream As Boolean)
    Public Event ReconnectNowLWIP(ByVal DeviceName As String, ByVal IP As String, ByVal Port As String, ByVal UserName As String, ByVal Password As String, ByVal DeviceModel As String, ByVal stream As String, ByVal Channel As String, ByVal sEndTime As String, ByVal FromAEScheduler As Boolean, ByVal RecordingType As String, ByVal SessionID As String)
    Public Event ReconnectNowLWIP1(ByVal DeviceName As String, ByVal IP As String, ByVal Port As String, ByVal UserName As String, ByVal Password As String, ByVal DeviceModel As String, ByVal stream As String, ByVal Channel As String, ByVal sEndTime As String, ByVal useDDNS As Boolean, ByVal ddns As String, ByVal FromAEScheduler As Boolean, ByVal RecordingType As String, ByVal SessionID As String)
    ''' <summary>
    ''' The init methods capture these values and the elapsed handlers replay them. ReconnectInit
    ''' sets only _DeviceName and _SubStream, so on that path the other fields keep their earlier or
    ''' empty values.
    ''' </summary>
    Dim _DeviceName As String = "" 'Added DeviceName for GUID Rule ReconnectNow
    Dim _IP As String = "" 'Added DeviceName for GUID Rule ReconnectNowLWIP
    Dim _Port As String = "" 'Added DeviceName for GUID Rule ReconnectNowLWIP
    Dim _UserName As String = "" 'Added DeviceName for GUID Rule ReconnectNowLWIP
    Dim _Password As String = "" 'Added DeviceName for GUID Rule ReconnectNowLWIP
    Dim _DeviceModel As String = "" 'Added DeviceName for GUID Rule ReconnectNowLWIP
    Dim _SubStream As Boolean 'Added DeviceName for GUID Rule ReconnectNow
    Dim _Stream As String = "" 'Added DeviceName for GUID Rule ReconnectNowLWIP
    Dim _Channel As String = "" 'Added DeviceName for GUID Rule ReconnectNowLWIP
    Dim _sEndTime As String = "" 'Added DeviceName for GUID Rule ReconnectNowLWIP
    ''' <summary>
    ''' Only ReconnectInitLWIP1 sets these two, and only OnTimedLWIP1 reads them.
    ''' </summary>
    Dim _UseDDNS As Boolean 'Added DDNS options
    Dim _DDNS As String = "" 'Added DDNS options
    Dim _RecordingType As String = "" 'Added Manual/Scheduled recording
    Dim _FromAEScheduler As Boolean 'AE Scheduler
    Dim _SessionID As String = ""   'Added to identify the session as Manual/Scheduled/Alarm recording

    Dim rndName As String = System.IO.Path.GetRandomFileName

    Public Sub ReconnectInitLWIP(ByVal DeviceName As String, ByVal IP As String, ByVal Port As String, ByVal UserName As String, ByVal Password As String, ByVal DeviceModel As String, ByVal Stream As String, ByVal Channel As String, ByVal sEndTime As String, ByVal FromAEScheduler As Boolean, ByVal RecordingType As String, ByVal SessionID As String)
        _DeviceName = DeviceName
        _IP = IP
        _Port = Port
        _UserName = UserName
        _Password = Password
        _DeviceModel = DeviceModel
        _Stream = Stream
        _Channel = Channel
        _sEndTime = sEndTime
        _FromAEScheduler = FromAEScheduler
        _RecordingType = RecordingType
        _SessionID = SessionID

        tm = New System.Timers.Timer
        ' Interval is in milliseconds, so 10000 is ten seconds. AutoReset stays at its default of
        ' True, so the handler turns Enabled off to make the event fire once.
        tm.Interval = 10000
        tm.Enabled = True
        tm.Start()
        AddHandler tm.Elapsed, AddressOf OnTimedLWIP
    End Sub

    ''' <summary>
    ''' Stops and releases the timer. It removes both LWIP handlers because either init may have
    ''' attached one, and removing a handler that was never added does nothing. Any exception is
    ''' caught and dropped, including the one raised when no init has created tm.
    ''' </summary>
    Public Sub DisposeLWIP()
        Try
            tm.Stop()
            tm.Enabled = False
            RemoveHandler tm.Elapsed, AddressOf OnTimedLWIP
            RemoveHandler tm.Elapsed, AddressOf OnTimedLWIP1
            tm.Close()
            tm.Dispose()
            Finalize()
            ' Dispose only marks disposedValue and suppresses finalization; the timer itself was
            ' released by the calls above.
            Dispose()
            tm = Nothing
        Catch ex As Exception

        End Try
    End Sub

    Public Sub ReconnectInitLWIP1(ByVal DeviceName As String, ByVal IP As String, ByVal Port As String, ByVal UserName As String, ByVal Password As String, ByVal DeviceModel As String, ByVal Stream As String, ByVal Channel As String, ByVal sEndTime As String, ByVal Useddns As Boolean, ByVal ddns As String, ByVal FromAEScheduler As Boolean, ByVal RecordingType As String, ByVal SessionID As String)
        _DeviceName = DeviceName
        _IP = IP
        _Port = Port
        _UserName = UserName
        _Password = Password
        _DeviceModel = DeviceModel
        _Stream = Stream
        _Channel = Channel
        _sEndTime = sEndTime
        _UseDDNS = Useddns
        _DDNS = ddns
        _FromAEScheduler = FromAEScheduler
        _RecordingType = RecordingType
        _SessionID = SessionID
        tm = New System.Timers.Timer
        tm.Interval = 10000
        tm.Enabled = True
        tm.Start()
        AddHandler tm.Elapsed, AddressOf OnTimedLWIP1
    End Sub

    ''' <summary>
    ''' TimeOut is in milliseconds, as Timer.Interval takes it. For example, 30000 raises
    ''' ReconnectNow about 30 seconds later. A value of zero or less, or one above Int32.MaxValue,
    ''' makes the Interval setter throw.
    ''' </summary>
    Public Sub ReconnectInit(ByVal DeviceName As String, ByVal TimeOut As Double, ByVal SubStream As Boolean)
        _DeviceName = DeviceName
        _SubStream = SubStream
        tm = New System.Timers.Timer
        tm.Interval = TimeOut
        tm.Enabled = True
        tm.Start()
        AddHandler tm.Elapsed, AddressOf OnTimed
    End Sub

    ''' <summary>
    ''' No SynchronizingObject is set, so this handler runs on a thread-pool thread, and
    ''' ReconnectNowLWIP subscribers run there too. Disabling the timer first keeps it to a single
    ''' raise.
    ''' </summary>
    Private Sub OnTimedLWIP(ByVal Sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        tm.Enabled = False
        RaiseEvent ReconnectNowLWIP(_DeviceName, _IP, _Port, _UserName, _Password, _DeviceModel, _Stream, _Channel, _sEndTime, _FromAEScheduler, _RecordingType, _SessionID)
        Finalize()
    End Sub

    Private Sub OnTimedLWIP1(ByVal Sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        tm.Enabled = False
        RaiseEvent ReconnectNowLWIP1(_DeviceName, _IP, _Port, _UserName, _Password, _DeviceModel, _Stream, _Channel, _sEndTime, _UseDDNS, _DDNS, _FromAEScheduler, _RecordingType, _SessionID)
        Finalize()
    End Sub

    ''' <summary>
    ''' Same single-shot pattern as the LWIP handlers, but it passes only the device name and
    ''' substream flag.
    ''' </summary>
    Private Sub OnTimed(ByVal Sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        tm.Enabled = False
        RaiseEvent ReconnectNow(_DeviceName, _SubStream)
        Finalize()
    End Sub
#Region " IDisposable Support "
    ''' <summary>
    ''' Only Dispose(Boolean) reads this flag.
    ''' </summary>
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Runs the empty cleanup path and takes the object off the finalization queue. It does not
        ' stop tm; DisposeLWIP does that.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#End Region

End Class
