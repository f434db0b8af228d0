Imports System.ComponentModel
Imports System.Net
Imports System.Net.Sockets
Imports System.Runtime.InteropServices
Imports System.Threading

' The device controls as the programs host them: 004's AxLightWeightOcx on a form (001's archive
' download, 022's live capture) and 005's AxLVActiveX (014's live view), with the device server
' stand-in (bin/DeviceServer.exe) as the DVR/NVR.
Public Class AxWrapperTests
    Implements IClassFixture(Of AxWrapperTests.DeviceServer)

    Private Const User As String = "admin", Pass As String = "1234"
    Private ReadOnly server As DeviceServer

    Public Sub New(ByVal server As DeviceServer)
        Me.server = server
    End Sub

    ' bin/DeviceServer.exe on a port of its own, for the tests of this class.
    Public Class DeviceServer
        Inherits DeviceServerProcess

        Public Sub New()
            MyBase.New(18094)
        End Sub
    End Class

    ' A form holding the control as the designer builds it, shown.
    Private Shared Function Host(Of T As Control)(ByVal ax As T) As Form
        Dim f As New Form
        CType(ax, ISupportInitialize).BeginInit()
        f.Controls.Add(ax)
        CType(ax, ISupportInitialize).EndInit()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        While Not condition()
            If Now > until Then Return False
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        Return True
    End Function

    Private Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim p As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return p
    End Function

    Private Shared Function IsJpeg(ByVal data As Byte()) As Boolean
        Using img As Image = Image.FromStream(New MemoryStream(data))
            Return img.RawFormat.Equals(Imaging.ImageFormat.Jpeg)
        End Using
    End Function

    ' 001 frmStartArchiveProcess.MaxSizeReceive: the archive of channels "1,2" is downloaded into
    ' the .avr file; the wait loop spins on the UI thread until LWArchiveStatusEvent reports
    ' received = total and closes the stream.
    <Fact>
    Public Sub ArchiveDownloadEndsInArchiveStatusEventWithTheFileAtThePath()
        Dim avr As String = Path.Combine(Path.GetTempPath(), "ax" & Guid.NewGuid().ToString("N") & ".avr")
        Dim ax As New AxLightWeightOcxLib.AxLightWeightOcx
        Dim f As Form = Host(ax)
        Try
            ax.InitialStream()
            Dim completed As Boolean = False, lost As Boolean = False, total As UInteger = 0
            Dim onLoss As AxLightWeightOcxLib._DLightWeightOcxEvents_OnConnectionLossEventHandler = Sub(s, e) lost = True
            Dim onStatus As AxLightWeightOcxLib._DLightWeightOcxEvents_ArchiveStatusEventEventHandler = Nothing
            onStatus = Sub(s, e)
                           If e.totalFileSize = e.totalFileReceived Then
                               ax.CloseArchiveStream(e.handle)
                               RemoveHandler ax.OnConnectionLoss, onLoss
                               RemoveHandler ax.ArchiveStatusEvent, onStatus
                               total = e.totalFileSize
                               completed = True
                           End If
                       End Sub
            AddHandler ax.OnConnectionLoss, onLoss
            AddHandler ax.ArchiveStatusEvent, onStatus
            Dim handle As UInteger = ax.OpenArchiveStream("127.0.0.1", server.Port, "cid", 1000UI, 2000UI, 0, 1, avr, 0, User, Pass)
            For Each channel As String In "1,2".Split(","c)
                ax.AddArchiveChannel(handle, CInt(channel))
            Next
            ax.StartArchiveStream(handle)
            Dim until As Date = Now.AddSeconds(20)
            Do Until completed OrElse lost OrElse Now > until
            Loop
            Assert.True(completed)
            Assert.False(lost)
            Assert.True(File.Exists(avr))
            Assert.Equal(CLng(total), New FileInfo(avr).Length)
            Assert.True(total > 0)
        Finally
            f.Close()
            File.Delete(avr)
        End Try
    End Sub

    ' 001's other way out of the wait loop: a DVR that does not answer gives OnConnectionLoss and
    ' no archive file.
    <Fact>
    Public Sub ArchiveFromADeviceThatDoesNotAnswerEndsInConnectionLoss()
        Dim avr As String = Path.Combine(Path.GetTempPath(), "ax" & Guid.NewGuid().ToString("N") & ".avr")
        Dim ax As New AxLightWeightOcxLib.AxLightWeightOcx
        Dim f As Form = Host(ax)
        Try
            Dim lost As Boolean = False, completed As Boolean = False
            AddHandler ax.OnConnectionLoss, Sub(s, e) lost = True
            AddHandler ax.ArchiveStatusEvent, Sub(s, e) completed = True
            Dim handle As UInteger = ax.OpenArchiveStream("127.0.0.1", FreePort(), "cid", 1000UI, 2000UI, 0, 1, avr, 0, User, Pass)
            ax.AddArchiveChannel(handle, 1)
            ax.StartArchiveStream(handle)
            Assert.True(WaitFor(Function() lost OrElse completed))
            Assert.True(lost)
            Assert.False(completed)
            Assert.False(File.Exists(avr))
        Finally
            f.Close()
        End Try
    End Sub

    ' 022 NotifyIcon.CaptureFrames: each live frame of the session is read from e.frameBuffer
    ' (frameSize bytes) and is a JPEG image; after ReleaseCaptureFrameHandler no frame follows.
    <Fact>
    Public Sub LiveCaptureDeliversJpegFramesUntilReleased()
        Dim ax As New AxLightWeightOcxLib.AxLightWeightOcx
        Dim f As Form = Host(ax)
        Try
            ax.InitialStream()
            Dim frames As New List(Of Byte())
            AddHandler ax.CaptureFrame, Sub(s, e)
                                            Dim managedArray(CInt(e.frameSize) - 1) As Byte
                                            Marshal.Copy(New IntPtr(e.frameBuffer), managedArray, 0, CInt(e.frameSize))
                                            Assert.Equal("session1", e.sessionID)
                                            SyncLock frames
                                                frames.Add(managedArray)
                                            End SyncLock
                                        End Sub
            Dim handle As UInteger = ax.CreateCaptureFrameHandler("127.0.0.1", server.Port, "session1", 1, 0, User, Pass)
            Assert.True(WaitFor(Function() frames.Count >= 3))
            ax.ReleaseCaptureFrameHandler(handle)
            Thread.Sleep(500)
            Dim count As Integer = frames.Count
            Thread.Sleep(800)
            Assert.Equal(count, frames.Count)
            Assert.True(IsJpeg(frames(0)))
        Finally
            f.Close()
        End Try
    End Sub

    ' 022 AxLightWeightOcx1_OnConnectionLoss1: when the DVR stops answering during a recording the
    ' control reports the session's loss with a state code other than 1.
    <Fact>
    Public Sub LiveCaptureReportsConnectionLossOfTheSessionWhenTheDeviceStopsAnswering()
        Dim ax As New AxLightWeightOcxLib.AxLightWeightOcx
        Dim f As Form = Host(ax)
        Try
            ax.InitialStream()
            Dim frames As Integer = 0, lostSession As String = Nothing, state As UInteger = 1
            AddHandler ax.CaptureFrame, Sub(s, e) Interlocked.Increment(frames)
            AddHandler ax.OnConnectionLoss, Sub(s, e)
                                                state = e.stateCode
                                                lostSession = e.sessionID
                                            End Sub
            ax.CreateCaptureFrameHandler("127.0.0.1", server.Port, "session2", 2, 0, User, Pass)
            Assert.True(WaitFor(Function() frames > 0))
            server.SetOnline(False)
            Assert.True(WaitFor(Function() lostSession IsNot Nothing))
            Assert.Equal("session2", lostSession)
            Assert.NotEqual(1UI, state)
        Finally
            server.SetOnline(True)
            f.Close()
        End Try
    End Sub

    ' 014 NVRWrapper: CreateComplete once the control exists, then LiveViewConnect (OnEvent 0 =
    ' connected, with the NVR's cameras), ConnectToCamera (OnEvent 3 = camera connected) and the
    ' snapshot JPEG at the path given.
    <Fact>
    Public Sub LiveViewConnectsToTheNvrCameraAndTakesASnapshot()
        Dim ax As New AxLVActiveXLib.AxLVActiveX
        Dim created As Boolean = False
        Dim events As New List(Of Integer)
        AddHandler ax.CreateComplete, Sub(s, e) created = True
        AddHandler ax.OnEvent, Sub(s, e)
                                   SyncLock events
                                       events.Add(e.iEventID)
                                   End SyncLock
                               End Sub
        Dim f As Form = Host(ax)
        Dim snap As String = Path.Combine(Path.GetTempPath(), "ax" & Guid.NewGuid().ToString("N") & ".jpg")
        Try
            Assert.True(WaitFor(Function() created))
            With ax
                .SetView1x1()
                .IPAddress = "127.0.0.1"
                .Port = server.Port
                .UserName = User
                .Password = Pass
                .Play()
                .OnConnect()
            End With
            Assert.True(WaitFor(Function() events.Count > 0))
            Assert.Equal(CInt(LVActiveXLib.LVEventConstants.enumOnConnectSuccess), events(0))
            Assert.True(ax.GetCameraCount() > 0)
            Assert.NotEqual("", ax.GetCameraName(0))
            ax.ConnectToCamera(0, 1)
            Assert.True(WaitFor(Function() events.Count > 1))
            Assert.Equal(CInt(LVActiveXLib.LVEventConstants.enumOnCameraConnected), events(1))
            ax.Snapshot(0, snap)
            Assert.True(IsJpeg(File.ReadAllBytes(snap)))
        Finally
            f.Close()
            File.Delete(snap)
        End Try
    End Sub

    ' 014 OnEVT's failure branch: a login the NVR refuses gives OnEvent 1 (connect failed).
    <Fact>
    Public Sub LiveViewWithAWrongPasswordReportsConnectFailed()
        Dim ax As New AxLVActiveXLib.AxLVActiveX
        Dim f As Form = Host(ax)
        Try
            Dim events As New List(Of Integer)
            AddHandler ax.OnEvent, Sub(s, e) events.Add(e.iEventID)
            ax.IPAddress = "127.0.0.1"
            ax.Port = server.Port
            ax.UserName = User
            ax.Password = "wrong"
            ax.Play()
            ax.OnConnect()
            Assert.True(WaitFor(Function() events.Count > 0))
            Assert.Equal(CInt(LVActiveXLib.LVEventConstants.enumOnConnectFailed), events(0))
        Finally
            f.Close()
        End Try
    End Sub
End Class
