''' <summary>
''' A WebBrowser derived Control, which detects that its window is being
''' destroyed (e.g. by window.close in script), by raising a new Event WBWantsToClose.
''' </summary>
''' <remarks>See 
''' http://stackoverflow.com/questions/16248342/windows-closing-when-closable-set-to-false-through-window-open-javascript/16261601#16261601
''' </remarks>
Public Class MyExtendedBrowserControl
    Inherits System.Windows.Forms.WebBrowser

    Private Const WM_PARENTNOTIFY As Integer = &H210
    Private Const WM_DESTROY As Integer = &H2
    
    Event WBWantsToClose()
    
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Select Case m.Msg
            Case WM_PARENTNOTIFY
                ' WParam equal to WM_DESTROY means a child window is being destroyed; the designer
                ' check keeps this from firing while the form is being edited.
                If Not Me.DesignMode AndAlso m.WParam = CType(WM_DESTROY, IntPtr) Then
                    'this is the window getting the destroy event...
                    RaiseEvent WBWantsToClose()
                End If
                ' This message goes to the default window procedure, not the WebBrowser base
                ' handler.
                DefWndProc(m)
            Case Else
                MyBase.WndProc(m)
        End Select
    End Sub

End Class
