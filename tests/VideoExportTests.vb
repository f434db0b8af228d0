Imports System.Drawing
Imports System.Drawing.Imaging
Imports VideoExport

' VideoExport (023): the transcoding dialog as the client program shows it, with 022's Transcoder
' and the ffmpeg stand-in in bin/Config.
Public Class VideoExportTests
    ' A recording as RecordingServer writes it: JPEG frames one after another in <name>.evf, and
    ' the frame rate as text in <name> beside it.
    Private Shared Function Recording(ByVal dir As String, ByVal name As String, ByVal frames As Integer, ByVal size As Integer) As String
        Dim evf As String = Path.Combine(dir, name & ".evf")
        Using output As New FileStream(evf, FileMode.Create), frame As New Bitmap(size, size * 3 \ 4)
            For i As Integer = 1 To frames
                Using g As Graphics = Graphics.FromImage(frame)
                    g.Clear(Color.FromArgb(i * 37 Mod 256, i * 11 Mod 256, 90))
                    g.DrawString(i.ToString(), SystemFonts.DefaultFont, Brushes.White, 4, 4)
                End Using
                frame.Save(output, ImageFormat.Jpeg)
            Next
        End Using
        File.WriteAllText(Path.Combine(dir, name), "5")
        Return evf
    End Function

    Private Shared Function NewFolder() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "evf" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    Private Shared Sub ShowDialogFor(ByVal files As String, Optional ByVal closeAfterMs As Integer = 0)
        Dim client As New Form
        client.Show()
        MDIParent1 = client
        KillFFMpeg = False
        g_processDialogResult = DialogResult.None
        Dim dialog As New frmTranscodingProcess
        dialog.Tag = files
        Dim clock As New Timer With {.Interval = If(closeAfterMs > 0, closeAfterMs, 60000)}
        AddHandler clock.Tick, Sub()
                                   clock.Stop()
                                   CType(dialog.Controls.Find("cmdOk", True)(0), Button).PerformClick()
                               End Sub
        clock.Start()
        dialog.ShowDialog()
        clock.Stop()
        If Not client.IsDisposed Then client.Close()
    End Sub

    <Fact>
    Public Sub TranscodesEachRecordingToAviAndRemovesTheEvf()
        Dim dir As String = NewFolder()
        Dim a As String = Recording(dir, "a", 30, 64)
        Dim b As String = Recording(dir, "b", 30, 64)
        ShowDialogFor(a & "|" & b & "|")
        Assert.Equal(DialogResult.OK, g_processDialogResult)
        Assert.True(File.Exists(Path.Combine(dir, "a.avi")))
        Assert.True(File.Exists(Path.Combine(dir, "b.avi")))
        Assert.False(File.Exists(a))
        Assert.False(File.Exists(b))
        Assert.True(New FileInfo(Path.Combine(dir, "b.avi")).Length > 0)
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub ClosingAbortsKillsFFMpegAndRemovesThePartialAvi()
        Dim dir As String = NewFolder()
        Dim a As String = Recording(dir, "a", 4000, 320)
        ShowDialogFor(a & "|", 400)
        Assert.Equal(DialogResult.Cancel, g_processDialogResult)
        Assert.True(MDIParent1.IsDisposed)
        Threading.Thread.Sleep(500)
        Assert.True(File.Exists(a))
        Assert.False(File.Exists(Path.Combine(dir, "a.avi")))
        Assert.Empty(Process.GetProcessesByName("ffmpeg"))
        Directory.Delete(dir, True)
    End Sub
End Class
