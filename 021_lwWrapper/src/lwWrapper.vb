' A WinForms user control that shows one camera channel. It holds that channel's connection
' settings (address, port, credentials, DDNS, channel number, stream flags) as properties for its
' owner, and passes mouse, paint, menu and Comm events on to the owner as its own events. A
' double-click or the menu opens a full-screen form on the monitor that holds the control. Closing
' that form comes back through subCloseFullScreen, which raises FullScreen again with the owner's
' stored viewer handle. One centred label shows the stopped, paused and reconnecting states.
' Recording-state updates from other threads are moved onto the UI thread before the recording
' flags change.
Imports System.IO
Imports System.Threading
Imports System.Data.OleDb

Public Class lwWrapper
    ''' <summary>
    ''' Checked by lwWrapper_DoubleClick before it opens full screen. ShowReconnectLabel clears it
    ''' while the connection is lost and sets it back to True on recovery, which overrides any value
    ''' the owner assigned.
    ''' </summary>
    Private _isFullScreenAllowed As Boolean = True
    Private _DeviceID As Integer = 0
    Private _isConnectedForLiveview As Boolean = True
    ''' <summary>
    ''' Stays Nothing until Comm_CIDReveived stores the value that Comm delivers.
    ''' </summary>
    Private _CID As String = Nothing
    Private _UserName As String
    Private _Password As String
    Private _PORT As String
    Private _IP As String
    Private _MaskValue As String
    Private _SetDVRinitial As Integer
    Private _SnapShotPath As String
    Private _UnPinStatus As Boolean = False
    Private _ReconnectTimeOut As Integer = 0
    ''' <summary>
    ''' Holds a zero-based channel index, while the ShowChannel setter takes a one-based number.
    ''' </summary>
    Private _ShowChannel As Integer
    Private _ChannelName As String
    Private _Matrix As Integer
    Private _RestrictToolbar As Boolean = False
    Private _ShowToolbar As Boolean = False
    Private _IsDDNS As Boolean = False
    Private _DDNSAddress As String = ""
    Private _SkipLiveStream As Boolean = False
    Private _CloseStream As Boolean = False
    Private _DeviceType As String = ""
    Private _DeviceModel As String = ""
    Private _SubStream As Boolean = False
    Private _MAC As String = ""

    ''' <summary>
    ''' Kept as a string and passed unchanged to the owner through RefreshStreamView on every paint.
    ''' </summary>
    Private _ViewverHandle As String
    Private _AudioHandle As IntPtr
    Private _StopSessionIDRequest As Boolean = False
    Private _SetFocus As Boolean = True
    Private _NotifyForConnectionLoss As Boolean = True
    ''' <summary>
    ''' Set True and False only by ShowReconnectLabel, unless the owner writes IsConnectionLost.
    ''' </summary>
    Private _IsConnectionLost As Boolean = False
    Private _GetScreenInfo As Integer
    Private _AudioSwitchStatus As Boolean = False
    ''' <summary>
    ''' True from the moment the full-screen form is shown until subCloseFullScreen runs. It blocks
    ''' a second full-screen form from opening.
    ''' </summary>
    Private _isFullScreen As Boolean
    Private _SetPlayPause As Boolean = False
    ''' <summary>
    ''' Raised back to the owner, widened to IntPtr, when full screen closes, so the owner can go
    ''' back to this viewer.
    ''' </summary>
    Private _fsViewHandle As Integer

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses on Comm_CIDReveived and Comm_DeviceNotReachable
    ''' bind to it. Setting it to Nothing in StopOCX also unhooks those handlers.
    ''' </summary>
    Public WithEvents Comm As Communication = New Communication
    Private ShowToolStripBL As Boolean = False

    Public Event Close_Stream(ByVal Eplus As Object)
    Public Event DeviceUnrecheable(ByVal Eplus As Object, ByVal ColumnRowInfo As String, ByVal ErrorInfo As String)
    Public Event ClickedEvent(ByVal Eplus As Object, ByVal ColumnRowInfo As String, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event MouseDownEvent(ByVal Eplus As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event CID_Received(ByVal Obj As Object, ByVal CID As String, ByVal hwdObj As IntPtr, ByVal ProductNo As Integer)
    Public Event CloseHandle(ByVal VideoHandle As String, ByVal AudioHandle As IntPtr, ByVal Obj As Object)
    Public Event LoadNext()

    Private Delegate Sub Common_Delegate(ByVal Obj As String)
    Private Delegate Sub SubStream_Delegate()

    Public Event RefreshStreamView(ByVal Handle As String)
    ''' <summary>
    ''' Opaque text from the owner, passed back unchanged in DeviceUnrecheable and ClickedEvent so
    ''' the owner can tell which of its views raised the event.
    ''' </summary>
    Public ColumnRowInfo As String
    Private NoOfChannels As Integer = 0

    Private _MicHandle As Integer
    Private _MicOn As Boolean = False

    Private _ShowContextMenu As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run first, because the second AddHandler needs the menu item it
    ''' creates. Both the DoubleClick and the menu-item handler are attached here, not through
    ''' Handles clauses.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Me.DoubleClick, AddressOf lwWrapper_DoubleClick
        AddHandler FullScreenToolStripMenuItem1.Click, AddressOf FullScreenToolStripMenuItem1_Click
    End Sub

#Region "Parameters of Shifted from EPLUS to OCX"

    Private DeviceNameStr As String = ""

    Private isMenuLoaded As Boolean = False
    ''' <summary>
    ''' Only stored and returned through TwoByTwoMatrixMapCounter. ThreeByThreeMatrixMapCounter does
    ''' the same with the next field.
    ''' </summary>
    Private MatrixcCameraMapCounter As Integer = 0
    Private Matrix3by3cCameraMapCounter As Integer = 0
    Private ResizedforSnapshot As Boolean = False
    Private SnapshotChInfo As String = ""
    Private Iteration As Integer = 0
    Private TimerCounter As Integer = 0
    Private ReconnectAttempt As Boolean = False
    Private HDL As Integer = 0
    Private OldHDL As Integer = 0

    Public Event FullScreen(ByVal Obj As Object, ByVal FullScreenWndHandle As IntPtr)
    Public Event ReconnectFullScreen(ByVal Obj As Object, ByVal FullScreenWndHandle As IntPtr)

    Public Property IsFullScreenAllowed() As Boolean
        Get
            Return _isFullScreenAllowed
        End Get
        Set(ByVal value As Boolean)
            _isFullScreenAllowed = value
        End Set
    End Property

    ''' <summary>
    ''' Setting False shows a centred "Stopped" label. Setting True only clears its text and does
    ''' not hide it; ShowReconnectLabel and ShowPauseLabel hide the label.
    ''' </summary>
    Public Property isConnectedForLiveview() As Boolean
        Get
            Return _isConnectedForLiveview
        End Get
        Set(ByVal value As Boolean)
            _isConnectedForLiveview = value
            If (_isConnectedForLiveview = False) Then
                lblReconnect.BringToFront()
                lblReconnect.BackColor = Color.Black
                lblReconnect.Text = "Stopped"
                Dim sControl As Integer = lblReconnect.Height
                Dim ssControl As Integer = lblReconnect.Width

                sControl = sControl / 2
                ssControl = ssControl / 2

                ' The "/" gives a Double, which is rounded to Integer on assignment. A 401-wide
                ' control with a 120-wide label gives 140.5, which rounds to 140.
                Dim Xpoint As Integer = (Me.Width - lblReconnect.Width) / 2
                Dim Ypoint As Integer = (Me.Height - lblReconnect.Height) / 2

                lblReconnect.Location = New Point(Xpoint, Ypoint)
                lblReconnect.Visible = True

                lblReconnect.BringToFront()
                Me.Refresh()
            Else
                lblReconnect.Text = ""
            End If
        End Set
    End Property

    Public ReadOnly Property isFullScreen() As Boolean
        Get
            Return _isFullScreen
        End Get
    End Property


    Public Property FullScreenViewerHandle() As Integer
        Get
            Return _fsViewHandle
        End Get
        Set(ByVal value As Integer)
            _fsViewHandle = value
        End Set
    End Property

    Public Property DeviceID() As Integer
        Get
            Return _DeviceID
        End Get
        Set(ByVal value As Integer)
            _DeviceID = value
        End Set
    End Property

    Public Property CID() As String
        Get
            Return Me._CID
        End Get
        Set(ByVal value As String)
            Me._CID = value
        End Set
    End Property
    ''' <summary>
    ''' Write takes a one-based number and read returns the stored zero-based one. Setting 3 stores
    ''' 2 and reads back as 2, so assigning a read value back lowers it by one.
    ''' </summary>
    Public Property ShowChannel() As Integer

        Get
            Return Me._ShowChannel
        End Get
        Set(ByVal value As Integer)
            Me._ShowChannel = value - 1
            ' The tooltip adds one back, so setting 3 shows "<device> CH: 3". DeviceName must be
            ' set first or the prefix is empty.
            ToolTip1.SetToolTip(Me, DeviceNameStr + " CH: " + CStr(Me._ShowChannel + 1))

        End Set

    End Property
    Public Property ChannelName() As String
        Get
            Return Me._ChannelName
        End Get
        Set(ByVal value As String)
            Me._ChannelName = value
        End Set
    End Property
    Public Property MaxChannels() As Integer
        Get
            Return Me.NoOfChannels
        End Get
        Set(ByVal value As Integer)
            Me.NoOfChannels = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the Integer field converted to text, so 4 comes back as "4".
    ''' </summary>
    Public ReadOnly Property Matrix() As String
        Get
            Return Me._Matrix
        End Get
    End Property
    Public ReadOnly Property MaskValue() As String
        Get
            Return Me._MaskValue
        End Get
    End Property
    Public Property DeviceName() As String
        Get
            Return Me.DeviceNameStr
        End Get
        Set(ByVal value As String)
            Me.DeviceNameStr = value
        End Set
    End Property
    Public Property UserName() As String
        Get
            Return Me._UserName
        End Get
        Set(ByVal value As String)
            Me._UserName = value
        End Set
    End Property
    Public Property IP() As String
        Get
            Return Me._IP
        End Get
        Set(ByVal value As String)
            Me._IP = value
        End Set
    End Property
    Public Property Port() As String
        Get
            Return Me._PORT
        End Get
        Set(ByVal value As String)
            Me._PORT = value
        End Set
    End Property
    Public Property Password() As String
        Get
            Return Me._Password

        End Get
        Set(ByVal value As String)
            Me._Password = value

        End Set
    End Property
    Public Property IsDDNS() As Boolean
        Get
            Return Me._IsDDNS
        End Get
        Set(ByVal value As Boolean)
            Me._IsDDNS = value
        End Set
    End Property
    Public Property DDNSAddress() As String
        Get
            Return Me._DDNSAddress
        End Get
        Set(ByVal value As String)
            Me._DDNSAddress = value
        End Set
    End Property

    Public Property StreamCloseVisible() As Boolean
        Get
            Return Me._CloseStream
        End Get
        Set(ByVal value As Boolean)
            Me._CloseStream = value
        End Set
    End Property
    Public Property SkipLiveStream() As Boolean
        Get
            Return Me._SkipLiveStream
        End Get
        Set(ByVal value As Boolean)
            Me._SkipLiveStream = value
        End Set
    End Property
    Public Property SnapShotPath() As String
        Get
            Return Me._SnapShotPath
        End Get
        Set(ByVal value As String)
            Me._SnapShotPath = value
        End Set
    End Property
    Public Property TwoByTwoMatrixMapCounter() As Integer
        Get
            Return MatrixcCameraMapCounter
        End Get
        Set(ByVal value As Integer)
            MatrixcCameraMapCounter = value
        End Set
    End Property
    Public Property ThreeByThreeMatrixMapCounter() As Integer
        Get
            Return Matrix3by3cCameraMapCounter
        End Get
        Set(ByVal value As Integer)
            Matrix3by3cCameraMapCounter = value
        End Set
    End Property
    Public WriteOnly Property DeviceNameVisible() As Boolean
        Set(ByVal value As Boolean)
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
    Public Property SetPlayPause() As Boolean
        Get
            Return _SetPlayPause
        End Get
        Set(ByVal value As Boolean)
            _SetPlayPause = value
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
    ''' <summary>
    ''' Assigning the one model string checked below forces SubStream off. Order matters: setting
    ''' SubStream after DeviceModel turns it back on, while setting it before is overwritten for
    ''' that model.
    ''' </summary>
    Public Property DeviceModel() As String
        Get
            Return _DeviceModel
        End Get
        Set(ByVal value As String)
            _DeviceModel = value
            If _DeviceModel = "EPARA264-32X4" Then
                _SubStream = False
            End If
        End Set
    End Property
    Public Property SubStream() As Boolean
        Get
            Return _SubStream
        End Get
        Set(ByVal value As Boolean)
            _SubStream = value
        End Set
    End Property
    Public ReadOnly Property MAC() As String
        Get
            Return _MAC
        End Get
    End Property
    Public Property ViewerHandle() As String
        Get
            Return Me._ViewverHandle
        End Get
        Set(ByVal value As String)
            Me._ViewverHandle = value
        End Set
    End Property
    Public Property AudioHandle() As IntPtr
        Get
            Return Me._AudioHandle
        End Get
        Set(ByVal value As IntPtr)
            Me._AudioHandle = value
        End Set
    End Property
    Public Property StopSessionIDRequest() As Boolean
        Get
            Return Me._StopSessionIDRequest
        End Get
        Set(ByVal value As Boolean)
            Me._StopSessionIDRequest = value
        End Set
    End Property
    Public Property SetFocus() As Boolean
        Get
            Return Me._SetFocus
        End Get
        Set(ByVal value As Boolean)
            Me._SetFocus = value
        End Set
    End Property
    Public Property NotifyForConnectionLoss() As Boolean
        Get
            Return Me._NotifyForConnectionLoss
        End Get
        Set(ByVal value As Boolean)
            Me._NotifyForConnectionLoss = value
        End Set
    End Property
    ''' <summary>
    ''' CreateControl makes sure a window handle exists before Handle is read. If that throws,
    ''' Handle is read again directly. If the second read also fails, a message box appears and the
    ''' default IntPtr.Zero is returned.
    ''' </summary>
    Public ReadOnly Property PictureBoxHandle() As IntPtr
        Get
            Dim lhd As IntPtr
            Try
                Try
                    Me.CreateControl()
                    lhd = Me.Handle
                    Return lhd
                Catch ex As Exception
                    lhd = Me.Handle
                End Try
            Catch ex As Exception
                MsgBox(ex.Message, "", "in Handle Create")
            End Try
            Return lhd
        End Get
    End Property

    Public Property AudioSwitchStatus() As Boolean
        Get
            Return Me._AudioSwitchStatus
        End Get
        Set(ByVal value As Boolean)
            If value = False Then
                Me._AudioSwitchStatus = False
            Else
                Me._AudioSwitchStatus = True
            End If
        End Set
    End Property
    Public Property MicHandle() As Integer
        Get
            Return Me._MicHandle
        End Get
        Set(ByVal value As Integer)
            Me._MicHandle = value
        End Set
    End Property
    Public Property MicOnStatus() As Boolean
        Get
            Return Me._MicOn
        End Get
        Set(ByVal value As Boolean)
            If value = False Then
                Me._MicOn = False
            Else
                Me._MicOn = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Shows or hides only the close-stream item, the full-screen item and their separator. The
    ''' camera-info item stays visible either way.
    ''' </summary>
    Public Property ShowContextMenu() As Boolean
        Get
            Return Me._ShowContextMenu
        End Get
        Set(ByVal value As Boolean)
            _ShowContextMenu = value
            If value = False Then
                CloseStreamToolStripMenuItem.Visible = False
                FullScreenToolStripMenuItem1.Visible = False
                ToolStripSeparator1.Visible = False
            Else
                CloseStreamToolStripMenuItem.Visible = True
                FullScreenToolStripMenuItem1.Visible = True
                ToolStripSeparator1.Visible = True
            End If
        End Set

    End Property
    ''' <summary>
    ''' RecordingActive and InitRecording read and write the same _RecordingInProgress field.
    ''' RecordInProgress uses the separate _recordingProgress, and subRecordingStatus1 sets both of
    ''' these fields together.
    ''' </summary>
    Public Property RecordingActive() As Boolean
        Get
            Return _RecordingInProgress
        End Get
        Set(ByVal value As Boolean)
            _RecordingInProgress = value
        End Set
    End Property
    Public Property RecordingCID() As String
        Get
            Return _RecCID
        End Get
        Set(ByVal value As String)
            _RecCID = value
        End Set
    End Property
    Public Property RecordingHandle() As Integer
        Get
            Return _RecHandle
        End Get
        Set(ByVal value As Integer)
            _RecHandle = value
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
    Public Property RecordPath() As String
        Get
            Return _RecordPath
        End Get
        Set(ByVal value As String)
            _RecordPath = value
        End Set
    End Property
    Public Property AllowRecording() As Boolean
        Get
            Return _AllowRecording
        End Get
        Set(ByVal value As Boolean)
            _AllowRecording = value
        End Set
    End Property
    Public Property InitRecording() As Boolean
        Get
            Return _RecordingInProgress
        End Get
        Set(ByVal value As Boolean)
            _RecordingInProgress = value
        End Set
    End Property
    Public Property RecordInProgress() As Boolean
        Get
            Return _recordingProgress
        End Get
        Set(ByVal value As Boolean)
            _recordingProgress = value
        End Set
    End Property
    Public Property LicManualRecording() As Boolean
        Get
            Return _LicManualRecording
        End Get
        Set(ByVal value As Boolean)
            _LicManualRecording = value
        End Set
    End Property
    Public Property IsCloseStream() As Boolean
        Get
            Return _IsCloseStream
        End Get
        Set(ByVal value As Boolean)
            _IsCloseStream = value
        End Set
    End Property
    Public Property IsConnectionLost() As Boolean
        Get
            Return _IsConnectionLost
        End Get
        Set(ByVal value As Boolean)
            _IsConnectionLost = value
        End Set
    End Property

    ''' <summary>
    ''' Allows every drag effect, so dragging over the control shows that a drop is accepted.
    ''' </summary>
    Private Sub ePlusWrapper_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        e.Effect = DragDropEffects.All
    End Sub
