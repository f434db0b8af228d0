Imports System.Data.OleDb
' Plays the client program for NVRWrapper (014): a form holding the control set to the first NVR of
' the shipped database (Config\Para.apl). The control checks the NVR, connects its LVActiveX view
' and lists the cameras in its Channels menu; the client gives it the snapshot folder (SetPaths),
' asks it to reconnect when the NVR does not answer (DeviceUnrecheable) and closes the form when
' the stream is closed.
Public Class NVRWrapperExample
    Inherits Form

    Private WithEvents NVR As New NVRWrapper.NVRWrapper

    Public Sub New()
        Dim Devices As New DataTable
        Dim da As New OleDbDataAdapter("Select * From DeviceConfig Where DeviceType = 'NVR'", New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\Config\Para.apl"))
        da.Fill(Devices)
        With Devices.Rows(0)
            NVR.DeviceID = .Item("DeviceID")
            NVR.DeviceName = .Item("DeviceName")
            NVR.DeviceModel = .Item("DeviceModel")
            NVR.DeviceType = .Item("DeviceType")
            NVR.IP = .Item("IP")
            NVR.Port = .Item("Port")
            NVR.LiveViewPort = .Item("Port")
            NVR.UserName = .Item("UserName")
            NVR.Password = .Item("Passcode")
        End With
        NVR.MaxChannels = 4
        NVR.ShowChannel = 1
        NVR.ReconnectTimeout = 5
        NVR.Dock = DockStyle.Fill
        Text = "NVRWrapper - " & NVR.DeviceName
        Size = New Size(640, 480)
        Controls.Add(NVR)
    End Sub

    Private Sub NVR_SetPaths(ByVal obj As Object) Handles NVR.SetPaths
        NVR.SnapShotPath = Application.StartupPath & "\Snapshot"
    End Sub

    Private Sub NVR_DeviceUnrecheable(ByVal NVRWrapper As Object, ByVal ColumnRowInfo As String, ByVal ErrorInfo As String) Handles NVR.DeviceUnrecheable
        ' Raised on the control's check thread as well as on its own.
        BeginInvoke(New MethodInvoker(AddressOf NVR.Reconnect))
    End Sub

    Private Sub NVR_DeviceConnected(ByVal NVRWrapper As Object) Handles NVR.DeviceConnected
        Text = "NVRWrapper - " & NVR.DeviceName & " - " & NVR.ChannelList
        BeginInvoke(New MethodInvoker(AddressOf ShowToolbarPanel))
    End Sub

    Private Sub ShowToolbarPanel()
        ' Under Mono the control's toolbar panel stays unmapped and unlaid once its toolbar was
        ' hidden and shown again (Windows redoes both by itself).
        Dim Container As ToolStripContainer = NVR.Controls(0)
        Container.TopToolStripPanel.Hide()
        Container.TopToolStripPanel.Show()
        Container.PerformLayout()
    End Sub

    Private Sub NVR_Close_Stream(ByVal Ralrarex As Object) Handles NVR.Close_Stream
        Close()
    End Sub

    Public Shared Sub Main()
        Application.Run(New NVRWrapperExample)
    End Sub
End Class
