Imports System.IO

''' <summary>
''' A user control that shows one channel of an ElneTec2 camera or encoder through AxElneTec2.
''' The stream information comes from Communication (NEVIO or PSIA, by model) on worker threads and
''' is handed to the control's thread before the ActiveX control is driven. While InitRecording is
''' set, the stream is recorded under RecordPath\Dordalia\DeviceName\RecordingType.
''' </summary>
Public Class ElneTec2Wrapper
    Private _AllowRecording As Boolean = False
    Private _DeviceName As String = ""
    Private _EnableAudio As Boolean = False
    Private _InitRecording As Boolean = False
    Private _isFullScreenAllowed As Boolean = True
    Private _LicManualRecording As Boolean = True
    Private _RecordingType As String = ""
    Private _RecordPath As String
    Private _RestrictedChannels As String
    Private _SetFocus As Boolean = True
    Private _ShowChannel As Integer
    Private _ShowPlaybackButton As Boolean = True
    Private _ShowSettingsButton As Boolean = True
    Private _SnapShotPath As String
    Private _StreamCloseVisible As Boolean = False

    Private _IP As String
    Private _Port As String
    Private _UserName As String
    Private _Password As String
    Private _StreamID As Integer
    Private _DeviceModel As String = ""
    Private _IsNevio As Boolean = False
    Private _IsPlaying As Boolean = False

    Private WithEvents Comm As Communication = New Communication

    Private Delegate Sub PlayStream_Delegate(ByVal Source As String, ByVal HttpPort As String, ByVal UserName As String, ByVal Password As String, ByVal Cid As String)
    Private Delegate Sub Record_Delegate(ByVal Format As String)

#Region "Public Property"
    Public Property AllowRecording() As Boolean
        Get
            Return _AllowRecording
        End Get
        Set(ByVal value As Boolean)
            _AllowRecording = value
        End Set
    End Property
    Public Property DeviceName() As String
        Get
            Return _DeviceName
        End Get
        Set(ByVal value As String)
            _DeviceName = value
        End Set
    End Property
    Public Property EnableAudio() As Boolean
        Get
            Return _EnableAudio
        End Get
        Set(ByVal value As Boolean)
            _EnableAudio = value
        End Set
    End Property
    ''' <summary>
    ''' True while the stream is to be recorded: set before StartLiveStream to record once the
    ''' stream plays. StopRecording clears it; setting it again on a playing stream records again.
    ''' </summary>
    Public Property InitRecording() As Boolean
        Get
            Return _InitRecording
        End Get
        Set(ByVal value As Boolean)
            If value = True And _InitRecording = False And _IsPlaying = True Then
                _InitRecording = True
                GetRecordSettings()
            End If
            _InitRecording = value
        End Set
    End Property
    Public Property IsFullScreenAllowed() As Boolean
        Get
            Return _isFullScreenAllowed
        End Get
        Set(ByVal value As Boolean)
            _isFullScreenAllowed = value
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
    Public Property RestrictedChannels() As String
        Get
            Return _RestrictedChannels
        End Get
        Set(ByVal value As String)
            _RestrictedChannels = value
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
    Public Property ShowChannel() As Integer
        Get
            Return _ShowChannel
        End Get
        Set(ByVal value As Integer)
            _ShowChannel = value
        End Set
    End Property
    Public Property ShowPlaybackButton() As Boolean
        Get
            Return _ShowPlaybackButton
        End Get
        Set(ByVal value As Boolean)
            _ShowPlaybackButton = value
        End Set
    End Property
    Public Property ShowSettingsButton() As Boolean
        Get
            Return _ShowSettingsButton
        End Get
        Set(ByVal value As Boolean)
            _ShowSettingsButton = value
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
    Public Property StreamCloseVisible() As Boolean
        Get
            Return _StreamCloseVisible
        End Get
        Set(ByVal value As Boolean)
            _StreamCloseVisible = value
        End Set
    End Property
#End Region

