Imports System
Imports System.Net
Imports System.Text
Imports System.IO
Imports System.Net.Sockets
Imports System.Data.SqlClient
Imports System.Threading


''' <summary>
''' Sends HTTP GET commands to a device's Live.cgi, each on its own new thread, and reports the
''' outcome only through events. Because RaiseEvent runs on that worker thread, handlers that touch
''' form controls must marshal to the UI thread themselves.
''' </summary>
Public Class Communication : Implements IDisposable

    ''' <summary>
    ''' The CID argument is the first line of the device's reply, and Ip, Port and MaskValue are
    ''' echoed back from the request. ProductNo is always 0 when raised from this class.
    ''' </summary>
    Public Event CIDReveived(ByVal CID As String, ByVal Ip As String, ByVal Port As String, ByVal MaskValue As String, ByVal ProductNo As Integer)
    ''' <summary>
    ''' Raised with the exception message for any failure: a bad URL, a network error, an HTTP error
    ''' status, or an exception thrown by a CIDReveived handler.
    ''' </summary>
    Public Event DeviceNotReachable(ByVal Data As String)

    ''' <summary>
    ''' SubStream echoes the StreamType flag that SetLiveStreamType was given.
    ''' </summary>
    Public Event SetStreamInfoReceived(ByVal Data As String, ByVal SubStream As Boolean)

    ''' <summary>
    ''' The arguments are packed into one pipe-delimited string because Thread.Start passes a single
    ''' object. A value that contains "|" shifts the fields that GetData reads. The call returns at
    ''' once, and the result arrives later through an event.
    ''' </summary>
    Public Sub GetDataForLiveStream(ByVal Ip As String, ByVal Port As String, ByVal Username As String, ByVal Passcode As String, ByVal MaskValue As String)
        Dim oThread As New Thread(AddressOf GetData)
        oThread.Start(Ip & "|" & Port & "|" & Username & "|" & Passcode & "|" & MaskValue)
    End Sub

    ''' <summary>
    ''' Res holds the fields in packing order: 0 ip, 1 port, 2 username, 3 passcode, 4 mask.
    ''' </summary>
    Private Sub GetData(ByVal Info As Object)
        Dim Result As String = Info

        Dim Res() As String = Result.Split("|")
        Dim data As String = ""
        ' The username and passcode are escaped into the URL userinfo. The x parameter is Rnd()
        ' with its dot removed, so 0.7055475 becomes "07055475".
        Dim Url As String = "http://" & Uri.EscapeDataString(Res(2)) & ":" & Uri.EscapeDataString(Res(3)) & "@" & Res(0) & ":" & Res(1) & "/Live.cgi?cmd=register_stream&x=" & Replace(Rnd(), ".", "")
        Dim myNetworkCredential As NetworkCredential = New NetworkCredential(Res(2), Res(3))
        Dim encoding As ASCIIEncoding = New ASCIIEncoding()
        ' The data string is empty, so ContentLength is 0 and nothing is written to the request
        ' body.
        Dim UserDataBytes() As Byte = encoding.GetBytes(data)

        Try

            Dim WebReq As WebRequest = WebRequest.Create(Url)
            With WebReq
                .Method = "GET"
                .Proxy = Nothing
                .ContentLength = UserDataBytes.Length
                .UseDefaultCredentials = False
                .Credentials = Nothing
                .Credentials = myNetworkCredential
                .ContentType = "application/x-www-form-urlencoded"


                ' GetResponse throws a WebException on a non-success status, and control jumps to
                ' the Catch.
                Dim httpResp As HttpWebResponse = CType(.GetResponse(), HttpWebResponse)

                Dim reader As New StreamReader(httpResp.GetResponseStream())

                Dim Respose = ""
                ' Only the first line of the reply is read, and the rest is discarded.
                Respose = reader.ReadLine
                ' Closed so the connection goes back to the pool; an open response holds one of
                ' the two a host allows, and the third request would wait for ever.
                httpResp.Close()

                RaiseEvent CIDReveived(Respose, Res(0), Res(1), Res(4), 0)
            End With
        Catch ex As Exception
            RaiseEvent DeviceNotReachable(ex.Message)
        Finally
            encoding = Nothing
            UserDataBytes = Nothing
            myNetworkCredential = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' StreamType is concatenated as "True" or "False", and SetStreamType compares against that
    ''' exact text.
    ''' </summary>
    Public Sub SetLiveStreamType(ByVal Ip As String, ByVal Port As String, ByVal Username As String, ByVal Passcode As String, ByVal MaskValue As String, ByVal CID As String, ByVal StreamType As Boolean)
        Dim oThread As New Thread(AddressOf SetStreamType)
        oThread.Start(Ip & "|" & Port & "|" & Username & "|" & Passcode & "|" & MaskValue & "|" & CID & "|" & StreamType)
    End Sub

    Private Sub SetStreamType(ByVal Info As Object)
        Try

            Dim Result As String = Info
            Dim Res() As String = Result.Split("|")
            Dim Url As String = ""
            Dim data As String = ""
            ' A StreamType of True gives video_type=1. MaskValue goes into camera= and CID into
            ' stream_id=, so Res(4)="2" and Res(5)="17" give camera=2...&stream_id=17.
            Url = "http://" & Uri.EscapeDataString(Res(2)) & ":" & Uri.EscapeDataString(Res(3)) & "@" & Res(0) & ":" & Res(1) & "/Live.cgi?camera=" & Res(4) & "&cmd=stream_ctrl&video_type=" & IIf(Res(6) = "True", "1", "0") & "&x=" & Replace(Rnd(), ".", "") & "&stream_id=" & Res(5)

            Dim myNetworkCredential As NetworkCredential = New NetworkCredential(Res(2), Res(3))
            Dim encoding As ASCIIEncoding = New ASCIIEncoding()
            Dim UserDataBytes() As Byte = encoding.GetBytes(data)

            Try
                Dim WebReq As WebRequest = WebRequest.Create(Url)
                With WebReq
                    .Method = "GET"
                    .Proxy = Nothing
                    .ContentLength = UserDataBytes.Length
                    .UseDefaultCredentials = False
                    .Credentials = Nothing
                    .Credentials = myNetworkCredential
                    .ContentType = "application/x-www-form-urlencoded"

                    Dim httpResp As HttpWebResponse = CType(.GetResponse(), HttpWebResponse)

                    Dim reader As New StreamReader(httpResp.GetResponseStream())

                    Dim Respose = ""
                    Respose = reader.ReadLine
                    httpResp.Close()

                    ' Res(6) is the text "True" or "False" and is converted implicitly to the
                    ' Boolean parameter.
                    RaiseEvent SetStreamInfoReceived(Respose, Res(6))
                End With
            Catch ex As Exception
                RaiseEvent DeviceNotReachable(ex.Message)
            Finally
                encoding = Nothing
                UserDataBytes = Nothing
                myNetworkCredential = Nothing
            End Try
        Catch ex As Exception
            Try
                RaiseEvent DeviceNotReachable(ex.Message)
            Catch ex2 As InvalidOperationException

            End Try
        End Try
    End Sub

    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Nothing is released here; the method only records that Dispose ran.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        ' This has no effect on cleanup because the class declares no finalizer.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
