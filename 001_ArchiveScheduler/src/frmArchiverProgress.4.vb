' Queues archive tasks into the ArchiveLog table and the queued list, and records failed tasks in
' the failure list, using the shared LogTab, adp and connectionObj. A new task is logged only if
' no ArchiveLog row already has the same DeviceID, Period and MaskValue. Worker-side calls reach
' the form through Me.Invoke, so list and text updates run on the UI thread. When a task has no
' data, its log row is marked failed, this form's handlers are detached from
' frmStartArchiveProcess and the next queued task is started.
Imports System.Data.OleDb


Partial Public Class frmArchiverProgress
  Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any exception here, including a missing LogTab column, is caught below, so ifInProgress
    ''' stays unchanged and nothing is saved.
    ''' </summary>
    Public Sub Queue(ByVal rw As DataRow)
      Try
        Dim sCriteria As String
        Dim Ctr As Integer
        Dim cntQueued As Integer
        Dim adm As OleDbDataAdapter
        Dim LogTB As DataTable



        LogRow = LogTab.NewRow

        For Ctr = 0 To rw.Table.Columns.Count - 1
          If rw.Table.Columns(Ctr).ColumnName = rw.Table.Columns(Ctr).ColumnName Then
            ' Each column of the schedule row is copied by name, so LogTab needs a column with
            ' every name in rw's table.
            LogRow(rw.Table.Columns(Ctr).ColumnName) = rw(Ctr)
          End If
        Next

        LogRow("QueuedTime") = Now
        ' If WeekCollection returns "Monday" and the times are 08:00 and 10:00, Period is "Monday
        ' 08:00 - 10:00". NtDataFound rebuilds this same string for its Where clause, so both
        ' formulas must stay identical.
        LogRow("Period") = WeekCollection(rw("Days")) & " " & rw("StartTime") & " - " & rw("EndTime")
        LogRow("FailedTask") = False
        LogRow("Remark") = "Queued"
        LogRow("Completed") = False
        LogRow("ArchivedFile") = ""

        ' OleDb binds ? placeholders by position and ignores parameter names, so the AddWithValue
        ' calls must stay in placeholder order.
        sCriteria = "Select * From ArchiveLog"
        sCriteria += " Where DeviceID=?"
        sCriteria += " And Period=?"
        sCriteria += " And MaskValue=?"
        adm = New OleDbDataAdapter(sCriteria, connectionObj)
        adm.SelectCommand.Parameters.AddWithValue("@DeviceID", LogRow("DeviceID"))
        adm.SelectCommand.Parameters.AddWithValue("@Period", Convert.ToString(LogRow("Period")))
        adm.SelectCommand.Parameters.AddWithValue("@MaskValue", Convert.ToString(LogRow("MaskValue")))
        LogTB = New DataTable
        adm.Fill(LogTB)


        ' For a duplicate, the row is never added, but the tab caption is still refreshed and
        ' ifInProgress is still cleared.
        If LogTB.Rows.Count = 0 Then

          ' Add blank record to LogTab
          LogTab.Rows.Add(LogRow)

          lvuQueued.Items.Add(rw("DeviceName"))
          lvuQueued.Items(lvuQueued.Items.Count - 1).Tag = LogRow
          lvuQueued.Items(lvuQueued.Items.Count - 1).SubItems.Add(Now)
          lvuQueued.Items(lvuQueued.Items.Count - 1).SubItems.Add(LogRow("Period"))
          ' Shows the channel part of MaskValue before the first "|", e.g. "1,2,3|abc" gives
          ' "1,2,3". With no "|", InStr gives 0, Mid gets length -1 and throws.
          lvuQueued.Items(lvuQueued.Items.Count - 1).SubItems.Add(Mid(rw("MaskValue"), 1, InStr(rw("MaskValue"), "|") - 1))
          lvuQueued.Items(lvuQueued.Items.Count - 1).SubItems.Add(LogRow("xForDate"))
        End If


        ' Task Queue
        cntQueued = lvuQueued.Items.Count
        ' The count is appended only when the list is not empty.
        sstTask.TabPages(0).Text = CheckCollection("Queued Task") & If(cntQueued <> 0, " (" & cntQueued & ")", "")


        ' GetChanges returns Nothing when LogTab has no pending changes, which skips the adapter
        ' round trip.
        If LogTab.GetChanges IsNot Nothing Then

          ' A row that fails to save only gets a RowError. It is reported and left pending, so it
          ' is sent again on a later update.
          adp.ContinueUpdateOnError = True
          adp.Update(LogTab)
          If LogTab.HasErrors Then
            If isShowErrors Then MsgBox(LogTab.GetErrors()(0).RowError & " frmArchiverProgress_Queue")
          Else
            LogTab.AcceptChanges()
          End If

        End If

        ' Only reached without an exception, so a failed Queue leaves the flag as it was.
        ifInProgress = False

      Catch ex As Exception
        If isShowErrors Then MsgBox(ex.Message & " frmArchiverProgress_Queue")
      End Try
    End Sub

    Public Sub DisplayMessage(ByVal msg As String)
      Try
        ' Invoke blocks the caller until ShowMsg has run on the UI thread. Failures, such as a
        ' form whose handle is not yet created, are dropped silently.
        Me.Invoke(New dlgProcessMsg(AddressOf ShowMsg), msg)
      Catch ex As Exception
        Return
      End Try
    End Sub

    Sub ShowMsg(ByVal msg As String)
      Try
        ' Newest entries go on top of the text box.
        txtLog.Text = Now & " : " & msg & vbNewLine & txtLog.Text
        UpdateInLogFile(msg)
      Catch ex As Exception
      End Try
    End Sub

    Public Sub DataNtFound(ByVal rw As DataRow)
      Try
        ' Uses the same blocking, error-swallowing marshal as DisplayMessage.
        Me.Invoke(New DataNFound(AddressOf NtDataFound), rw)
      Catch ex As Exception
      End Try
    End Sub

    Private Sub NtDataFound(ByVal rw As DataRow)
      Try

        Dim msg As String
        Dim sql As String
        Dim cmd As OleDbCommand

        msg = CheckCollection("Data not found in") & " '" & rw("DeviceName") & "'"
        msg &= " " & CheckCollection("For") & " " & WeekCollection(rw("Days")) & " " & rw("StartTime") & " - " & rw("EndTime")
        msg += ", " & CheckCollection("Channels") & ": " & Mid(rw("MaskValue"), 1, InStr(rw("MaskValue"), "|") - 1)
        UpdateInLogFile(msg)
        txtLog.Text = Now & " : " & msg & vbNewLine & txtLog.Text

        ' Marks every ArchiveLog row that matches the key used by Queue as failed.
        sql = "Update ArchiveLog Set"
        sql += " xMaxSize=?,"
        sql += " xUTCStartTime=?,"
        sql += " xUTCEndTime=?,"
        sql += " xStrMaskValue=?,"
        sql += " QueuedTime='" & Now & "',"
        sql += " FailedTask=True, "
        sql += " Remark='Data not found.', "
        sql += " Completed=False"
        sql += " Where DeviceID=?"
        sql += " And Period=?"
        sql += " And MaskValue=?"

        ' The connection is opened on demand and closed after the Try block, whether or not an
        ' error occurred.
        If connectionObj.State <> ConnectionState.Open Then connectionObj.Open()
        cmd = New OleDbCommand(sql, connectionObj)
        cmd.Parameters.AddWithValue("@xMaxSize", Convert.ToString(rw("xMaxSize")))
        cmd.Parameters.AddWithValue("@xUTCStartTime", Convert.ToString(rw("xUTCStartTime")))
        cmd.Parameters.AddWithValue("@xUTCEndTime", Convert.ToString(rw("xUTCEndTime")))
        cmd.Parameters.AddWithValue("@xStrMaskValue", Convert.ToString(rw("xStrMaskValue")))
        cmd.Parameters.AddWithValue("@DeviceID", rw("DeviceID"))
        cmd.Parameters.AddWithValue("@Period", Convert.ToString(WeekCollection(rw("Days")) & " " & rw("StartTime") & " - " & rw("EndTime")))
        cmd.Parameters.AddWithValue("@MaskValue", Convert.ToString(rw("MaskValue")))
        cmd.ExecuteNonQuery()

        lvuFailure.Items.Add(rw("DeviceName"))
        lvuFailure.Items(lvuFailure.Items.Count - 1).Tag = rw
        With lvuFailure.Items
          .Item(.Count - 1).SubItems.Add(CheckCollection("Data not Found."))
          ' The list takes Period from rw itself, while the SQL parameter rebuilds it from Days,
          ' StartTime and EndTime.
          .Item(.Count - 1).SubItems.Add(rw("Period"))
          .Item(.Count - 1).SubItems.Add(Mid(rw("MaskValue"), 1, InStr(rw("MaskValue"), "|") - 1))
          .Item(.Count - 1).SubItems.Add(rw("xForDate"))
        End With

        ' Task Failure 
        Dim cntFailed As Integer
        cntFailed = lvuFailure.Items.Count
        sstTask.TabPages(1).Text = CheckCollection("Failed Task") & If(cntFailed <> 0, " (" & cntFailed & ")", "")

        ' Detaches this form from the current run's events before the next queued task starts.
        ' RemoveHandler on a handler that is not attached does nothing.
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
        If isShowErrors Then MsgBox(ex.Message & "frmArchiverProgress ntDatafound")
      End Try
      connectionObj.Close()
    End Sub

    Public Sub DeviceNtReachable(ByVal rw As DataRow)
      Try
        ' Uses the same Invoke pattern, so DnotReachable runs on the UI thread and exceptions are
        ' ignored.
        Me.Invoke(New DeviceNoRechable(AddressOf DnotReachable), rw)
      Catch ex As Exception
      End Try
    End Sub


  End Class
