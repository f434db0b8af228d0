' Runs a queue of recorded files through Transcoder one at a time and shows per-file and overall
' progress. Shown parses the "|"-separated list in Tag, keeps the files whose companion fps file
' (the path minus its extension) can be read, and starts the first transcode. Transcoder events
' arrive off the UI thread and are marshalled back with Invoke. Each completion advances
' totalTranscodedFiles, which indexes fileArr, and starts the next file until all are done. The
' form reports OK or Cancel through g_processDialogResult.
Imports System
Imports System.IO
Imports System.Threading
Public Class frmTranscodingProcess

    Private Delegate Sub dlgTranscodeProgress(ByVal Progress As Integer)
    ''' <summary>
    ''' Number of real entries in fileArr. The trailing empty element after the last "|" is not
    ''' counted.
    ''' </summary>
    Private totalFiles As Integer = 0
    ''' <summary>
    ''' Count of finished files. It is also the fileArr index of the file now being transcoded.
    ''' </summary>
    Private totalTranscodedFiles As Integer = 0
    Private fileArr As String()
    Private Delegate Sub DelegateEvent()

    Public Info As String = ""
    ''' <summary>
    ''' Sum of the durations of the files already finished. It is used as the base for the overall
    ''' percentage.
    ''' </summary>
    Dim totalDurationSecondsCounter As Double
    ''' <summary>
    ''' Total duration in seconds of all files that were kept.
    ''' </summary>
    Dim totalFileDuration As Double
    Private Sub frmTranscodingProcess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Location = New System.Drawing.Point(1, 1)
        totalTranscodedFiles = 0
        totalFiles = 0
    End Sub


    Private Sub frmTranscodingProcess_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim files As String = Me.Tag.ToString()
        Dim fps As Short
        Dim File As String
        Dim outPutString As String = ""
        Dim items() As String = files.Split(New Char() {"|"})
        Dim ext As String
        Dim fileDuration As Double
        totalFileDuration = 0
        totalDurationSecondsCounter = 0
        ProgressBar1.Value = 0
        progressPerFile.Value = 0
        ' Stops one element early, which skips the empty element that follows a trailing "|".
        For i As Integer = 0 To items.Length - 2
            Try
                File = items(i).ToString()
                ext = IO.Path.GetExtension(File)
                ' The fps value is only a check here. If the companion file can't be read, the
                ' exception skips this item, so it is neither queued nor counted in
                ' totalFileDuration.
                fps = Val(System.IO.File.ReadAllText(items(i).ToString().Replace(ext, "")))
                outPutString = outPutString & items(i) & "|"
                ' Duration is the seconds from creation to last write. For example, created at
                ' 10:00:00 and last written at 10:01:30 gives 90.
                fileDuration = DateDiff(DateInterval.Second, IO.File.GetCreationTime(File), IO.File.GetLastWriteTime(File))
                totalFileDuration = totalFileDuration + fileDuration
            Catch ex As Exception

            End Try
        Next
        ' Nothing was queued, so the form closes as a success without transcoding anything.
        If outPutString = "" Then
            g_processDialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
            Exit Sub
        End If
        ' outPutString ends with "|". So "a.evf|b.evf|" splits into 3 elements, and totalFiles at
        ' 57 becomes 2.
        fileArr = outPutString.Split(New Char() {"|"})
        Try
            File = fileArr(totalTranscodedFiles).ToString()
            lblDurationOfFileInProgress.Text = DateDiff(DateInterval.Second, IO.File.GetCreationTime(File), IO.File.GetLastWriteTime(File))
            totalFiles = fileArr.Length - 1
            lblFilePrepare.Text = "0 / " & totalFiles & " file(s) completed "
            If (totalFiles > 0) Then
                Dim objTranscoder As New Transcoder
                ext = IO.Path.GetExtension(File)
                ' CShort throws on non-numeric text. The outer Catch then shows the message and no
                ' transcode starts.
                fps = CShort(System.IO.File.ReadAllText(fileArr(0).ToString().Replace(ext, "")))
                objTranscoder.TranscodeRecordedFile(fileArr(0).ToString().Replace(ext, ""), fps, "")
                AddHandler objTranscoder.TrancodeComplete, AddressOf UpdateProgress
                AddHandler objTranscoder.TranscodeProgress, New Transcoder.TranscodeProgressEventHandler(AddressOf transcodeProgress)
                AddHandler objTranscoder.TranscodeMJPEGFile, AddressOf TrancodeMJPEGFile
                AddHandler objTranscoder.OnError, AddressOf OnError
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