#Region "Live stream"
    ''' <summary>
    ''' Channel is the 1-based stream number of the device (channel * 2 + stream + 1). The stream
    ''' information is asked for on a worker thread; Status is 1 once the request is sent.
    ''' </summary>
    Public Sub StartLiveStream(ByVal IP As String, ByVal Port As String, ByVal UserName As String, ByVal Password As String, ByVal DeviceName As String, ByVal Channel As Integer, ByVal DeviceType As String, ByVal DeviceModel As String, ByRef Status As Long)
        Try
            _IP = IP
            _Port = Port
            _UserName = UserName
            _Password = Password
            _DeviceName = DeviceName
            _StreamID = Channel
            _DeviceModel = DeviceModel
            _IsNevio = IsNevioModel(DeviceModel)
            If _IsNevio = True Then
                Comm.GetDataForLiveStreamNEVIO(IP, Port, UserName, Password, DeviceName, Channel)
            Else
                Comm.GetDataForLiveStreamPSIA(IP, Port, UserName, Password, UserName, DeviceName, Channel)
            End If
            Status = 1
        Catch ex As Exception
            Status = 0
        End Try
    End Sub

    ''' <summary>
    ''' A DDNS device is reached by its name under the DDNS domain on port 80.
    ''' </summary>
    Public Sub StartLiveStreamDDNS(ByVal DDNSName As String, ByVal UserName As String, ByVal Password As String, ByVal DeviceName As String, ByVal Channel As Integer, ByVal DeviceType As String, ByVal DeviceModel As String, ByRef Status As Long)
        StartLiveStream(DDNSName & ".dordaliaddns.com", "80", UserName, Password, DeviceName, Channel, DeviceType, DeviceModel, Status)
    End Sub

    ''' <summary>
    ''' The encoders and the 800/850 series speak NEVIO; the other models PSIA.
    ''' </summary>
    Private Function IsNevioModel(ByVal Model As String) As Boolean
        Select Case Model
            Case "EAN800A", "EAN800AW", "EAN850A", "EDN800", "EDN850H", "EZN850", "EVS200A", "EVS200AW"
                Return True
        End Select
        Return False
    End Function

    Private Sub Comm_LiveStreamInfoRecievedPSIA(ByVal Stream1EnabledStatus As Boolean, ByVal Stream2EnabledStatus As Boolean, ByVal Stream1VideoCodecType As String, ByVal Stream2VideoCodecType As String, ByVal Ip As String, ByVal HttpPort As String, ByVal UserName As String, ByVal Password As String, ByVal DeviceName As String, ByVal EncryptedUserName As String, ByVal EncryptedPassword As String, ByVal RTSPPort As Integer, ByVal StreamID As Integer) Handles Comm.LiveStreamInfoRecievedPSIA
        Try
            Me.Invoke(New PlayStream_Delegate(AddressOf PlayStream), "rtsp://" & Ip & ":" & RTSPPort & "/PSIA/Streaming/channels/" & StreamID, HttpPort, EncryptedUserName, EncryptedPassword, "")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Comm_LiveStreamInfoRecievedNEVIO(ByVal cid As String, ByVal Stream1EnabledStatus As Boolean, ByVal Stream2EnabledStatus As Boolean, ByVal Stream3EnabledStatus As Boolean, ByVal Stream4EnabledStatus As Boolean, ByVal Stream1VideoCodecType As String, ByVal Stream2VideoCodecType As String, ByVal Stream3VideoCodecType As String, ByVal Stream4VideoCodecType As String, ByVal Ip As String, ByVal HttpPort As String, ByVal UserNameEncrypted As String, ByVal PasswordEncrypted As String, ByVal DeviceName As String, ByVal StreamID As Integer) Handles Comm.LiveStreamInfoRecievedNEVIO
        Try
            Me.Invoke(New PlayStream_Delegate(AddressOf PlayStream), "http://" & Ip & ":" & HttpPort, HttpPort, UserNameEncrypted, PasswordEncrypted, cid)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PlayStream(ByVal Source As String, ByVal HttpPort As String, ByVal UserName As String, ByVal Password As String, ByVal Cid As String)
        Try
            AxElneTec21.Model = _DeviceModel
            AxElneTec21.Username = UserName
            AxElneTec21.Password = Password
            AxElneTec21.Cid = Cid
            AxElneTec21.Source = Source
            If _IsNevio = True Then
                AxElneTec21.SetLiveStreamID(_StreamID)
            Else
                AxElneTec21.SetRtspExtendInfo(HttpPort, "30")
            End If
            AxElneTec21.Play()
            _IsPlaying = True
            If _InitRecording = True Then
                GetRecordSettings()
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Recording"
    ''' <summary>
    ''' Records again with the current RecordPath and RecordingType once the device's record
    ''' settings arrive.
    ''' </summary>
    Public Sub StartRecording()
        _InitRecording = True
        If _IsPlaying = True Then
            GetRecordSettings()
        End If
    End Sub

    Public Sub StopRecording()
        Try
            _InitRecording = False
            If _IsNevio = True Then
                AxElneTec21.SetRecord(0, 0, AxElneTec21.RecordPath, 0, 0)
            Else
                AxElneTec21.SetRtspRecord(0, 0, AxElneTec21.RecordPath, 0, 0)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub GetRecordSettings()
        If _IsNevio = False Then
            Comm.GetRecordingSettingsPSIA(_IP, _Port, _UserName, _Password)
        ElseIf _DeviceModel = "EVS200A" Or _DeviceModel = "EVS200AW" Then
            Comm.GetRecordSettingsNEVIOForEVS(_IP, _Port, _UserName, _Password, _DeviceName, _StreamID)
        Else
            Comm.GetRecordSettingsNEVIO(_IP, _Port, _UserName, _Password, _DeviceName, _StreamID)
        End If
    End Sub

    Private Sub Comm_RecordSettingsReceivedPSIA(ByVal Format As String) Handles Comm.RecordSettingsReceivedPSIA
        Try
            Me.Invoke(New Record_Delegate(AddressOf SetRecording), Format)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Comm_RecordSettingsReceivedNevio(ByVal Format As String) Handles Comm.RecordSettingsReceivedNevio
        Try
            Me.Invoke(New Record_Delegate(AddressOf SetRecording), Format)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Comm_RecordSettingsReceivedNevioForEVS(ByVal FileFormat As String) Handles Comm.RecordSettingsReceivedNevioForEVS
        Try
            Me.Invoke(New Record_Delegate(AddressOf SetRecording), FileFormat)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The device's file format is its file type number; a text format gives type 0. Files are cut
    ''' every 300 seconds.
    ''' </summary>
    Private Sub SetRecording(ByVal Format As String)
        Try
            If _InitRecording = False Then Exit Sub
            Dim RecPath As String = _RecordPath & "\Dordalia\" & _DeviceName & "\" & _RecordingType
            If Directory.Exists(RecPath) = False Then
                Directory.CreateDirectory(RecPath)
            End If
            AxElneTec21.RecordPath = RecPath
            If _IsNevio = True Then
                AxElneTec21.SetRecord(1, 0, RecPath, CShort(Val(Format)), 0)
            Else
                AxElneTec21.SetRtspRecord(1, 0, RecPath, CShort(Val(Format)), 300)
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

    Public Sub StopOCX()
        Try
            AxElneTec21.Stop()
            AxElneTec21.DestroyOcx()
            _IsPlaying = False
            Comm = Nothing
        Catch ex As Exception
        Finally
            GC.Collect()
        End Try
        Me.Dispose(True)
    End Sub
End Class
