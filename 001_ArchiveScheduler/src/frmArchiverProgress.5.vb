' Records failed archive tasks on this progress form. When a device is unreachable or its disk is
' unavailable, the matching ArchiveLog row is marked failed with a parameterised OleDb update. The
' event is written to the log file and to the on-screen log, and a row is added to the failure
' list view with its tab caption count refreshed. Both failure paths then start the next queued
' task through the worker class and clear ifInProgress. The shared connectionObj is opened on
' demand and closed when each handler ends.
Imports System.Data.OleDb

Partial Public Class frmArchiverProgress
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Unlike HardDiskNA, this handler also refreshes the Queued tab caption and detaches this
    ''' form's handlers from frmStartArchiveProcess events before starting the next queued task.
    ''' </summary>
    Private Sub DnotReachable(ByVal rw As DataRow)
        Dim SQLtext As String
        Dim ArchandDatacmd As OleDbCommand
        Dim strRemark As String
        Try
            ' The remark is CheckCollection's text for the message followed by the device name in
            ' single quotes, e.g. device Cam1 gives "<text> 'Cam1'".
            strRemark = CheckCollection("Device not reachable.") + " '" & rw("DeviceName") & "'"
            UpdateInLogFile(strRemark)
            ' Prepending keeps the newest entry at the top of the log box.
            txtLog.Text = Now() + " : " & strRemark & vbCrLf + txtLog.Text
            ' OleDb binds the ? placeholders by position, so parameters must be added in the same
            ' order as the ? marks; the names given to AddWithValue do not affect matching.
            SQLtext = "Update ArchiveLog Set"
            SQLtext = SQLtext + " xMaxSize=?,"
            SQLtext = SQLtext + " xUTCStartTime=?,"
            SQLtext = SQLtext + " xUTCEndTime=?,"
            SQLtext = SQLtext + " xStrMaskValue=?,"
            SQLtext = SQLtext + " QueuedTime=?,"
            SQLtext = SQLtext + " FailedTask=True, "
            SQLtext = SQLtext + " Remark='" & "Device not reachable." & "',"
            SQLtext = SQLtext + " Completed=False"
            SQLtext = SQLtext + " Where DeviceID=?"
            SQLtext = SQLtext + " And Period=?"
            SQLtext = SQLtext + " And MaskValue=?"

            If connectionObj.State <> System.Data.ConnectionState.Open Then connectionObj.Open()
            ArchandDatacmd = New OleDbCommand(SQLtext, connectionObj)
            ' Appending "" turns a DBNull column into an empty string before CStr, so null columns
            ' do not throw.
            ArchandDatacmd.Parameters.AddWithValue("@xMaxSize", CStr(rw("xMaxSize") & ""))
            ArchandDatacmd.Parameters.AddWithValue("@xUTCStartTime", CStr(rw("xUTCStartTime") & ""))
            ArchandDatacmd.Parameters.AddWithValue("@xUTCEndTime", CStr(rw("xUTCEndTime") & ""))
            ArchandDatacmd.Parameters.AddWithValue("@xStrMaskValue", CStr(rw("xStrMaskValue") & ""))
            ArchandDatacmd.Parameters.AddWithValue("@QueuedTime", CStr(Now()))
            ArchandDatacmd.Parameters.AddWithValue("@DeviceID", rw("DeviceID"))
            ' Period has to match the stored text exactly: if WeekCollection returns W, with
            ' StartTime 08:00 and EndTime 17:00 the value is "W 08:00 - 17:00".
            ArchandDatacmd.Parameters.AddWithValue("@Period", CStr(WeekCollection(rw("Days")) & " " & rw("StartTime") & " - " & rw("EndTime")))
            ArchandDatacmd.Parameters.AddWithValue("@MaskValue", CStr(rw("MaskValue") & ""))
            ArchandDatacmd.ExecuteNonQuery()

            lvuFailure.Items.Add(rw("DeviceName"))

            ' The whole DataRow is kept in the item's Tag, so the failed task's data travels with
            ' the list entry.
            lvuFailure.Items(lvuFailure.Items.Count - 1).Tag = rw

            With lvuFailure.Items
                .Item(.Count - 1).SubItems.Add(CheckCollection("Device not reachable."))
                .Item(.Count - 1).SubItems.Add(WeekCollection(rw("Days")) & " " & rw("StartTime") & " - " & rw("EndTime"))
                ' Shows the MaskValue text before the first "|", e.g. "A|B" gives "A". If there is
                ' no "|", InStr returns 0 and Mid gets length -1, which raises an exception that
                ' jumps to the Catch and skips the steps below.
                .Item(.Count - 1).SubItems.Add(Mid(rw("MaskValue"), 1, InStr(rw("MaskValue"), "|") - 1))
                .Item(.Count - 1).SubItems.Add(rw("xForDate"))
            End With

            Dim intFailureCount As Integer = lvuFailure.Items.Count

            ' The count is appended only when it is non-zero, e.g. three failures give "<Failed
            ' Task text> (3)".
            sstTask.TabPages(1).Text = CheckCollection("Failed Task") & If(intFailureCount = 0, "", " (" & intFailureCount & ")")
            Dim intQueued As Integer = lvuQueued.Items.Count
            sstTask.TabPages(0).Text = CheckCollection("Queued Task") & If(intQueued = 0, "", " (" & intQueued & ")")

            ' These handlers are removed before the next queued task is started, so events raised
            ' by frmStartArchiveProcess no longer reach this form's handlers.
            RemoveHandler frmStartArchiveProcess.ArchiveProgress, AddressOf Prgress
            RemoveHandler frmStartArchiveProcess.Diskntfound, AddressOf HDnotFound
            RemoveHandler frmStartArchiveProcess.DeviceNotReachable, AddressOf DeviceNtAvailable
            RemoveHandler frmStartArchiveProcess.NoDataFound, AddressOf NoDataFound
            RemoveHandler frmStartArchiveProcess.ProcessMessageStatus, AddressOf ProcessMsgs
            RemoveHandler frmStartArchiveProcess.QueuedTask, AddressOf QueueTask
            RemoveHandler frmStartArchiveProcess.OnNetworkLoss, AddressOf NetworkLoss
            RemoveHandler frmStartArchiveProcess.InArchiveProcess, AddressOf subInArchiveProcess
            RemoveHandler frmStartArchiveProcess.TaskCompleted, AddressOf TaskCompleted
            UseClsWorkerClassToInitiateArchiveFromQueuedTask()
            ifInProgress = False
        Catch ex As Exception
            ' Errors are shown only when isShowErrors is set. The connection is closed below
            ' either way.
            If isShowErrors = True Then MsgBox(ex.Message + " DnotReachable")
        End Try
        connectionObj.Close()

    End Sub

    ''' <summary>
    ''' Invoke runs HardDiskNA synchronously on the thread that owns the form, because HardDiskNA
    ''' updates controls. Any exception that reaches here is discarded.
    ''' </summary>
    Public Sub HDntAvailable(ByVal rw As DataRow)
        Try
            Me.Invoke(New HDNotAvailable(AddressOf HardDiskNA), New Object() {rw})
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same update, log and list steps as DnotReachable, with a disk remark. It does
    ''' not refresh the Queued caption or remove event handlers.
    ''' </summary>
    Private Sub HardDiskNA(ByVal rw As DataRow)
        Dim SQLtext As String
        Dim ArchandDatacmd As OleDbCommand

        Dim strRemark As String
        Try
            strRemark = CheckCollection("Disk not available in") + " '" & rw("DeviceName") & "'"

            UpdateInLogFile(strRemark)
            txtLog.Text = Now() + " : " & strRemark & vbCrLf + txtLog.Text

            SQLtext = "Update ArchiveLog Set"
            SQLtext = SQLtext + " xMaxSize=?,"
            SQLtext = SQLtext + " xUTCStartTime=?,"
            SQLtext = SQLtext + " xUTCEndTime=?,"
            SQLtext = SQLtext + " xStrMaskValue=?,"
            SQLtext = SQLtext + " QueuedTime=?,"
            SQLtext = SQLtext + " FailedTask=True, "
            SQLtext = SQLtext + " Remark='" & "Disk not available." & "', "
            SQLtext = SQLtext + " Completed=False"
            SQLtext = SQLtext + " Where DeviceID=?"
            SQLtext = SQLtext + " And Period=?"
            SQLtext = SQLtext + " And MaskValue=?"

            If connectionObj.State <> System.Data.ConnectionState.Open Then connectionObj.Open()
            ArchandDatacmd = New OleDbCommand(SQLtext, connectionObj)
            ArchandDatacmd.Parameters.AddWithValue("@xMaxSize", CStr(rw("xMaxSize") & ""))
            ArchandDatacmd.Parameters.AddWithValue("@xUTCStartTime", CStr(rw("xUTCStartTime") & ""))
            ArchandDatacmd.Parameters.AddWithValue("@xUTCEndTime", CStr(rw("xUTCEndTime") & ""))
            ArchandDatacmd.Parameters.AddWithValue("@xStrMaskValue", CStr(rw("xStrMaskValue") & ""))
            ArchandDatacmd.Parameters.AddWithValue("@QueuedTime", CStr(Now()))
            ArchandDatacmd.Parameters.AddWithValue("@DeviceID", rw("DeviceID"))
            ArchandDatacmd.Parameters.AddWithValue("@Period", CStr(WeekCollection(rw("Days")) & " " & rw("StartTime") & " - " & rw("EndTime")))
            ArchandDatacmd.Parameters.AddWithValue("@MaskValue", CStr(rw("MaskValue") & ""))
            ArchandDatacmd.ExecuteNonQuery()

            lvuFailure.Items.Add(rw("DeviceName"))
            lvuFailure.Items(lvuFailure.Items.Count - 1).Tag = rw
            With lvuFailure.Items
                .Item(.Count - 1).SubItems.Add(CheckCollection("Disk not available."))
                .Item(.Count - 1).SubItems.Add(WeekCollection(rw("Days")) & " " & rw("StartTime") & " - " & rw("EndTime"))
                .Item(.Count - 1).SubItems.Add(Mid(rw("MaskValue"), 1, InStr(rw("MaskValue"), "|") - 1))
                .Item(.Count - 1).SubItems.Add(rw("xForDate"))
            End With

            Dim intFailureCount As Integer = lvuFailure.Items.Count
            sstTask.TabPages(1).Text = CheckCollection("Failed Task") & If(intFailureCount = 0, "", " (" & intFailureCount & ")")

            ' The flag is cleared before the next queued task is started. It is cleared again
            ' after the Try, so it ends False even when a step fails.
            ifInProgress = False

            UseClsWorkerClassToInitiateArchiveFromQueuedTask()

        Catch ex As Exception
            If isShowErrors = True Then MsgBox(ex.Message + " ID5")
        End Try
        ifInProgress = False
        connectionObj.Close()
    End Sub

    ''' <summary>
    ''' Any exception from TaskComp is caught and dropped silently.
    ''' </summary>
    Public Sub CompletedTask(ByVal rw As DataRow)
        Try
            TaskComp(rw)
        Catch ex As Exception
        End Try
    End Sub

End Class
