''' <summary>
''' Provides a tag-value extractor for acknowledgement strings, shared collections, and module-level
''' events that the rest of the program can subscribe to. Each public Sub raises one event with its
''' arguments passed through unchanged. This lets any caller broadcast recording, reconnect,
''' schedule, run-status, start/stop and path notifications to every attached handler.
''' </summary>
Module Common
    ''' <summary>
    ''' Returns the text between &lt;sAck&gt; and &lt;/sAck&gt; in xAckNo, using 1-based InStr and
    ''' Mid. For example, "&lt;ID&gt;42&lt;/ID&gt;" with sAck "ID" gives nStart 5 and nEnd 7, so the
    ''' result is "42".
    ''' </summary>
    Function getACKValueOf(ByVal xAckNo As String, ByVal sAck As String) As String
        Try
            Dim nStart, nEnd As Integer
            Dim xStartString As String
            xStartString = "<" & sAck & ">"
            nStart = InStr(1, xAckNo, xStartString)
            ' A missing opening tag yields "err", which a caller cannot tell apart from a tag that
            ' really contains "err".
            If nStart = 0 Then Return "err"
            ' Moves past the tag name plus its two angle brackets to reach the first character of
            ' the value.
            nStart = nStart + Len(sAck) + 2
            xStartString = "</" & sAck & ">"
            ' If the closing tag is absent, nEnd is 0 and the negative length makes Mid throw,
            ' which the Catch turns into "err".
            nEnd = InStr(1, xAckNo, xStartString)
            getACKValueOf = Mid(xAckNo, nStart, nEnd - nStart)
        Catch ex As Exception
            getACKValueOf = "err"
        End Try
    End Function

    ''' <summary>
    ''' These are public module members, so every part of the program shares a single instance of
    ''' each collection.
    ''' </summary>
    Public RecCollection As New Collection
    Public RecCollectionDevice As New Collection
    Public DisconnectRecCollectionForManual As New Collection
    Public DisconnectRecCollectionDevice As New Collection

    ''' <summary>
    ''' RaiseEvent works only inside the declaring module, so outside code fires these events
    ''' through the wrapper Subs below.
    ''' </summary>
    Public Event DataReceived(ByVal DeviceName As String, ByVal Stream As Long, ByVal RecordingType As String, ByVal StartStopStatus As Boolean)
    Public Event EventRecordingStatus(ByVal DeviceName As String, ByVal StartStopStatus As Boolean, ByVal RecordingType As String)
    ''' <summary>
    ''' Handlers run synchronously on the caller's thread; if none are attached, the call does
    ''' nothing.
    ''' </summary>
    Public Sub CommonRaiseEvent(ByVal DeviceName As String, ByVal Stream As Long, ByVal RecordingType As String, ByVal StartStopStatus As Boolean)
        RaiseEvent DataReceived(DeviceName, Stream, RecordingType, StartStopStatus)
    End Sub
    Public Sub RecordingStatus(ByVal DeviceName As String, ByVal StartStopStatus As Boolean, ByVal RecordingType As String)
        RaiseEvent EventRecordingStatus(DeviceName, StartStopStatus, RecordingType)
    End Sub

    Public Event eReconnectObject(ByVal DeviceName As String, ByVal channel As String)
    Public Event eReceivedRunStatus(ByVal StartStopFlag As String, ByVal AppName As String)
    Public Event eReceivedRunStatusToSendPVP(ByVal AppName As String)
    Public Event eRecordScheduleChange(ByVal DeviceName As String, ByVal Channel As String)
    Public Event eReceivedRecordingStatusWithRecordingType(ByVal DeviceName As String, ByVal channel As String)
    ''' <summary>
    ''' Carries the full device connection details together with the recording request, so a handler
    ''' needs no separate lookup.
    ''' </summary>
    Public Event eSendRecordingData(ByVal DeviceName As String, ByVal DeviceType As String, ByVal IP As String, ByVal Port As String, ByVal UserName As String, ByVal PassCode As String, ByVal ModelName As String, ByVal Stream As Long, ByVal RecordingType As String, ByVal StartStopStatus As Boolean, ByVal channel As String)
    Public Event eRequestForRecordingServerStartStop(ByVal StartStopStatus As Boolean)
    Public Event eRequestForRecordingServerStatus()
    Public Event eventRequestForRecordingPathChanged(ByVal Path As String)

    Public Sub ReconnectObject(ByVal DeviceName As String, ByVal channel As String)
        RaiseEvent eReconnectObject(DeviceName, channel)
    End Sub
    Public Sub ReceivedRunStatus(ByVal StartStopFlag As String, ByVal AppName As String)
        RaiseEvent eReceivedRunStatus(StartStopFlag, AppName)
    End Sub
    Public Sub ReceivedRunStatusToSendPVP(ByVal AppName As String)
        RaiseEvent eReceivedRunStatusToSendPVP(AppName)
    End Sub
    Public Sub RecordScheduleChange(ByVal DeviceName As String, ByVal Channel As String)
        RaiseEvent eRecordScheduleChange(DeviceName, Channel)
    End Sub
    Public Sub ReceivedRecordingStatusWithRecordingType(ByVal DeviceName As String, ByVal channel As String)
        RaiseEvent eReceivedRecordingStatusWithRecordingType(DeviceName, channel)
    End Sub
    Public Sub SendRecordingData(ByVal DeviceName As String, ByVal DeviceType As String, ByVal IP As String, ByVal Port As String, ByVal UserName As String, ByVal PassCode As String, ByVal ModelName As String, ByVal Stream As Long, ByVal RecordingType As String, ByVal StartStopStatus As Boolean, ByVal channel As String)
        RaiseEvent eSendRecordingData(DeviceName, DeviceType, IP, Port, UserName, PassCode, ModelName, Stream, RecordingType, StartStopStatus, channel)
    End Sub
    Public Sub RequestForRecordingServerStartStop(ByVal StartStopStatus As Boolean)
        RaiseEvent eRequestForRecordingServerStartStop(StartStopStatus)
    End Sub
    Public Sub RequestForRecordingServerStatus()
        RaiseEvent eRequestForRecordingServerStatus()
    End Sub
    ''' <summary>
    ''' Path has no declared type, so it is Object and is converted to String when the event is
    ''' raised.
    ''' </summary>
    Public Sub RequestForRecordingPathChanged(ByVal Path)
        RaiseEvent eventRequestForRecordingPathChanged(Path)
    End Sub
End Module
