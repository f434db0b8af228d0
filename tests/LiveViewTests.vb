Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading

' The live-view controls of the client program: lansaTix (009) and lwWrapper (021), tiles the
' client draws into, and NVRWrapper (014), the NVR view through AxLVActiveX. Each is hosted on a
' form as the client hosts it, with bin/DeviceServer.exe (on a port of its own) as the device.

' bin/DeviceServer.exe on port 18113 for the live-view tests.
Public Class LiveViewDeviceServer
    Inherits DeviceServerProcess
    Public Shadows Const Port As Integer = 18113

    Public Sub New()
        MyBase.New(Port)
    End Sub
End Class

Friend Module LiveView
    ' A shown form holding the control at the given size, as the client lays a tile out.
    Public Function Host(ByVal c As Control, Optional ByVal width As Integer = 320, Optional ByVal height As Integer = 240) As Form
        Dim f As New Form With {.FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.Manual, .Location = New Point(0, 0)}
        c.Size = New Size(width, height)
        f.ClientSize = c.Size
        f.Controls.Add(c)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        While Not condition()
            If Now > until Then Return False
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        Return True
    End Function

    ' What a user's double-click does to the control.
    Public Sub DoubleClick(ByVal c As Control)
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    Public Function OpenForm(ByVal name As String) As Form
        Return Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = name AndAlso f.Visible)
    End Function

    ' Runs the click, which opens a modal dialog named name; reads it with read and closes it.
    Public Sub ReadDialog(ByVal click As Action, ByVal name As String, ByVal read As Action(Of Form))
        Dim t As New System.Windows.Forms.Timer With {.Interval = 50}
        Dim seen As Boolean = False
        AddHandler t.Tick, Sub()
                               Dim d As Form = OpenForm(name)
                               If d Is Nothing Then Exit Sub
                               t.Stop()
                               seen = True
                               read(d)
                               d.Close()
                           End Sub
        t.Start()
        click()
        t.Stop()
        Assert.True(seen, name & " did not open")
    End Sub

    ' Config\paraL.apl switched to a language "Deutsch" that translates some of the texts, put back
    ' afterwards.
    Public Sub WithGerman(ByVal body As Action)
        Dim db As String = Path.Combine(Application.StartupPath, "Config", "paraL.apl")
        Sqlite(db, "UPDATE Current_lang SET Lang='Deutsch'; ALTER TABLE language1 ADD COLUMN Deutsch TEXT; " &
                   "UPDATE language1 SET Deutsch='Stream schliessen' WHERE English='Close Stream'; " &
                   "UPDATE language1 SET Deutsch='Verbindung verloren' WHERE English='Connection Lost'; " &
                   "UPDATE language1 SET Deutsch='Neuverbindung' WHERE English='Reconnecting';")
        Try
            body()
        Finally
            Sqlite(db, "UPDATE Current_lang SET Lang='English'; ALTER TABLE language1 DROP COLUMN Deutsch;")
        End Try
    End Sub

    Private Sub Sqlite(ByVal db As String, ByVal sql As String)
        Dim p As Process = Process.Start(New ProcessStartInfo("sqlite3", "-bail """ & db & """ """ & sql & """") With {.UseShellExecute = False})
        p.WaitForExit()
        Assert.Equal(0, p.ExitCode)
    End Sub

    Public Function MenuTexts(ByVal c As Control) As String()
        Return c.ContextMenuStrip.Items.Cast(Of ToolStripItem)().Where(Function(i) TypeOf i Is ToolStripMenuItem).Select(Function(i) i.Text).ToArray()
    End Function

    Public Function MenuItem(ByVal c As Control, ByVal name As String) As ToolStripItem
        Return c.ContextMenuStrip.Items(name)
    End Function
End Module

' lansaTix (009): the camera tile.
Public Class LansaTixTests
    Private Function Tile() As lansaTix.lansaTix
        Return New lansaTix.lansaTix With {.DeviceName = "Camera1", .IP = "127.0.0.1", .Port = "8090", .ShowContextMenu = True}
    End Function

    <Fact>
    Public Sub MenuAndOverlayTextsComeFromTheLanguageDatabase()
        WithGerman(Sub()
                       Dim t As lansaTix.lansaTix = Tile()
                       Using f As Form = Host(t)
                           ' A text the language table lacks stays English.
                           Assert.Equal({"Full Screen", "Device Info", "Stream schliessen"}, MenuTexts(t))
                           t.ShowReconnectLabel(True)
                           Assert.Equal("Verbindung verloren" & vbCrLf & "Neuverbindung...", t.Controls("lblReconnect").Text)
                       End Using
                   End Sub)
        Dim english As lansaTix.lansaTix = Tile()
        Using f As Form = Host(english)
            Assert.Equal({"Full Screen", "Device Info", "Close Stream"}, MenuTexts(english))
        End Using
    End Sub

    <Fact>
    Public Sub OverlayIsCentredAndSharedByReconnectAndPause()
        Dim t As lansaTix.lansaTix = Tile()
        Using f As Form = Host(t)
            Dim lbl As Control = t.Controls("lblReconnect")
            t.ShowReconnectLabel(True)
            Assert.True(lbl.Visible)
            Assert.True(t.IsConnectionLost)
            Assert.Equal("Connection Lost" & vbCrLf & "Reconnecting...", lbl.Text)
            Assert.Equal(New Point(CInt((320 - lbl.Width) / 2), CInt((240 - lbl.Height) / 2)), lbl.Location)
            t.ShowPauseLabel(True)
            Assert.Equal("Paused", lbl.Text)
            ' The pause text does not touch the connection flag; clearing the reconnect overlay does.
            Assert.True(t.IsConnectionLost)
            t.ShowReconnectLabel(False)
            Assert.False(lbl.Visible)
            Assert.False(t.IsConnectionLost)
        End Using
    End Sub

    <Fact>
    Public Sub FullScreenOpensFromTheMenuAndClosesOnDoubleClick()
        Dim t As lansaTix.lansaTix = Tile()
        Using f As Form = Host(t)
            t.FullScreenViewerHandle = 4711
            Dim wnds As New List(Of IntPtr)
            AddHandler t.FullScreen, Sub(o, h) wnds.Add(h)
            MenuItem(t, "FullScreenToolStripMenuItem1").PerformClick()
            Application.DoEvents()
            Dim fs As Form = OpenForm("frmFullScreen")
            Assert.NotNull(fs)
            Assert.True(t.isFullScreen)
            Dim fsHandle As IntPtr = fs.Handle
            Assert.Equal({fsHandle}, wnds.ToArray())
            Assert.Equal(Screen.FromControl(t).Bounds, fs.Bounds)
            ' A second request while full screen opens nothing more.
            MenuItem(t, "FullScreenToolStripMenuItem1").PerformClick()
            Assert.Equal(1, wnds.Count)

            DoubleClick(fs)
            Application.DoEvents()
            Assert.True(fs.IsDisposed)
            Assert.False(t.isFullScreen)
            Assert.Equal({fsHandle, New IntPtr(4711)}, wnds.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub FullScreenIsRefusedWhenNotAllowed()
        Dim t As lansaTix.lansaTix = Tile()
        Using f As Form = Host(t)
            t.IsFullScreenAllowed = False
            Dim raised As Integer = 0
            AddHandler t.FullScreen, Sub(o, h) raised += 1
            MenuItem(t, "FullScreenToolStripMenuItem1").PerformClick()
            DoubleClick(t)
            Application.DoEvents()
            Assert.Equal(0, raised)
            Assert.Null(OpenForm("frmFullScreen"))
        End Using
    End Sub

    <Fact>
    Public Sub DeviceInfoShowsAddressAndPortOrTheDDNSName()
        Dim t As lansaTix.lansaTix = Tile()
        Using f As Form = Host(t)
            ReadDialog(Sub() MenuItem(t, "cmdCamInfo").PerformClick(), "frmInfo",
                       Sub(d)
                           Assert.Equal("Camera1", d.Controls("lblDeviceName").Text)
                           Assert.Equal("IP Address :", d.Controls("lblIP").Text)
                           Assert.Equal("127.0.0.1", d.Controls("lblIPAddress").Text)
                           Assert.Equal("8090", d.Controls("lblPort").Text)
                           Assert.True(d.Controls("lblPort").Visible)
                       End Sub)
            t.IsDDNS = True
            t.DDNSAddress = "frontdoor"
            ReadDialog(Sub() MenuItem(t, "cmdCamInfo").PerformClick(), "frmInfo",
                       Sub(d)
                           Assert.Equal("DDNS :", d.Controls("lblIP").Text)
                           Assert.Equal("frontdoor.dordaliaddns.com", d.Controls("lblIPAddress").Text)
                           Assert.False(d.Controls("lblPort").Visible)
                       End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub CloseStreamTellsTheClient()
        Dim t As lansaTix.lansaTix = Tile()
        Using f As Form = Host(t)
            Dim closed As Object = Nothing
            AddHandler t.Close_Stream, Sub(o) closed = o
            MenuItem(t, "CloseStreamToolStripMenuItem").PerformClick()
            Assert.Same(t, closed)
        End Using
    End Sub
End Class

' lwWrapper (021): the DVR channel tile, with its stream request (Communication) and snapshots.
Public Class LwWrapperTests
    Implements IClassFixture(Of LiveViewDeviceServer)

    Private ReadOnly server As LiveViewDeviceServer

    Public Sub New(ByVal server As LiveViewDeviceServer)
        Me.server = server
    End Sub

    Private Function Tile() As lwWrapper.lwWrapper
        Dim t As New lwWrapper.lwWrapper With {.DeviceName = "DVR1", .IP = "127.0.0.1", .Port = CStr(LiveViewDeviceServer.Port), .UserName = "admin", .Password = "1234", .ShowContextMenu = True}
        t.ShowChannel = 1
        Return t
    End Function

    <Fact>
    Public Sub MenuTextsComeFromTheLanguageDatabase()
        WithGerman(Sub()
                       Dim t As lwWrapper.lwWrapper = Tile()
                       Using f As Form = Host(t)
                           Assert.Equal({"Full Screen", "Device Info", "Stream schliessen"}, MenuTexts(t))
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub ConnectionLossOverlayBlocksFullScreenUntilCleared()
        Dim t As lwWrapper.lwWrapper = Tile()
        Using f As Form = Host(t)
            Dim lbl As Control = t.Controls("lblReconnect")
            Dim raised As Integer = 0
            AddHandler t.FullScreen, Sub(o, h) raised += 1
            t.ShowReconnectLabel(True)
            Assert.True(lbl.Visible)
            Assert.Equal("Connection Lost" & vbCrLf & "Reconnecting...", lbl.Text)
            Assert.False(t.IsFullScreenAllowed)
            MenuItem(t, "FullScreenToolStripMenuItem1").PerformClick()
            Assert.Equal(0, raised)
            t.ShowReconnectLabel(False)
            Assert.False(lbl.Visible)
            Assert.True(t.IsFullScreenAllowed)
            t.isConnectedForLiveview = False
            Assert.True(lbl.Visible)
            Assert.Equal("Stopped", lbl.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickOnTheOverlayOpensFullScreenAndDoubleClickThereClosesIt()
        Dim t As lwWrapper.lwWrapper = Tile()
        Using f As Form = Host(t)
            t.FullScreenViewerHandle = 815
            Dim wnds As New List(Of IntPtr)
            AddHandler t.FullScreen, Sub(o, h) wnds.Add(h)
            DoubleClick(t.Controls("lblReconnect"))
            Application.DoEvents()
            Dim fs As Form = OpenForm("frmFullScreen")
            Assert.NotNull(fs)
            Assert.True(t.isFullScreen)
            Dim fsHandle As IntPtr = fs.Handle
            Assert.Equal({fsHandle}, wnds.ToArray())
            ' The full-screen form shows the reconnect text while the client reports a loss.
            t.subReconnectLable(True)
            Assert.True(fs.Controls("lblReconnect").Visible)
            Dim again As New List(Of IntPtr)
            AddHandler t.ReconnectFullScreen, Sub(o, h) again.Add(h)
            t.subReconnectLable(False)
            Assert.False(fs.Controls("lblReconnect").Visible)
            Assert.Equal({fs.Handle}, again.ToArray())

            DoubleClick(fs)
            Application.DoEvents()
            Assert.True(fs.IsDisposed)
            Assert.False(t.isFullScreen)
            Assert.Equal({fsHandle, New IntPtr(815)}, wnds.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub DeviceInfoShowsChannelAndAddressOrTheDDNSHost()
        Dim t As lwWrapper.lwWrapper = Tile()
        t.ShowChannel = 5
        Using f As Form = Host(t)
            ReadDialog(Sub() MenuItem(t, "cmdCamInfo").PerformClick(), "frmInfo",
                       Sub(d)
                           Assert.Equal("DVR1", d.Controls("lblDeviceName").Text)
                           Assert.Equal("05", d.Controls("lblchannel").Text)
                           Assert.Equal("127.0.0.1", d.Controls("lblIPAddress").Text)
                           Assert.Equal(CStr(LiveViewDeviceServer.Port), d.Controls("lblPort").Text)
                       End Sub)
            t.ShowChannel = 12
            t.DDNSAddress = "admin@dvr.example.net"
            ReadDialog(Sub() MenuItem(t, "cmdCamInfo").PerformClick(), "frmInfo",
                       Sub(d)
                           Assert.Equal("12", d.Controls("lblchannel").Text)
                           Assert.Equal("DDNS :", d.Controls("lblIP").Text)
                           Assert.Equal("dvr.example.net", d.Controls("lblIPAddress").Text)
                           Assert.False(d.Controls("lblPort").Visible)
                       End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub CloseStreamTellsTheClient()
        Dim t As lwWrapper.lwWrapper = Tile()
        Using f As Form = Host(t)
            Dim closed As Object = Nothing
            AddHandler t.Close_Stream, Sub(o) closed = o
            MenuItem(t, "CloseStreamToolStripMenuItem").PerformClick()
            Assert.Same(t, closed)
        End Using
    End Sub

    <Fact>
    Public Sub SnapshotWritesTheTileToAFileAndShowsIt()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "snap" & Guid.NewGuid().ToString("N"))
        Dim t As lwWrapper.lwWrapper = Tile()
        t.SnapShotPath = dir
        t.ShowChannel = 3
        Using f As Form = Host(t)
            t.Snapshot()
            Dim files() As String = Directory.GetFiles(Path.Combine(dir, "Dordalia", "Snapshot", "DVR1", "Manual"), "*.bmp")
            Assert.Single(files)
            Dim viewer As Form = Application.OpenForms.OfType(Of lwWrapper.frmSnapshotViewer)().Single()
            Try
                Assert.Equal("DVR1:" & Path.GetFileName(files(0)), viewer.Text)
                Dim picture As PictureBox = viewer.Controls("PictureBox1")
                Assert.Equal(3, picture.Tag)
                ' Until the file is loaded the box shows its 16 x 16 placeholder.
                Assert.True(WaitFor(Function() picture.Image.Size = New Size(320, 240), 10))
            Finally
                viewer.Close()
                Directory.Delete(dir, True)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub StreamRequestGivesTheTileItsCID()
        Dim t As lwWrapper.lwWrapper = Tile()
        Using f As Form = Host(t)
            Dim got As New List(Of String)
            AddHandler t.CID_Received, Sub(o, cid, hwnd, product)
                                           Assert.Same(t, o)
                                           Assert.Equal(t.Handle, hwnd)
                                           SyncLock got
                                               got.Add(cid)
                                           End SyncLock
                                       End Sub
            t.Comm.GetDataForLiveStream(t.IP, t.Port, t.UserName, t.Password, "1")
            Assert.True(WaitFor(Function() got.Count = 1, 15))
            Assert.NotEqual("", got(0))
            Assert.Equal(got(0), t.CID)
        End Using
    End Sub

    <Fact>
    Public Sub StreamRequestRefusedOrUnansweredReportsTheDeviceUnreachable()
        Dim t As lwWrapper.lwWrapper = Tile()
        t.ColumnRowInfo = "0|1"
        Using f As Form = Host(t)
            Dim order As New List(Of String)
            AddHandler t.LoadNext, Sub()
                                       SyncLock order
                                           order.Add("LoadNext")
                                       End SyncLock
                                   End Sub
            AddHandler t.DeviceUnrecheable, Sub(o, pos, info)
                                                SyncLock order
                                                    order.Add(pos & " " & info)
                                                End SyncLock
                                            End Sub
            t.Comm.GetDataForLiveStream(t.IP, t.Port, t.UserName, "wrong", "1")
            Assert.True(WaitFor(Function() order.Count = 2, 15))
            Assert.Equal("LoadNext", order(0))
            Assert.StartsWith("0|1 ", order(1))
            Assert.Contains("401", order(1))

            server.SetOnline(False)
            Try
                order.Clear()
                t.Comm.GetDataForLiveStream(t.IP, t.Port, t.UserName, t.Password, "1")
                Assert.True(WaitFor(Function() order.Count = 2, 15))
                Assert.StartsWith("0|1 ", order(1))
                Assert.Null(t.CID)
            Finally
                server.SetOnline(True)
            End Try
        End Using
    End Sub
End Class

' NVRWrapper (014): the NVR view, its check, channel menu and toolbar.
Public Class NVRWrapperTests
    Implements IClassFixture(Of LiveViewDeviceServer)

    Private ReadOnly server As LiveViewDeviceServer

    Public Sub New(ByVal server As LiveViewDeviceServer)
        Me.server = server
    End Sub

    Private Function Nvr() As NVRWrapper.NVRWrapper
        Dim n As New NVRWrapper.NVRWrapper With {.DeviceName = "NVR1", .IP = "127.0.0.1", .Port = CStr(LiveViewDeviceServer.Port), .LiveViewPort = CStr(LiveViewDeviceServer.Port), .UserName = "admin", .Password = "1234", .MaxChannels = 4}
        n.ShowChannel = 1
        Return n
    End Function

    ' Hosted and connected: the check passed, the view connected and its camera is shown.
    Private Function Connected(ByVal n As NVRWrapper.NVRWrapper) As Form
        Dim connects As Integer = 0
        AddHandler n.DeviceConnected, Sub(o) connects += 1
        Dim f As Form = Host(n, 640, 480)
        Assert.True(WaitFor(Function() connects > 0), "the NVR view did not connect")
        Return f
    End Function

    Private Shared Function Tool(ByVal n As Control, ByVal name As String) As ToolStripItem
        Dim strip As ToolStrip = Nothing
        Dim find As Action(Of Control) = Sub(c)
                                             If TypeOf c Is ToolStrip Then strip = c
                                             For Each k As Control In c.Controls
                                                 find(k)
                                             Next
                                         End Sub
        find(n)
        Return strip.Items(name)
    End Function

    Private Shared Function Channels(ByVal n As Control) As ToolStripMenuItem()
        Dim menu As ToolStripDropDownItem = CType(Tool(n, "Channels"), ToolStripDropDownItem).DropDownItems(0)
        Return menu.DropDownItems.Cast(Of ToolStripMenuItem)().ToArray()
    End Function

    <Fact>
    Public Sub ConnectsAndListsTheNVRsCameras()
        Dim n As NVRWrapper.NVRWrapper = Nvr()
        Using f As Form = Connected(n)
            Assert.Equal("Camera 1,Camera 2,Camera 3,Camera 4", n.ChannelList)
            Assert.Equal({"Channel 1", "Channel 2", "Channel 3", "Channel 4"}, Channels(n).Select(Function(c) c.Text).ToArray())
            Assert.Equal({True, False, False, False}, Channels(n).Select(Function(c) c.Checked).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub ChannelMenuSwitchesTheCamera()
        Dim n As NVRWrapper.NVRWrapper = Nvr()
        Using f As Form = Connected(n)
            Dim order As New List(Of String)
            AddHandler n.CloseHandle, Sub(v, a) order.Add("CloseHandle")
            AddHandler n.ChannelChanged, Sub(o, prev, nxt) order.Add("ChannelChanged " & prev & " " & nxt)
            AddHandler n.DeviceConnected, Sub(o) order.Add("DeviceConnected")
            Channels(n)(2).PerformClick()
            Assert.True(WaitFor(Function() order.Contains("DeviceConnected")))
            Assert.Equal({"CloseHandle", "ChannelChanged 0 2", "DeviceConnected"}, order.ToArray())
            Assert.Equal(2, n.ShowChannel)
            Assert.Equal({False, False, True, False}, Channels(n).Select(Function(c) c.Checked).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub RestrictedChannelsAreLeftOutOfTheMenu()
        Dim n As NVRWrapper.NVRWrapper = Nvr()
        n.IP = Nothing
        Using f As Form = Host(n, 640, 480)
            n.RestrictedChannels = "3|12"
            n.Initilize(12)
            ' "12" holds the digits of 1 and 2 too, but only a whole entry hides a channel.
            Assert.Equal({1, 2, 4, 5, 6, 7, 8, 9, 10, 11}, Channels(n).Select(Function(c) CInt(c.Tag)).ToArray())
            ' An entry that holds a channel's digits does not hide it from a later entry that is it.
            n.RestrictedChannels = "12|2"
            n.Initilize(12)
            Assert.Equal({1, 3, 4, 5, 6, 7, 8, 9, 10, 11}, Channels(n).Select(Function(c) CInt(c.Tag)).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub SnapshotSavesTheCameraPictureAndShowsIt()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "nvrsnap" & Guid.NewGuid().ToString("N"))
        Dim n As NVRWrapper.NVRWrapper = Nvr()
        AddHandler n.SetPaths, Sub(o) n.SnapShotPath = dir
        Using f As Form = Connected(n)
            Tool(n, "cmdSnapShot").PerformClick()
            Dim files() As String = Directory.GetFiles(Path.Combine(dir, "NVR1", "Manual"), "*.jpg")
            Assert.Single(files)
            Dim viewer As Form = Application.OpenForms.OfType(Of NVRWrapper.frmSnapshotViewer)().Single()
            Try
                Dim picture As PictureBox = viewer.Controls("PictureBox1")
                Using saved As Image = Image.FromFile(files(0))
                    Assert.True(WaitFor(Function() picture.Image.Size = saved.Size, 10))
                End Using
            Finally
                viewer.Close()
                Directory.Delete(dir, True)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AudioButtonTogglesAndFullScreenButtonTellsTheClient()
        Dim n As NVRWrapper.NVRWrapper = Nvr()
        Using f As Form = Connected(n)
            Dim audio As ToolStripItem = Tool(n, "cmdAudio")
            audio.PerformClick()
            Assert.True(n.AudioSwitchStatus)
            Assert.Equal("Audio On", audio.ToolTipText)
            audio.PerformClick()
            Assert.False(n.AudioSwitchStatus)
            Assert.Equal("Audio Off", audio.ToolTipText)
            Dim full As Object = Nothing
            AddHandler n.NVRFullScreen, Sub(o) full = o
            Tool(n, "cmdFullScreen").PerformClick()
            Assert.Same(n, full)
        End Using
    End Sub

    <Fact>
    Public Sub CloseStreamSwitchesAudioOffTellsTheClientAndDisposes()
        Dim n As NVRWrapper.NVRWrapper = Nvr()
        Using f As Form = Connected(n)
            Dim order As New List(Of String)
            AddHandler n.AudioSwitchRequest, Sub(o, flag) order.Add("Audio " & flag)
            AddHandler n.Close_Stream, Sub(o) order.Add("Close_Stream")
            Tool(n, "CloseStream").PerformClick()
            Assert.Equal({"Audio False", "Close_Stream"}, order.ToArray())
            Assert.True(n.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub ReconnectChecksTheNVRAgainAndConnectsOnceItAnswers()
        Dim n As NVRWrapper.NVRWrapper = Nvr()
        n.ReconnectTimeout = 1
        n.ColumnRowInfo = "1|0"
        Using f As Form = Connected(n)
            Dim unreachable As New List(Of String)
            Dim connects As Integer = 0
            AddHandler n.DeviceUnrecheable, Sub(o, pos, info)
                                                SyncLock unreachable
                                                    unreachable.Add(pos)
                                                End SyncLock
                                            End Sub
            AddHandler n.DeviceConnected, Sub(o) connects += 1
            server.SetOnline(False)
            Try
                n.Reconnect()
                Assert.True(WaitFor(Function() unreachable.Count > 0, 15))
                Assert.Equal("1|0", unreachable(0))
                Assert.Equal(0, connects)
            Finally
                server.SetOnline(True)
            End Try
            n.Reconnect()
            Assert.True(WaitFor(Function() connects > 0, 15))
            Assert.Equal(1, unreachable.Count)
        End Using
    End Sub

    <Fact>
    Public Sub NVRCheckRefusesWrongCredentials()
        Dim comm As New NVRWrapper.Communication
        Dim result As String = Nothing
        AddHandler comm.DeviceReachable, Sub() result = "reachable"
        AddHandler comm.DeviceNotReachable, Sub(data) result = data
        comm.thrdCheckNVRStatus("127.0.0.1", CStr(LiveViewDeviceServer.Port), "admin", "wrong")
        Assert.True(WaitFor(Function() result IsNot Nothing, 15))
        Assert.Contains("401", result)
        result = Nothing
        comm.thrdCheckNVRStatus("127.0.0.1", CStr(LiveViewDeviceServer.Port), "admin", "1234")
        Assert.True(WaitFor(Function() result IsNot Nothing, 15))
        Assert.Equal("reachable", result)
    End Sub
End Class
