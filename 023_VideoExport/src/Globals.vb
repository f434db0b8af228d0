''' <summary>
''' The globals of the transcoding dialog that the client program shares with it: MDIParent1 is
''' the client's main window, which an abort closes too; g_processDialogResult is read by the
''' client after the dialog has closed. KillFFMpeg comes with the Transcoder.
''' </summary>
Public Module Globals
    Public g_processDialogResult As DialogResult = DialogResult.None
    Public MDIParent1 As Form
End Module
