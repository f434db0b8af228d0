Imports System.Runtime.InteropServices

Partial Public Class frmStartArchiveProcess

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Path of the .avr file for the current job, rebuilt on every MaxSizeReceive call.
    ''' </summary>
    Private avrFile As String
    ''' <summary>
    ''' Handle from the last OpenArchiveStream call, exposed so other code can refer to the active
    ''' stream.
    ''' </summary>
    Public ArchiveHandle As Integer
#Region "Delegate"

    Public Event InArchiveProcess(ByVal rw As DataRow)
    Delegate Sub dlg1(ByVal obj As Object, ByVal ArchiveHandle As Integer, ByVal rw As DataRow)
    Delegate Sub dlgGetArchive(ByVal rw As DataRow)

    Public Event ArchiveProgress(ByVal Progress As Integer, ByVal rw As DataRow)
    Public Event Diskntfound(ByVal rw As DataRow)
    Public Event DeviceNotReachable(ByVal rw As DataRow)
    Public Event NoDataFound(ByVal rw As DataRow)
    Public Event ProcessMessageStatus(ByVal strMessage As String)
    Public Event QueuedTask(ByVal rw As DataRow)
    Public Event OnNetworkLoss(ByVal rw As DataRow)
    Public Event ResolvedDDNS(ByVal rw As DataRow)
    Public Event TaskCompleted(ByVal rw As DataRow)

#End Region
    Dim WithEvents Comm As New Communication

    Public Sub StartArchivingProcess(ByVal rw As DataRow)
        ' Flag is set before the asynchronous chain starts; nothing in this class clears it.
        StartUpMain.ifInProgress = True
        Try
            Comm.ThrdCheckHDStatus(rw)
        Catch ex As Exception
        End Try
    End Sub

#Region " Comm Events "

    Private Sub comm_HDAvailable(ByVal rw As DataRow) Handles Comm.HDAvailable
        Try
            RaiseEvent ProcessMessageStatus((StartUpMain.CheckCollection("Disk available in") & " '") & rw.Item("DeviceName") & "'")
            ' The next step in the chain; Comm answers with CIDReceived.
            Comm.ThrdGetCID(rw)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Comm_CIDReceived(ByVal rw As DataRow) Handles Comm.CIDReceived
        Try
            ' If asking for the max size throws, the handler goes back one step and asks for the
            ' CID again.
            Comm.ThrdGetMaxSize(rw)
        Catch ex As Exception
            Comm.ThrdGetCID(rw)
        End Try
    End Sub

    Private Sub comm_MaxSizeReceived(ByVal rw As DataRow) Handles Comm.MaxSizeReceived
        Try
            ' Control.Invoke runs MaxSizeReceive on the form's UI thread, because it drives the
            ' ActiveX control on Form1; the calling Comm thread blocks until it returns.
            Invoke(New dlgGetArchive(AddressOf MaxSizeReceive), rw)
        Catch ex As Exception
            If isShowErrors Then
                MsgBox(Err.Description & " Comm.MaxSizeReceived")
            End If
        End Try
    End Sub

    Sub MaxSizeReceive(ByVal rw As DataRow)
        Dim IsValue As Integer = 0
        ArchiveProgressPercentage = 0
        Try
            If Not System.IO.Directory.Exists(ArchivePath & "\" & rw.Item("DeviceName")) Then
                System.IO.Directory.CreateDirectory(ArchivePath & "\" & rw.Item("DeviceName"))
            End If
            ' Name pattern is ArchivePath\DeviceName\yyyyMMdd_HHmmss.avr, so two jobs for one
            ' device within the same second produce the same name.
            avrFile = ArchivePath & "\" & rw.Item("DeviceName") & "\" & Format(Now, "yyyyMMdd") & "_" & Format(Now, "HHmmss") & ".avr"
            ' An existing file that can be opened ends the wait and is deleted below; a locked
            ' file causes a one-second sleep and a new name from the later clock time.
            While System.IO.File.Exists(avrFile)
                If Not IsFileInUse(avrFile) Then Exit While
                Threading.Thread.Sleep(1000)
                If isShowErrors Then MsgBox("avrFile Modified  :" & avrFile)
                avrFile = ArchivePath & "\" & rw.Item("DeviceName") & "\" & Format(Now, "yyyyMMdd") & "_" & Format(Now, "HHmmss") & ".avr"
            End While
            If System.IO.File.Exists(avrFile) Then
                System.IO.File.Delete(avrFile)
            End If
            rw.Item("ArchivedFile") = avrFile

            ' The mode passed to OpenArchiveStream is 0 for this model or for main-stream rows,
            ' and 1 for every other video type.
            If (rw.Item("DeviceModel") = "EPARA264-32X4") Then
                IsValue = 0
            Else
                If (rw.Item("VideoType") = "Main Stream") Then
                    IsValue = 0
                Else
                    IsValue = 1
                End If
            End If

            ' If no open form is named Form1, frm is Nothing, and the With block throws into the
            ' outer Catch.
            Dim frm As Form1 = Application.OpenForms().Item("Form1")


            Dim handle As UInteger

            With frm.AxLightWeightOcx1

                ' Takes the channel list before the first "|": "1,3,5|x" gives {"1","3","5"}.
                ' Without a "|", InStr returns 0 and Mid gets length -1, which throws.
                Dim Masks = Mid(rw.Item("MaskValue"), 1, InStr(rw.Item("MaskValue"), "|") - 1).Split(",")

                handle = .OpenArchiveStream(rw.Item("IP").ToString, CInt(rw.Item("Port")), rw.Item("xCID").ToString, CUInt(rw.Item("xUTCStartTime")), CUInt(rw.Item("xUTCEndTime")), IsValue, 1, avrFile, 0, rw("UserName").ToString, CStr(rw.Item("PassCode")))

                ' These handlers are removed when the archive completes, the connection is lost or
                ' the start fails.
                AddHandler frm.AxLightWeightOcx1.OnConnectionLoss, AddressOf LWConnectionLoss
                ' Handlers are attached before channels are added and the stream starts, so no
                ' status or loss event is missed.
                AddHandler frm.AxLightWeightOcx1.ArchiveStatusEvent, AddressOf LWArchiveStatusEvent

                For index = 0 To UBound(Masks)
                    .AddArchiveChannel(handle, CInt(Masks(index)))
                Next

                ArchiveHandle = handle

                Try

                    .StartArchiveStream(handle)
                    RaiseEvent ProcessMessageStatus((StartUpMain.CheckCollection("Archiving process started for") & " '") & rw.Item("DeviceName") & "', " & StartUpMain.CheckCollection("Channels") & ": " & Mid(rw.Item("MaskValue"), 1, InStr(rw.Item("MaskValue"), "|") - 1) & ", " & rw.Item("Period") & vbCrLf & Space(Len(Now.ToString)) & "  " & StartUpMain.CheckCollection("FileName") & " : " & avrFile)

                    ' Busy-wait that ends only when LWArchiveStatusEvent sets isProgressCompleted
                    ' or LWConnectionLoss sets the -1 sentinel; it raises ArchiveProgress on every
                    ' pass in between.
                    Do
                        If isProgressCompleted Then
                            isProgressCompleted = False
                            RaiseEvent TaskCompleted(rw)
                            ArchiveProgressPercentage = 0
                            Exit Do
                        ElseIf (ArchiveProgressPercentage = -1) Then
                            ' On connection loss the handlers were not yet removed, so they are
                            ' detached here before the stream is closed.
                            RemoveHandler frm.AxLightWeightOcx1.OnConnectionLoss, AddressOf LWConnectionLoss
                            RemoveHandler frm.AxLightWeightOcx1.ArchiveStatusEvent, AddressOf LWArchiveStatusEvent
                            .CloseArchiveStream(handle)
                            RaiseEvent OnNetworkLoss(rw)
                            ArchiveProgressPercentage = 0
                            Exit Do
                        Else
                            RaiseEvent ArchiveProgress(ArchiveProgressPercentage, rw)
                        End If
                    Loop


                Catch ex As Exception
                    ' A failed start detaches the handlers, reports the error and closes the
                    ' handle already opened.
                    RemoveHandler frm.AxLightWeightOcx1.OnConnectionLoss, AddressOf LWConnectionLoss
                    RemoveHandler frm.AxLightWeightOcx1.ArchiveStatusEvent, AddressOf LWArchiveStatusEvent
                    RaiseEvent ProcessMessageStatus("~~" & ex.Message & "~~")
                    RaiseEvent DeviceNotReachable(rw)
                    .CloseArchiveStream(handle)
                End Try

            End With

            Threading.Thread.Sleep(400)
        Catch ex As Exception
            If isShowErrors Then
                MsgBox(ex.Message & " MaxSizeReceive")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' A file counts as in use whenever File.Open with FileMode.Open (default read/write, no
    ''' sharing) throws for any reason. A successful open is closed straight away and counts as
    ''' free.
    ''' </summary>
    Private Function IsFileInUse(ByVal Filename As String) As Boolean
        Try
            Dim fs As System.IO.FileStream
            fs = System.IO.File.Open(Filename, IO.FileMode.Open)
            If Not (fs Is Nothing) Then
                fs.Close()
                Return False
            End If
        Catch ex As Exception
            Return True
        End Try
    End Function

    Sub LWConnectionLoss(ByVal sender As Object, ByVal e As AxLightWeightOcxLib._DLightWeightOcxEvents_OnConnectionLossEvent)
        ' -1 is the sentinel the MaxSizeReceive loop checks to close the stream and raise
        ' OnNetworkLoss.
        ArchiveProgressPercentage = -1
    End Sub

    Sub LWArchiveStatusEvent(ByVal sender As Object, ByVal e As AxLightWeightOcxLib._DLightWeightOcxEvents_ArchiveStatusEventEvent)
        Try
            ' Equal totals mean the download is done, which also holds when both are 0. Otherwise
            ' the percentage is computed: 250 received of 1000 gives 25.
            If e.totalFileSize = e.totalFileReceived Then
                Dim frm As Form1 = Application.OpenForms().Item("Form1")
                frm.AxLightWeightOcx1.CloseArchiveStream(e.handle)
                RemoveHandler frm.AxLightWeightOcx1.OnConnectionLoss, AddressOf LWConnectionLoss
                RemoveHandler frm.AxLightWeightOcx1.ArchiveStatusEvent, AddressOf LWArchiveStatusEvent
                ' Completion flag is set after the handlers are removed, so no further status
                ' event changes the percentage once the loop sees it.
                isProgressCompleted = True
                ArchiveProgressPercentage = 100
            Else
                ArchiveProgressPercentage = (e.totalFileReceived * 100) / e.totalFileSize
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub comm_NoDataFound(ByVal rw As DataRow) Handles Comm.NoDataFound
        Try
            RaiseEvent NoDataFound(rw)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A Comm failure is shown wrapped in "~~" markers, the same format MaxSizeReceive uses for
    ''' start failures, and then forwarded as DeviceNotReachable.
    ''' </summary>
    Private Sub comm_DeviceNotReachable(ByVal rw As DataRow, ByVal ErrorMsg As String) Handles Comm.DeviceNotReachable
        Try
            RaiseEvent ProcessMessageStatus("~~" & ErrorMsg & "~~")
            RaiseEvent DeviceNotReachable(rw)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub comm_HDNotAvaliable(ByVal rw As DataRow) Handles Comm.HDNotAvaliable
        Try
            RaiseEvent Diskntfound(rw)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Comm_ProcessMessageStatus(ByVal strMessage As String) Handles Comm.ProcessMessageStatus
        Try
            RaiseEvent ProcessMessageStatus(strMessage)
        Catch ex As Exception
        End Try
    End Sub

#End Region

    Private Sub frmStartArchiveProcess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