#Region "Start Encoding"

    Private Sub transcodeProgress(ByVal SecondsComplited As Integer)
        Try
            ' Progress events come from another thread, so the controls are updated through
            ' Invoke.
            Me.Invoke(New dlgTranscodeProgress(AddressOf Me.subTranscodeProgress), SecondsComplited)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub subTranscodeProgress(ByVal secondsComplited As Integer)
        Try
            ' Per-file percentage uses the current file's duration held in the label. A file of 40
            ' seconds at 20 seconds completed gives 50.
            progressPerFile.Value = ((secondsComplited) * 100) / (Val(lblDurationOfFileInProgress.Text))
            ToolTip1.SetToolTip(progressPerFile, progressPerFile.Value & " % Completed successfully.")
            ' Overall percentage adds earlier files to the current position. With files of 60 and
            ' 40 seconds and the second at 20 seconds, it is (60+20)*100/100 = 80. Exceptions such
            ' as an out-of-range Value are swallowed.
            ProgressBar1.Value = (((totalDurationSecondsCounter + secondsComplited) * 100) / (Val(totalFileDuration)))

            ToolTip1.SetToolTip(ProgressBar1, ProgressBar1.Value & " % Completed successfully.")

            ProgressBar1.Refresh()
            progressPerFile.Refresh()
        Catch ex As Exception

        End Try
    End Sub


    Private Sub UpdateProgress()
        Try
            Me.Invoke(New DelegateEvent(AddressOf Progess))
        Catch ex As Exception

        End Try
    End Sub


    Private Sub Progess()
        Try
            Application.DoEvents()
            ' Incremented first, so index totalTranscodedFiles - 1 is the file just finished and
            ' totalTranscodedFiles is the next one.
            totalTranscodedFiles = totalTranscodedFiles + 1
            lblFilePrepare.Text = totalTranscodedFiles & " / " & totalFiles & " file(s) completed"
            ProgressBar1.Refresh()

            Try


                Dim FileName As String = fileArr(totalTranscodedFiles - 1).ToString()
                ' The output is assumed to sit beside the source with ".avi" in place of ".evf".
                ' The source is deleted only when that output exists, after its timestamps are
                ' copied over.
                Dim AviFile As String = Replace(fileArr(totalTranscodedFiles - 1).ToString(), ".evf", ".avi")

                If IO.File.Exists(AviFile) Then

                    IO.File.SetLastWriteTime(AviFile, IO.File.GetLastWriteTime(FileName))
                    IO.File.SetCreationTime(AviFile, IO.File.GetCreationTime(FileName))
                    If IO.File.Exists(FileName) Then IO.File.Delete(FileName)
                End If
            Catch ex As Exception

            End Try
            If totalTranscodedFiles = totalFiles Then
                g_processDialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
                Exit Sub
            End If
            ' Must run before 138 overwrites the label with the next file's duration. Otherwise
            ' the finished file would be left out of the overall base.
            totalDurationSecondsCounter = totalDurationSecondsCounter + CType(lblDurationOfFileInProgress.Text, Double)
            Dim File As String = fileArr(totalTranscodedFiles).ToString()
            lblDurationOfFileInProgress.Text = DateDiff(DateInterval.Second, IO.File.GetCreationTime(File), IO.File.GetLastWriteTime(File))

            Dim objTranscoder As New Transcoder
            Dim ext As String = IO.Path.GetExtension(File)
            Dim fps As Short = CShort(System.IO.File.ReadAllText(fileArr(totalTranscodedFiles).ToString().Replace(ext, "")))
            ' Each file gets a new Transcoder wired to the same handlers, so completion chains
            ' back into this method.
            objTranscoder.TranscodeRecordedFile(fileArr(totalTranscodedFiles).ToString().Replace(ext, ""), fps, "")
            AddHandler objTranscoder.TrancodeComplete, AddressOf UpdateProgress
            AddHandler objTranscoder.TranscodeProgress, New Transcoder.TranscodeProgressEventHandler(AddressOf transcodeProgress)
            AddHandler objTranscoder.TranscodeMJPEGFile, AddressOf TrancodeMJPEGFile
            AddHandler objTranscoder.OnError, AddressOf OnError
            System.Threading.Thread.Sleep(100)
        Catch ex As Exception
        End Try

    End Sub
#End Region

    Private Sub OnError(ByVal msg As String)
        MsgBox(General.CheckCollection(msg))
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Try
            ' Only the first process named ffmpeg is killed.
            Dim dd As System.Diagnostics.Process() = System.Diagnostics.Process.GetProcessesByName("ffmpeg")
            KillFFMpeg = True
            If dd.Length > 0 Then dd(0).Kill()
            Thread.Sleep(500)
            ' totalTranscodedFiles still points at the file in progress. Its partial ".avi" output
            ' is removed when the source is ".evf".
            Dim FileName As String = fileArr(totalTranscodedFiles).ToString()
            If IO.File.Exists(FileName.ToString()) = True Then
                Dim ext As String = IO.Path.GetExtension(FileName)
                If ext = ".evf" Then
                    FileName = Replace(FileName, ".evf", ".avi")
                    If IO.File.Exists(FileName) = True Then
                        IO.File.Delete(FileName)
                    End If
                End If
            End If
            General.UpdateInLogFile("User aborted transcode process!")
            g_processDialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            ' Aborting also closes the parent MDI window, not just this dialog.
            MDIParent1.Close()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Handles a request to redo a file with the Mjpeg argument. The FPS argument is ignored, and
    ''' fps is re-read from the companion file at Path. The new Transcoder's completion still
    ''' advances the queue through UpdateProgress.
    ''' </summary>
    Private Sub TrancodeMJPEGFile(ByVal Path As String, ByVal FPS As Short, Mjpeg As String)
        Try

            Dim fileFps As Short = Val(System.IO.File.ReadAllText(Path))
            Dim objTranscoder As New Transcoder
            objTranscoder.TranscodeRecordedFile(Path, fileFps, Mjpeg)
            AddHandler objTranscoder.TrancodeComplete, AddressOf UpdateProgress
            AddHandler objTranscoder.TranscodeProgress, New Transcoder.TranscodeProgressEventHandler(AddressOf transcodeProgress)
            AddHandler objTranscoder.OnError, AddressOf OnError
        Catch ex As Exception
        End Try
    End Sub
End Class
