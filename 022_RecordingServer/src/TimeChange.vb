''' <summary>
''' Relays start and stop notices from schedule entries to one listener. Each Add call builds a
''' RecordingServer.EventClass from one schedule's times and device details. It then hooks that
''' entry's awake and sleep events to this object's two handlers. Those handlers re-raise the events
''' unchanged as EStart and EStop, so a subscriber to this class hears every entry added to it. No
''' field keeps a reference to an entry, so this class has no list of what was added and no way to
''' remove one.
''' </summary>
Public Class TimeChange

    ''' <summary>
    ''' EStart carries the end time, device name, port, model and DDNS values. EStop carries only
    ''' the first six fields, which identify the stream.
    ''' </summary>
    Public Event EStart(ByVal Action As String, ByVal IP As String, ByVal UserName As String, ByVal Passcode As String, ByVal stream As String, ByVal Channel As String, ByVal sEndTime As String, ByVal DeviceName As String, ByVal Port As String, ByVal sModelno As String, ByVal useDDNS As Boolean, ByVal ddns As String, ByVal FromAEScheduler As Boolean)
    Public Event EStop(ByVal Action As String, ByVal IP As String, ByVal UserName As String, ByVal Passcode As String, ByVal stream As String, ByVal Channel As String)

    ''' <summary>
    ''' This overload passes the DDNS host and the AE scheduler flag on to the entry.
    ''' FromAEScheduler is False when it is left out.
    ''' </summary>
    Public Sub Add(ByVal startTime As String, ByVal EndTime As String, ByVal Action As String, ByVal IP As String, ByVal UserName As String, ByVal Passcode As String, ByVal stream As String, ByVal Channel As String, ByVal DeviceName As String, ByVal Port As String, ByVal sModelno As String, ByVal useDDNS As Boolean, ByVal ddns As String, Optional ByVal FromAEScheduler As Boolean = False) 'Added DeviceName for GUID Rule 5/29/2008 changed to string 5/30/2008
        Dim e As New RecordingServer.EventClass(startTime, EndTime, Action, IP, UserName, Passcode, stream, Channel, DeviceName, Port, sModelno, useDDNS, ddns, FromAEScheduler) 'Added DeviceName for GUID Rule 5/29/2008 changed to string 5/30/2008
        ' Both handlers must keep signatures compatible with the entry's event delegates, or these
        ' AddHandler lines stop compiling.
        AddHandler e.SchedulerAwakeEvent, AddressOf RaiseEventHandler
        AddHandler e.SchedulerSleepEvent, AddressOf StopRaiseEventHandler
    End Sub

    ''' <summary>
    ''' Same as the overload above, but with no DDNS host or AE scheduler flag. The entry's own
    ''' constructor decides what it uses for those.
    ''' </summary>
    Public Sub Add(ByVal startTime As String, ByVal EndTime As String, ByVal Action As String, ByVal IP As String, ByVal UserName As String, ByVal Passcode As String, ByVal stream As String, ByVal Channel As String, ByVal DeviceName As String, ByVal Port As String, ByVal sModelno As String, ByVal useDDNS As Boolean) 'Added DeviceName for GUID Rule 5/29/2008 changed to string 5/30/2008
        Dim e As New RecordingServer.EventClass(startTime, EndTime, Action, IP, UserName, Passcode, stream, Channel, DeviceName, Port, sModelno, useDDNS) 'Added DeviceName for GUID Rule 5/29/2008 changed to string 5/30/2008
        AddHandler e.SchedulerAwakeEvent, AddressOf RaiseEventHandler
        AddHandler e.SchedulerSleepEvent, AddressOf StopRaiseEventHandler
    End Sub

    ''' <summary>
    ''' Public and only re-raises, so calling it directly fires EStart just as a scheduled entry
    ''' would.
    ''' </summary>
    Public Sub RaiseEventHandler(ByVal Action As String, ByVal IP As String, ByVal UserName As String, ByVal Passcode As String, ByVal stream As String, ByVal Channel As String, ByVal sEndTime As String, ByVal DeviceName As String, ByVal Port As String, ByVal sModelno As String, ByVal useDDNS As Boolean, ByVal ddns As String, ByVal FromAEScheduler As Boolean)
        RaiseEvent EStart(Action, IP, UserName, Passcode, stream, Channel, sEndTime, DeviceName, Port, sModelno, useDDNS, ddns, FromAEScheduler)
    End Sub

    ''' <summary>
    ''' The sleep path forwards six fields, so EStop subscribers never see the end time or device
    ''' details.
    ''' </summary>
    Public Sub StopRaiseEventHandler(ByVal Action As String, ByVal IP As String, ByVal UserName As String, ByVal Passcode As String, ByVal stream As String, ByVal Channel As String)
        RaiseEvent EStop(Action, IP, UserName, Passcode, stream, Channel)
    End Sub

End Class
