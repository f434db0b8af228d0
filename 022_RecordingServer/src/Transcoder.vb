Imports System.Threading
''' <summary>
''' Converts a finished .evf recording to .avi with the ffmpeg.exe in the Config folder under the
''' program's startup path.
''' </summary>
Public Class Transcoder
    Private WithEvents prc As New Process
    Private Class ParameterSpecific 'Class is a must, because you can on declare one variable per Threadstart. We need type, and filename,
        Public Path As String = ""
        Public FPS As Short = 0
    End Class

    Public Sub TranscodeRecordedFile(ByVal Path As String, ByVal FPS As Short)
        ' Runs on a new thread so the caller does not wait. TranscodeRecordedFileEx runs on the
        ' caller's thread and blocks until ffmpeg exits.
        Dim t As New Thread(AddressOf TranscodeRecordedFileThread)
        Dim parameterObject As New ParameterSpecific
        parameterObject.FPS = FPS
        parameterObject.Path = Path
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
                ' Path has no extension. With Path "C:\rec\cam1" and FPS 5, ffmpeg reads cam1.evf
                ' as 5 fps and writes cam1.avi at 25 fps.
                .Arguments = "-r " & obj.FPS.ToString & " -i """ & obj.Path & ".evf"" -threads 1 -sameq -r 25 """ & obj.Path & ".avi"""
                prc.Start()
                ' The priority can be set only once the process is running. Idle keeps encoding
                ' from competing with recording.
                prc.PriorityClass = ProcessPriorityClass.Idle
                prc.WaitForExit()
            End With
            ' Times are copied before the delete because they are lost with the .evf. If no .avi
            ' was written, SetLastWriteTime throws, and the .evf is kept.
            If IO.File.Exists(obj.Path & ".evf") Then
                IO.File.SetLastWriteTime(obj.Path & ".avi", IO.File.GetLastWriteTime(obj.Path & ".evf"))
                IO.File.SetCreationTime(obj.Path & ".avi", IO.File.GetCreationTime(obj.Path & ".evf"))
                IO.File.Delete(obj.Path & ".evf")
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
