' Supervises the RecordingServer and Recorder processes from a hidden form and manages recording
' storage through a Jet database. On the process side, the response timer stops a hung
' RecordingServer over IPC remoting or notices that it is absent, and in both cases enables
' tmrStartScheduler, which relaunches RecordingServer.exe once. The close timer stops the server,
' and the health timer kills it when a Recorder process hangs. On the storage side, Load builds
' the connection and runs StorageData on a new thread, which hooks a diskSpaceChecker to the
' single enabled StoragePath row. Its low-space event switches recording to a drive with room or,
' failing that, deletes the oldest recordings, then re-arms the checker; every error path appends
' to a daily log through UpdateInLogFile.
Imports System.Diagnostics.Process
Imports System.IO

Public Class frmWatchDog
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Replaced by a new checker each time StorageData finds exactly one enabled storage path.
    ''' </summary>
    Dim timDSC As diskSpaceChecker
    ''' <summary>
    ''' Remoting proxy for the ipc endpoint; every call site reassigns it just before use, so it
    ''' only reflects the latest call.
    ''' </summary>
    Public SharedObj As SharedInterfaces.ICommunicationService
    ''' <summary>
    ''' Path of the enabled StoragePath row as last read; set by StorageData, by the storage-switch
    ''' branches and by CheckRecordingSpace, and sent to RecordingServer when the path changes.
    ''' </summary>
    Dim currentActiveRecordingPath As String = ""
    ''' <summary>
    ''' Target file of UpdateInLogFile; every caller in this form assigns it immediately before
    ''' logging.
    ''' </summary>
    Public LogFileName As String

    ''' <summary>
    ''' If any RecordingServer process exists, it is asked over IPC to stop and the event is logged;
    ''' if none exists, ActiveRecording is set to False on every DeviceConfig row.
    ''' </summary>
    Private Sub tmrSchedulerCloseTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSchedulerCloseTimer.Tick
        Try
            Dim objProcess() As Process = GetProcessesByName("RecordingServer")
            If objProcess.Length > 0 Then
                ' Creates, or truncates to zero length, a file named xz.ef in the startup folder;
                ' each forced stop or kill path in this form does the same before acting.
                File.Create(Application.StartupPath & "\xz.ef").Close()
                Dim strControllerURI As String = "ipc://myClientStartRecording/ZenvalinRemoteObj"
                ' Activator.GetObject only builds a remoting proxy and contacts nothing, so an
                ' unreachable server throws at RunStatus and lands in the outer Catch.
                SharedObj = CType(Activator.GetObject(GetType(SharedInterfaces.ICommunicationService), strControllerURI), SharedInterfaces.ICommunicationService)
                SharedObj.RunStatus("Stop", "RecordingServer")
                If Not Directory.Exists(Application.StartupPath & "\ErrorLog") Then
                    Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
                End If
                System.Threading.Thread.Sleep(100)
                ' The name is rebuilt from today's date as yyyyMMdd on each use, so entries roll
                ' into a new WatchdogLog file every day.
                LogFileName = Application.StartupPath & "\ErrorLog\WatchdogLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
                UpdateInLogFile("RecordingServer stop after time out")
            Else
                Try
                    ' Any failure of this reset is swallowed without a log entry, unlike the other
                    ' failure paths.
                    If cn.State = ConnectionState.Closed Then cn.Open()
                    Dim StrSQL As String = "Update DeviceConfig set ActiveRecording=False where 1=1"
                    Dim cmd As New OleDb.OleDbCommand(StrSQL, cn)
                    cmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception
            If Not Directory.Exists(Application.StartupPath & "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
            End If
            System.Threading.Thread.Sleep(100)
            LogFileName = Application.StartupPath & "\ErrorLog\WatchdogLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            UpdateInLogFile(ex.Message & "Schedule Close")
        End Try
    End Sub
    ''' <summary>
    ''' Only the first RecordingServer process found is checked. Both a hung server (stopped over
    ''' IPC) and a missing one (ActiveRecording cleared) enable tmrStartScheduler, whose next tick
    ''' relaunches the executable, so a server stopped or killed elsewhere in this form is restarted
    ''' once this timer finds it gone.
    ''' </summary>
    Private Sub tmrSchedulerProcessResponse_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSchedulerProcessResponse.Tick
        Try
            Dim objProcess() As Process = GetProcessesByName("RecordingServer")
            If objProcess.Length > 0 Then
                ' Process.Responding reports whether the main window is processing messages; a
                ' process with no main window counts as responding.
                If Not objProcess(0).Responding Then
                    File.Create(Application.StartupPath & "\xz.ef").Close()
                    Dim strControllerURI As String = "ipc://myClientStartRecording/ZenvalinRemoteObj"
                    SharedObj = CType(Activator.GetObject(GetType(SharedInterfaces.ICommunicationService), strControllerURI), SharedInterfaces.ICommunicationService)
                    SharedObj.RunStatus("Stop", "RecordingServer")
                    tmrStartScheduler.Enabled = True
                    If Not Directory.Exists(Application.StartupPath & "\ErrorLog") Then
                        Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
                    End If
                    System.Threading.Thread.Sleep(100)
                    LogFileName = Application.StartupPath & "\ErrorLog\WatchdogLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
                    UpdateInLogFile("RecordingServer restart while not responding")
                End If
            Else
                Try
                    If cn.State = ConnectionState.Closed Then cn.Open()
                    Dim StrSQL As String = "Update DeviceConfig set ActiveRecording=False where 1=1"
                    Dim cmd As New OleDb.OleDbCommand(StrSQL, cn)
                    cmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                ' Enabled even when the database reset above failed, because that inner Try
                ' swallows its errors.
                tmrStartScheduler.Enabled = True
                If Not Directory.Exists(Application.StartupPath & "\ErrorLog") Then
                    Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
                End If
                System.Threading.Thread.Sleep(100)
                LogFileName = Application.StartupPath & "\ErrorLog\WatchdogLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
                UpdateInLogFile("RecordingServer restart while RecordingServer not started")
            End If
        Catch ex As Exception
            If Not Directory.Exists(Application.StartupPath & "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
            End If
            System.Threading.Thread.Sleep(100)
            LogFileName = Application.StartupPath & "\ErrorLog\WatchdogLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            UpdateInLogFile(ex.Message & "RecordingServer Process Response!")
        End Try
    End Sub
    ''' <summary>
    ''' Disables itself first, so each enable yields at most one launch attempt; if Start throws,
    ''' the timer stays off until the response timer enables it again.
    ''' </summary>
    Private Sub tmrStartScheduler_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrStartScheduler.Tick
        Try

            tmrStartScheduler.Enabled = False
            Dim myProcess As New Process
            With myProcess.StartInfo
                .FileName = Application.StartupPath + "\RecordingServer.exe"
                ' With UseShellExecute the file is started through the shell; a missing executable
                ' throws and is logged in the Catch.
                .UseShellExecute = True
            End With
            myProcess.Start()
            If Not Directory.Exists(Application.StartupPath & "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
            End If
            System.Threading.Thread.Sleep(100)
            LogFileName = Application.StartupPath & "\ErrorLog\WatchdogLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            UpdateInLogFile("RecordingServer restart")
        Catch ex As Exception
            If Not Directory.Exists(Application.StartupPath & "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
            End If
            System.Threading.Thread.Sleep(100)
            LogFileName = Application.StartupPath & "\ErrorLog\WatchdogLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            UpdateInLogFile(ex.Message & "tmrStartScheduler.Tick")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the connection used by every query in the form. When a specific folder exists, a
    ''' fixed absolute database path is used; otherwise the connection uses Config\Para.apl under
    ''' the startup folder. The connection is only created here, not opened.
    ''' </summary>
    Private Sub frmWatchDog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Directory.Exists("e:\Dev_Snap_20Apr11") Then
            cn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0.;Data Source=E:\_Dev\PowerVideo Plus\Latest\PVPv135\PVPv135\PowerVideoPlus\bin\Release\Config\Para.apl;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
        Else
            cn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0.;Data Source=" & Application.StartupPath & "\Config\Para.apl;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
        End If

        Try
            ' StorageData runs on its own thread so its database read does not hold up loading;
            ' this Catch covers only starting the thread, since StorageData handles its own
            ' errors.
            Dim tr As New System.Threading.Thread(AddressOf StorageData)
            tr.Start()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This is the handler for diskSpaceChecker.LowDiskSpace. The recordings under \Dordalia (the
    ''' folder Recorder writes) are handled before those under \Record. StorageData then re-reads the
    ''' enabled path and attaches a fresh checker to it.
    ''' </summary>
    Public Sub OnLowDiskSpace(ByVal RecordPath As String)
        ChkRecordingSpaceFromEverfocusFolder(RecordPath)
        ChkRecordingSpaceFromRecordFolder(RecordPath)
        StorageData()
    End Sub

    ''' <summary>
    ''' Frees recording space in at most two passes of the While loop. Pass one (counter1 = 0) picks
    ''' the first StoragePath row, in srno order, whose drive has more free MB than its minspace,
    ''' makes it the only enabled row and sends the new path to RecordingServer. If no drive
    ''' qualifies, counter1 becomes 2 and pass two deletes the oldest recordings from the \Dordalia
    ''' folders instead.
    ''' </summary>
    Public Sub ChkRecordingSpaceFromEverfocusFolder(ByVal RecordPath As String)
        Dim FileSize As Double = 0
        Dim FilesAL As New ArrayList
        Dim FilesColl As New Collection
        ' Running suffix for collection keys; it starts at 0 and only grows.
        Dim sdasd As Long
        Try
            While (True)
29:
                If cn.State = ConnectionState.Closed Then cn.Open()
                Dim SearchStorageDA As New OleDb.OleDbDataAdapter("Select * From StoragePath order by srno asc", cn)
                Dim SearchStorageDT As New DataTable
                SearchStorageDA.Fill(SearchStorageDT)
                ' A VB local declared inside a loop block without an initializer keeps its value
                ' across iterations, so counter1 carries 0, 1 or 2 between passes; adding "= 0"
                ' here would loop forever whenever no drive has room.
                Dim counter1 As Integer
                ' Also kept across passes; after the gathering loop it holds the file list of the
                ' last storage row whose \Dordalia folder exists.
                Dim objFileInfo() As FileInfo
                If counter1 = 2 Then
                    For dd As Integer = 0 To SearchStorageDT.Rows.Count - 1
                        Dim StorageFolder As New DirectoryInfo(SearchStorageDT.Rows(dd)("path") & "\Dordalia")
                        If StorageFolder.Exists Then
                            ' The pattern *.*v* matches names with a dot followed later by a v,
                            ' such as .avi or .evf files, in every subfolder.
                            objFileInfo = StorageFolder.GetFiles("*.*v*", SearchOption.AllDirectories)
                            For Each temp As FileInfo In objFileInfo
                                If IO.File.Exists(temp.FullName.ToString) Then
                                    ' Keys have the form "yyyy/MM/dd HH:mm:ss|n", where n is a
                                    ' running counter. Two files with the same write time still
                                    ' get distinct keys, and Collection.Add throws on a duplicate
                                    ' key.
                                    FilesAL.Add(temp.LastWriteTime.ToString("yyyy/MM/dd HH:mm:ss") & "|" & sdasd)
                                    FilesColl.Add(temp.FullName.ToString, temp.LastWriteTime.ToString("yyyy/MM/dd HH:mm:ss") & "|" & sdasd, Nothing, Nothing)
                                    sdasd = sdasd + 1
                                End If
                            Next
                        End If
                    Next
                    Dim objArray() As Object = FilesAL.ToArray()
                    ' Keys begin with a fixed-width timestamp, so string order is chronological
                    ' and objArray(0) is the key of the oldest file; the |n suffix only separates
                    ' ties.
                    Array.Sort(objArray)

                    System.Threading.Thread.Sleep(1000)
                    ' With no candidate files nothing can be freed, so the method returns before
                    ' touching the database again.
                    If FilesColl.Count = 0 Then
                        Exit Sub
                    End If
                    Dim SearchDA1 As New OleDb.OleDbDataAdapter("Select * From StoragePath where path Like ? order by srno asc", cn)
                    ' Keeps only the first character of the oldest file's full path: for
                    ' D:\Rec\Dordalia\cam1.avi the parameter becomes D%, selecting the StoragePath
                    ' rows on that drive. If none match, Rows(0) below throws into the outer
                    ' Catch.
                    SearchDA1.SelectCommand.Parameters.AddWithValue("@path", Trim(FilesColl.Item(objArray(0))).ToString.Substring(0, 1) & "%")
                    Dim SearchDT1 As New DataTable
                    SearchDT1.Clear()
                    SearchDA1.Fill(SearchDT1)
                    Dim EverfocusFolder As New DirectoryInfo(SearchDT1.Rows(0)("path") & "\Dordalia")
                    Dim Eachdrive As New DirectoryInfo(SearchDT1.Rows(0)("path"))
                    Dim EachDriveInfo As New DriveInfo(Eachdrive.Root.ToString)
                    Dim EverfocusInfo() As FileInfo
                    If EverfocusFolder.Exists Then
                        ' Files are listed again, this time from the matched folder only; if that
                        ' folder is missing the array stays Nothing and the Sort below throws into
                        ' the outer Catch.
                        EverfocusInfo = EverfocusFolder.GetFiles("*.*v*", SearchOption.AllDirectories)
                    End If

                    Dim LastIndex As Integer = objFileInfo.GetLowerBound(0)
                    Dim LastModifiedDate(LastIndex) As DateTime
                    ' CompareFileInfo decides the order in which files are deleted below.
                    Array.Sort(EverfocusInfo, New CompareFileInfo())

                    Dim Overwritefilestable As New DataTable
                    Dim Overwritefilesda As New OleDb.OleDbDataAdapter("select * from Overwritefiles", cn)
                    Overwritefilestable.Clear()
                    Overwritefilesda.Fill(Overwritefilestable)
                    ' Deletion runs only when the first Overwritefiles row has Overwrite set;
                    ' otherwise this pass frees nothing.
                    If Overwritefilestable.Rows(0).Item("Overwrite") = True Then
                        For Each temp As FileInfo In EverfocusInfo
                            ' Sizes are summed in MB (bytes / 1048576) before the delete is
                            ' attempted, for comparison with releasespace.
                            FileSize = FileSize + (temp.Length / 1048576)
                            If Path.GetExtension(temp.FullName.ToString) <> ".jpg" And Path.GetExtension(temp.FullName.ToString) <> ".bmp" Then
                                Try
                                    If IO.File.Exists(temp.FullName.ToString) = True Then
                                        ' Companion path with .avi and .evf removed wherever they
                                        ' occur: D:\Rec\Dordalia\cam1.avi gives
                                        ' D:\Rec\Dordalia\cam1, which is also deleted when it
                                        ' exists.
                                        Dim delfilename As String = temp.FullName.ToString.Replace(".avi", "")
                                        delfilename = delfilename.Replace(".evf", "")
                                        ' A failed delete is skipped and the loop moves on; the
                                        ' Catch takes back that file's size if it still exists.
                                        IO.File.Delete(temp.FullName.ToString)
                                        If IO.File.Exists(delfilename) = True Then
                                            IO.File.Delete(delfilename)
                                        End If
                                        ' Each deleted file is appended with the current time to
                                        ' DeleteFilesLogScheduler.txt in the startup folder.
                                        File.AppendAllText(Application.StartupPath & "/DeleteFilesLogScheduler.txt", Now & " : " & temp.FullName.ToString & vbCrLf)
                                    End If
                                Catch ex As Exception
                                    If IO.File.Exists(temp.FullName.ToString) Then FileSize = FileSize - (temp.Length / 1048576)
                                End Try
                            End If
                            ' The limit is releasespace from the first StoragePath row by srno,
                            ' not from the matched row. With releasespace 2048 and files of 700,
                            ' 800 and 600 MB, the loop stops after the third file, at 2100.
                            If (FileSize >= SearchStorageDT.Rows(0)("releasespace")) Then
                                Exit For
                            End If
                        Next
                    End If

                Else
                    ' Drives are tried in srno order and the first one with room wins, so a lower
                    ' srno has priority.
                    For dd As Integer = 0 To SearchStorageDT.Rows.Count - 1
                        Dim EachDrive As New DirectoryInfo(SearchStorageDT.Rows(dd)("Path"))
                        Dim EachDriveInfo As New DriveInfo(EachDrive.Root.ToString)
                        ' TotalFreeSpace counts all free bytes on the volume; dividing by 1048576
                        ' gives MB for comparison with minspace.
                        Dim FreeSpace As Double = EachDriveInfo.TotalFreeSpace / 1048576
                        If FreeSpace > SearchStorageDT.Rows(dd)("minspace") Then
                            If cn.State = ConnectionState.Closed Then cn.Open()
                            ' Clearing every row and then enabling one leaves exactly one enabled
                            ' row, which StorageData requires before it arms a checker.
                            Dim cmdupdatestorage As New OleDb.OleDbCommand("Update StoragePath set isEnabled=0 ", cn)
                            cmdupdatestorage.ExecuteNonQuery()
                            Try
                                cmdupdatestorage = New OleDb.OleDbCommand("Update StoragePath set isEnabled=1 where srno=?", cn)
                                cmdupdatestorage.Parameters.AddWithValue("@srno", SearchStorageDT.Rows(dd)("srno"))
                            Catch ex As Exception

                            End Try
                            cmdupdatestorage.ExecuteNonQuery()
                            counter1 = 1 'First iteration complete
                            Dim ActivePathDA As New OleDb.OleDbDataAdapter("Select * from StoragePath where isEnabled=True", cn)
                            Dim ActivePathDT As New DataTable
                            ActivePathDT.Clear()
                            ActivePathDA.Fill(ActivePathDT)
                            If ActivePathDT.Rows.Count > 0 Then
                                currentActiveRecordingPath = ActivePathDT.Rows(0).Item("Path")
                            End If

                            Try
                                Dim strControllerURI As String = "ipc://myClientStartRecording/ZenvalinRemoteObj"
                                SharedObj = CType(Activator.GetObject(GetType(SharedInterfaces.ICommunicationService), strControllerURI), SharedInterfaces.ICommunicationService)
                                ' A failed notification is swallowed; the database switch stays in
                                ' place regardless.
                                SharedObj.RequestforRecordingPathChange(currentActiveRecordingPath)
                            Catch ex As Exception

                            End Try

                            Exit For
                        End If
                    Next
                End If

                ' counter1 is 1 after a switch and 2 after the deletion pass, so the loop repeats
                ' only once, from pass one to pass two.
                If counter1 = 0 Then
                    counter1 = 2
                Else
                    Exit While
                End If

            End While
        Catch ex As Exception
            ' Both ChkRecordingSpace methods log with the same suffix, so an entry does not show
            ' which folder was being cleaned.
            If Not Directory.Exists(Application.StartupPath & "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
            End If
            LogFileName = Application.StartupPath & "\ErrorLog\WatchdogLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            UpdateInLogFile(ex.Message & "ChkRecordingSpace")
        End Try
    End Sub

    ''' <summary>
    ''' Same two-pass logic, but deleting under each storage path's \Record folder. It runs right
    ''' after the \Dordalia method, so its pass one rechecks current free space; deletion from
    ''' \Record happens only when no drive has room even after that first call.
    ''' </summary>
    Public Sub ChkRecordingSpaceFromRecordFolder(ByVal RecordPath As String)
        Dim FileSize As Double = 0
        Dim FilesAL As New ArrayList
        Dim FilesColl As New Collection
        Dim sdasd As Long
        Try
            While (True)
29:
                If cn.State = ConnectionState.Closed Then cn.Open()
                Dim SearchStorageDA As New OleDb.OleDbDataAdapter("Select * From StoragePath order by srno asc", cn)
                Dim SearchStorageDT As New DataTable
                SearchStorageDA.Fill(SearchStorageDT)
                ' Keeps its value across While passes, as in the \Dordalia method, and the
                ' two-pass exit depends on it.
                Dim counter1 As Integer
                Dim objFileInfo() As FileInfo
                If counter1 = 2 Then
                    For dd As Integer = 0 To SearchStorageDT.Rows.Count - 1
                        Dim StorageFolder As New DirectoryInfo(SearchStorageDT.Rows(dd)("path") & "\Record")
                        If StorageFolder.Exists Then
                            objFileInfo = StorageFolder.GetFiles("*.*v*", SearchOption.AllDirectories)
                            For Each temp As FileInfo In objFileInfo
                                If IO.File.Exists(temp.FullName.ToString) Then
                                    FilesAL.Add(temp.LastWriteTime.ToString("yyyy/MM/dd HH:mm:ss") & "|" & sdasd)
                                    FilesColl.Add(temp.FullName.ToString, temp.LastWriteTime.ToString("yyyy/MM/dd HH:mm:ss") & "|" & sdasd, Nothing, Nothing)
                                    sdasd = sdasd + 1
                                End If
                            Next
                        End If
                    Next
                    Dim objArray() As Object = FilesAL.ToArray()
                    Array.Sort(objArray)

                    System.Threading.Thread.Sleep(1000)
                    If FilesColl.Count = 0 Then
                        Exit Sub
                    End If
                    Dim SearchDA1 As New OleDb.OleDbDataAdapter("Select * From StoragePath where path Like ? order by srno asc", cn)
                    SearchDA1.SelectCommand.Parameters.AddWithValue("@path", Trim(FilesColl.Item(objArray(0))).ToString.Substring(0, 1) & "%")
                    Dim SearchDT1 As New DataTable
                    SearchDT1.Clear()
                    SearchDA1.Fill(SearchDT1)
                    Dim RecordFolder As New DirectoryInfo(SearchDT1.Rows(0)("path") & "\Record")
                    Dim Eachdrive As New DirectoryInfo(SearchDT1.Rows(0)("path"))
                    Dim EachDriveInfo As New DriveInfo(Eachdrive.Root.ToString)
                    Dim RecordFolderInfo() As FileInfo
                    If RecordFolder.Exists Then
                        RecordFolderInfo = RecordFolder.GetFiles("*.*v*", SearchOption.AllDirectories)
                    End If

                    Dim LastIndex As Integer = objFileInfo.GetLowerBound(0)
                    Dim LastModifiedDate(LastIndex) As DateTime
                    Array.Sort(RecordFolderInfo, New CompareFileInfo())

                    Dim Overwritefilestable As New DataTable
                    Dim Overwritefilesda As New OleDb.OleDbDataAdapter("select * from Overwritefiles", cn)
                    Overwritefilestable.Clear()
                    Overwritefilesda.Fill(Overwritefilestable)
                    If Overwritefilestable.Rows(0).Item("Overwrite") = True Then
                        For Each temp As FileInfo In RecordFolderInfo
                            FileSize = FileSize + (temp.Length / 1048576)
                            If Path.GetExtension(temp.FullName.ToString) <> ".jpg" And Path.GetExtension(temp.FullName.ToString) <> ".bmp" Then
                                Try
                                    If IO.File.Exists(temp.FullName.ToString) = True Then
                                        Dim delfilename As String = temp.FullName.ToString.Replace(".avi", "")
                                        delfilename = delfilename.Replace(".evf", "")
                                        IO.File.Delete(temp.FullName.ToString)
                                        If IO.File.Exists(delfilename) = True Then
                                            IO.File.Delete(delfilename)
                                        End If
                                        File.AppendAllText(Application.StartupPath & "/DeleteFilesLogScheduler.txt", Now & " : " & temp.FullName.ToString & vbCrLf)
                                    End If
                                Catch ex As Exception
                                    If IO.File.Exists(temp.FullName.ToString) Then FileSize = FileSize - (temp.Length / 1048576)
                                End Try
                            End If
                            If (FileSize >= SearchStorageDT.Rows(0)("releasespace")) Then
                                Exit For
                            End If
                        Next
                    End If

                Else
                    For dd As Integer = 0 To SearchStorageDT.Rows.Count - 1
                        Dim EachDrive As New DirectoryInfo(SearchStorageDT.Rows(dd)("Path"))
                        Dim EachDriveInfo As New DriveInfo(EachDrive.Root.ToString)
                        Dim FreeSpace As Double = EachDriveInfo.TotalFreeSpace / 1048576
                        If FreeSpace > SearchStorageDT.Rows(dd)("minspace") Then
                            If cn.State = ConnectionState.Closed Then cn.Open()
                            Dim cmdupdatestorage As New OleDb.OleDbCommand("Update StoragePath set isEnabled=0 ", cn)
                            cmdupdatestorage.ExecuteNonQuery()
                            Try
                                cmdupdatestorage = New OleDb.OleDbCommand("Update StoragePath set isEnabled=1 where srno=?", cn)
                                cmdupdatestorage.Parameters.AddWithValue("@srno", SearchStorageDT.Rows(dd)("srno"))
                            Catch ex As Exception

                            End Try
                            cmdupdatestorage.ExecuteNonQuery()
                            counter1 = 1 'First iteration complete
                            Dim ActivePathDA As New OleDb.OleDbDataAdapter("Select * from StoragePath where isEnabled=True", cn)
                            Dim ActivePathDT As New DataTable
                            ActivePathDT.Clear()
                            ActivePathDA.Fill(ActivePathDT)
                            If ActivePathDT.Rows.Count > 0 Then
                                currentActiveRecordingPath = ActivePathDT.Rows(0).Item("Path")
                            End If

                            Try
                                Dim strControllerURI As String = "ipc://myClientStartRecording/ZenvalinRemoteObj"
                                SharedObj = CType(Activator.GetObject(GetType(SharedInterfaces.ICommunicationService), strControllerURI), SharedInterfaces.ICommunicationService)
                                SharedObj.RequestforRecordingPathChange(currentActiveRecordingPath)
                            Catch ex As Exception

                            End Try

                            Exit For
                        End If
                    Next
                End If

                If counter1 = 0 Then
                    counter1 = 2
                Else
                    Exit While
                End If

            End While
        Catch ex As Exception
            If Not Directory.Exists(Application.StartupPath & "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
            End If
            LogFileName = Application.StartupPath & "\ErrorLog\WatchdogLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            UpdateInLogFile(ex.Message & "ChkRecordingSpace")
        End Try
    End Sub

    ''' <summary>
    ''' The parameter shadows the field of the same name, so the field is left unchanged; any
    ''' remoting failure is swallowed.
    ''' </summary>
    Public Sub SendIPCommand(ByVal currentActiveRecordingPath As String)
        Try
            Dim strControllerURI As String = "ipc://myClientStartRecording/ZenvalinRemoteObj"
            SharedObj = CType(Activator.GetObject(GetType(SharedInterfaces.ICommunicationService), strControllerURI), SharedInterfaces.ICommunicationService)
            SharedObj.RequestforRecordingPathChange(currentActiveRecordingPath)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Hides the form as soon as it first appears; its timers keep firing because the form stays
    ''' loaded.
    ''' </summary>
    Private Sub frmWatchDog_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.Hide()
    End Sub


    ''' <summary>
    ''' Creates a checker only when exactly one StoragePath row is enabled. It sets the minimum from
    ''' that row's minspace and the path from the row, starts the checker with
    ''' InitDiskSpaceChecker(5) and routes LowDiskSpace to OnLowDiskSpace. With zero or several
    ''' enabled rows, nothing is armed. It runs from the Load thread and again at the end of each
    ''' OnLowDiskSpace.
    ''' </summary>
    Private Sub StorageData()
        Try
            ' Fill opens a closed connection itself and closes it again afterwards, so no explicit
            ' Open is needed here.
            Dim da As New OleDb.OleDbDataAdapter("Select * From StoragePath Where isEnabled=True", cn)
            Dim dt As New DataTable
            da.Fill(dt)
            If dt.Rows.Count = 1 Then
                For Each drw As DataRow In dt.Rows
                    currentActiveRecordingPath = drw("Path")
                    timDSC = New diskSpaceChecker
                    timDSC.MinimumFreeSpaceLimit = drw("minspace")
                    timDSC.RecordPath = currentActiveRecordingPath
                    timDSC.InitDiskSpaceChecker(5)
                    AddHandler timDSC.LowDiskSpace, AddressOf OnLowDiskSpace
                Next
            End If
        Catch ex As Exception
            If Not Directory.Exists(Application.StartupPath & "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
            End If
            LogFileName = Application.StartupPath & "\ErrorLog\WatchdogLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            UpdateInLogFile(ex.Message & "StorageData")
        End Try
    End Sub

    ''' <summary>
    ''' When any Recorder process stops responding, the first RecordingServer found is killed
    ''' outright rather than asked to stop over IPC. Each unresponsive Recorder triggers its own
    ''' lookup. The relaunch is left to tmrSchedulerProcessResponse, which enables the start timer
    ''' once it finds the server gone.
    ''' </summary>
    Private Sub tmrRecorderHealth_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrRecorderHealth.Tick
        Try
            Dim objProcesses() As Process = GetProcessesByName("Recorder")
            If objProcesses.Length > 0 Then
                For Each objProcess As Process In objProcesses
                    If Not objProcess.Responding Then
                        Dim objProcessS() As Process = GetProcessesByName("RecordingServer")
                        If objProcessS.Length > 0 Then
                            File.Create(Application.StartupPath & "\xz.ef").Close()
                            objProcessS(0).Kill()
                            If Not Directory.Exists(Application.StartupPath & "\ErrorLog") Then
                                Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
                            End If
                            System.Threading.Thread.Sleep(100)
                            LogFileName = Application.StartupPath & "\ErrorLog\WatchdogLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
                            UpdateInLogFile("AESchedulere restart while recorder not responding")
                        End If
                    End If
                Next

            End If
        Catch ex As Exception
            If Not Directory.Exists(Application.StartupPath & "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
            End If
            System.Threading.Thread.Sleep(100)
            LogFileName = Application.StartupPath & "\ErrorLog\WatchdogLog_" & Format(Today.Date, "yyyyMMdd") & ".log"

            UpdateInLogFile(ex.Message & "Recorder Close")
        End Try
    End Sub
    ''' <summary>
    ''' Appends one line, "current time : message", to LogFileName, creating the file first if
    ''' needed; any failure, such as a missing folder, is swallowed, so logging never raises an
    ''' error.
    ''' </summary>
    Public Sub UpdateInLogFile(ByVal strMessage As String)
        Try
            If Not System.IO.File.Exists(LogFileName) Then
                System.IO.File.Create(LogFileName).Close()
            End If
            Dim sw As New StreamWriter(LogFileName, True)
            sw.WriteLine(Now & " : " & strMessage)
            sw.Flush()
            sw.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Forces a garbage collection, then fills currentActiveRecordingPath from the first enabled
    ''' StoragePath row only when it is still empty; an existing value is kept.
    ''' </summary>
    Private Sub CheckRecordingSpace()
        System.GC.Collect()
        Try
            If currentActiveRecordingPath = "" Then
                Dim ActivePathDA As New OleDb.OleDbDataAdapter("Select * from StoragePath where isEnabled=True", cn)
                Dim ActivePathDT As New DataTable
                ActivePathDT.Clear()
                ActivePathDA.Fill(ActivePathDT)
                If ActivePathDT.Rows.Count > 0 Then
                    currentActiveRecordingPath = ActivePathDT.Rows(0).Item("Path")
                End If
            End If
        Catch ex As Exception
            If Not Directory.Exists(Application.StartupPath & "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
            End If
            System.Threading.Thread.Sleep(200)
            ' Logs to a ScheduleLog file instead of WatchdogLog, so errors from this method land
            ' in a different daily file.
            LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            UpdateInLogFile(ex.Message & "==Checkrecordingspace")
        End Try


    End Sub

    ''' <summary>
    ''' Returns rpath unchanged when it contains the name of any drive on the machine, such as C:\,
    ''' and an empty string otherwise. The test is a case-sensitive substring match anywhere in the
    ''' path: D:\Rec matches D:\, while a UNC path like \\server\share yields an empty string.
    ''' </summary>
    Private Function CheckDrive(ByVal rpath As String) As String

        Dim ChkDrive As Integer
        Dim DriveArry As New ArrayList
        Dim dd As Integer
        CheckDrive = rpath
        ChkDrive = 0
        For dd = 0 To My.Computer.FileSystem.Drives.Count - 1
            If CheckDrive.Contains(My.Computer.FileSystem.Drives(dd).Name) = True Then
                ChkDrive = 1
                Exit For
            End If
        Next
        If ChkDrive = 0 Then
            CheckDrive = ""
        End If


    End Function


End Class
