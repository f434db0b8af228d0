' Shows one day's recording-server log file in a rich text box and lets the user search it, reload
' it or delete it. The file path is always built from the date picker's value, so loading,
' refreshing, changing the date and deleting all work on the same daily file. Loading goes through
' showLog, which marshals to the UI thread before ShowLog1 reads the file. The first load runs on
' a background thread started from Load. startLocation carries the search position between clicks
' of the Next button.
Imports System.Windows.Forms
Imports System.Threading

Public Class ViewLog
    ''' <summary>
    ''' Offset in the log text where the next search begins; it moves past each match and goes back
    ''' to zero when a search throws.
    ''' </summary>
    Dim startLocation As String = 0
    ''' <summary>
    ''' Path of the log file for the first load, set in Load before the background thread reads it.
    ''' </summary>
    Dim strLogFile As String
    Delegate Sub DelShowLogfile(ByVal logFile As String)

    Private Sub ToolStripButton1DeleteLogs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1DeleteLogs.Click
        ' Existence is checked on the same path as the file deleted below, built from the
        ' picker's current date.
        If System.IO.File.Exists(Application.StartupPath & "\Log\RecordingServer\" & "RecordingServerLog_" & _
                Format(DTP1.Value, "yyyyMMdd") & ".log") = True Then
            ' Deletion only happens after the user confirms. The form is then hidden rather than
            ' closed.
            If MsgBox(CheckCollection("Are you sure you want to clear logs?"), _
             MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                System.IO.File.Delete(Application.StartupPath & "\Log\RecordingServer\" & "RecordingServerLog_" & _
                Format(DTP1.Value, "yyyyMMdd") & ".log")
                txtLogs.Text = ""
                Me.Hide()
            End If
        Else
            ' With no log file for the chosen date there is nothing to delete, so the form is
            ' simply cleared and closed.
            txtLogs.Text = ""
            Me.Hide() : Me.Close()
        End If
    End Sub
    Private Sub ViewLog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Disposing during closing releases the form's controls, and any error from that is
            ' ignored.
            Me.Dispose()
        Catch ex As Exception
        End Try


    End Sub
    Private Sub ViewLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


        SetTitleIcon(Me)
        ToolStripButton1DeleteLogs.ToolTipText = CheckCollection("Clear Logs")
        ToolStripButtonRefreshLog.ToolTipText = CheckCollection("Refresh Log")
        ToolStripButtonRefreshLog.ToolTipText = CheckCollection("Refresh Log")
        tsBtnSearch.ToolTipText = CheckCollection("Search")
        tsBtnSearchNext.Text = CheckCollection("Next")
        tsBtnSearchNext.ToolTipText = CheckCollection("Search for next")

        ' The file name ends with the picker's date written as four-digit year, two-digit month
        ' and two-digit day.
        strLogFile = Application.StartupPath & "\Log\RecordingServer\" & "RecordingServerLog_" & _
                                   Format(DTP1.Value, "yyyyMMdd") & ".log"
        Application.DoEvents()

        Dim LogHandler As System.Threading.ThreadStart
        LogHandler = New System.Threading.ThreadStart(AddressOf ShowLogFile)
        ' The initial read runs on a separate thread. ShowLogFile reaches the text box only
        ' through showLog's Invoke.
        Dim LoadThread As New System.Threading.Thread(LogHandler)
        LoadThread.Start()
        Application.DoEvents()


    End Sub

    Sub ShowLogFile()
        Try
            showLog(strLogFile)
        Catch ex As Exception

        End Try

    End Sub
    Private Sub ToolStripButtonRefreshLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles ToolStripButtonRefreshLog.Click
        Try
            showLog(Application.StartupPath & "\Log\RecordingServer\" & "RecordingServerLog_" & _
                                         Format(DTP1.Value, "yyyyMMdd") & ".log")
        Catch ex As Exception

        End Try


    End Sub


    Sub showLog(ByVal LogFile As String)
        Try

            ' Invoke runs ShowLog1 on the form's UI thread and waits for it to finish. This lets
            ' the background load and the UI event handlers share this one entry point.
            Me.Invoke(New DelShowLogfile(AddressOf ShowLog1), LogFile)
        Catch ex As Exception

        End Try

    End Sub
    Sub ShowLog1(ByVal Logfile As String)
        txtLogs.Text = ""
        ' A file that exists is shown as its full text in a small regular font. A missing file
        ' shows a message in a larger bold font naming the picker's date.
        If IO.File.Exists(Logfile) = True Then

            Try
                txtLogs.Text = System.IO.File.ReadAllText(Logfile)
            Catch ex As Exception
                ' If the read fails, the exception message is put in the box in place of the log
                ' text.
                txtLogs.Text = ex.Message
            End Try
            txtLogs.Font = New Font("arial", 8, FontStyle.Regular, GraphicsUnit.Point)
            txtLogs.Visible = True
        Else
            txtLogs.Font = New Font("arial", 10, FontStyle.Bold, GraphicsUnit.Point)
            txtLogs.Text = CheckCollection("No logs found for") & " " & DTP1.Text

        End If
        ' The nonzero value converts to True, so the form is shown after every load.
        Me.Visible = 1
    End Sub
    Private Sub txtLogs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLogs.Click
        ' The margin is turned on again by the next search.
        txtLogs.ShowSelectionMargin = False
    End Sub

    Private Sub tsBtnSearchNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnSearchNext.Click

        With txtLogs
            Try
                .ShowSelectionMargin = True
                ' Find searches from startLocation to the end of the text,
                ' and the match index becomes the selection start.
                .SelectionStart = .Find(tsTxtSearch.Text, startLocation, Len(.Text), RichTextBoxFinds.None)
                ' The selection length is the search term's length, so the whole match is
                ' highlighted.
                .SelectionLength = Len(tsTxtSearch.Text)
                .Focus()
                ' Find is run a second time to get the match index. Adding the term's length makes
                ' the next click search after this match. For example, a match at 4 for a
                ' five-letter term moves the start to 9.
                startLocation = .Find(tsTxtSearch.Text, startLocation, .TextLength, RichTextBoxFinds.None)
                startLocation = startLocation + tsTxtSearch.TextLength
            Catch ex As Exception
                ' When a Find call or the selection assignment throws, the search restarts at
                ' the top of the text.
                startLocation = 0
            End Try

        End With
    End Sub

    Private Sub DTP1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DTP1.MouseMove
        Try
            ' Cursor is looked up late-bound on sender, and any failure is ignored.
            sender.Cursor = Cursors.Default
        Catch ex As Exception

        End Try

    End Sub

    Private Sub DTP1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DTP1.ValueChanged
        ' Each date change reloads the box with that day's file.
        showLog(Application.StartupPath & "\Log\RecordingServer\" & "RecordingServerLog_" & _
                                                             Format(DTP1.Value, "yyyyMMdd") & ".log")
    End Sub

    Private Sub ViewLog_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Refresh()

    End Sub

    Private Sub tsBtnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnSearch.Click
        ' The search box and Next button are toggled together, so both are always shown or hidden
        ' at the same time.
        tsTxtSearch.Visible = Not tsTxtSearch.Visible
        tsBtnSearchNext.Visible = Not tsBtnSearchNext.Visible
        tsTxtSearch.Focus()
    End Sub

    Private Sub txtLogs_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtLogs.MouseMove
        sender.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStrip1.MouseMove
        Try
            sender.Cursor = Cursors.Default
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ToolStripButton1DeleteLogs_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripButton1DeleteLogs.MouseMove
        Try
            sender.Cursor = Cursors.Default
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ToolStripButtonRefreshLog_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripButtonRefreshLog.MouseMove
        Try
            sender.Cursor = Cursors.Default
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ViewLog_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try

            ' Setting the picker to today when the form is shown can raise ValueChanged, which
            ' loads today's log.
            DTP1.Text = Today


        Catch ex As Exception

        End Try

    End Sub
End Class
