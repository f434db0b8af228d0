Imports VideoExport

' Plays the client program for VideoExport (023): its main window stands for MDIParent1, shows
' the transcoding dialog with the .evf recordings given on the command line in its Tag, and
' reads g_processDialogResult afterwards.
Public Class VideoExportExample
    Inherits Form

    Private ReadOnly recordings() As String
    Private ReadOnly result As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}

    Public Sub New(ByVal files() As String)
        recordings = files
        Text = "Client program - video export"
        Size = New Size(500, 300)
        Controls.Add(result)
    End Sub

    Private Sub VideoExportExample_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        MDIParent1 = Me
        KillFFMpeg = False
        g_processDialogResult = DialogResult.None
        Dim dialog As New frmTranscodingProcess
        dialog.Tag = String.Join("|", recordings) & "|"
        dialog.ShowDialog(Me)
        result.Text = "g_processDialogResult = " & g_processDialogResult.ToString()
        Console.WriteLine(result.Text)
        ' The dialog's Close closes this form too, from inside ShowDialog; Mono then posts the quit
        ' to the destroyed window, so the example ends here, as the client program does.
        If IsDisposed Then End
    End Sub

    Public Shared Sub Main(ByVal args() As String)
        Application.Run(New VideoExportExample(args))
    End Sub
End Class
