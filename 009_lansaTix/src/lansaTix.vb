' Implements one video tile as a WinForms user control that holds a device's connection and
' recording settings and tells its owner, through events, when it is clicked, repainted, closed or
' switched to full screen. A double-click opens a full-screen form and sets _isFullScreen, and
' closing that form clears the flag. The reconnect overlay in full screen works through frm, so it
' needs a full-screen open first. On load, the current language is read from a database, and menu
' texts are passed through General.CheckCollection. Recording updates from any thread are queued
' to the UI thread, where subRecordingStatus1 sets the recording flags and type.
Imports System.IO
Imports System.Data.OleDb
Imports System.Threading


Public Class lansaTix
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Raised only from the Close Stream context menu item, with this tile as the argument.
    ''' </summary>
    Public Event Close_Stream(ByVal Eplus As Object)
    Private _IsFullscreenAllowed As Boolean = True
    Private _DeviceID As Int32
    Private _Encoder As Boolean = False
    ''' <summary>
    ''' Starts at 1 until the owner sets StreamID.
    ''' </summary>
    Private _StreamID As Integer = 1
    Private _CID As String = Nothing
    Private _RecCID As String = Nothing
    Private _RecHandle As Integer
    Private _UserName As String
    Private _Password As String
    Private _PORT As String
    Private _IP As String
    Private _SnapShotPath As String
    Private _UnPinStatus As Boolean = False
    ''' <summary>
    ''' Stored zero-based: the ShowChannel setter subtracts 1, and ShowSnapshot adds it back.
    ''' </summary>
    Private _ShowChannel As Integer
    Private _IsDDNS As Boolean = False
    Private _DDNSAddress As String = ""
    Private _DeviceType As String = ""
    Private _DeviceModel As String = ""
    Private _RecordingType As String = ""
    ''' <summary>
    ''' Passed unchanged to RefreshStreamView on every repaint.
    ''' </summary>
    Private _ViewverHandle As String
    Private _AudioHandle As IntPtr
    ''' <summary>
    ''' Set by subRecordingStatus1 together with _recordingProgress; both RecordingActive and
    ''' InitRecording read and write this same field.
    ''' </summary>
    Private _RecordingInProgress As Boolean = False
    Private _recordingProgress As Boolean = False
    Private _AudioSwitchStatus As Boolean = False
    Private _IfDynaColorDevice As Boolean = False
    Private _IfPSIADevice As Boolean = False
    Private _LicManualRecording As Boolean = True
    Private _IsCloseStream As Boolean = False
    Private _IsConnectionLost As Boolean = False
    Private _SetPlayPause As Boolean = False
    Private _AllowRecording As Boolean = False
    Private _ShowContextMenu As Boolean = False
    ''' <summary>
    ''' Disposed and set to Nothing in StopOCX, so a second StopOCX call skips it.
    ''' </summary>
    Private WithEvents Comm As New Communication
    Private ShowToolStripBL As Boolean = False

    ''' <summary>
    ''' Not read by this class; it is only handed back in ClickedEvent so the owner can tell which
    ''' cell was clicked.
    ''' </summary>
    Public ColumnRowInfo As String

    Public Event ClickedEvent(ByVal Eplus As Object, ByVal ColumnRowInfo As String, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event LoadNext()
    Public Event SetPaths(ByVal obj As Object, ByVal IsSnapshot As Boolean)
    Public Event OnSnapshot(ByVal obj As Object)
    Public Event RefreshStreamView(ByVal Handle As String)
    ''' <summary>
    ''' Blocks a second full-screen form from opening while one is already shown.
    ''' </summary>
    Private _isFullScreen As Boolean
    ''' <summary>
    ''' Sent in the FullScreen event when full screen closes, in place of the form handle that was
    ''' sent when it opened.
    ''' </summary>
    Private _fsViewHandle As Integer
    Private NoOfChannels As Integer = 0
    Private _MicHandle As Integer
    Private _SubStream As Boolean = False
    Private _MicOn As Boolean = False
    Private DeviceNameStr As String = ""
    Private _RecordPath As String
    Private _SetFocus As Boolean = True
    Public Event FullScreen(ByVal Obj As Object, ByVal FullScreenWndHandle As IntPtr)
    Public Event ReconnectFullScreen(ByVal Obj As Object, ByVal FullScreenWndHandle As IntPtr)
    ''' <summary>
    ''' Keeps the most recent full-screen form even after it closes; subReconnectLable works on this
    ''' reference.
    ''' </summary>
    Private frm As frmFullScreen

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Wired by AddHandler rather than Handles; the context menu's Full Screen item routes to
        ' the same method.
        AddHandler Me.DoubleClick, AddressOf lansaTix_DoubleClick
        AddHandler FullScreenToolStripMenuItem1.Click, AddressOf FullScreenToolStripMenuItem1_Click
    End Sub

    Private Sub lansaTix_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        ' Accepts every drag effect, so any drop offered onto the tile shows as allowed.
        e.Effect = DragDropEffects.All
    End Sub
    ''' <summary>
    ''' Opens the full-screen form over the screen that holds the tile and hands its window to the
    ''' owner through FullScreen. A double-click on that form closes it through subCloseFullScreen.
    ''' </summary>
    Private Sub lansaTix_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If _IsFullscreenAllowed = False Or _isFullScreen = True Then Exit Sub
        frm = New frmFullScreen
        frm.Tag = Me
        frm.Tag2 = lblReconnect
        ' Screen.FromControl picks the monitor that holds the largest part of the tile, so the
        ' form covers that monitor's whole bounds.
        frm.XCordinate = Screen.FromControl(Me).Bounds.Location
        frm.intWidth = Screen.FromControl(Me).Bounds.Width
        frm.intHeight = Screen.FromControl(Me).Bounds.Height
        AddHandler frm.CloseFullScreen, AddressOf subCloseFullScreen
        frm.Show()
        ' The flag is set before the event is raised, so handlers already see isFullScreen as
        ' True.
        _isFullScreen = True
        RaiseEvent FullScreen(Me, frm.Handle)
    End Sub
    Private Sub FullScreenToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        lansaTix_DoubleClick(sender, e)
    End Sub
    ''' <summary>
    ''' Raises FullScreen with the stored viewer handle so the owner can move rendering back to the
    ''' tile; any failure is swallowed and the form may stay open.
    ''' </summary>
    Private Sub subCloseFullScreen(ByVal frm As Form)
        Try
            lblReconnect.BringToFront()
            _isFullScreen = False
            RaiseEvent FullScreen(Me, _fsViewHandle)
            frm.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' When flag is True, shows a centred reconnect message on the full-screen form. When False, it
    ''' raises ReconnectFullScreen and hides the message. If no full-screen form has been opened
    ''' yet, frm is Nothing, the exception is caught and nothing happens.
    ''' </summary>
    Public Sub subReconnectLable(ByVal flag As Boolean)
        Dim FH, FW As Integer
        Dim LH, LW As Integer
        Dim LL, LT As Integer
        Try

            If flag = True Then
            
                frm.BackColor = Color.Black
                FH = frm.Size.Height
                FW = frm.Size.Width
                frm.lblReconnect.BringToFront()
                frm.lblReconnect.BackColor = Color.Black
                frm.lblReconnect.Text = "Connection Lost" & vbCrLf & "Reconnecting..."
                LH = frm.lblReconnect.Height
                LW = frm.lblReconnect.Width
                LH = LH / 2
                LW = LW / 2
                ' Centring in integer units, for example a 1920-wide form and a 200-wide label
                ' give a left edge of 860.
                LL = ((frm.Width - frm.lblReconnect.Width) / 2)
                LT = ((frm.Height - frm.lblReconnect.Height) / 2)
                frm.lblReconnect.Location = New Point(LL, LT)
                frm.lblReconnect.Visible = True
                frm.lblReconnect.BringToFront()
                frm.Refresh()
            Else
                ' Raised before hiding the label, so the owner gets the form handle to restart
                ' rendering into it.
                RaiseEvent ReconnectFullScreen(Me, frm.Handle)
          
                frm.lblReconnect.Visible = False

            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reuses the same lblReconnect overlay as the reconnect message. The text is not translated,
    ''' and any error is shown in a message box instead of being swallowed.
    ''' </summary>
    Public Sub ShowPauseLabel(ByVal flag As Boolean)
        Dim LH, LW As Integer
        Dim LL, LT As Integer
        Try
            If flag = True Then
                lblReconnect.BringToFront()
                lblReconnect.BackColor = Color.Black
                lblReconnect.Text = "Paused"
                Me.BackColor = Color.Black
                LH = lblReconnect.Height
                LW = lblReconnect.Width
                LH = LH / 2
                LW = LW / 2
                LL = ((Me.Width - lblReconnect.Width) / 2)
                LT = ((Me.Height - lblReconnect.Height) / 2)
                lblReconnect.Location = New Point(LL, LT)
                lblReconnect.Visible = True
                lblReconnect.BringToFront()
                Me.Refresh()
            Else
                lblReconnect.Visible = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the English column and the column named by setLanguage from language1, and adds each
    ''' translated value with its English text. A ']' is stripped so the bracketed column name stays
    ''' well formed. In that case Row(setLanguage) no longer matches the selected column, the lookup
    ''' throws, and filling stops silently.
    ''' </summary>
    Public Sub FillCollection()
        Dim cnt As Integer = 1
        Try
            Dim da As OleDb.OleDbDataAdapter
            Dim ds As DataTable
            da = New OleDbDataAdapter("Select English as en,  [" & setLanguage.Replace("]", "") & "]  from language1", ConnLang)
            ds = New DataTable
            ds.Clear()
            da.Fill(ds)
            For Each Row As DataRow In ds.Rows
                cnt = cnt + 1
                ClanguageCol.Add(Row(setLanguage), Row("en"), Nothing, Nothing)
            Next
        Catch ex As Exception
        End Try
    End Sub
    Private Sub lansaTix_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This is a shared static switch, so it turns off cross-thread checks for every control in
        ' the process, not only this tile.
        Control.CheckForIllegalCrossThreadCalls = False
        Try
            ClanguageCol.Clear()
            ' Without the language file, Exit Try skips the database entirely, but focus and menu
            ' translation below still run.
            If Not File.Exists(Application.StartupPath & "\Config\paraL.apl") Then
                chkLanguageDB = False
                Exit Try
            End If
            chkLanguageDB = True
            Dim da As OleDb.OleDbDataAdapter
            Dim ds As DataTable
            da = New OleDbDataAdapter("Select Lang from Current_lang", ConnLang)
            ds = New DataTable
            ds.Clear()
            da.Fill(ds)
            ' Defaults to English when the table is empty or its first value cannot be read.
            setLanguage = "English"
            Try
                If ds.Rows.Count > 0 Then
                    setLanguage = ds.Rows(0)(0)
                End If
            Catch ex As Exception
            End Try
            ' English needs no lookup table, so the collection stays cleared.
            If setLanguage <> "English" Then
                FillCollection()
            End If
        Catch ex As Exception

        End Try
        If _SetFocus = True Then
            Me.Focus()
        End If
        ' Runs whether or not a translation table was loaded.
        FullScreenToolStripMenuItem1.Text = General.CheckCollection(FullScreenToolStripMenuItem1.Text)
        CloseStreamToolStripMenuItem.Text = General.CheckCollection(CloseStreamToolStripMenuItem.Text)
        cmdCamInfo.Text = General.CheckCollection(cmdCamInfo.Text)
    End Sub
    Public Sub RaiseLoadNext()
        RaiseEvent LoadNext()
    End Sub
    ''' <summary>
    ''' Disposes the frmFullScreen default instance, then Comm, the overlay label and the tile
    ''' itself. The first exception silently stops the remaining steps.
    ''' </summary>
    Public Sub StopOCX()
        Try
            frmFullScreen.Dispose()
            If Not Comm Is Nothing Then
                Comm.Dispose()
                Comm = Nothing
            End If
            lblReconnect.Dispose()
            Me.Dispose()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Unlike ShowPauseLabel, the showing branch has no Try, so errors here reach the caller. It
    ''' also records the lost state in IsConnectionLost.
    ''' </summary>
    Public Sub ShowReconnectLabel(ByVal flag As Boolean)
        Dim LH, LW As Integer
        Dim LL, LT As Integer

        If flag = True Then
            lblReconnect.BringToFront()
            lblReconnect.BackColor = Color.Black
            lblReconnect.Text = General.CheckCollection("Connection Lost") & vbCrLf & General.CheckCollection("Reconnecting") & "..."
            Me.BackColor = Color.Black
            LH = lblReconnect.Height
            LW = lblReconnect.Width
            LH = LH / 2
            LW = LW / 2
            LL = ((Me.Width - lblReconnect.Width) / 2)
            LT = ((Me.Height - lblReconnect.Height) / 2)
            lblReconnect.Location = New Point(LL, LT)
            lblReconnect.Visible = True
            _IsConnectionLost = True
            lblReconnect.BringToFront()
            Me.Refresh()
        Else
            Try
                lblReconnect.Visible = False
                _IsConnectionLost = False
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Does nothing if the file is missing. The viewer's picture box is tagged with the one-based
    ''' channel, so setting ShowChannel to 3 stores 2 and tags 3.
    ''' </summary>
    Public Sub ShowSnapshot(ByVal SnapshotFileName As String)
        If File.Exists(SnapshotFileName) Then
            Dim frmSnapshot As New frmSnapshotViewer
            frmSnapshot.Tag = SnapshotFileName
            frmSnapshot.Text = DeviceName & ":" & SnapshotFileName
            frmSnapshot.DeviceName = DeviceName
            frmSnapshot.Show()
            frmSnapshot.PictureBox1.Tag = ShowChannel + 1
        End If
    End Sub
    ''' <summary>
    ''' Forwards to the same full-screen open as a double-click on the tile.
    ''' </summary>
    Private Sub lblReconnect_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        lansaTix_DoubleClick(sender, e)
    End Sub
    Private Sub CloseStreamToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseStreamToolStripMenuItem.Click
        RaiseEvent Close_Stream(Me)
    End Sub
    ''' <summary>
    ''' BeginInvoke needs the control's window handle; if it has none yet, the exception is caught
    ''' and the update is dropped.
    ''' </summary>
    Public Sub RecordingStatus(ByVal RecordingStatus As Boolean, ByVal RecordingType As String)
        Try
            ' Queued to the UI thread's message loop, so updates are applied in call order.
            Me.BeginInvoke(New delegateRecordingStatus(AddressOf subRecordingStatus1), New Object() {RecordingStatus, RecordingType})
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Expects "status|type", for example "True|Manual". Invoke waits until the UI thread has
    ''' applied it. A bad boolean or a missing '|' throws and is swallowed.
    ''' </summary>
    Public Sub subRecordingStatus(ByVal Data As String)
        Try
            Dim MyData As String = Data.ToString
            Dim arData() As String = MyData.Split("|")
            Dim RecordingStatus As Boolean = Boolean.Parse(arData(0))
            Dim RecordingType As String = arData(1)
            Me.Invoke(New delegateRecordingStatus(AddressOf subRecordingStatus1), New Object() {RecordingStatus, RecordingType})
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' A True status sets both recording flags, and the type becomes "Manual" only for "Manual",
    ''' otherwise "Schedule"; the later checks assign the same values again. A False status clears
    ''' the flags only for "Manual". For "Schedule" it keeps them set and only records the type, and
    ''' any other type changes nothing.
    ''' </summary>
    Private Sub subRecordingStatus1(ByVal RecordingStatus As Boolean, ByVal RecordingType As String)
        Try
            If RecordingStatus = True Then
                _RecordingInProgress = True
                _recordingProgress = True
                If RecordingType = "Manual" Then
                    _RecordingType = "Manual"
                Else
                    _RecordingType = "Schedule"
                End If
                If _AllowRecording = True And RecordingType = "Manual" Then
                    _RecordingType = "Manual"
                    Exit Try
                ElseIf _RecordingType = "Schedule" Or RecordingType = "" Then
                    _RecordingType = "Schedule"
                    Exit Try
                End If
            Else
                If RecordingType = "Schedule" Then
                    _RecordingType = "Schedule"
                ElseIf RecordingType = "Manual" Then
                    _RecordingInProgress = False
                    _recordingProgress = False
                    _RecordingType = "Manual"
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Any exception thrown by the owner's handler is swallowed here.
    ''' </summary>
    Private Sub lansaTix_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        Try
            RaiseEvent ClickedEvent(Me, ColumnRowInfo, e)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lansaTix_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' The tile draws nothing itself; each repaint asks the owner to redraw the stream on this
        ' handle.
        RaiseEvent RefreshStreamView(_ViewverHandle)
    End Sub

    ''' <summary>
    ''' Keeps the overlay centred and on top after every size change without changing whether it is
    ''' visible.
    ''' </summary>
    Private Sub lansaTix_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Dim LH, LW As Integer
        Dim LL, LT As Integer
        Try
            lblReconnect.BringToFront()
            lblReconnect.BackColor = Color.Black

            LH = lblReconnect.Height
            LW = lblReconnect.Width
            LH = LH / 2
            LW = LW / 2
            LL = ((Me.Width - lblReconnect.Width) / 2)
            LT = ((Me.Height - lblReconnect.Height) / 2)
            lblReconnect.Location = New Point(LL, LT)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the shared frmInfo dialog and shows it modally. The port row is shown only for direct
    ''' IP connections.
    ''' </summary>
    Private Sub cmdCamInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCamInfo.Click
        Try
            frmInfo.lblDeviceName.Text = DeviceNameStr
            If Not IsDDNS Then
                frmInfo.lblIPAddress.Text = IP
            Else
                frmInfo.lblIPAddress.Text = _DDNSAddress.Substring(7).Replace("/", "").Trim
            End If
            If Not IsDDNS Then
                frmInfo.lblIP.Text = General.CheckCollection("IP Address") & " :"
                frmInfo.lblPort.Visible = True
                frmInfo.lblPor.Visible = True
                frmInfo.lblPort.Text = _PORT
            Else
                frmInfo.lblIP.Text = General.CheckCollection("DDNS") & " :"
                frmInfo.lblPort.Visible = False
                frmInfo.lblPor.Visible = False
            End If
            frmInfo.ShowDialog()
        Catch ex As Exception
        End Try

    End Sub
#Region "Public Property"
    Public Property IsFullScreenAllowed() As Boolean
        Get
            Return _IsFullscreenAllowed
        End Get
        Set(value As Boolean)
            _IsFullscreenAllowed = value
        End Set
    End Property
    Public ReadOnly Property isFullScreen() As Boolean
        Get
            Return _isFullScreen
        End Get
    End Property
    ''' <summary>
    ''' Set by the owner; it is only used when full screen closes.
    ''' </summary>
    Public Property FullScreenViewerHandle() As Integer
        Get
            Return _fsViewHandle
        End Get
        Set(value As Integer)
            _fsViewHandle = value
        End Set
    End Property

    Public Property IfDynacolorDevice() As Boolean
        Get
            Return _IfDynaColorDevice
        End Get
        Set(value As Boolean)
            _IfDynaColorDevice = value
        End Set
    End Property
    Public Property ifPSIADevice() As Boolean
        Get
            Return _IfPSIADevice
        End Get
        Set(value As Boolean)
            _IfPSIADevice = value
        End Set
    End Property
    Public Property RecordingActive() As Boolean
        Get
            Return _RecordingInProgress
        End Get
        Set(value As Boolean)
            _RecordingInProgress = value
        End Set
    End Property
    Public Property CID() As String
        Get
            Return _CID
        End Get
        Set(value As String)
            _CID = value
        End Set
    End Property
    Public Property RecordingCID() As String
        Get
            Return _RecCID
        End Get
        Set(value As String)
            _RecCID = value
        End Set
    End Property

    Public Property RecordingHandle() As Integer
        Get
            Return _RecHandle
        End Get
        Set(value As Integer)
            _RecHandle = value
        End Set
    End Property
    Public Property ShowChannel() As Integer
        Get
            Return _ShowChannel
        End Get
        Set(value As Integer)
            ' Callers pass a one-based channel, and the getter returns it zero-based, so setting 1
            ' reads back as 0.
            _ShowChannel = value - 1
        End Set
    End Property
    Public Property RecordingType() As String
        Get
            Return _RecordingType
        End Get
        Set(value As String)
            _RecordingType = value
        End Set
    End Property
    Public Property SetPlayPause() As Boolean
        Get
            Return _SetPlayPause
        End Get
        Set(value As Boolean)
            _SetPlayPause = value
        End Set
    End Property
    Public Property StreamID() As Integer
        Get
            Return _StreamID
        End Get
        Set(value As Integer)
            _StreamID = value
        End Set
    End Property
    Public Property DeviceName() As String
        Get
            Return DeviceNameStr
        End Get
        Set(value As String)
            DeviceNameStr = value
            ' Also shows the name as the tile's tooltip.
            ToolTip1.SetToolTip(Me, DeviceNameStr)
        End Set
    End Property
    ''' <summary>
    ''' Exposed as String over an Int32 field, so the setter converts implicitly and throws on
    ''' non-numeric text.
    ''' </summary>
    Public Property DeviceID() As String
        Get
            Return _DeviceID
        End Get
        Set(value As String)
            _DeviceID = value
        End Set
    End Property
    Public Property UserName() As String
        Get
            Return _UserName
        End Get
        Set(value As String)
            _UserName = value
        End Set
    End Property
    Public Property IP() As String
        Get
            Return _IP
        End Get
        Set(value As String)
            _IP = value
        End Set
    End Property

    Public Property Port() As String
        Get
            Return _PORT
        End Get
        Set(value As String)
            _PORT = value
        End Set
    End Property
    Public Property Password() As String
        Get
            Return _Password
        End Get
        Set(value As String)
            _Password = value
        End Set
    End Property
    Public Property IsDDNS() As Boolean
        Get
            Return _IsDDNS
        End Get
        Set(value As Boolean)
            _IsDDNS = value
        End Set
    End Property
    Public Property DDNSAddress() As String
        Get
            Return _DDNSAddress
        End Get
        Set(value As String)
            _DDNSAddress = "http://" & value & ".dordaliaddns.com"
        End Set
    End Property
    Public Property SnapShotPath() As String
        Get
            Return _SnapShotPath
        End Get
        Set(value As String)
            _SnapShotPath = value
        End Set
    End Property
    Public Property RecordPath() As String
        Get
            Return _RecordPath
        End Get
        Set(value As String)
            _RecordPath = value
        End Set
    End Property
    Public Property DeviceType() As String
        Get
            Return _DeviceType
        End Get
        Set(value As String)
            _DeviceType = value
        End Set
    End Property
    Public Property DeviceModel() As String
        Get
            Return _DeviceModel
        End Get
        Set(value As String)
            _DeviceModel = value
        End Set
    End Property
    Public Property SubStream() As Boolean
        Get
            Return _SubStream
        End Get
        Set(value As Boolean)
            _SubStream = value
        End Set
    End Property
    Public Property ViewerHandle() As String
        Get
            Return _ViewverHandle
        End Get
        Set(value As String)
            _ViewverHandle = value
        End Set
    End Property
    Public Property AudioHandle() As IntPtr
        Get
            Return _AudioHandle
        End Get
        Set(value As IntPtr)
            _AudioHandle = value
        End Set
    End Property
    Public Property SetFocus() As Boolean
        Get
            Return _SetFocus
        End Get
        Set(value As Boolean)
            _SetFocus = value
        End Set
    End Property
    ''' <summary>
    ''' CreateControl forces the window handle to exist, so the owner can render into it before the
    ''' tile is first shown.
    ''' </summary>
    Public ReadOnly Property PictureBoxHandle() As IntPtr
        Get
            Try
                Me.CreateControl()
                Return Me.Handle
            Catch ex As Exception
                Return Me.Handle
            End Try
        End Get
    End Property
    Public Property AudioSwitchStatus() As Boolean
        Get
            Return _AudioSwitchStatus
        End Get
        Set(value As Boolean)
            If value = False Then
                _AudioSwitchStatus = False
            Else
                _AudioSwitchStatus = True
            End If
        End Set
    End Property
    Public Property MicOnStatus() As Boolean
        Get
            Return _MicOn
        End Get
        Set(value As Boolean)
            If value = False Then
                _MicOn = False
            Else
                _MicOn = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Shares _RecordingInProgress with RecordingActive; writing either property changes both.
    ''' </summary>
    Public Property InitRecording() As Boolean
        Get
            Return _RecordingInProgress
        End Get
        Set(value As Boolean)
            _RecordingInProgress = value
        End Set
    End Property
    ''' <summary>
    ''' Backed by the second flag, which subRecordingStatus1 sets and clears together with the
    ''' first.
    ''' </summary>
    Public Property RecordInProgress() As Boolean
        Get
            Return _recordingProgress
        End Get
        Set(value As Boolean)
            _recordingProgress = value
        End Set
    End Property
    Public Property LicManualRecording() As Boolean
        Get
            Return _LicManualRecording
        End Get
        Set(value As Boolean)
            _LicManualRecording = value
        End Set
    End Property
    Public Property IsCloseStream() As Boolean
        Get
            Return _IsCloseStream
        End Get
        Set(value As Boolean)
            _IsCloseStream = value
        End Set
    End Property
    Public Property IsConnectionLost() As Boolean
        Get
            Return _IsConnectionLost
        End Get
        Set(value As Boolean)
            _IsConnectionLost = value
        End Set
    End Property
    Public Property AllowRecording() As Boolean
        Get
            Return _AllowRecording
        End Get
        Set(value As Boolean)
            _AllowRecording = value
        End Set
    End Property
    ''' <summary>
    ''' Shows or hides the Close Stream item, the Full Screen item and their separator together.
    ''' </summary>
    Public Property ShowContextMenu() As Boolean
        Get
            Return _ShowContextMenu
        End Get
        Set(value As Boolean)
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
    Public WriteOnly Property IsShowManualRecording As Boolean
        Set(value As Boolean)
        End Set
    End Property
    Public WriteOnly Property IsShowManualAudio As Boolean
        Set(value As Boolean)
        End Set
    End Property
    Public Property MicHandle() As Integer
        Get
            Return _MicHandle
        End Get
        Set(value As Integer)
            _MicHandle = value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Matches subRecordingStatus1, so both RecordingStatus and subRecordingStatus can marshal it
    ''' to the UI thread.
    ''' </summary>
    Public Delegate Sub delegateRecordingStatus(ByVal RecordingStatus As Boolean, ByVal RecordingType As String)

End Class
