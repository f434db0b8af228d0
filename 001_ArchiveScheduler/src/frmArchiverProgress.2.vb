Imports System.Threading
Imports System.Runtime.Remoting.Channels.Tcp
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting

Imports System.Security

Imports System.Net.Sockets

Imports Microsoft.Win32
Imports System.Threading.Thread

Partial Public Class frmArchiverProgress
    Inherits System.Windows.Forms.Form

    Private Sub frmArchiverProgress_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Stop End Sub from being called by cancelling the form closing event
        'and minimizting the form for application to run continuously in the background
        Try
            ' Only a window in the Normal state is kept alive. A maximised or already minimised
            ' window leaves e.Cancel False, so that close goes through and the form is really
            ' closed.
            If Me.WindowState = FormWindowState.Normal Then
                ' Cancelling here keeps the form from being disposed, so its controls, the sysTime
                ' timer and the comm event handlers stay live while it is hidden.
                e.Cancel = True
                Me.Hide()
                ' Hiding first and then setting Minimized means a later close request no longer
                ' matches the Normal check above. Any second close therefore closes the form for
                ' real.
                Me.WindowState = FormWindowState.Minimized
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
