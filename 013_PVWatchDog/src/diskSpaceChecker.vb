''' <summary>
''' Watches the free space on the drive that holds a recording folder and raises LowDiskSpace once
''' it falls to a limit. InitDiskSpaceChecker starts a repeating timer whose Elapsed event runs
''' checkForFreeDiskSpace on a thread-pool thread. Each check measures free megabytes on the drive
''' root of the current RecordPath, then reloads the enabled StoragePath rows and, when exactly one
''' comes back, takes path, limit and release values from it. At or below the limit the timer is
''' closed before the event fires, so the event is raised at most once per initialisation. Errors go
''' to a daily log file instead of propagating.
''' </summary>
Public Class diskSpaceChecker
    Implements IDisposable
    Private tmDSC As Timers.Timer
    Private timeOut As Integer
    Public Event LowDiskSpace(ByVal CurrentPath As String)
    Private _SpaceLimit As Double
    Private _RecordPath As String
    Private _ReleaseSpace As Double
    Private tabRecoPath As New DataTable
    Private disposedValue As Boolean = False

    Public Property MinimumFreeSpaceLimit() As Double
        Get
            Return Me._SpaceLimit
        End Get
        Set(ByVal Value As Double)
            Me._SpaceLimit = Value
        End Set
    End Property
    Public Property RecordPath() As String
        Get
            Return Me._RecordPath
        End Get
        Set(ByVal Value As String)
            Me._RecordPath = Value
        End Set
    End Property
    Public Property ReleaseSpace() As Double
        Get
            Return Me._ReleaseSpace
        End Get
        Set(ByVal Value As Double)
            Me._ReleaseSpace = Value
        End Set
    End Property
    Public Sub InitDiskSpaceChecker(ByVal myTimeOut As Integer)
        Me.tmDSC = New Timers.Timer
        ' Seconds become milliseconds, so 30 gives 30000; zero or a negative value makes the
        ' Interval setter throw.
        Me.tmDSC.Interval = myTimeOut * 1000
        Me.tmDSC.Start()

        AddHandler Me.tmDSC.Elapsed, AddressOf Me.checkForFreeDiskSpace
    End Sub
    Public Sub checkForFreeDiskSpace()
        Dim mydadp As System.Data.OleDb.OleDbDataAdapter = Nothing
        Try

            Dim dirInfo As New IO.DirectoryInfo(Me._RecordPath)
            Dim myDrive As New IO.DriveInfo(dirInfo.Root.ToString())
            ' Bytes become megabytes, e.g. 5,368,709,120 bytes gives 5120, the same unit as the
            ' minspace limit.
            Dim MyfreeSpace As Double = myDrive.TotalFreeSpace / (1024 * 1024)
            ' The free space above was measured on the path set before this query, so a path read
            ' here is first measured on the next tick.
            mydadp = New System.Data.OleDb.OleDbDataAdapter("Select * From StoragePath Where isEnabled=True", cn)
            Dim myTabDati As DataTable

            Me.tabRecoPath.Clear()
            mydadp.Fill(Me.tabRecoPath)

            ' With zero rows, or more than one, the current property values are kept.
            If Me.tabRecoPath.Rows.Count = 1 Then
                myTabDati = Me.tabRecoPath
                For Each myrw As DataRow In myTabDati.Rows
                    Me._RecordPath = myrw.Item("Path")
                    Me._SpaceLimit = myrw.Item("minspace")
                    Me._ReleaseSpace = myrw.Item("releasespace")
                Next
            End If

            ' Equality also triggers: 5120 free against a limit of 5120 raises the event.
            If MyfreeSpace <= Me._SpaceLimit Then
                Me.tmDSC.Close()
                Me.tmDSC.Dispose()
                RaiseEvent LowDiskSpace(Me._RecordPath)
            End If
        Catch ex As Exception
            ' Written to the watchdog's error log, as frmWatchDog writes its own errors.
            IO.Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
            ' One file per day, named with the yyyyMMdd date.
            IO.File.AppendAllText(Application.StartupPath & "\ErrorLog\WatchdogLog_" & Format(Today.Date, "yyyyMMdd") & ".log", Now & " : " & ex.Message & "==checkForFreeDiskSpace" & vbCrLf)
        Finally
            If mydadp IsNot Nothing Then
                mydadp.Dispose()
            End If
            GC.Collect()
        End Try

    End Sub
#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Later calls skip the timer teardown because the flag is already set.
        If Not Me.disposedValue Then
            If disposing Then
                If Me.tmDSC IsNot Nothing Then
                    Me.tmDSC.Stop()
                    Me.tmDSC.Dispose()
                End If
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
