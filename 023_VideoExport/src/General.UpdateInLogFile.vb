''' <summary>
''' The rest of General (014's General.vb) for the transcoding dialog: its log, in the form of
''' RecordingServer's UpdateInLogFile, whose module can't be linked into a library.
''' </summary>
Partial Module General
    Public LogFileName As String = Application.StartupPath & "\Config\TranscodeLog.log"

    Public Sub UpdateInLogFile(ByVal strMessage As String)
        Try
            If Not System.IO.File.Exists(LogFileName) Then
                System.IO.File.Create(LogFileName).Close()
            End If
            Dim strWriter As New System.IO.StreamWriter(LogFileName, True)
            strWriter.WriteLine(Now() & " : " & strMessage)
            strWriter.Flush()
            strWriter.Close()
        Catch ex As Exception
        End Try
    End Sub
End Module
