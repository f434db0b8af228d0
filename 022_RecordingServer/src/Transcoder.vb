Imports System.Threading
''' <summary>
''' Converts a finished .evf recording to .avi with the ffmpeg.exe in the Config folder under the
''' program's startup path.
''' </summary>
Public Class Transcoder
    Private WithEvents prc As New Process
    Public Delegate Sub TranscodeProgressEventHandler(ByVal SecondsComplited As Integer)
    ''' <summary>Seconds of the file transcoded so far, as ffmpeg reports them.</summary>
    Public Event TranscodeProgress As TranscodeProgressEventHandler
    Public Event TrancodeComplete()
    ''' <summary>ffmpeg could not read the .evf as it is: the caller transcodes it again as MJPEG.</summary>
    Public Event TranscodeMJPEGFile(ByVal Path As String, ByVal FPS As Short, ByVal Mjpeg As String)
    Public Event OnError(ByVal msg As String)
    Private Class ParameterSpecific 'Class is a must, because you can on declare one variable per Threadstart. We need type, and filename,
        Public Path As String = ""
        Public FPS As Short = 0
        Public Mjpeg As String = ""
    End Class

    Public Sub TranscodeRecordedFile(ByVal Path As String, ByVal FPS As Short, Optional ByVal Mjpeg As String = "")
        ' Runs on a new thread so the caller does not wait. TranscodeRecordedFileEx runs on the
        ' caller's thread and blocks until ffmpeg exits.
        Dim t As New Thread(AddressOf TranscodeRecordedFileThread)
        Dim parameterObject As New ParameterSpecific
        parameterObject.FPS = FPS
        parameterObject.Path = Path
        parameterObject.Mjpeg = Mjpeg
        t.Start(parameterObject)    'Start the thread, pass the file to transcode
    End Sub

    Public Sub TranscodeRecordedFileEx(ByVal Path As String, ByVal FPS As Short)
        Dim parameterObject As New ParameterSpecific
        parameterObject.FPS = FPS
        parameterObject.Path = Path
        TranscodeRecordedFileThread(parameterObject)
    End Sub

    Private Sub TranscodeRecordedFileThread(ByVal obj As ParameterSpecific)
        Try
            With prc.StartInfo
                .FileName = Application.StartupPath & "\Config\ffmpeg.exe"
                .CreateNoWindow = True
                .UseShellExecute = False
                .RedirectStandardError = True
                ' Path has no extension. With Path "C:\rec\cam1" and FPS 5, ffmpeg reads cam1.evf
                ' as 5 fps and writes cam1.avi at 25 fps; Mjpeg, when given, is the input format.
                .Arguments = "-r " & obj.FPS.ToString & IIf(obj.Mjpeg <> "", " -f " & obj.Mjpeg, "") & " -i """ & obj.Path & ".evf"" -threads 1 -sameq -r 25 """ & obj.Path & ".avi"""
                prc.Start()
                ' The priority can be set only once the process is running. Idle keeps encoding
                ' from competing with recording.
                prc.PriorityClass = ProcessPriorityClass.Idle
                ' ffmpeg reports "time=HH:mm:ss.ff" on stderr, each report ended by a carriage return.
                Dim report As New System.Text.StringBuilder
                Dim unreadable As Boolean = False
                Do
                    Dim c As Integer = prc.StandardError.Read()
                    If KillFFMpeg AndAlso Not prc.HasExited Then prc.Kill()
                    If c = -1 OrElse c = 13 OrElse c = 10 Then
                        Dim line As String = report.ToString()
                        report.Length = 0
                        If line.Contains("Invalid data found when processing input") Then unreadable = True
                        Dim at As Integer = line.IndexOf("time=")
                        Dim done As TimeSpan
                        If at >= 0 AndAlso line.Length >= at + 13 AndAlso TimeSpan.TryParse(line.Substring(at + 5, 8), done) Then
                            RaiseEvent TranscodeProgress(CInt(done.TotalSeconds))
                        End If
                        If c = -1 Then Exit Do
                    Else
                        report.Append(ChrW(c))
                    End If
                Loop
                prc.WaitForExit()
                If KillFFMpeg Then Exit Sub
                If prc.ExitCode <> 0 Then
                    If unreadable AndAlso obj.Mjpeg = "" Then
                        RaiseEvent TranscodeMJPEGFile(obj.Path, obj.FPS, "mjpeg")
                    Else
                        RaiseEvent OnError("Transcoding failed: " & obj.Path & ".evf")
                    End If
                    Exit Sub
                End If
            End With
            ' The caller copies the times and deletes the .evf itself when it is told; what is
            ' left after that is done here.
            RaiseEvent TrancodeComplete()
            ' Times are copied before the delete because they are lost with the .evf. If no .avi
            ' was written, SetLastWriteTime throws, and the .evf is kept.
            If IO.File.Exists(obj.Path & ".evf") Then
                IO.File.SetLastWriteTime(obj.Path & ".avi", IO.File.GetLastWriteTime(obj.Path & ".evf"))
                IO.File.SetCreationTime(obj.Path & ".avi", IO.File.GetCreationTime(obj.Path & ".evf"))
                IO.File.Delete(obj.Path & ".evf")
            End If
        Catch ex As Exception
            RaiseEvent OnError(ex.Message)
        End Try
    End Sub
End Class

Public Module TranscoderControl
    ''' <summary>Set by the caller to abort: a running transcode kills its ffmpeg and raises no event.</summary>
    Public KillFFMpeg As Boolean = False
End Module
