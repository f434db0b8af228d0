' Turns schedule entries into start and stop notifications for one listener. Add builds an
' EventClass for each entry and hooks its awake and sleep events to the two handlers below. Those
' handlers raise the same arguments again as EStart and EStop, so callers subscribe only to this
' class.
Imports ElneTec2Wrapper

Public Class TimeChange


    Public Event EStart(ByVal Action As String, ByVal IP As String, ByVal UserName As String, ByVal Passcode As String, ByVal stream As String, ByVal Channel As String)
    ''' <summary>
    ''' EStop carries more than EStart: the end time, model number and DDNS settings, passed on from
    ''' the EventClass that raised it.
    ''' </summary>
    Public Event EStop(ByVal Action As String, ByVal IP As String, ByVal UserName As String, ByVal Passcode As String, ByVal stream As String, ByVal Channel As String, ByVal sEndTime As String, ByVal sModelNo As String, ByVal useDDNS As Boolean, ByVal ddnsname As String)

    Dim stThrd As System.Threading.Thread

    Dim Col As New Collection

    Public Sub Add(ByVal startTime As String, ByVal EndTime As String, ByVal Action As String, ByVal IP As String, ByVal UserName As String, ByVal Passcode As String, ByVal stream As String, ByVal Channel As String, ByVal DeviceName As String, ByVal Port As String, ByVal sModelNo As String, ByVal useDDNS As Boolean, ByVal ddnsname As String)

        ' DeviceName and Port go to EventClass but are not among the arguments of either event
        ' raised here.
        Dim Ev As New EventClass(startTime, EndTime, Action, IP, UserName, Passcode, stream, Channel, DeviceName, Port, sModelNo, useDDNS, ddnsname)

        AddHandler Ev.SchedulerAwakeEvent, AddressOf RaiseEventHandler
        AddHandler Ev.SchedulerSleepEvent, AddressOf StopRaiseEventHandler

    End Sub

    Sub RaiseEventHandler(ByVal Action As String, ByVal IP As String, ByVal UserName As String, ByVal Passcode As String, ByVal stream As String, ByVal Channel As String)

        RaiseEvent EStart(Action, IP, UserName, Passcode, stream, Channel)

    End Sub

    Sub StopRaiseEventHandler(ByVal Action As String, ByVal IP As String, ByVal UserName As String, ByVal Passcode As String, ByVal stream As String, ByVal Channel As String, ByVal sEndTime As String, ByVal sModelNo As String, ByVal useDDNS As Boolean, ByVal ddnsname As String)
        ' Arguments pass on in the order and form EventClass supplied them, with no checks or
        ' changes.
        RaiseEvent EStop(Action, IP, UserName, Passcode, stream, Channel, sEndTime, sModelNo, useDDNS, ddnsname)
    End Sub


End Class
