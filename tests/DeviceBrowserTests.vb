' DeviceBrowser (012): the control tells its host when the page closes its window, and only then.
Public Class DeviceBrowserTests
    Private Class HostedBrowser
        Inherits DeviceBrowser.MyExtendedBrowserControl

        Public Sub Receive(ByVal msg As Integer, ByVal wParam As Integer)
            Dim m As Message = Message.Create(IntPtr.Zero, msg, New IntPtr(wParam), IntPtr.Zero)
            WndProc(m)
        End Sub
    End Class

    <Fact>
    Public Sub PageClosingItsWindowRaisesWBWantsToClose()
        Using browser As New HostedBrowser
            Dim raised As Integer = 0
            AddHandler browser.WBWantsToClose, Sub() raised += 1
            browser.Receive(&H210, &H1)  ' WM_PARENTNOTIFY for a child window being created
            Assert.Equal(0, raised)
            browser.Receive(&H210, &H2)  ' WM_PARENTNOTIFY with WM_DESTROY: window.close in the page
            Assert.Equal(1, raised)
        End Using
    End Sub
End Class
