''' <summary>
''' Declares a one-way contract for alarm data, recording control, playback and application status,
''' in which every member is a Sub, so no call hands back a result. Queries and answers are separate
''' members, such as RequestForRecordingServerStatus with ReceiveRecordingServerStatus, so a reply
''' must come through a later call. Recording members identify a camera by DeviceName together with
''' Channel.
''' </summary>
Public Interface ICommunicationService
    Sub SendData(ByVal DeviceId As Long, ByVal DeviceName As String, ByVal DeviceType As String, ByVal IP As String, ByVal Port As String, ByVal UserName As String, ByVal PassCode As String, ByVal ModelName As String, ByVal CameraNo As String, ByVal AlarmType As String, ByVal DateTimeString As String)
    Sub RequestForRunningStatus(ByVal ApplicationName As String)
    Sub RunStatus(ByVal StartStopFlag As String, ByVal ApplicationName As String)
    Sub SendRecordingCommandforStartStop(ByVal DeviceName As String, ByVal DeviceType As String, ByVal IP As String, ByVal Port As String, ByVal UserName As String, ByVal PassCode As String, ByVal ModelName As String, ByVal Stream As Long, ByVal RecordingType As String, ByVal StartStopStatus As Boolean, ByVal Channel As String)
    Sub CheckRecordingStatus(ByVal DeviceName As String, ByVal StartStopFlag As Boolean, ByVal Channel As String)
    Sub RecordScheduleChange(ByVal DeviceName As String, ByVal Channel As String)
    Sub RequestRecordingStatusWithRecordingType(ByVal DeviceName As String, ByVal Channel As String)
    ''' <summary>
    ''' Carries the answer to RequestRecordingStatusWithRecordingType, keyed by the same DeviceName
    ''' and Channel pair.
    ''' </summary>
    Sub ReceiveRecordingStatusWithRecordingType(ByVal DeviceName As String, ByVal RecordingType As String, ByVal StartStopStatus As Boolean, ByVal Channel As String)

    Sub RequestForRecordingServerStartStop(ByVal StartStopStatus As Boolean)
    Sub RequestForRecordingServerStatus()
    ''' <summary>
    ''' The status arrives as a String, whereas RequestForRecordingServerStartStop takes a Boolean,
    ''' so both sides must agree on its text form.
    ''' </summary>
    Sub ReceiveRecordingServerStatus(ByVal StartStopStatus As String)

    Sub StopReconnectObject(ByVal DeviceName As String, ByVal channel As String)

    Sub StartPlayback(ByVal ForFileName As String, ByVal DeviceName As String, ByVal AlarmID As Long, ByVal Comments As String, ByVal UserName As String)
    Sub CommentsOnAlarm(ByVal Comments As String, ByVal AlarmID As Long)
    Sub ActiveUserInPVP(ByVal UserName As String, ByVal UserID As String)
    Sub RequestforRecordingPathChange(ByVal Path As String)

End Interface
