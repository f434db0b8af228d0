' Partial form that shows the progress of scheduled archive tasks. On load it translates its
' captions through CheckCollection and subscribes to scheduler events. Those events may arrive off
' the UI thread, so the sub-prefixed handlers pass the DataRow through Invoke to a UI-thread
' method. RetrieveArchiveLog rebuilds the queued and failed lists from the ArchiveLog table.
' subArchiveProcess records a started task as a queued log row. NetworkLoss marks that same row
' failed, detaches from the running archive process and starts the next queued task. State is
' shared through LogTab, LogRow, connectionObj, col and ifInProgress.
Option Explicit On 

Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Windows.Forms
Imports System.Threading
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Threading.Thread
Imports MSXML2
Imports System.Drawing.Printing
Imports System.Runtime.Serialization.Formatters

Partial Public Class frmArchiverProgress
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every visible caption is passed through CheckCollection, which takes an English key and
    ''' returns the text shown. The event handlers are attached only after all captions are set.
    ''' </summary>
    Private Sub frmArchiverProgress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetTitleIcon(Me)

        ToolTip1.SetToolTip(txtLog, CheckCollection("Current Process Log"))
        ToolTip1.SetToolTip(lvuQueued, CheckCollection("Queued Task"))
        ToolTip1.SetToolTip(lvuFailure, CheckCollection("Failed Task"))
        ToolTip1.SetToolTip(lvuCompleted, CheckCollection("Completed Task"))


        Me.Text = CheckCollection("Archive Progress")
        Button1.Text = CheckCollection("Exit Scheduler")
        DataGridView1.Columns(0).HeaderText = CheckCollection("Device Name")
        DataGridView1.Columns(1).HeaderText = CheckCollection("Time Period")
        DataGridView1.Columns(2).HeaderText = CheckCollection("Archive Progress")

        ToolStripStatuslblSysdateTime.Text = CheckCollection("Now") & " :"
        sstTask.TabPages(0).Text = CheckCollection("Queued Task")
        sstTask.TabPages(1).Text = CheckCollection("Failed Task")
        sstTask.TabPages(2).Text = CheckCollection("Successfully Completed Task")


        lvuQueued.Columns(0).Text = CheckCollection("Device Name")
        lvuQueued.Columns(1).Text = CheckCollection("Queued Time")
        lvuQueued.Columns(2).Text = CheckCollection("Time Period")
        lvuQueued.Columns(3).Text = CheckCollection("Channels")

        lvuFailure.Columns(0).Text = CheckCollection("Device Name")
        lvuFailure.Columns(1).Text = CheckCollection("Error Message")
        lvuFailure.Columns(2).Text = CheckCollection("Time Period")

        lvuFailure.Columns(3).Text = CheckCollection("Channels")
        lvuFailure.Columns(4).Text = CheckCollection("Process Execution Time")


        lvuCompleted.Columns(0).Text = CheckCollection("Device Name")
        lvuCompleted.Columns(1).Text = CheckCollection("Time Period")
        lvuCompleted.Columns(2).Text = CheckCollection("Channels")


        MoveUpToolStripMenuItem.Text = CheckCollection("Move Up")
        QueueToolStripMenuItemRemoveFromQueue.Text = CheckCollection("Remove selected")
        ClearQueueListToolStripMenuItem.Text = CheckCollection("Clear List")
        CancelToolStripMenuItem.Text = CheckCollection("Cancel")

        ' These items use their own designer text as the lookup key instead of a literal.
        ToolStripMenuItemStartArchiving.Text = CheckCollection(ToolStripMenuItemStartArchiving.Text)
        RemoveSelectedFromToolStripMenuItem.Text = CheckCollection(RemoveSelectedFromToolStripMenuItem.Text)
        ClearFailedTaskListToolStripMenuItem.Text = CheckCollection(ClearFailedTaskListToolStripMenuItem.Text)
        ' Reuses the caption already translated for the queue menu's Cancel item rather than
        ' looking it up again.
        CancelToolStripMenuItem1.Text = CancelToolStripMenuItem.Text

        OpenToolStripMenuItem.Text = CheckCollection(OpenToolStripMenuItem.Text)
        ToolStripMenuItem2.Text = CheckCollection(ToolStripMenuItem2.Text)
        ToolStripMenuItem3.Text = CheckCollection(ToolStripMenuItem3.Text)
        CancelProcessToolStripMenuItem.Text = CheckCollection(CancelProcessToolStripMenuItem.Text)

        Try
            ' The handlers for network loss, archive start and queueing only marshal the DataRow
            ' onto the UI thread. The work happens in the methods they invoke.
            AddHandler ProgressReceived, AddressOf GotPrg
            AddHandler TaskCompletedSucessfully, AddressOf CompletedTask
            AddHandler HardDNotAvailable, AddressOf HDntAvailable
            AddHandler NoDeviceRechable, AddressOf DeviceNtReachable
            AddHandler DataNotFound, AddressOf DataNtFound
            AddHandler ProcessMsg, AddressOf DisplayMessage
            AddHandler QueuedTask, AddressOf QueuedTasks
            AddHandler OnNetworkLoss, AddressOf Me.subNetworkLoss
            AddHandler InArchiveProcess, AddressOf Me.subInArchiveProcess

        Catch ex As Exception
            ' Subscription errors are shown only when isShowErrors is True. Otherwise they are
            ' ignored.
            If isShowErrors = True Then MsgBox(ex.Message & " archiveProgress_load")
        End Try

    End Sub
    Public Sub RetrieveArchiveLog()
        Dim mystr = 0
        ' Blocks the calling thread for 800 ms before the table is read. If this runs on the UI
        ' thread, the form freezes for that time.
        Thread.Sleep(800)


        Dim connection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0.;Data Source=" & ParaAplPath & "Para.apl;Jet OLEDB:Database Password=<database-password>")
        Try
        If connection.State <> ConnectionState.Open Then connection.Open()
        Dim icomm As OleDbCommand
        Dim rw As DataRow
        ' The sort order here is the order in which rows appear in both lists.
        Dim adp As New OleDbDataAdapter("Select * from ArchiveLog Order By xForDate, EndTime, DeviceID", connection)
        Dim tab As New DataTable
        adp.Fill(tab)
        Dim str As String


        ' Both lists are cleared and the tab titles reset even when ArchiveLog is empty.
        lvuFailure.Items.Clear()
        lvuQueued.Items.Clear()
        If tab.Rows.Count <> 0 Then

            For Each rw In tab.Rows
                ' Lets the form handle pending messages between rows so it stays responsive. This
                ' also means other event handlers can run in the middle of the loop.
                Application.DoEvents()
                ' Failed rows go to the failure list. Rows that are neither failed nor completed
                ' go to the queue. Completed rows are skipped.
                If rw("FailedTask") = True Then
                    lvuFailure.Items.Add(rw("DeviceName"))
                    ' The source DataRow is kept in Tag so that menu actions on the item can reach
                    ' the whole record.
                    lvuFailure.Items(lvuFailure.Items.Count - 1).Tag = rw
                    lvuFailure.Items(lvuFailure.Items.Count - 1).SubItems.Add(CheckCollection(rw("Remark")))
                    lvuFailure.Items(lvuFailure.Items.Count - 1).SubItems.Add(rw("Period"))
                    ' The Channels column shows MaskValue up to its first "|". For example,
                    ' "1,2|x" gives InStr 4, so Mid takes 3 characters: "1,2". A value without "|"
                    ' gives a length of -1, which Mid rejects.
                    lvuFailure.Items(lvuFailure.Items.Count - 1).SubItems.Add(Mid(rw("MaskValue"), 1, InStr(rw("MaskValue"), "|") - 1))
                    lvuFailure.Items(lvuFailure.Items.Count - 1).SubItems.Add(rw("xForDate"))

                    mystr = lvuFailure.Items.Count

                    ' With three failed rows this gives "Failed Task (3)". The titles are set again
                    ' after the loop, so a count of zero is shown too.
                    sstTask.TabPages(1).Text = CheckCollection("Failed Task") & If(mystr = 0, "", " (" & mystr & ")")
                ElseIf rw("FailedTask") = False And rw("Completed") = False Then
                    lvuQueued.Items.Add(rw("DeviceName"))
                    lvuQueued.Items(lvuQueued.Items.Count - 1).Tag = rw
                    str = rw("QueuedTime")
                    lvuQueued.Items(lvuQueued.Items.Count - 1).SubItems.Add(str)
                    lvuQueued.Items(lvuQueued.Items.Count - 1).SubItems.Add(rw("Period"))
                    lvuQueued.Items(lvuQueued.Items.Count - 1).SubItems.Add(Mid(rw("MaskValue"), 1, InStr(rw("MaskValue"), "|") - 1))
                    lvuQueued.Items(lvuQueued.Items.Count - 1).SubItems.Add(rw("xForDate"))
                    mystr = lvuQueued.Items.Count
                    sstTask.TabPages(0).Text = CheckCollection("Queued Task") & If(mystr = 0, "", " (" & mystr & ")")
                End If
            Next
        End If
        ' The titles are recomputed from the final counts, so an empty list shows the bare title.
        sstTask.TabPages(0).Text = CheckCollection("Queued Task") & If(lvuQueued.Items.Count = 0, "", " (" & lvuQueued.Items.Count & ")")
        sstTask.TabPages(1).Text = CheckCollection("Failed Task") & If(lvuFailure.Items.Count = 0, "", " (" & lvuFailure.Items.Count & ")")

        Application.DoEvents()

        Finally
            ' The connection is closed even when Fill or the list code throws.
            connection.Close()
        End Try
    End Sub


    Public Sub subInArchiveProcess(ByVal rw As DataRow)
        Try
            ' Invoke is synchronous: the raising thread waits until subArchiveProcess finishes on
            ' the UI thread. Any exception, for example from a disposed form, is swallowed.
            Me.Invoke(New dlgInArchiveProcess(AddressOf subArchiveProcess), rw)
        Catch ex As Exception

        End Try
    End Sub
    Public Sub subArchiveProcess(ByVal rw As DataRow)
        Try
            ' LogRow and LogTab are fields shared with other code. Each call creates a fresh row
            ' from LogTab's schema.
            LogRow = LogTab.NewRow
            Dim i As Integer

            ' Each column of the incoming row is copied by name. Every such name must therefore
            ' also exist in LogTab, or the indexer throws and the catch reports it.
            For i = 0 To rw.Table.Columns.Count - 1
                If rw.Table.Columns(i).ColumnName = rw.Table.Columns(i).ColumnName Then
                    LogRow(rw.Table.Columns(i).ColumnName) = rw(i)
                End If
            Next
            LogRow("QueuedTime") = Now
            ' Period is built from WeekCollection(Days) and the two times. For example, "Mon" with
            ' 08:00 and 10:00 gives "Mon 08:00 - 10:00". NetworkLoss builds the same string to
            ' find this row again.
            LogRow("Period") = WeekCollection(rw("Days")) & " " & rw("StartTime") & " - " & rw("EndTime")
            LogRow("FailedTask") = False
            LogRow("Remark") = "Queued"
            LogRow("Completed") = False

            ' OleDb binds "?" placeholders by position, not by name. The AddWithValue calls must
            ' therefore stay in DeviceID, Period, MaskValue order.
            Dim str As String = "Select * From ArchiveLog"
            str += " Where DeviceID=?"
            str += " And Period=?"
            str += " And MaskValue=?"

            Dim adp As New OleDbDataAdapter(str, connectionObj)
            adp.SelectCommand.Parameters.AddWithValue("@DeviceID", LogRow("DeviceID"))
            adp.SelectCommand.Parameters.AddWithValue("@Period", Convert.ToString(LogRow("Period")))
            adp.SelectCommand.Parameters.AddWithValue("@MaskValue", Convert.ToString(LogRow("MaskValue")))
            Dim tab As New DataTable
            adp.Fill(tab)

            ' The row is added only when no ArchiveLog row has the same device, period and mask.
            ' This prevents a restarted task from producing a duplicate entry.
            If tab.Rows.Count = 0 Then
                LogTab.Rows.Add(LogRow)
            End If

            ' GetChanges returns Nothing when nothing is pending, which skips the update. With
            ' ContinueUpdateOnError, rows that fail are flagged and the rest are still written.
            ' AcceptChanges then clears every pending state, so failed rows are not retried.
            If LogTab.GetChanges Is Nothing = False Then
                StartUpMain.adp.ContinueUpdateOnError = True
                StartUpMain.adp.Update(LogTab)
                LogTab.AcceptChanges()
            End If

        Catch ex As Exception
            If isShowErrors = True Then MsgBox(ex.Message & " In subArciveProcess")
        End Try
    End Sub
    Public Sub subNetworkLoss(ByVal rw As DataRow)
        Try
            Me.Invoke(New dlgNetworkLoss(AddressOf Me.NetworkLoss), rw)
        Catch ex As Exception

        End Try
    End Sub

    Public Sub NetworkLoss(ByVal rw As DataRow)

        Dim strKey As String
        Dim strsql As String
        Dim icomm As OleDbCommand
        Dim mystr = 0

        Try
            ' The key is the device name followed by the same period text. It is removed only if
            ' present, so an unknown key is ignored.
            strKey = rw("DeviceName") & " " & WeekCollection(rw("Days")) & " " & rw("StartTime") & " - " & rw("EndTime")

            If col.Contains(strKey) = True Then
                col.Remove(strKey)
            End If
            ' Drops the top row of the progress grid, whichever device it belongs to. An empty
            ' grid is left alone.
            If DataGridView1.Rows.Count <> 0 Then DataGridView1.Rows.RemoveAt(0)

            UpdateInLogFile(CheckCollection("Connection lost to device") & " '" & rw("DeviceName") & "'")

            ' New messages are prepended, so the log box shows the most recent event first.
            txtLog.Text = Now & " : " & CheckCollection("Connection lost to device") & " '" & rw("DeviceName") & "'" & vbCrLf & Me.txtLog.Text
            ' Five placeholders are in the SET part and three in the WHERE part. The parameters
            ' that follow are added in exactly this order.
            strsql = "Update ArchiveLog Set"
            strsql += " xMaxSize=?,"
            strsql += " xUTCStartTime=?,"
            strsql += " xUTCEndTime=?,"
            strsql += " xStrMaskValue=?,"
            strsql += " QueuedTime=?,"
            strsql += " FailedTask=True, "
            strsql += " Remark='Connection lost.', "
            strsql += " Completed=False"
            strsql += " Where DeviceID=?"
            strsql += " And Period=?"
            strsql += " And MaskValue=?"


            If connectionObj.State <> ConnectionState.Open Then connectionObj.Open()

            icomm = New OleDbCommand(strsql, connectionObj)
            icomm.Parameters.AddWithValue("@xMaxSize", Convert.ToString(rw("xMaxSize")))
            icomm.Parameters.AddWithValue("@xUTCStartTime", Convert.ToString(rw("xUTCStartTime")))
            icomm.Parameters.AddWithValue("@xUTCEndTime", Convert.ToString(rw("xUTCEndTime")))
            icomm.Parameters.AddWithValue("@xStrMaskValue", Convert.ToString(rw("xStrMaskValue")))
            ' QueuedTime is stored as the current time converted to text in the current culture.
            icomm.Parameters.AddWithValue("@QueuedTime", CStr(Now))
            icomm.Parameters.AddWithValue("@DeviceID", rw("DeviceID"))
            ' Rebuilt exactly as in subArchiveProcess so the WHERE clause matches the row inserted
            ' there.
            icomm.Parameters.AddWithValue("@Period", Convert.ToString(WeekCollection(rw("Days")) & " " & rw("StartTime") & " - " & rw("EndTime")))
            icomm.Parameters.AddWithValue("@MaskValue", Convert.ToString(rw("MaskValue")))
            icomm.ExecuteNonQuery()

            lvuFailure.Items.Add(rw("DeviceName"))
            lvuFailure.Items(lvuFailure.Items.Count - 1).Tag = rw
            lvuFailure.Items(lvuFailure.Items.Count - 1).SubItems.Add(CheckCollection("Connection lost."))
            lvuFailure.Items(lvuFailure.Items.Count - 1).SubItems.Add(WeekCollection(rw("Days")) & " " & rw("StartTime") & " - " & rw("EndTime"))
            lvuFailure.Items(lvuFailure.Items.Count - 1).SubItems.Add(Mid(rw("MaskValue"), 1, InStr(rw("MaskValue"), "|") - 1))
            lvuFailure.Items(lvuFailure.Items.Count - 1).SubItems.Add(rw("xForDate"))

            mystr = lvuFailure.Items.Count

            sstTask.TabPages(1).Text = CheckCollection("Failed Task") & If(mystr = 0, "", " (" & mystr & ")")

            ' Marks that no archive is running, which lets the next queued task start.
            ifInProgress = False

            ' The failed run's handlers are detached before the next queued task is started, so
            ' the old process reports nothing more to this form.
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
            If isShowErrors = True Then MsgBox(ex.Message & " frmArchiveProgress.NetworkLoss")
        End Try

        ' Closes the shared connection opened for the update, whether or not the update succeeded.
        connectionObj.Close()

    End Sub
    Public Sub QueuedTasks(ByVal rw As DataRow)
        Try
            ' Like the other marshalling handlers, this waits for Queue to run on the UI thread
            ' and swallows any exception.
            Me.Invoke(New dlgQueued(AddressOf Me.Queue), rw)
        Catch ex As Exception

        End Try
    End Sub

End Class