#End Region

#Region "Recording Related Properties"
    Private _RecordPath As String
    ''' <summary>
    ''' Replaced by a new form on each entry to full screen. subReconnectLable works on this field,
    ''' so it stays Nothing until the first full screen, and the catch there absorbs that case.
    ''' </summary>
    Private frm As frmFullScreen
    Private _RecordingInProgress As Boolean
#End Region

#Region "Recording Related Run time Parameters"
    Private _RecCID As String
    Private _AllowRecording As Boolean = False
    Private _RecordingType As String
    Private _RecHandle As Integer
    Private _recordingProgress As Boolean = False
#End Region

#Region "LIcense Manual Recording"
    Private _LicManualRecording As Boolean = True
#End Region

    Private _IsCloseStream As Boolean = False

#Region "Flag defining wether to Grab or resuming from pause"

    ''' <summary>
    ''' Opens the full-screen form over the screen that holds the control and hands its window to
    ''' the owner through FullScreen. A double-click on that form closes it through
    ''' subCloseFullScreen.
    ''' </summary>
    Private Sub lwWrapper_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Blocks full screen while it is disallowed (for example during connection loss) or while
        ' a full-screen form is already open.
        If _isFullScreenAllowed = False Or _isFullScreen = True Then Exit Sub
        frm = New frmFullScreen
        ' Tag passes this control to the form and Tag2 passes the reconnect label.
        frm.Tag = Me
        frm.Tag2 = lblReconnect
        ' Screen.FromControl picks the monitor that holds most of this control, so the form covers
        ' that monitor's full bounds.
        frm.XCordinate = Screen.FromControl(Me).Bounds.Location
        frm.intWidth = Screen.FromControl(Me).Bounds.Width
        frm.intHeight = Screen.FromControl(Me).Bounds.Height
        AddHandler frm.CloseFullScreen, AddressOf subCloseFullScreen
        frm.Show()
        ' The flag is set before the event is raised, so handlers already see isFullScreen as
        ' True. frm.Handle tells the owner where to render.
        _isFullScreen = True
        RaiseEvent FullScreen(Me, frm.Handle)
    End Sub
    Private Sub FullScreenToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        lwWrapper_DoubleClick(sender, e)
    End Sub
    ''' <summary>
    ''' Also reached from lblReconnect_DoubleClick, so a double-click on the label counts as a
    ''' double-click on the control.
    ''' </summary>
    Private Sub Panel1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        lwWrapper_DoubleClick(sender, e)
    End Sub

    ''' <summary>
    ''' Clears the full-screen flag and raises FullScreen with the handle from
    ''' FullScreenViewerHandle before closing the form, so handlers run while the form's window
    ''' still exists. Any exception is ignored.
    ''' </summary>
    Public Sub subCloseFullScreen(ByVal frm As Form)
        Try
            Me.lblReconnect.BringToFront()
            Me._isFullScreen = False
            RaiseEvent FullScreen(Me, Me._fsViewHandle)
            frm.Close()

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' The full-screen version of ShowReconnectLabel. True centres the translated "Connection Lost
    ''' / Reconnecting..." text on the form. False raises ReconnectFullScreen with the form's handle
    ''' so the owner can render there again, then hides the label.
    ''' </summary>
    Public Sub subReconnectLable(ByVal flag As Boolean)
        Try
            If flag = True Then
                frm.BackColor = Color.Black
                Dim Height As Integer = frm.Size.Height
                Dim Width As Integer = frm.Size.Width
                frm.lblReconnect.BringToFront()
                frm.lblReconnect.BackColor = Color.Black
                frm.lblReconnect.Text = General.CheckCollection("Connection Lost") & vbCrLf & General.CheckCollection("Reconnecting") & "..."

                Dim sControl As Integer = frm.lblReconnect.Height
                Dim ssControl As Integer = frm.lblReconnect.Width

                sControl = sControl / 2
                ssControl = ssControl / 2

                ' Centres the label in the form the same way the control centres its own label.
                Dim Xpoint As Integer = (frm.Width - frm.lblReconnect.Width) / 2
                Dim Ypoint As Integer = (frm.Height - frm.lblReconnect.Height) / 2
                frm.lblReconnect.Location = New Point(Xpoint, Ypoint)
                frm.lblReconnect.Visible = True

                frm.lblReconnect.BringToFront()

                frm.Refresh()
            Else
                RaiseEvent ReconnectFullScreen(Me, frm.Handle)
                frm.lblReconnect.Visible = False
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Panel1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Application.DoEvents()
            Me.BackColor = Color.FromArgb(210, 220, 220)
            Application.DoEvents()
            Dim pad = New System.Windows.Forms.Padding()
            pad.All = 0
            Application.DoEvents()
            Me.Padding = pad
            Application.DoEvents()
            pad = Nothing
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Saves the control's current screen image as a bitmap named by the current second, then opens
    ''' it in a new snapshot viewer. Two snapshots in the same second get the same file name.
    ''' </summary>
    Public Sub Snapshot()
        Dim Timestr As String = Format(DateTime.Now, "yyyy-MM-dd-HH-mm-ss")

        ' Uses the application's startup folder when SnapShotPath is unset or empty, otherwise the
        ' given folder. Both roots get the same fixed subfolders, then the device name, then
        ' "Manual".
        Dim PATH As String = IIf(_SnapShotPath = Nothing, Application.StartupPath + "\Dordalia\Snapshot\" + DeviceName + "\Manual\", _SnapShotPath + "\Dordalia\Snapshot\" + DeviceName + "\Manual\")
        Dim BMPPictureRect As Rectangle = Me.Bounds
        Application.DoEvents()
        ' The bitmap has the control's outer size from Bounds. The capture below starts at the
        ' client area's screen position.
        Dim BMPPicture As Bitmap = New Bitmap(BMPPictureRect.Width, BMPPictureRect.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        ' Blocks the UI thread for 600 ms before the screen is read.
        Threading.Thread.Sleep(600)
        Dim g As Graphics = Graphics.FromImage(BMPPicture)
        Application.DoEvents()
        ' Copies whatever is on screen at that spot, including any window covering it. The source
        ' is shifted 2 pixels right and down from the client area's top-left corner, and the copy
        ' fills the bitmap from its origin.
        g.CopyFromScreen(Me.RectangleToScreen(Me.ClientRectangle).X + 2, Me.RectangleToScreen(Me.ClientRectangle).Y + 2, 0, 0, BMPPictureRect.Size, CopyPixelOperation.SourceCopy)
        ' Both branches save and open the snapshot the same way; only the missing folder is
        ' created first.
        If Not (Directory.Exists(PATH)) Then
            Directory.CreateDirectory(PATH)

            ' This polls every 200 ms until the file is visible, and only then opens the viewer on
            ' it.
            ' GDI+ writes the path as given, so it gets "/", which Windows also takes.
            BMPPicture.Save(Replace(PATH + "\" + Timestr + ".bmp", "\", "/"))
            Threading.Thread.Sleep(200)
            While (Not (IO.File.Exists(PATH + "\" + Timestr + ".bmp")))
                Threading.Thread.Sleep(200)
            End While

            Dim frmObj As New frmSnapshotViewer

            ' The viewer gets the file path through Tag. Its picture box gets the one-based
            ' channel number, set after Show.
            frmObj.Tag = PATH + "\" + Timestr + ".bmp"
            frmObj.Text = DeviceName + ":" + Timestr + ".bmp"
            frmObj.Show()
            frmObj.PictureBox1.Tag = Me.ShowChannel + 1
        Else

            ' GDI+ writes the path as given, so it gets "/", which Windows also takes.
            BMPPicture.Save(Replace(PATH + "\" + Timestr + ".bmp", "\", "/"))
            ' Same wait as in the branch above: it polls until the saved file exists before the
            ' viewer opens.
            Threading.Thread.Sleep(200)
            While (Not (IO.File.Exists(PATH + "\" + Timestr + ".bmp")))
                Threading.Thread.Sleep(200)
            End While

            Dim frmObj As New frmSnapshotViewer

            frmObj.Tag = PATH + "\" + Timestr + ".bmp"
            frmObj.Text = DeviceName + ":" + Timestr + ".bmp"
            frmObj.Show()
            frmObj.PictureBox1.Tag = Me.ShowChannel + 1
        End If
    End Sub
    ''' <summary>
    ''' Does nothing when the file is missing. Unlike Snapshot, it also passes ChannelName to the
    ''' viewer.
    ''' </summary>
    Public Sub ShowSnapshot(ByVal SnapshotFileName As String)
        If (File.Exists(SnapshotFileName) = True) Then
            Dim frmObj As New frmSnapshotViewer

            frmObj.Tag = SnapshotFileName
            frmObj.Text = DeviceName + ":" + SnapshotFileName
            frmObj.ChannelName = Me.ChannelName
            frmObj.Show()

            frmObj.PictureBox1.Tag = Me.ShowChannel + 1
        End If
    End Sub
    ''' <summary>
    ''' Reads every row of the language table, pairing each English text with the column for the
    ''' current language. "]" is doubled so that the language name stays inside the bracketed column
    ''' name.
    ''' </summary>
    Public Sub FillCollection()
        Dim cls = 1
        Try
            Dim DaTA As OleDbDataAdapter
            Dim DT As DataTable
            DaTA = New OleDbDataAdapter("Select English as en,  [" + Replace(setLanguage, "]", "]]") + "]  from language1", ConnLang)
            DT = New DataTable
            DT.Clear()
            DaTA.Fill(DT)
            For Each DRow As DataRow In DT.Rows
                cls = cls + 1
                ' Adds the translated text as the item, keyed by its English text. A repeated
                ' English key makes Add throw, which ends the loop.
                ClanguageCol.Add(DRow(setLanguage), DRow("en"), Nothing, Nothing)
            Next

        Catch ex As Exception
            ' cls starts at 1 and is raised before each Add, so a failure on the third row shows
            ' 4.
            MsgBox(cls)
        End Try
    End Sub
    ''' <summary>
    ''' Turning off CheckForIllegalCrossThreadCalls disables the cross-thread check for every
    ''' control in the process, not only this one. The rest loads the language setting.
    ''' </summary>
    Private Sub ePlusWrapper_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CheckForIllegalCrossThreadCalls = False
        Dim DT As DataTable
        Try

            ClanguageCol.Clear()
            ' Without the config file, the database part is skipped and the menu texts below go
            ' through CheckCollection with an empty ClanguageCol.
            If IO.File.Exists(Application.StartupPath + "\Config\paraL.apl") = False Then
                chkLanguageDB = False
                GoTo Lwa
            Else
                chkLanguageDB = True
                ' Opens the shared connection only if it is closed, so a connection another
                ' control already opened is reused.
                If (ConnLang.State = ConnectionState.Closed) Then
                    ConnLang.Open()
                End If
                Dim dataAdapter As OleDbDataAdapter = New OleDbDataAdapter("Select Lang from Current_lang", ConnLang)
                DT = New DataTable
                DT.Clear()
                dataAdapter.Fill(DT)
                Try
                    ' Uses the first row's first column as the language, or "English" when the
                    ' table is empty.
                    If DT.Rows.Count > 0 Then
                        setLanguage = DT.Rows(0)(0)
                    Else
                        setLanguage = "English"
                    End If
                Catch ex As Exception
                End Try

                ' English needs no table, so the collection is filled only for other languages.
                If (setLanguage <> "English") Then
                    FillCollection()
                End If
            End If

        Catch ex As Exception

        End Try
