Imports System.Data.OleDb
Imports System.Net
' Plays the client program for lansaTix (009): a form holding one tile set to the first IP camera
' of the shipped database (Config\Para.apl). As the client does, it draws the camera's frames (from
' the device stand-in server) into the window the tile hands out: PictureBoxHandle, or the
' full-screen window of its FullScreen event. It shows the tile's overlay while the camera does
' not answer, and removes the tile on Close_Stream.
Public Class LansaTixExample
    Inherits Form

    Private WithEvents Tile As New lansaTix.lansaTix
    Private WithEvents FrameTimer As New Timer With {.Interval = 500}
    Private ViewHandle As IntPtr
    Private Frame As Image

    Public Sub New()
        Dim Devices As New DataTable
        Dim da As New OleDbDataAdapter("Select * From DeviceConfig Where DeviceType = 'IP Camera'", New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\Config\Para.apl"))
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
        Tile.ShowContextMenu = True
        Tile.Dock = DockStyle.Fill
        Text = "lansaTix - " & Tile.DeviceName
        Size = New Size(480, 360)
        Controls.Add(Tile)
        ViewHandle = Tile.PictureBoxHandle
        Tile.ViewerHandle = ViewHandle.ToString
        ' Handed back by FullScreen when the full-screen window closes.
        Tile.FullScreenViewerHandle = ViewHandle.ToInt32
        FrameTimer.Start()
    End Sub

    Private Sub FrameTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles FrameTimer.Tick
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
            If Not Tile.IsConnectionLost Then
                Tile.ShowReconnectLabel(True)
                If Tile.isFullScreen Then Tile.subReconnectLable(True)
            End If
        End Try
    End Sub

    Private Sub DrawFrame()
        Dim Target As Control = Control.FromHandle(ViewHandle)
        If Frame Is Nothing Or Target Is Nothing Or Tile.IsConnectionLost Then Exit Sub
        Using g As Graphics = Target.CreateGraphics
            g.DrawImage(Frame, Target.ClientRectangle)
        End Using
    End Sub

    Private Sub Tile_RefreshStreamView(ByVal Handle As String) Handles Tile.RefreshStreamView
        DrawFrame()
    End Sub

    Private Sub Tile_FullScreen(ByVal Obj As Object, ByVal FullScreenWndHandle As IntPtr) Handles Tile.FullScreen
        ViewHandle = FullScreenWndHandle
    End Sub

    Private Sub Tile_Close_Stream(ByVal Eplus As Object) Handles Tile.Close_Stream
        FrameTimer.Stop()
        Controls.Remove(Tile)
        Tile.StopOCX()
        Text = "lansaTix - stream closed"
    End Sub

    Public Shared Sub Main()
        Application.Run(New LansaTixExample)
    End Sub
End Class
