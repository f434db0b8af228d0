' Serves ICommunicationService calls made from outside this server: because the class derives from
' MarshalByRefObject, remote callers hold a proxy and each call runs here, in the server's own
' domain. The members that have bodies pass their arguments straight to shared methods on Common,
' so all behaviour and state live there; this class keeps no fields and imposes no call order of
' its own.
Imports SharedInterfaces

Public Class MarshalIPC
    Inherits MarshalByRefObject
    Implements ICommunicationService

    ''' <summary>
    ''' Hands the asking application's name to Common; any answer has to go back by a separate call,
    ''' since this Sub returns nothing.
    ''' </summary>
    Sub RequestForRunningStatus(ByVal ApplicationName As String) Implements ICommunicationService.RequestForRunningStatus
        Common.ReceivedRunStatusToSendPVP(ApplicationName)
    End Sub

    ''' <summary>
    ''' StartStopFlag stays a string here; Common decides how its text is read.
    ''' </summary>
    Sub RunStatus(ByVal StartStopFlag As String, ByVal ApplicationName As String) Implements ICommunicationService.RunStatus
        Common.ReceivedRunStatus(StartStopFlag, ApplicationName)
    End Sub

    Sub SendData(ByVal DeviceId As Long, ByVal DeviceName As String, ByVal DeviceType As String, ByVal IP As String, ByVal Port As String, ByVal UserName As String, ByVal PassCode As String, ByVal ModelName As String, _
        ByVal CameraNo As String, ByVal AlarmType As String, ByVal DateTimeString As String) Implements ICommunicationService.SendData

    End Sub


    Public Sub RecordScheduleChange(ByVal DeviceName As String, ByVal Channel As String) Implements ICommunicationService.RecordScheduleChange
        Common.RecordScheduleChange(DeviceName, Channel)
    End Sub

    ''' <summary>
    ''' Arguments are passed positionally in declaration order, so adding or reordering a parameter
    ''' must be mirrored in Common.SendRecordingData.
    ''' </summary>
    Public Sub SendRecordingCommandforStartStop(ByVal DeviceName As String, ByVal DeviceType As String, ByVal IP As String, ByVal Port As String, ByVal UserName As String, ByVal PassCode As String, _
                ByVal ModelName As String, ByVal Stream As Long, ByVal RecordingType As String, ByVal StartStopStatus As Boolean, ByVal channel As String) Implements SharedInterfaces.ICommunicationService.SendRecordingCommandforStartStop
        Common.SendRecordingData(DeviceName, DeviceType, IP, Port, UserName, PassCode, ModelName, Stream, RecordingType, StartStopStatus, channel)
    End Sub

    ''' <summary>
    ''' The Boolean goes through unchanged; Common decides what True and False mean for the server.
    ''' </summary>
    Public Sub RequestForRecordingServerStartStop(ByVal StartStopStatus As Boolean) Implements SharedInterfaces.ICommunicationService.RequestForRecordingServerStartStop
        Common.RequestForRecordingServerStartStop(StartStopStatus)
    End Sub

    Public Sub RequestForRecordingServerStatus() Implements SharedInterfaces.ICommunicationService.RequestForRecordingServerStatus
        Common.RequestForRecordingServerStatus()
    End Sub
    Public Sub ReceiveRecordingServerStatus(ByVal StartStopStatus As String) Implements SharedInterfaces.ICommunicationService.ReceiveRecordingServerStatus

    End Sub
    Public Sub ActiveUserInPVP(ByVal UserName As String, ByVal UserID As String) Implements SharedInterfaces.ICommunicationService.ActiveUserInPVP

    End Sub

    Public Sub CommentsOnAlarm(ByVal Comments As String, ByVal AlarmID As Long) Implements SharedInterfaces.ICommunicationService.CommentsOnAlarm

    End Sub

    Public Sub StartPlayback(ByVal ForFileName As String, ByVal DeviceName As String, ByVal AlarmID As Long, ByVal Comments As String, ByVal UserName As String) Implements SharedInterfaces.ICommunicationService.StartPlayback

    End Sub
    ''' <summary>
    ''' The path is forwarded without any check here, so an empty or invalid path reaches Common as
    ''' given.
    ''' </summary>
    Public Sub RequestforRecordingPathChange(ByVal Path As String) Implements SharedInterfaces.ICommunicationService.RequestforRecordingPathChange
        Common.RequestForRecordingPathChanged(Path)
    End Sub

    ''' <summary>
    ''' Forwards to ReceivedRecordingStatusWithRecordingType, not a Request-named method, so
    ''' searching under the interface name will miss the handler.
    ''' </summary>
    Public Sub RequestRecordingStatusWithRecordingType(ByVal DeviceName As String, ByVal Channel As String) Implements SharedInterfaces.ICommunicationService.RequestRecordingStatusWithRecordingType
        Common.ReceivedRecordingStatusWithRecordingType(DeviceName, Channel)
    End Sub

    ''' <summary>
    ''' A stop request here calls Common.ReconnectObject with the same device and channel; what
    ''' stopping means is decided there.
    ''' </summary>
    Public Sub StopReconnectObject(ByVal DeviceName As String, ByVal channel As String) Implements SharedInterfaces.ICommunicationService.StopReconnectObject
        Common.ReconnectObject(DeviceName, channel)
    End Sub

    Public Sub CheckRecordingStatus(ByVal DeviceName As String, ByVal StartStopFlag As Boolean, ByVal Channel As String) Implements SharedInterfaces.ICommunicationService.CheckRecordingStatus

    End Sub

    Public Sub ReceiveRecordingStatusWithRecordingType(ByVal DeviceName As String, ByVal RecordingType As String, ByVal StartStopStatus As Boolean, ByVal Channel As String) Implements SharedInterfaces.ICommunicationService.ReceiveRecordingStatusWithRecordingType

    End Sub
End Class