' Reached normally, by the GoTo, or after any database exception. In each case the three menu
' texts are passed through CheckCollection.
Lwa:
        If (_SetFocus = True) Then
            Me.Focus()
        End If

        Me.FullScreenToolStripMenuItem1.Text = CheckCollection(Me.FullScreenToolStripMenuItem1.Text)
        Me.CloseStreamToolStripMenuItem.Text = CheckCollection(Me.CloseStreamToolStripMenuItem.Text)
        Me.cmdCamInfo.Text = CheckCollection(Me.cmdCamInfo.Text)

    End Sub

    ''' <summary>
    ''' Keeps the CID and passes it on with this control's window handle and the product number. The
    ''' address, port and mask arguments are not used.
    ''' </summary>
    Private Sub Comm_CIDReveived(ByVal CID As String, ByVal Ip As String, ByVal Port As String, ByVal maskvalue As String, ByVal ProductNo As Integer) Handles Comm.CIDReveived
        Try
            Me._CID = CID
            RaiseEvent CID_Received(Me, CID, Me.Handle, ProductNo)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' LoadNext is raised before DeviceUnrecheable. Only InvalidOperationException is caught, so
    ''' any other exception from a handler goes back to Comm.
    ''' </summary>
    Private Sub Comm_DeviceNotReachable(ByVal Data As String) Handles Comm.DeviceNotReachable
        Try
            RaiseEvent LoadNext()
            RaiseEvent DeviceUnrecheable(Me, ColumnRowInfo, Data)
        Catch ex As System.InvalidOperationException
        End Try
    End Sub
    ''' <summary>
    ''' Lets the owner raise LoadNext without a device event.
    ''' </summary>
    Public Sub RaiseLoadNext()
        RaiseEvent LoadNext()
    End Sub
    ''' <summary>
    ''' Disposes the tooltip, the label and the default instances of frmFullScreen and
    ''' frmSnapshotViewer, not the frm field or viewers made with New. Setting Comm to Nothing
    ''' detaches its events. A forced collection runs, then the control disposes itself.
    ''' </summary>
    Public Sub StopOCX()
        Try
            Me.ToolTip1.Dispose()
            Me.lblReconnect.Dispose()
            frmFullScreen.Dispose()
            frmSnapshotViewer.Dispose()
            If Not (Me.Comm Is Nothing) Then
                Me.Comm = Nothing
            End If

        Catch ex As Exception
        Finally
            GC.Collect()
        End Try
        Me.Dispose(True)
    End Sub
