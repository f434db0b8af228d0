Imports System.Data.OleDb

Partial Public Class frmArchiverProgress
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Progress of the running archive: its grid row is added with the first value and keyed in col.
    ''' </summary>
    Public Sub GotPrg(ByVal Progress As Integer, ByVal rw As DataRow)
        Try
            Dim strPeriod As String = WeekCollection(rw("Days")) & " " & rw("StartTime") & " - " & rw("EndTime")
            Dim strKey As String = rw("DeviceName") & " " & strPeriod
            If col.Contains(strKey) = False Then
                col.Add(rw, strKey)
                DataGridView1.Rows.Insert(0, rw("DeviceName"), strPeriod, Progress)
            ElseIf DataGridView1.Rows(0).Cells(2).Value <> Progress Then
                DataGridView1.Rows(0).Cells(2).Value = Progress
            Else
                Exit Sub
            End If
            ' The archive loop does not pump messages, so the grid is painted here.
            DataGridView1.Refresh()
        Catch ex As Exception
            If isShowErrors = True Then MsgBox(ex.Message & " GotPrg")
        End Try
    End Sub

    Public Sub TaskComp(ByVal rw As DataRow)
        Dim strKey As String
        Dim strsql As String
        Dim icomm As OleDbCommand
        Dim strMsg As String
        Try
            strKey = rw("DeviceName") & " " & WeekCollection(rw("Days")) & " " & rw("StartTime") & " - " & rw("EndTime")
            If col.Contains(strKey) = True Then
                col.Remove(strKey)
                If DataGridView1.Rows.Count <> 0 Then DataGridView1.Rows.RemoveAt(0)
            End If

            strMsg = CheckCollection("Archiving completed for") & " '" & rw("DeviceName") & "', " & CheckCollection("Channels") & ": " & Mid(rw("MaskValue"), 1, InStr(rw("MaskValue"), "|") - 1) & ", " & CheckCollection("FileName") & " : " & rw("ArchivedFile")
            UpdateInLogFile(strMsg)
            txtLog.Text = Now & " : " & strMsg & vbCrLf & txtLog.Text

            strsql = "Update ArchiveLog Set"
            strsql += " xMaxSize=?,"
            strsql += " xUTCStartTime=?,"
            strsql += " xUTCEndTime=?,"
            strsql += " xStrMaskValue=?,"
            strsql += " ArchivedFile=?,"
            strsql += " FailedTask=False, "
            strsql += " Remark='Completed.', "
            strsql += " Completed=True"
            strsql += " Where DeviceID=?"
            strsql += " And Period=?"
            strsql += " And MaskValue=?"

            If connectionObj.State <> ConnectionState.Open Then connectionObj.Open()
            icomm = New OleDbCommand(strsql, connectionObj)
            icomm.Parameters.AddWithValue("@xMaxSize", Convert.ToString(rw("xMaxSize")))
            icomm.Parameters.AddWithValue("@xUTCStartTime", Convert.ToString(rw("xUTCStartTime")))
            icomm.Parameters.AddWithValue("@xUTCEndTime", Convert.ToString(rw("xUTCEndTime")))
            icomm.Parameters.AddWithValue("@xStrMaskValue", Convert.ToString(rw("xStrMaskValue")))
            icomm.Parameters.AddWithValue("@ArchivedFile", Convert.ToString(rw("ArchivedFile")))
            icomm.Parameters.AddWithValue("@DeviceID", rw("DeviceID"))
            icomm.Parameters.AddWithValue("@Period", Convert.ToString(WeekCollection(rw("Days")) & " " & rw("StartTime") & " - " & rw("EndTime")))
            icomm.Parameters.AddWithValue("@MaskValue", Convert.ToString(rw("MaskValue")))
            icomm.ExecuteNonQuery()

            lvuCompleted.Items.Add(rw("DeviceName"))
            lvuCompleted.Items(lvuCompleted.Items.Count - 1).Tag = rw
            lvuCompleted.Items(lvuCompleted.Items.Count - 1).SubItems.Add(WeekCollection(rw("Days")) & " " & rw("StartTime") & " - " & rw("EndTime"))
            lvuCompleted.Items(lvuCompleted.Items.Count - 1).SubItems.Add(Mid(rw("MaskValue"), 1, InStr(rw("MaskValue"), "|") - 1))
            sstTask.TabPages(2).Text = CheckCollection("Successfully Completed Task") & " (" & lvuCompleted.Items.Count & ")"

            ifInProgress = False

            RemoveHandler frmStartArchiveProcess.ArchiveProgress, AddressOf Prgress
            RemoveHandler frmStartArchiveProcess.Diskntfound, AddressOf HDnotFound
            RemoveHandler frmStartArchiveProcess.DeviceNotReachable, AddressOf DeviceNtAvailable
            RemoveHandler frmStartArchiveProcess.NoDataFound, AddressOf NoDataFound
            RemoveHandler frmStartArchiveProcess.ProcessMessageStatus, AddressOf ProcessMsgs
            RemoveHandler frmStartArchiveProcess.QueuedTask, AddressOf QueueTask
            RemoveHandler frmStartArchiveProcess.OnNetworkLoss, AddressOf Me.NetworkLoss
            RemoveHandler frmStartArchiveProcess.InArchiveProcess, AddressOf Me.subInArchiveProcess
            RemoveHandler frmStartArchiveProcess.TaskCompleted, AddressOf TaskCompleted

            UseClsWorkerClassToInitiateArchiveFromQueuedTask()
        Catch ex As Exception
            If isShowErrors = True Then MsgBox(ex.Message & " frmArchiveProgress.TaskComp")
        End Try
        connectionObj.Close()
    End Sub

    ''' <summary>
    ''' Takes a task out of ArchiveLog, so that it is neither listed nor archived again.
    ''' </summary>
    Private Sub DeleteFromArchiveLog(ByVal rw As DataRow)
        If connectionObj.State <> ConnectionState.Open Then connectionObj.Open()
        Dim icomm As New OleDbCommand("Delete From ArchiveLog Where DeviceID=? And Period=? And MaskValue=?", connectionObj)
        icomm.Parameters.AddWithValue("@DeviceID", rw("DeviceID"))
        icomm.Parameters.AddWithValue("@Period", Convert.ToString(WeekCollection(rw("Days")) & " " & rw("StartTime") & " - " & rw("EndTime")))
        icomm.Parameters.AddWithValue("@MaskValue", Convert.ToString(rw("MaskValue")))
        icomm.ExecuteNonQuery()
        connectionObj.Close()
    End Sub

    Private Sub frmArchiverProgress_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            RetrieveArchiveLog()
        Catch ex As Exception
            If isShowErrors = True Then MsgBox(ex.Message & " RetrieveArchiveLog")
        End Try
    End Sub

    Private Sub sysTime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sysTime.Tick
        ToolStripStatuslblSysdateTime.Text = CheckCollection("Now") & " : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form1.ToolStripMenuItem1.PerformClick()
    End Sub

    Private Sub MoveUpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveUpToolStripMenuItem.Click
        If lvuQueued.SelectedItems.Count = 0 Then Exit Sub
        Dim itm As ListViewItem = lvuQueued.SelectedItems(0)
        Dim intIndex As Integer = itm.Index
        If intIndex = 0 Then Exit Sub
        lvuQueued.Items.RemoveAt(intIndex)
        lvuQueued.Items.Insert(intIndex - 1, itm)
        itm.Selected = True
    End Sub

    Private Sub QueueToolStripMenuItemRemoveFromQueue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QueueToolStripMenuItemRemoveFromQueue.Click
        Try
            RemoveSelectedTask(lvuQueued, 0, "Queued Task")
        Catch ex As Exception
            If isShowErrors = True Then MsgBox(ex.Message & " RemoveFromQueue")
        End Try
    End Sub

    Private Sub ClearQueueListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearQueueListToolStripMenuItem.Click
        Try
            ClearTaskList(lvuQueued, 0, "Queued Task", "Are you sure you want to clear the queue?")
        Catch ex As Exception
            If isShowErrors = True Then MsgBox(ex.Message & " ClearQueueList")
        End Try
    End Sub

    ''' <summary>
    ''' Takes the selected task of a list out of ArchiveLog and the list, and counts the rest on its tab.
    ''' </summary>
    Private Sub RemoveSelectedTask(ByVal lvu As ListView, ByVal tabIndex As Integer, ByVal tabCaption As String)
        If lvu.SelectedItems.Count = 0 Then Exit Sub
        DeleteFromArchiveLog(lvu.SelectedItems(0).Tag)
        lvu.SelectedItems(0).Remove()
        Dim cnt As Integer = lvu.Items.Count
        sstTask.TabPages(tabIndex).Text = CheckCollection(tabCaption) & If(cnt <> 0, " (" & cnt & ")", "")
    End Sub

    ''' <summary>
    ''' Once the user confirms, takes every task of a list out of ArchiveLog and the list.
    ''' </summary>
    Private Sub ClearTaskList(ByVal lvu As ListView, ByVal tabIndex As Integer, ByVal tabCaption As String, ByVal question As String)
        If lvu.Items.Count = 0 Then Exit Sub
        If MsgBox(CheckCollection(question), MsgBoxStyle.ApplicationModal + MsgBoxStyle.YesNo + MsgBoxStyle.Question, CheckCollection("Archive Scheduler")) = MsgBoxResult.Yes Then
            For Each itm As ListViewItem In lvu.Items
                DeleteFromArchiveLog(itm.Tag)
            Next
            lvu.Items.Clear()
            sstTask.TabPages(tabIndex).Text = CheckCollection(tabCaption)
        End If
    End Sub

    Private Sub ToolStripMenuItemStartArchiving_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemStartArchiving.Click
        Dim icomm As OleDbCommand
        Try
            If lvuFailure.SelectedItems.Count = 0 Then Exit Sub
            Dim rw As DataRow = lvuFailure.SelectedItems(0).Tag
            Dim strPeriod As String = WeekCollection(rw("Days")) & " " & rw("StartTime") & " - " & rw("EndTime")

            ' Back in the queue: queued in ArchiveLog, at the end of the queue list.
            If connectionObj.State <> ConnectionState.Open Then connectionObj.Open()
            icomm = New OleDbCommand("Update ArchiveLog Set FailedTask=False, Remark='Queued', QueuedTime=? Where DeviceID=? And Period=? And MaskValue=?", connectionObj)
            icomm.Parameters.AddWithValue("@QueuedTime", CStr(Now))
            icomm.Parameters.AddWithValue("@DeviceID", rw("DeviceID"))
            icomm.Parameters.AddWithValue("@Period", strPeriod)
            icomm.Parameters.AddWithValue("@MaskValue", Convert.ToString(rw("MaskValue")))
            icomm.ExecuteNonQuery()
            connectionObj.Close()

            lvuFailure.SelectedItems(0).Remove()
            lvuQueued.Items.Add(rw("DeviceName"))
            lvuQueued.Items(lvuQueued.Items.Count - 1).Tag = rw
            lvuQueued.Items(lvuQueued.Items.Count - 1).SubItems.Add(Now)
            lvuQueued.Items(lvuQueued.Items.Count - 1).SubItems.Add(strPeriod)
            lvuQueued.Items(lvuQueued.Items.Count - 1).SubItems.Add(Mid(rw("MaskValue"), 1, InStr(rw("MaskValue"), "|") - 1))
            lvuQueued.Items(lvuQueued.Items.Count - 1).SubItems.Add(rw("xForDate"))

            Dim cntFailed As Integer = lvuFailure.Items.Count
            sstTask.TabPages(1).Text = CheckCollection("Failed Task") & If(cntFailed <> 0, " (" & cntFailed & ")", "")
            Dim cntQueued As Integer = lvuQueued.Items.Count
            sstTask.TabPages(0).Text = CheckCollection("Queued Task") & If(cntQueued <> 0, " (" & cntQueued & ")", "")

            If ifInProgress = False Then UseClsWorkerClassToInitiateArchiveFromQueuedTask()
        Catch ex As Exception
            If isShowErrors = True Then MsgBox(ex.Message & " StartArchiving")
        End Try
    End Sub

    Private Sub RemoveSelectedFromToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveSelectedFromToolStripMenuItem.Click
        Try
            RemoveSelectedTask(lvuFailure, 1, "Failed Task")
        Catch ex As Exception
            If isShowErrors = True Then MsgBox(ex.Message & " RemoveSelectedFailed")
        End Try
    End Sub

    Private Sub ClearFailedTaskListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearFailedTaskListToolStripMenuItem.Click
        Try
            ClearTaskList(lvuFailure, 1, "Failed Task", "Are you sure you want to clear the failed tasks?")
        Catch ex As Exception
            If isShowErrors = True Then MsgBox(ex.Message & " ClearFailedTaskList")
        End Try
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Try
            If lvuCompleted.SelectedItems.Count = 0 Then Exit Sub
            Dim rw As DataRow = lvuCompleted.SelectedItems(0).Tag
            If System.IO.File.Exists(rw("ArchivedFile")) = False Then
                MsgBox(CheckCollection("File not found.") & " " & rw("ArchivedFile"), MsgBoxStyle.Information, CheckCollection("Archive Scheduler"))
                Exit Sub
            End If
            System.Diagnostics.Process.Start(rw("ArchivedFile"))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, CheckCollection("Archive Scheduler"))
        End Try
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Try
            If lvuCompleted.SelectedItems.Count = 0 Then Exit Sub
            Dim rw As DataRow = lvuCompleted.SelectedItems(0).Tag
            System.Diagnostics.Process.Start(ArchivePath & "\" & rw("DeviceName"))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, CheckCollection("Archive Scheduler"))
        End Try
    End Sub

    Private Sub lvuCompleted_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvuCompleted.MouseDoubleClick
        OpenToolStripMenuItem.PerformClick()
    End Sub

    Private Sub lvuFailure_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvuFailure.MouseDoubleClick
        ' Start archiving is the bold, default item of the failed list's menu.
        ToolStripMenuItemStartArchiving.PerformClick()
    End Sub

    Private Sub clsResolveHost_ResolvedDDNS(ByVal IP As String, ByVal DDNS As String) Handles clsResolveHost.ResolvedDDNS
        DisplayMessage(CheckCollection("Resolved") & " '" & DDNS & "' : " & IP)
    End Sub

End Class
