' A Windows Forms user control that shows the live view of one networked video recorder through an
' embedded ActiveX viewer, and reports what happens to it as events for the host. When the viewer
' is created, it hides itself and asks the Communication object to check that the device is
' reachable. A reachable result is marshaled to the UI thread, which starts a worker thread
' running LiveViewConnect. The viewer's OnEvent callbacks are marshaled into OnEVT: on connect
' success it selects the channel, builds the channel menu and reads the camera names into
' ChannelList, and on failure or disconnect it raises DeviceUnrecheable or LoadNext. Reconnect
' arms a timer that reruns the reachability check after ReconnectTimeout ticks. _ShowChannel is
' zero-based while the chann menu array is one-based, and toolbar captions come from a shared
' language collection filled from an OleDb database when the control loads.
Imports System.Data.OleDb
Public Class NVRWrapper

#Region "Private Member Varibles"
    ''' <summary>
    ''' Declared WithEvents so that comm_DeviceReachable and comm_DeviceNotReachable below receive
    ''' the results of thrdCheckNVRStatus.
    ''' </summary>
    Private WithEvents comm As New Communication
    ''' <summary>
    ''' Set only through LiveViewPort, which turns an empty value into "5150". LiveViewConnect
    ''' converts it with CInt, so if the property is never set, the "" here makes that conversion
    ''' fail and no connection is made.
    ''' </summary>
    Private _LVPort As String = ""
    Private _ChannelList As String = ""
    Private _CameraName As String = ""
    Private _DeviceID As Integer = 0
    Private _StreamID As Integer = 1
    Private _UserName As String = ""
    Private _Password As String = ""
    Private _PORT As String = ""
    Private _IP As String = ""
    Private _SnapShotPath As String
    Private _UnPinStatus As Boolean = False
    Private _ReconnectTimeOut As Integer = 0
    ''' <summary>
    ''' Zero-based: the ShowChannel setter subtracts one, but the getter returns the stored value.
    ''' Setting 3 stores 2, reading gives 2, and chann(ShowChannel + 1) = chann(3) is the menu item
    ''' that gets checked.
    ''' </summary>
    Private _ShowChannel As Integer
    Private _RestrictToolbar As Boolean = False
    Private _ShowToolbar As Boolean = False
    Private _IsDDNS As Boolean = False
    Private _DDNSAddress As String = ""
    Private _SkipLiveStream As Boolean = False
    Private _DeviceType As String = ""
    Private _DeviceModel As String = ""
    Private _MAC As String = ""
    Private _RecordingType As String = ""
    Private _ShowUnPinButton As Boolean = True
    Private _ViewverHandle As String
    Private _AudioHandle As IntPtr
    Private _StopSessionIDRequest As Boolean = False
    Private _ProductNo As Integer
    Private _SetFocus As Boolean = True
    Private RecordingInProgress As Boolean = False
    ''' <summary>
    ''' Pipe-separated channel numbers that are left out of the menu and ignored by clicks. Nothing
    ''' means no channel is restricted.
    ''' </summary>
    Private _RestrictedChannels As String
    Private _NotifyForConnectionLoss As Boolean = True
    Private _GetScreenInfo As Integer
    Private _AudioSwitchStatus As Boolean = False
    Private ShowToolStripBL As Boolean = False
    Public Event Close_Stream(ByVal Ralrarex As Object)
    Public Event NVRFullScreen(ByVal NVRWrapper As Object)
    Public Event GetChannelList(ByVal NVRWrapper As Object, ByVal ChannelNames() As String)
    Public Event CameraNotConnected(ByVal NuuoWrapper As Object, ByVal Channel As Integer)
    Public Event DeviceConnected(ByVal NVRWrapper As Object)
    Public Event OnEvent(ByVal sender As Object, ByVal e As String)
    Public Event QuickPlaybackClick(ByVal NVRWrapper As Object)
    Public Event UnpinClick(ByVal NVRWrapper As Object, ByVal ColumnRowInfo As String)
    Public Event PinClick(ByVal NVRWrapper As Object, ByVal ColumnRowInfo As String)
    Public Event ConfigureSettingsClick(ByVal NVRWrapper As Object, ByVal ColumnRowInfo As String)
    Public Event DeviceUnrecheable(ByVal NVRWrapper As Object, ByVal ColumnRowInfo As String, ByVal ErrorInfo As String)
    Public Event ClickedEvent(ByVal NVRWrapper As Object, ByVal ColumnRowInfo As String, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public ColumnRowInfo As String
    ''' <summary>
    ''' Indexed from 1 to MaxChannels, and slot 0 is never used, so the 33 slots cover channels 1 to
    ''' 32. Restricted channels also get a fresh item, but it is never added to the menu.
    ''' </summary>
    Dim chann(32) As ToolStripMenuItem ' array hold all channel = MaxChannel
    Dim ChannelNames(32) As String
    Dim MatrixMenu(3) As ToolStripMenuItem
    Public Event CID_Received(ByVal Obj As Object, ByVal CID As String, ByVal hwdObj As IntPtr, ByVal ProductNo As Integer)
    Public Event CloseHandle(ByVal VideoHandle As String, ByVal AudioHandle As IntPtr)
    Dim DeviceNameStr As String = ""
    Dim isMenuLoaded As Boolean = False
    Dim NoOfChannels As Integer = 0
    Public Event LoadNext()
    Public Event SetPaths(ByVal obj As Object)
    Public Event OnSnapshot(ByVal obj As Object)
    Public Event ActiveStreamTypeChange(ByVal obj As Object)
    Public Event ChannelChanged(ByVal NVRWrapper As Object, ByVal PreviousChannel As Integer, ByVal NextChannel As Integer)
    Public Event AudioSwitchRequest(ByVal Obj As NVRWrapper, ByVal flag As Boolean)
    Public Event RefreshStreamView(ByVal Handle As String)
    Public Event DeviceStatusCamera(ByVal NuuoWrapper As NVRWrapper, ByVal Status As String)
    Dim MatrixcCameraMapCounter As Integer = 0
    Dim Matrix3by3cCameraMapCounter As Integer = 0
    Dim ResizedforSnapshot As Boolean = False
    Dim SnapshotChInfo As String = ""
    Dim Iteration As Integer = 0
    ''' <summary>
    ''' Counts ReconnectTimer ticks. It is reset only when it reaches _ReconnectTimeOut, so stopping
    ''' the timer elsewhere leaves the count partway for the next Reconnect.
    ''' </summary>
    Dim TimerCounter As Integer = 0
    Dim ReconnectAttempt As Boolean = False
    Dim flagFullScreen As Boolean = False
    Dim Streams(8) As ToolStripMenuItem
    Private _RecordPath As String

#End Region

#Region "Public Property"
    Public Property LiveViewPort() As String
        Get
            Return _LVPort
        End Get
        Set(ByVal value As String)
            ' In VB, Nothing = "" is True for strings, so both Nothing and an empty string fall
            ' back to the default port.
            _LVPort = If(value = "", "5150", value)
        End Set
    End Property
    Public Property ShowChannel() As Integer
        Get
            Return _ShowChannel
        End Get
        Set(ByVal value As Integer)
            _ShowChannel = value - 1
        End Set
    End Property
    Public Property RecordingType() As String
        Get
            Return _RecordingType
        End Get
        Set(ByVal value As String)
            _RecordingType = value
        End Set
    End Property
    Public Property StreamID() As Integer
        Get
            Return _StreamID
        End Get
        Set(ByVal value As Integer)
            _StreamID = value
        End Set
    End Property
    ''' <summary>
    ''' Shares NoOfChannels with ChannelMenuLoad, which overwrites it. OnEVT passes this value to
    ''' Initilize when a connection succeeds.
    ''' </summary>
    Public Property MaxChannels() As Integer
        Get
            Return NoOfChannels
        End Get
        Set(ByVal value As Integer)
            NoOfChannels = value
        End Set
    End Property
    Public Property DeviceName() As String
        Get
            Return DeviceNameStr
        End Get
        Set(ByVal value As String)
            DeviceNameStr = value
            lblDeviceName.Text = value
        End Set
    End Property
    ''' <summary>
    ''' The value is typed String but stored in an Integer field, so it goes through VB's implicit
    ''' conversion, and text that is not numeric raises InvalidCastException.
    ''' </summary>
    Public Property DeviceID() As String
        Get
            Return _DeviceID
        End Get
        Set(ByVal value As String)
            _DeviceID = value
        End Set
    End Property
    Public ReadOnly Property ChannelList() As String
        Get
            Return _ChannelList
        End Get
    End Property
    Public Property CameraName() As String
        Get
            Return _CameraName
        End Get
        Set(ByVal value As String)
            _CameraName = value
        End Set
    End Property
    Public Property UserName() As String
        Get
            Return _UserName
        End Get
        Set(ByVal value As String)
            _UserName = value
        End Set
    End Property
    Public Property IP() As String
        Get
            Return _IP
        End Get
        Set(ByVal value As String)
            _IP = value
        End Set
    End Property
    Public Property Port() As String
        Get
            Return _PORT
        End Get
        Set(ByVal value As String)
            _PORT = value
        End Set
    End Property
    Public Property Password() As String
        Get
            Return _Password
        End Get
        Set(ByVal value As String)
            _Password = value
        End Set
    End Property
    Public Property IsDDNS() As Boolean
        Get
            Return _IsDDNS
        End Get
        Set(ByVal value As Boolean)
            _IsDDNS = value
        End Set
    End Property
    Public Property DDNSAddress() As String
        Get
            Return _DDNSAddress
        End Get
        Set(ByVal value As String)
            _DDNSAddress = value
        End Set
    End Property
    Public Property StreamCloseVisible() As Boolean
        Get
            Return CloseStream.Visible
        End Get
        Set(ByVal value As Boolean)
            ' The close button and its separator are always shown or hidden together.
            CloseStream.Visible = value
            toolStripSeparator.Visible = value
        End Set
    End Property
    Public Property SkipLiveStream() As Boolean
        Get
            Return _SkipLiveStream
        End Get
        Set(ByVal value As Boolean)
            _SkipLiveStream = value
        End Set
    End Property
    Public Property SnapShotPath() As String
        Get
            Return _SnapShotPath
        End Get
        Set(ByVal value As String)
            _SnapShotPath = value
        End Set
    End Property
    Public Property RecordPath() As String
        Get
            Return _RecordPath
        End Get
        Set(ByVal value As String)
            _RecordPath = value
        End Set
    End Property
    Public Property UnpinStatus() As Boolean
        Get
            Return _UnPinStatus
        End Get
        Set(ByVal value As Boolean)
            _UnPinStatus = value
            ' The image tracks the status: True uses image 1 and False uses image 0. UnPin_Click
            ' reads this flag to decide which event to raise.
            If value = True Then
                UnPin.Image = ImageList1.Images(1)
            Else
                UnPin.Image = ImageList1.Images(0)
            End If
        End Set
    End Property
    Public WriteOnly Property DeviceNameVisible() As Boolean
        Set(ByVal value As Boolean)
            lblDeviceName.Visible = value
        End Set
    End Property
    Public Property ReconnectTimeout() As Integer
        Get
            Return _ReconnectTimeOut
        End Get
        Set(ByVal value As Integer)
            _ReconnectTimeOut = value
        End Set
    End Property
    Public WriteOnly Property RestrictToolBar() As Boolean
        Set(ByVal value As Boolean)
            _RestrictToolbar = value
        End Set
    End Property
    Public WriteOnly Property ShowToolBar() As Boolean
        Set(ByVal value As Boolean)
            _ShowToolbar = value
            ToolStrip1.Visible = value
        End Set
    End Property
    Public Property DeviceType() As String
        Get
            Return _DeviceType
        End Get
        Set(ByVal value As String)
            _DeviceType = value
        End Set
    End Property
    Public Property DeviceModel() As String
        Get
            Return _DeviceModel
        End Get
        Set(ByVal value As String)
            _DeviceModel = value
        End Set
    End Property
    Public ReadOnly Property MAC() As String
        Get
            Return _MAC
        End Get
    End Property
    Public Property ShowUnPinButton() As Boolean
        Get
            Return _ShowUnPinButton
        End Get
        Set(ByVal value As Boolean)
            _ShowUnPinButton = value
            UnPin.Visible = value
            ToolStripSeparator4.Visible = value
        End Set
    End Property
    Public Property ViewerHandle() As String
        Get
            Return _ViewverHandle
        End Get
        Set(ByVal value As String)
            _ViewverHandle = value
        End Set
    End Property
    Public Property AudioHandle() As IntPtr
        Get
            Return _AudioHandle
        End Get
        Set(ByVal value As IntPtr)
            _AudioHandle = value
        End Set
    End Property
    Public Property StopSessionIDRequest() As Boolean
        Get
            Return _StopSessionIDRequest
        End Get
        Set(ByVal value As Boolean)
            _StopSessionIDRequest = value
        End Set
    End Property
    Public Property ProductNo() As Integer
        Get
            Return _ProductNo
        End Get
        Set(ByVal value As Integer)
            _ProductNo = value
        End Set
    End Property
    Public Property SetFocus() As Boolean
        Get
            Return _SetFocus
        End Get
        Set(ByVal value As Boolean)
            _SetFocus = value
        End Set
    End Property
    Public Property NotifyForConnectionLoss() As Boolean
        Get
            Return _NotifyForConnectionLoss
        End Get
        Set(ByVal value As Boolean)
            _NotifyForConnectionLoss = value
        End Set
    End Property
    Public ReadOnly Property PictureBoxHandle() As IntPtr
        Get
            ' CreateControl makes sure Panel1 has a window handle before it is read. If that
            ' fails, the inner catch still reads Handle. Only if that also fails does the outer
            ' catch show a message and return Nothing, which is IntPtr.Zero.
            Try
                Try
                    Panel1.CreateControl()
                    'us newer handle
                    Return Panel1.Handle

                Catch ex As Exception
                    Return Panel1.Handle
                End Try
            Catch ex As Exception
                MsgBox(ex.Message, "", "in Handle Create")
            End Try
            Return Nothing

        End Get
    End Property
    Public Property RestrictedChannels() As String
        Get
            Return _RestrictedChannels
        End Get
        Set(ByVal value As String)
            _RestrictedChannels = value
        End Set
    End Property
    Public Property AudioSwitchStatus() As Boolean
        Get
            Return _AudioSwitchStatus
        End Get
        Set(ByVal value As Boolean)
            ' False sets image 3 and the "Audio Off" tooltip, and True sets image 2 and the "Audio
            ' On" tooltip, so the icon always matches the stored flag.
            If value = False Then
                cmdAudio.Image = ImageList1.Images(3)
                cmdAudio.ToolTipText = General.CheckCollection("Audio Off")
                _AudioSwitchStatus = False
            Else
                cmdAudio.Image = ImageList1.Images(2)
                cmdAudio.ToolTipText = General.CheckCollection("Audio On")
                _AudioSwitchStatus = True
            End If
        End Set
    End Property
    Public Property InitRecording() As Boolean
        Get
            Return RecordingInProgress
        End Get
        Set(ByVal value As Boolean)
            RecordingInProgress = value
        End Set
    End Property
#End Region

#Region "Generate Events"
    Private Sub NVRWrapper_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        ' Accepts every drag effect for any data dragged over the control.
        e.Effect = DragDropEffects.All
    End Sub
    ''' <summary>
    ''' This handler has no Handles clause, so it runs only where it is attached with AddHandler.
    ''' </summary>
    Private Sub QuickPlayBack_Click(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent QuickPlaybackClick(Me)
    End Sub
    Private Sub UnPin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnPin.Click
        ' The handler does not change UnpinStatus. Each click keeps raising the same event until
        ' UnpinStatus is set from outside, and only the tooltip text changes here.
        If UnpinStatus = True Then
            RaiseEvent PinClick(Me, ColumnRowInfo)
            UnPin.ToolTipText = General.CheckCollection("UnPin")
        Else
            RaiseEvent UnpinClick(Me, ColumnRowInfo)
            UnPin.ToolTipText = General.CheckCollection("Pin")
        End If
    End Sub
    Private Sub CloseStream_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseStream.Click
        ' The control is hidden first. While the snapshot timer is enabled, messages are pumped
        ' for 40 × 200 ms, about 8 seconds, before the disconnect. Enabled is not checked again
        ' inside the loop, so the full wait always runs.
        Me.Visible = False
        If SnapshotTimer.Enabled Then
            For i As Integer = 1 To 40
                Application.DoEvents()
                System.Threading.Thread.Sleep(200)
                Application.DoEvents()
            Next
        End If
        Me.AxLVActiveX1.DisConnect()
        ReconnectTimer.Enabled = False
        Me.BackColor = Color.Black
        ' Turning off connection-loss notices and requesting audio off both happen before
        ' Close_Stream, so handlers see the stream already closed. Errors from Dispose are
        ' ignored.
        _NotifyForConnectionLoss = False
        RaiseEvent AudioSwitchRequest(Me, False)
        RaiseEvent Close_Stream(Me)
        Try : Me.Dispose() : Catch ex As Exception : End Try
    End Sub
    Private Sub AdvanceButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdvanceButton.Click
        RaiseEvent ConfigureSettingsClick(Me, ColumnRowInfo)
    End Sub
    Private Sub cmdSnapShot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSnapShot.Click
        Dim Form1 As frmSnapshotViewer
        ' SetPaths is raised before the path is built, so a handler can fill SnapShotPath and
        ' DeviceName first.
        RaiseEvent SetPaths(Me)
        ' For SnapShotPath "D:\Snaps" and DeviceName "NVR1", the file goes to
        ' D:\Snaps\NVR1\Manual\ and is named from the time pattern. "hh" is a 12-hour clock with
        ' no AM/PM marker, so a morning shot and an evening shot can get the same name.
        Dim Path As String = Me.SnapShotPath & "\" & Me.DeviceName & "\" & "Manual" & "\" & Format(Now, "yyyy-MM-dd-hh-mm-ss") & ".jpg"
        If System.IO.Directory.Exists(Me.SnapShotPath & "\" & Me.DeviceName & "\" & "Manual" & "\") = False Then
            System.IO.Directory.CreateDirectory(Me.SnapShotPath & "\" & Me.DeviceName & "\" & "Manual" & "\")
        End If
        Me.AxLVActiveX1.Snapshot(0, Path)
        ' The viewer form receives the saved file's path through its Tag.
        Form1 = New frmSnapshotViewer
        Form1.Tag = Path
        Form1.Show()
    End Sub
#End Region

#Region "Language Support"
    Public Sub FillCollection()
        Dim Counter As Integer = 1
        Try
            ' The second column is the one named by General.setLanguage, with any "]" removed so
            ' the name stays inside one pair of brackets. The English column is aliased "en".
            Dim dadpt As New OleDbDataAdapter("Select English as en,  [" & Replace(General.setLanguage, "]", "") & "]" & "  from language1", General.ConnLang)
            Dim DtTable1 As New DataTable
            DtTable1.Clear()
            dadpt.Fill(DtTable1)
            For Each dr As DataRow In DtTable1.Rows
                Counter = Counter + 1
                ' Collection.Add(item, key): the translated text is stored under its English text
                ' as the key. A duplicate English key throws, which ends the loop.
                General.ClanguageCol.Add(dr(General.setLanguage), CStr(dr.Item("en")))
            Next
        Catch ex As Exception
            ' Counter starts at 1 and rises before each Add. A failed query shows 1, and a failure
            ' on the third row shows 4. Rows already added stay in the collection.
            MsgBox(Counter)
        End Try
    End Sub
#End Region

#Region "Form Events"
    Private Sub NVRWrapper_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This is a shared property, so it turns off cross-thread call checks for every control in
        ' the process, not just this one.
        Control.CheckForIllegalCrossThreadCalls = False
        Try
            ' The language collection is shared and is cleared each time an instance loads. It is
            ' refilled only when paraL.apl exists and the stored language is not English.
            General.ClanguageCol.Clear()
            If System.IO.File.Exists(Application.StartupPath & "\Config\paraL.apl") = False Then
                General.chkLanguageDB = False
            Else
                General.chkLanguageDB = True
                Dim Dadpt As New OleDbDataAdapter("Select Lang from Current_lang", General.ConnLang)
                Dim Dtable As New DataTable
                Dtable.Clear()
                Dadpt.Fill(Dtable)
                General.setLanguage = "English"
                Try
                    If Dtable.Rows.Count > 0 Then
                        ' Only the first row of Current_lang is read. An empty table or an
                        ' unreadable value leaves the "English" default, which skips
                        ' FillCollection.
                        General.setLanguage = Dtable.Rows(0).Item(0)
                    End If
                Catch ex As Exception
                End Try
                If Not (General.setLanguage = "English") Then FillCollection()
            End If
        Catch ex As Exception
        End Try
        UnPin.ToolTipText = General.CheckCollection("Unpin")
        cmdAudio.ToolTipText = General.CheckCollection("Audio Off")
        cmdSnapShot.ToolTipText = General.CheckCollection("Take a Snapshot")
        AdvanceButton.ToolTipText = General.CheckCollection("Configure Settings")
        CloseStream.ToolTipText = General.CheckCollection("Close Stream")
        Channels.ToolTipText = General.CheckCollection("Channel")
        ' The toolbar starts hidden. ChannelMenuLoad shows it once at least one channel item is
        ' added.
        ToolStrip1.Visible = False

        AdvanceButton.Visible = True
        If _SetFocus = True Then Me.Focus()
    End Sub

    ''' <summary>
    ''' The menu is built first, so that chann(ShowChannel + 1) exists before it is checked. Any
    ''' error, such as an index outside the array, is only printed to the debug output.
    ''' </summary>
    Public Sub Initilize(ByVal MaxChannels As Integer)
        Try
            ChannelMenuLoad(MaxChannels)
            isMenuLoaded = True
            chann(ShowChannel + 1).Checked = True
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub
#End Region

#Region "Channel Collection"
    Private Sub ChannelMenuLoad(ByVal MaxChannels As Integer)
        NoOfChannels = MaxChannels
        ' Zero channels records NoOfChannels = 0 and leaves the existing menu items in place,
        ' because Clear is only reached in the Else branch.
        If MaxChannels = 0 Then
        Else
            ChannelToolStripMenuItem.DropDownItems.Clear()
            For i As Integer = 1 To MaxChannels : chann(i) = New ToolStripMenuItem  ' dynamic making  menu 
                Dim NumArray() As String
                If Not _RestrictedChannels Is Nothing Then
                    NumArray = _RestrictedChannels.Split("|")
                    ' A channel is skipped when a "|" entry is its number. With "3|12", channels 3
                    ' and 12 are skipped, and channels 1 and 2 stay in the menu.
                    If Array.IndexOf(NumArray, i.ToString) >= 0 Then GoTo NextIter
                End If
                ' All generated items share this Name. They are told apart by Tag and by the
                ' number at the end of Text.
                chann(i).Name = "Channel1ToolStripMenuItem" ' same name form property window
                chann(i).Size = New System.Drawing.Size(152, 22) ' size same
                ' The number follows a single space. ChannelMenuItemClick splits the text on
                ' spaces and takes element 1, so the caption for "Channel" must not contain a
                ' space itself.
                chann(i).Text = General.CheckCollection("Channel") & " " & i
                chann(i).Tag = i
                chann(i).RightToLeft = System.Windows.Forms.RightToLeft.No
                ' Each rebuild creates new item objects, so handlers are not stacked on the same
                ' item.
                AddHandler chann(i).Click, AddressOf ChannelMenuItemClick ' click hander
                ChannelToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {chann(i)}) ' adding to main Channel Menu
                ' Shown regardless of _RestrictToolbar. Only the right-click path in
                ' Panel1_MouseClick checks that flag.
                ToolStrip1.Visible = True
                If ShowChannel + 1 = i Then chann(i).Checked = True
                Panel1.Refresh()
NextIter:
            Next
        End If

    End Sub
    Private Sub ChannelMenuItemClick(ByVal Sender As Object, ByVal e As EventArgs)
        Dim NumArray() As String
        ' Sender.ToString returns the item's Text, so SplitClick(1) is the channel number as text.
        ' It is compared with and subtracted from Integers through implicit conversion.
        Dim SplitClick() As String = Sender.ToString.Split(" ")
        If Not _RestrictedChannels Is Nothing Then
            NumArray = _RestrictedChannels.Split("|")
        End If

        For i As Integer = 1 To NoOfChannels
            ' Every other unrestricted item is unchecked, and only the matching one is switched
            ' to, so at most one item stays checked.
            If SplitClick(1) <> i Then
                If Not _RestrictedChannels Is Nothing Then
                    NumArray = _RestrictedChannels.Split("|")
                    If Array.IndexOf(NumArray, i.ToString) >= 0 Then GoTo NextIter
                End If
                chann(i).Checked = False
            Else
                If Not _RestrictedChannels Is Nothing Then
                    NumArray = _RestrictedChannels.Split("|")
                    If Array.IndexOf(NumArray, i.ToString) >= 0 Then GoTo NextIter
                End If
                ' Clicking "Channel 5" while channel 2 is shown gives tmp = 1 and _ShowChannel =
                ' 4. CloseHandle is raised with the current handles, then ChannelChanged(Me, 1,
                ' 4), and then the viewer connects to camera 4.
                Dim tmp As Short = _ShowChannel
                _ShowChannel = SplitClick(1) - 1
                RaiseEvent CloseHandle(Me.ViewerHandle, Me.AudioHandle)
                RaiseEvent ChannelChanged(Me, tmp, SplitClick(1) - 1)
                chann(i).Checked = True
                tmp = 0
                AxLVActiveX1.ConnectToCamera(0, _ShowChannel)


            End If
NextIter:
        Next
        Panel1.Refresh()
    End Sub
#End Region

#Region "Live View"
    Public Sub StopOCX()
        ' The steps run in order inside one Try. If DisConnect throws, the dispose and timer steps
        ' are skipped without notice.
        Try
            Me.AxLVActiveX1.DisConnect()
            frmFullScreen.Dispose()
            ReconnectTimer.Enabled = False
            ReconnectTimer.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Panel1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseClick
        Try

            ' A right click toggles the toolbar. Hiding is always allowed, while showing is
            ' blocked by _RestrictToolbar.
            If e.Button = Windows.Forms.MouseButtons.Right And ToolStrip1.Visible = True Then
                ToolStrip1.Visible = False
            ElseIf e.Button = Windows.Forms.MouseButtons.Right And ToolStrip1.Visible = False Then
                If _RestrictToolbar = False Then ToolStrip1.Visible = True
            End If
            ' ClickedEvent is raised for every mouse button. DoEvents before and after lets
            ' pending messages, such as the toolbar repaint, run around the host's handler.
            System.Windows.Forms.Application.DoEvents()
            RaiseEvent ClickedEvent(Me, ColumnRowInfo, e)
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs on the worker thread started by subAxLVActiveX1_CreateComplete. An IP of Nothing skips
    ''' the connection, but an empty IP passes the check. Errors are swallowed, and the outcome
    ''' arrives later through the viewer's OnEvent.
    ''' </summary>
    Public Sub LiveViewConnect()
        Try
            If Not IP Is Nothing Then
                With AxLVActiveX1
                    .SetView1x1()
                    .IPAddress = IP
                    ' The viewer uses LiveViewPort, while the reachability check uses Port, so the
                    ' two can differ.
                    .Port = CInt(LiveViewPort)
                    .UserName = UserName
                    .Password = Password
                    .Play()
                    .OnConnect()
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub AxLVActiveX1_CreateComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxLVActiveX1.CreateComplete
        ' The view stays hidden until OnCameraConnected makes it visible. The reachability result
        ' comes back through comm's DeviceReachable or DeviceNotReachable.
        Me.AxLVActiveX1.Visible = False
        comm.thrdCheckNVRStatus(Me.IP, Me.Port, Me.UserName, Me.Password)
    End Sub
    Private Sub subAxLVActiveX1_CreateComplete()
        Dim Stp As New System.Threading.ThreadStart(AddressOf LiveViewConnect)
        ' The thread is a foreground thread, since IsBackground is not set, so it keeps the
        ' process alive until LiveViewConnect returns.
        Dim th As New System.Threading.Thread(Stp)
        th.Start()
    End Sub
    Private Delegate Sub Common_Delegate(ByVal e As Object)
    Private Sub AxLVActiveX1_OnEvent(ByVal sender As Object, ByVal e As AxLVActiveXLib._DLVActiveXEvents_OnEventEvent) Handles AxLVActiveX1.OnEvent
        ' Invoke runs OnEVT on the UI thread and blocks the raising thread until OnEVT returns.
        Me.Invoke(New Common_Delegate(AddressOf OnEVT), e)
    End Sub

    Private Sub OnEVT(ByVal e As AxLVActiveXLib._DLVActiveXEvents_OnEventEvent)
        Dim Mode As String = "Unknown Event"
        ' The reconnect label is hidden at the start of every event. The failure and disconnect
        ' cases below change only its text.
        lblReconnect.Visible = False
        Select Case e.iEventID
            Case LVEventConstants.enumOnConnectSuccess ' 0
                Mode = "OnConnectSuccess"
                lblReconnect.Visible = False
                ' Order matters: the channel is chosen, the menu is built, and ChannelList is
                ' emptied before getCameraList appends to it. Without the reset, names from an
                ' earlier connection would remain.
                AxLVActiveX1.ConnectToCamera(0, _ShowChannel)
                Initilize(MaxChannels)
                _ChannelList = ""
                getCameraList()
            Case LVEventConstants.enumOnConnectFailed ' 1
                Mode = "OnConnectFailed"
                lblReconnect.Text = "Connection Lost"
                Me.AxLVActiveX1.Visible = False
                RaiseEvent DeviceUnrecheable(Me, ColumnRowInfo, "")
                ' LoadNext follows connect failure, disconnect, camera connected and camera
                ' stopped. It is not raised for a successful device connect, a dropped camera or a
                ' new frame.
                RaiseEvent LoadNext()
            Case LVEventConstants.enumOnDisconnect ' 2
                Mode = "OnDisconnect"
                lblReconnect.Text = "Disconnected"
                Me.AxLVActiveX1.Visible = False
                UpdateDeviceLabel(0)
                RaiseEvent LoadNext()
            Case LVEventConstants.enumOnCameraConnected ' 3
                Mode = "OnCameraConnected"
                Me.AxLVActiveX1.Visible = True
                RaiseEvent DeviceConnected(Me)
                RaiseEvent LoadNext()
            Case LVEventConstants.enumOnCameraStopped ' 4
                Mode = "OnCameraStopped"
                ' The event's iParameter is passed on as the channel number.
                RaiseEvent CameraNotConnected(Me, e.iParameter)
                RaiseEvent LoadNext()
            Case LVEventConstants.enumOnCameraDropped ' 5
                Mode = "OnCameraDropped"
                UpdateDeviceLabel(0)
            Case LVEventConstants.enumOnNewFrameReceived ' 6
                Mode = "OnNewFrameReceived"
        End Select

    End Sub
    Public Sub SetViewFullscreen(ByVal sender As Object, ByVal e As EventArgs)
        AxLVActiveX1.SetViewFullScreen()
    End Sub
#End Region

#Region "NVR Operations"
    Private Sub cmdAudio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAudio.Click
        Try
            ' CInt(True) is -1 and CInt(False) is 0, so the control gets -1 when audio was off and
            ' 0 when it was on. The status flips only after the call succeeds.
            AxLVActiveX1.EnableAudio(_ShowChannel, CInt(Not AudioSwitchStatus))
            ' The property setter updates the icon and tooltip at the same time as the flag.
            AudioSwitchStatus = Not (AudioSwitchStatus)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub AxLVActiveX1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxLVActiveX1.Resize
        Try
            ' The control's current size is passed to the viewer on every resize. Errors are
            ' ignored.
            AxLVActiveX1.ChangeResolution(AxLVActiveX1.Width, AxLVActiveX1.Height)
        Catch ex As Exception

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Names are joined with a trailing comma, and then the last character is cut off. For cameras
    ''' "A" and "B" this gives "A,B,", then "A,B". It expects at least one camera and an empty
    ''' _ChannelList at the start.
    ''' </summary>
    Private Sub getCameraList()
        For i As Integer = 0 To AxLVActiveX1.GetCameraCount - 1
            _ChannelList = _ChannelList & AxLVActiveX1.GetCameraName(i) & ","
        Next
        _ChannelList = _ChannelList.Substring(0, _ChannelList.Length - 1)

    End Sub

    Private Sub cmdFullScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFullScreen.Click
        ' The host is notified before the viewer switches to full screen.
        RaiseEvent NVRFullScreen(Me)
        AxLVActiveX1.SetViewFullScreen()
    End Sub
    Private Sub comm_DeviceNotReachable(ByVal Data As String) Handles comm.DeviceNotReachable
        Try
            ' The event is raised on whichever thread comm uses, while the label update is
            ' marshaled to the UI thread with Invoke.
            RaiseEvent DeviceUnrecheable(Me, ColumnRowInfo, "")
            Me.Invoke(New dlgReconnect(AddressOf UpdateDeviceLabel), "0")
        Catch ex As Exception

        End Try
    End Sub
    Private Sub comm_DeviceReachable() Handles comm.DeviceReachable
        Try
            ' Invoke makes the UI thread start the worker thread. The connection itself does not
            ' run on the UI thread.
            Me.Invoke(New dlgLVConnect(AddressOf subAxLVActiveX1_CreateComplete))
        Catch ex As Exception

        End Try

    End Sub
    Public Sub Reconnect()
        ' Zero becomes 30. The timeout is counted in timer ticks, not fixed seconds.
        If _ReconnectTimeOut = 0 Then _ReconnectTimeOut = 30
        ReconnectTimer.Enabled = True
    End Sub
    Public Delegate Sub dlgReconnect(ByVal obj As String)
    Private Delegate Sub dlgLVConnect()
    Private Sub ReconnectTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReconnectTimer.Tick
        TimerCounter = TimerCounter + 1
        UpdateDeviceLabel("1")
        ' Equality is required, so a negative timeout never triggers a retry. When it matches, the
        ' counter resets, the view is hidden, reachability is checked again if IP is not empty,
        ' and the timer stops until Reconnect is called again.
        If TimerCounter = _ReconnectTimeOut Then
            TimerCounter = 0
            ReconnectAttempt = True
            Me.AxLVActiveX1.Visible = False
            ToolTip1.RemoveAll()
            If Not IP = "" Then comm.thrdCheckNVRStatus(Me.IP, Me.Port, UserName, Password)
            ToolTip1.ShowAlways = False
            ReconnectTimer.Enabled = False
        End If
        Exit Sub
    End Sub

    Private Sub UpdateDeviceLabel(Optional ByVal Obj As String = "1")
        Try
        Catch ex As Exception
        End Try

    End Sub
End Class