#End Region

    ''' <summary>
    ''' Reports connection loss with Nothing as the error text and, unlike Comm_DeviceNotReachable,
    ''' without raising LoadNext.
    ''' </summary>
    Public Sub ConnectionLossOccured()
        Try
            RaiseEvent DeviceUnrecheable(Me, ColumnRowInfo, Nothing)
        Catch ex As System.InvalidOperationException
        End Try
        Exit Sub

    End Sub
    ''' <summary>
    ''' True shows the translated "Connection Lost / Reconnecting..." text centred on a black
    ''' background and marks the connection as lost. False hides the label and clears that mark. The
    ''' black background set here is not undone on False.
    ''' </summary>
    Public Sub ShowReconnectLabel(ByVal flag As Boolean)
        Try
            If flag = True Then
                lblReconnect.BringToFront()
                lblReconnect.BackColor = Color.Black
                lblReconnect.Text = General.CheckCollection("Connection Lost") & vbCrLf & General.CheckCollection("Reconnecting") & "..."
                Me.BackColor = Color.Black

                Dim sControl As Integer = lblReconnect.Height
                Dim ssControl As Integer = lblReconnect.Width

                sControl = sControl / 2
                ssControl = ssControl / 2

                Dim Xpoint As Integer = (Me.Width - lblReconnect.Width) / 2
                Dim Ypoint As Integer = (Me.Height - lblReconnect.Height) / 2
                lblReconnect.Location = New Point(Xpoint, Ypoint)
                lblReconnect.Visible = True
                lblReconnect.BringToFront()

                Me.Refresh()
                Me._IsConnectionLost = True
                ' Only blocks entry to full screen, so a form already open stays usable and can
                ' still be closed.
                If Me._isFullScreen = False Then
                    Me._isFullScreenAllowed = False
                End If
            Else
                Me._IsConnectionLost = False
                lblReconnect.Visible = False
                ' Re-enables full screen whatever IsFullScreenAllowed was before the loss.
                Me._isFullScreenAllowed = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Shows "Paused" with the same centring as the reconnect text but without translation. False
    ''' only hides the label and leaves the connection and full-screen flags alone.
    ''' </summary>
    Public Sub ShowPauseLabel(ByVal flag As Boolean)
        Try
            If flag = True Then
                lblReconnect.BringToFront()
                lblReconnect.BackColor = Color.Black
                lblReconnect.Text = "Paused"
                Me.BackColor = Color.Black
                Dim sControl As Integer = lblReconnect.Height
                Dim ssControl As Integer = lblReconnect.Width

                sControl = sControl / 2
                ssControl = ssControl / 2

                Dim Xpoint As Integer = (Me.Width - lblReconnect.Width) / 2
                Dim Ypoint As Integer = (Me.Height - lblReconnect.Height) / 2

                lblReconnect.Location = New Point(Xpoint, Ypoint)
                lblReconnect.Visible = True
                lblReconnect.BringToFront()
                Me.Refresh()

            Else
                lblReconnect.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The label covers the middle of the control, so its double-click is forwarded to the
    ''' full-screen toggle.
    ''' </summary>
    Private Sub lblReconnect_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblReconnect.DoubleClick
        Panel1_DoubleClick(sender, e)
    End Sub

#Region "Recording functionality"



    ''' <summary>
    ''' Returns without waiting for the update. If the control has no window handle yet, BeginInvoke
    ''' throws and the update is dropped silently.
    ''' </summary>
    Public Sub RecordingStatus(ByVal RecordingStatus As Boolean, ByVal RecordingType As String)
        Try
            ' Queued to the UI thread's message loop, so updates are applied in call order.
            Me.BeginInvoke(New delegateRecordingStatus(AddressOf subRecordingStatus1), New Object() {RecordingStatus, RecordingType})
        Catch ex As Exception

        End Try
    End Sub


    Public Delegate Sub delegateRecordingStatus(ByVal RecordingStatus As Boolean, ByVal RecordingType As String)


    ''' <summary>
    ''' Expects "True|Manual"-style text: the part before "|" goes through Boolean.Parse and the
    ''' part after is the type. Text without "|" or with a bad flag is ignored by the catch. Invoke
    ''' waits for the update to finish.
    ''' </summary>
    Public Sub subRecordingStatus(ByVal Data As String)
        Try
            Dim value() = Data.ToString.Split("|")
            Dim rs = Boolean.Parse(value(0))
            Dim rt = value(1)
            Me.Invoke(New delegateRecordingStatus(AddressOf subRecordingStatus1), rs, rt)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs on the UI thread. Starting sets both progress flags. "Manual" gives type Manual; any
    ''' other value, including Nothing, gives Schedule. The second If reaches the same result
    ''' whatever _AllowRecording holds.
    ''' </summary>
    Private Sub subRecordingStatus1(ByVal RecordingStatus As Boolean, ByVal RecordingType As String)
        Try

            If RecordingStatus = True Then 'starting recording
                _RecordingInProgress = True
                _recordingProgress = True
                If RecordingType = "Manual" Then
                    _RecordingType = "Manual"
                Else
                    _RecordingType = "Schedule"
                End If
                If (_AllowRecording = True And RecordingType = "Manual") Then
                    _RecordingType = "Manual"
                ElseIf _RecordingType = "Schedule" Or RecordingType = Nothing Then
                    _RecordingType = "Schedule"
                End If
            Else 'stopping recording
                ' When recording stops, the type changes only for "Schedule" or "Manual". Any
                ' other value keeps the earlier type, and both flags are cleared either way.
                If RecordingType = "Schedule" Then
                    _RecordingType = "Schedule"
                ElseIf RecordingType = "Manual" Then
                    _RecordingType = "Manual"
                End If
                _RecordingInProgress = False
                _recordingProgress = False
            End If

        Catch ex As Exception


        End Try

    End Sub
#End Region

    Private Sub CloseStreamToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseStreamToolStripMenuItem.Click
        RaiseEvent Close_Stream(Me)
    End Sub

    Private Sub lwWrapper_LoadNext() Handles Me.LoadNext

    End Sub

    ''' <summary>
    ''' Passes ColumnRowInfo so the owner knows which view was clicked.
    ''' </summary>
    Private Sub lwWrapper_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseClick
        RaiseEvent ClickedEvent(Me, ColumnRowInfo, e)
    End Sub

    ''' <summary>
    ''' Raises the event, then runs pending window messages before the mouse-down handling returns.
    ''' </summary>
    Private Sub lwWrapper_MouseDown(ByVal Eplus As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        Try
            RaiseEvent MouseDownEvent(Me, e)
            Application.DoEvents()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Draws nothing itself. Each repaint asks the owner to redraw the stream for the stored viewer
    ''' handle.
    ''' </summary>
    Private Sub lwWrapper_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        RaiseEvent RefreshStreamView(_ViewverHandle)
    End Sub

    ''' <summary>
    ''' Re-centres the label after a size change but leaves its visibility and text as they were.
    ''' </summary>
    Private Sub lwWrapper_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            Me.lblReconnect.BringToFront()
            Me.lblReconnect.BackColor = Color.Black

            Dim sControl As Integer = lblReconnect.Height
            Dim ssControl As Integer = lblReconnect.Width

            sControl = sControl / 2
            ssControl = ssControl / 2

            Dim Xpoint As Integer = (Me.Width - lblReconnect.Width) / 2
            Dim Ypoint As Integer = (Me.Height - lblReconnect.Height) / 2

            lblReconnect.Location = New Point(Xpoint, Ypoint)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fills the shared default frmInfo instance and shows it modally.
    ''' </summary>
    Private Sub cmdCamInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCamInfo.Click
        Try
            frmInfo.lblDeviceName.Text = Me.DeviceNameStr
            ' Shows the one-based channel with two digits below 10: index 4 shows "05" and index
            ' 10 shows "11".
            frmInfo.lblchannel.Text = IIf(Val(Me._ShowChannel + 1) < 10, "0" & Me._ShowChannel + 1, Me._ShowChannel + 1)

            If Not Me.DDNSAddress = "" Then
                ' Shows the part after the first "@", so "a@b" shows "b". With no "@", GetValue(1)
                ' throws and the catch ends the method before the dialog opens.
                frmInfo.lblIPAddress.Text = Me.DDNSAddress.Split("@").GetValue(1)
            Else
                frmInfo.lblIPAddress.Text = Me.IP
            End If


            ' Port labels appear only for a plain address. For DDNS both port labels are hidden
            ' and the caption reads DDNS.
            If Me.DDNSAddress = "" Then
                frmInfo.lblIP.Text = CheckCollection("IP Address") + " :"
                frmInfo.lblPort.Visible = True
                frmInfo.lblPor.Visible = True
                frmInfo.lblPort.Text = Me._PORT
            Else
                frmInfo.lblIP.Text = CheckCollection("DDNS") + " :"
                frmInfo.lblPort.Visible = False
                frmInfo.lblPor.Visible = False
            End If

            frmInfo.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

End Class
