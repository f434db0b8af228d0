Imports System.Data.OleDb
Imports System.Net
' Plays the client program for lwWrapper (021): a form holding one tile set to the first DVR of the
' shipped database (Config\Para.apl), and a Snapshot menu. As the client does, it asks the DVR for
' a stream through the tile's Communication (GetDataForLiveStream); on CID_Received it draws the
' channel's frames (from the device stand-in server) into the window it was given, or into the
' full-screen window of the FullScreen event. DeviceUnrecheable shows the tile's overlay and the
' client asks again a few seconds later. Close_Stream removes the tile and its Snapshot.
Public Class LwWrapperExample
    Inherits Form

    Private WithEvents Tile As New lwWrapper.lwWrapper
    Private WithEvents FrameTimer As New Timer With {.Interval = 500}
    Private WithEvents SnapshotMenu As New ToolStripMenuItem("Snapshot")
    Private ViewHandle As IntPtr
    Private Frame As Image
    Private AskAt As Date = Date.MinValue

    Public Sub New()
        Dim Devices As New DataTable
        Dim da As New OleDbDataAdapter("Select * From DeviceConfig Where DeviceType = 'DVR'", New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\Config\Para.apl"))
        da.Fill(Devices)
        With Devices.Rows(0)
            Tile.DeviceID = .Item("DeviceID")
            Tile.DeviceName = .Item("DeviceName")
            Tile.DeviceModel = .Item("DeviceModel")
            Tile.DeviceType = .Item("DeviceType")
            Tile.IP = .Item("IP")
            Tile.Port = .Item("Port")
            Tile.UserName = .Item("UserName")
            Tile.Password = .Item("Passcode")
        End With
        Tile.ShowChannel = 1
        Tile.ChannelName = "Camera 1"
        Tile.ShowContextMenu = True
        Tile.Dock = DockStyle.Fill
        Text = "lwWrapper - " & Tile.DeviceName
        Size = New Size(480, 380)
        Controls.Add(Tile)
        Dim Menu As New MenuStrip
        Menu.Items.Add(SnapshotMenu)
        Controls.Add(Menu)
        ViewHandle = Tile.PictureBoxHandle
        Tile.ViewerHandle = ViewHandle.ToString
        ' Handed back by FullScreen when the full-screen window closes.
        Tile.FullScreenViewerHandle = ViewHandle.ToInt32
        FrameTimer.Start()
    End Sub

    Private Sub FrameTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles FrameTimer.Tick
        If Tile.CID Is Nothing Then
            If Now > AskAt Then
                AskAt = Date.MaxValue
                Tile.Comm.GetDataForLiveStream(Tile.IP, Tile.Port, Tile.UserName, Tile.Password, CStr(Tile.ShowChannel + 1))
            End If
            Exit Sub
        End If
        Try
            Dim Client As New WebClient
            Client.Credentials = New NetworkCredential(Tile.UserName, Tile.Password)
            Frame = Image.FromStream(New IO.MemoryStream(Client.DownloadData("http://" & Tile.IP & ":" & Tile.Port & "/Device/Frame?channel=" & (Tile.ShowChannel + 1))))
            If Tile.IsConnectionLost Then
                Tile.ShowReconnectLabel(False)
                If Tile.isFullScreen Then Tile.subReconnectLable(False)
            End If
            DrawFrame()
        Catch ex As Exception
            ' The stream is gone: a new one is asked for.
            Tile.CID = Nothing
            Tile.ConnectionLossOccured()
        End Try
    End Sub

    Private Sub DrawFrame()
        Dim Target As Control = Control.FromHandle(ViewHandle)
        If Frame Is Nothing Or Target Is Nothing Or Tile.IsConnectionLost Then Exit Sub
        Using g As Graphics = Target.CreateGraphics
            g.DrawImage(Frame, Target.ClientRectangle)
        End Using
    End Sub

    Private Sub Tile_CID_Received(ByVal Obj As Object, ByVal CID As String, ByVal hwdObj As IntPtr, ByVal ProductNo As Integer) Handles Tile.CID_Received
        ' Raised on the Communication's thread. The tile shows its overlay until a stream comes.
        BeginInvoke(New MethodInvoker(Sub()
                                          Tile.ShowReconnectLabel(False)
                                          If Tile.isFullScreen Then Tile.subReconnectLable(False) Else ViewHandle = hwdObj
                                      End Sub))
    End Sub

    Private Sub Tile_DeviceUnrecheable(ByVal Eplus As Object, ByVal ColumnRowInfo As String, ByVal ErrorInfo As String) Handles Tile.DeviceUnrecheable
        BeginInvoke(New MethodInvoker(Sub()
                                          AskAt = Now.AddSeconds(5)
                                          If Not Tile.IsConnectionLost Then
                                              Tile.ShowReconnectLabel(True)
                                              If Tile.isFullScreen Then Tile.subReconnectLable(True)
                                          End If
                                      End Sub))
    End Sub

    Private Sub Tile_RefreshStreamView(ByVal Handle As String) Handles Tile.RefreshStreamView
        DrawFrame()
    End Sub

    Private Sub Tile_FullScreen(ByVal Obj As Object, ByVal FullScreenWndHandle As IntPtr) Handles Tile.FullScreen, Tile.ReconnectFullScreen
        ViewHandle = FullScreenWndHandle
    End Sub

    Private Sub SnapshotMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SnapshotMenu.Click
        Tile.Snapshot()
    End Sub

    Private Sub Tile_Close_Stream(ByVal Eplus As Object) Handles Tile.Close_Stream
        FrameTimer.Stop()
        Controls.Remove(Tile)
        Tile.StopOCX()
        SnapshotMenu.Enabled = False
        Text = "lwWrapper - stream closed"
    End Sub

    Public Shared Sub Main()
        Application.Run(New LwWrapperExample)
    End Sub
End Class
