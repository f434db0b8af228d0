Imports System.IO

''' <summary>
''' A user control that shows one channel of an ElneTec3 camera or encoder through AxElneTec3.
''' The stream information comes from Communication over PSIA (EVS410 with its eight streams) on
''' worker threads and is handed to the control's thread before the ActiveX control is driven.
''' While InitRecording is set, the stream is recorded under
''' RecordPath\Dordalia\DeviceName\RecordingType.
''' </summary>
Public Class ElneTec3Wrapper
    Private _DeviceName As String = ""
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
    Private _IsPlaying As Boolean = False

    Private WithEvents Comm As Communication = New Communication

    Private Delegate Sub PlayStream_Delegate(ByVal Source As String, ByVal HttpPort As String, ByVal UserName As String, ByVal Password As String)
    Private Delegate Sub Record_Delegate(ByVal StreamID As Integer, ByVal Format As String, ByVal FileSize As Integer)

#Region "Public Property"
    Public Property DeviceName() As String
        Get
            Return _DeviceName
        End Get
        Set(ByVal value As String)
            _DeviceName = value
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
                Comm.GetRecordingSettings(_IP, _Port, _UserName, _Password)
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
            If DeviceModel = "EVS410" Then
                Comm.GetDataForLiveStreamForEVS410(IP, Port, UserName, Password, UserName, DeviceName, Channel)
            Else
                Comm.GetDataForLiveStream(IP, Port, UserName, Password, UserName, DeviceName, Channel)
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

    Private Sub Comm_LiveStreamInfoRecieved(ByVal Stream1EnabledStatus As Boolean, ByVal Stream2EnabledStatus As Boolean, ByVal Stream1VideoCodecType As String, ByVal Stream2VideoCodecType As String, ByVal Ip As String, ByVal HttpPort As String, ByVal UserName As String, ByVal Password As String, ByVal DeviceName As String, ByVal EncryptedUserName As String, ByVal EncryptedPassword As String, ByVal RTSPPort As Integer, ByVal StreamID As Integer) Handles Comm.LiveStreamInfoRecieved
        Try
            Me.Invoke(New PlayStream_Delegate(AddressOf PlayStream), "rtsp://" & Ip & ":" & RTSPPort & "/PSIA/Streaming/channels/" & StreamID, HttpPort, EncryptedUserName, EncryptedPassword)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Comm_LiveStreamInfoRecievedEVS410(ByVal Stream1EnabledStatus As Boolean, ByVal Stream2EnabledStatus As Boolean, ByVal Stream3EnabledStatus As Boolean, ByVal Stream4EnabledStatus As Boolean, ByVal Stream5EnabledStatus As Boolean, ByVal Stream6EnabledStatus As Boolean, ByVal Stream7EnabledStatus As Boolean, ByVal Stream8EnabledStatus As Boolean, ByVal Stream1VideoCodecType As String, ByVal Stream2VideoCodecType As String, ByVal Stream3VideoCodecType As String, ByVal Stream4VideoCodecType As String, ByVal Stream5VideoCodecType As String, ByVal Stream6VideoCodecType As String, ByVal Stream7VideoCodecType As String, ByVal Stream8VideoCodecType As String, ByVal Ip As String, ByVal HttpPort As String, ByVal UserName As String, ByVal Password As String, ByVal DeviceName As String, ByVal EncryptedUserName As String, ByVal EncryptedPassword As String, ByVal RTSPPort As Integer, ByVal StreamID As Integer) Handles Comm.LiveStreamInfoRecievedEVS410
        Try
            Me.Invoke(New PlayStream_Delegate(AddressOf PlayStream), "rtsp://" & Ip & ":" & RTSPPort & "/PSIA/Streaming/channels/" & StreamID, HttpPort, EncryptedUserName, EncryptedPassword)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PlayStream(ByVal Source As String, ByVal HttpPort As String, ByVal UserName As String, ByVal Password As String)
        Try
            AxElneTec31.Model = _DeviceModel
            AxElneTec31.Username = UserName
            AxElneTec31.Password = Password
            AxElneTec31.Source = Source
            AxElneTec31.SetRtspExtendInfo(HttpPort, "30")
            AxElneTec31.Play()
            _IsPlaying = True
            If _InitRecording = True Then
                Comm.GetRecordingSettings(_IP, _Port, _UserName, _Password)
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
            Comm.GetRecordingSettings(_IP, _Port, _UserName, _Password)
        End If
    End Sub

    Public Sub StopRecording()
        Try
            _InitRecording = False
            AxElneTec31.SetRtspRecord(0, 0, AxElneTec31.RecordPath, 0, 0)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Comm_RecordSettingsReceived(ByVal StreamID As Integer, ByVal Format As String, ByVal FileSize As Integer) Handles Comm.RecordSettingsReceived
        Try
            Me.Invoke(New Record_Delegate(AddressOf SetRecording), StreamID, Format, FileSize)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' StreamID is the recorded stream (0 main, 1 sub), Format the device's file type number (a
    ''' text format gives type 0) and FileSize the length of each file in seconds.
    ''' </summary>
    Private Sub SetRecording(ByVal StreamID As Integer, ByVal Format As String, ByVal FileSize As Integer)
        Try
            If _InitRecording = False Then Exit Sub
            Dim RecPath As String = _RecordPath & "\Dordalia\" & _DeviceName & "\" & _RecordingType
            If Directory.Exists(RecPath) = False Then
                Directory.CreateDirectory(RecPath)
            End If
            AxElneTec31.RecordPath = RecPath
            AxElneTec31.SetRtspRecord(1, StreamID, RecPath, CShort(Val(Format)), FileSize)
        Catch ex As Exception
        End Try
    End Sub
#End Region

    Public Sub StopOCX()
        Try
            AxElneTec31.Stop()
            AxElneTec31.DestroyOcx()
            _IsPlaying = False
            Comm = Nothing
        Catch ex As Exception
        Finally
            GC.Collect()
        End Try
        Me.Dispose(True)
    End Sub
End Class
