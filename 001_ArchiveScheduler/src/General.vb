Module General
    ' Models of the Paragon960 series (Protocol 5 in Config\Deviceconfig.dev), keyed by model.
    Public col960Series As New Collection

    ''' <summary>
    ''' The client program asks whether the archive server runs; it is told through RunStatus, as
    ''' on start.
    ''' </summary>
    Public Sub ReceivedRunStatusRequest(ByVal ApplicationName As String)
        Try
            If ApplicationName = "ArchiveScheduler" Then
                Dim RemotePath As String = "ipc://IPChannelName/HostRemoteObj"
                Dim Obj As SharedInterfaces.ICommunicationService = CType(Activator.GetObject(GetType(SharedInterfaces.ICommunicationService), RemotePath), SharedInterfaces.ICommunicationService)
                Obj.RunStatus("Start", "ArchiveScheduler")
            End If
        Catch ex As Exception

        End Try
    End Sub
End Module
