' Records video from one IP camera into a configured storage folder and keeps that folder's drive
' from filling up. On load, RecordingStart picks ElneTec2Wrapper1 or ElneTec3Wrapper1 from
' DeviceColl(sModelNo) and starts a live stream that records under sPath. Each Timer3 tick runs
' checkrecordingspace. It compares free space with the StoragePath table in Config\Para.apl. It
' either moves recording to another configured path or deletes files under the Dordalia folder,
' then restarts recording. The StoragePath.isEnabled column marks the active path, and the shared
' dtab holds that path's row. Timer1 watches for the file xz.ef and, when it appears, stops
' recording and ends the process.
Imports System.Web
Imports Microsoft.Win32
Imports System.IO
Imports System
Imports System.Threading
Imports System.Collections
Imports System.Data
Imports ElneTec2Wrapper.ElneTec2Wrapper
Imports System.Data.OleDb
Imports ElneTec3Wrapper.ElneTec3Wrapper
Public Class Form1
    Dim th1 As Threading.Thread
    Dim usern, password, cID As String
    Dim RecordStatus As Integer = 1
    Dim thrd As System.Threading.Thread
    Dim xFileFormat As Integer
    Dim xFileFormat1, xStreamFormat As Object
    Dim xmlObject As MSXML2.XMLHTTP = New MSXML2.XMLHTTPClass
    Dim xmlHttpPost As String
    Dim xAckno As String
    Dim count As Integer = 0

    Dim flagsetpath As Integer = 0
    ''' <summary>
    ''' Holds the StoragePath row of the path being checked. checkrecordingspace refills it and
    ''' reads Rows(0) for Path and minspace, and later for the newly enabled path.
    ''' </summary>
    Dim dtab As DataTable = New DataTable
    ''' <summary>
    ''' One connection, shared by every query in the form. Fill opens it by itself when it is
    ''' closed, but the update commands below open it explicitly before ExecuteNonQuery.
    ''' </summary>
    Dim connectionObj As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0.;Data Source=" + Application.StartupPath + "\Config\Para.apl;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
    ''' <summary>
    ''' Set to 1 when the current recording path's drive is not found.
    ''' </summary>
    Dim flagstart As Integer = 0
    Dim enablerecordtimerflag As Boolean = True

    ''' <summary>
    ''' Starts recording for the configured camera. Timer1, Timer3 and the storage check only act on
    ''' whichever wrapper this method made visible and set up.
    ''' </summary>
    Public Sub RecordingStart()


        ElneTec2Wrapper1.Visible = False
        ElneTec3Wrapper1.Visible = False
        Dim status As Long
        Dim channelNo As Integer
        ' Equivalent to channelNo = Channel * 2 + Stream + 1. For example, Channel 2 with Stream 1
        ' gives 6. A Channel outside 0–3 or a Stream outside 0–1 leaves channelNo at 0.
        If Channel = 0 And Stream = 0 Then
            channelNo = 1
        ElseIf Channel = 0 And Stream = 1 Then
            channelNo = 2
        ElseIf Channel = 1 And Stream = 0 Then
            channelNo = 3
        ElseIf Channel = 1 And Stream = 1 Then
            channelNo = 4
        ElseIf Channel = 2 And Stream = 0 Then
            channelNo = 5
        ElseIf Channel = 2 And Stream = 1 Then
            channelNo = 6
        ElseIf Channel = 3 And Stream = 0 Then
            channelNo = 7
        ElseIf Channel = 3 And Stream = 1 Then
            channelNo = 8
        End If

        SetDeviceModelOCXInfo()
        ' DeviceColl selects the wrapper family for the model. A model that maps to neither value
        ' leaves both wrappers hidden, and nothing is started.
        If (DeviceColl(sModelNo) = "elnetec2") Then
            ElneTec2Wrapper1.Visible = True
            ElneTec2Wrapper1.RecordPath = sPath
            If (sModelNo = "EVS200A") Or (sModelNo = "EVS200AW") Then
                ' The + binds tighter than &, so Channel 0 produces "Schedule\Channel1" rather
                ' than "Schedule\Channel0" followed by 1.
                ElneTec2Wrapper1.RecordingType = "Schedule\Channel" & Val(Channel) + 1
            Else
                ElneTec2Wrapper1.RecordingType = "Schedule"
            End If
            ' Set before the stream starts. checkrecordingspace trusts the wrapper's RecordPath
            ' only while InitRecording is True.
            ElneTec2Wrapper1.InitRecording = True
            ' With DDNS, the camera is reached through ddnsname instead of Ip and Port.
            If useDDNS = False Then

                ElneTec2Wrapper1.StartLiveStream(Ip, Port, username, Passcode, DeviceName, channelNo, "IP Camera", sModelNo, status)
            Else
                ElneTec2Wrapper1.StartLiveStreamDDNS(ddnsname, username, Passcode, DeviceName, channelNo, "IP Camera", sModelNo, status)
            End If
          
        ElseIf (DeviceColl(sModelNo) = "elnetec3") Then
            ElneTec3Wrapper1.Visible = True
            ElneTec3Wrapper1.RecordPath = sPath
            If (sModelNo = "EVS410") Then
                ElneTec3Wrapper1.RecordingType = "Schedule\Channel" & Val(Channel) + 1
            Else
                ElneTec3Wrapper1.RecordingType = "Schedule"
            End If
            ElneTec3Wrapper1.InitRecording = True
            If useDDNS = False Then
                ElneTec3Wrapper1.StartLiveStream(Ip, Port, username, Passcode, DeviceName, channelNo, "IP Camera", sModelNo, status)
            Else
                ElneTec3Wrapper1.StartLiveStreamDDNS(ddnsname, username, Passcode, DeviceName, channelNo, "IP Camera", sModelNo, status)
            End If
         
        End If
    End Sub
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        RecordingStart()
    End Sub


    ''' <summary>
    ''' Returns the text between the first &lt;sAck&gt; and the first &lt;/sAck&gt; in xAckNo. For
    ''' example, xAckNo "&lt;ack&gt;OK&lt;/ack&gt;" with sAck "ack" gives iStart 1+3+2=6 and iEnd 8,
    ''' so Mid returns "OK". A missing start tag returns "err". A missing end tag makes iEnd 0, so
    ''' Mid gets a negative length and throws, and the Catch also returns "err".
    ''' </summary>
    Function getACKValueOf(ByVal xAckNo As String, ByVal sAck As String) As String
        Try
            Dim sTag As String
            Dim iStart As Integer
            Dim iEnd As Integer

            sTag = "<" & sAck & ">"
            iStart = InStr(1, xAckNo, sTag)
            If iStart = 0 Then Return "err"
            iStart = iStart + Len(sAck) + 2
            sTag = "</" & sAck & ">"
            iEnd = InStr(1, xAckNo, sTag)
            getACKValueOf = Mid(xAckNo, iStart, iEnd - iStart)

        Catch ex As Exception
            getACKValueOf = "err"
        End Try
    End Function

    ''' <summary>
    ''' Stops the active wrapper, waits 30 seconds with the UI blocked, and disposes frm. The End
    ''' after the Try terminates the whole process even if any of those steps throws.
    ''' </summary>
    Public Sub StopRecording()
        Try
            If DeviceColl(sModelNo) = "elnetec2" Then
                ElneTec2Wrapper1.StopRecording()
                ElneTec2Wrapper1.StopOCX()
            ElseIf DeviceColl(sModelNo) = "elnetec3" Then
                ElneTec3Wrapper1.StopRecording()
                ElneTec3Wrapper1.StopOCX()
            End If


            Application.DoEvents()
            System.Threading.Thread.Sleep(30000)
            frm.Dispose()
        Catch ex As Exception
        End Try
        End

    End Sub
    ''' <summary>
    ''' Never returns. It calls RecordingStart again every 500 ms and swallows every exception, so
    ''' it blocks whatever thread calls it.
    ''' </summary>
    Public Sub DeviceProbe()
        Do
            Try
                RecordingStart()
                System.Threading.Thread.Sleep(500)
            Catch ex As Exception
            End Try
        Loop
    End Sub


    Private Sub AxElneTec21_OnManualRecordAutoStop(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sModelNo = "EQN2200" Or sModelNo = "EHN3200" Or sModelNo = "EAN3200" Or sModelNo = "EZN3240" Or sModelNo = "EDN3240" Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' A file named xz.ef in the startup folder acts as a stop signal. Once it exists,
    ''' StopRecording ends the process on this tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            If File.Exists(Application.StartupPath + "\xz.ef") Then
                StopRecording()

            End If
            System.GC.Collect()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Keeps recording on a drive with enough free space. First it makes sure the current path's
    ''' drive exists, switching to another StoragePath row if it does not. If free space is at or
    ''' below minspace plus 10 MB, it stops recording and looks for another row with room. If none
    ''' has room, it deletes files until releasespace MB are freed, then restarts recording on the
    ''' chosen path. Any exception is handled below by re-enabling Timer3 and restarting recording
    ''' if this call stopped it.
    ''' </summary>
    Public Sub checkrecordingspace()
        System.GC.Collect()
        Dim overwrite As Integer
        Dim adp As OleDbDataAdapter
        Dim adp1 As OleDbDataAdapter
        Dim files As Collection = New Collection
        Dim comman As OleDbCommand
        Dim filesize As Double
        Dim dtab2 As DataTable
        Dim drvinfo As System.IO.DriveInfo
        Dim flagpath As Integer = 0
        Dim dir1 As IO.DirectoryInfo
        Dim recordingstopped As Boolean = False
        Try
            Dim comman1 As OleDbCommand
            Dim recPath As String
            dtab2 = New DataTable

            ' The wrapper's RecordPath is used only once recording has been initialised. Otherwise
            ' recPath stays Nothing.
            If DeviceColl(sModelNo) = "elnetec2" Then
                If (ElneTec2Wrapper1.InitRecording = True) Then
                    recPath = ElneTec2Wrapper1.RecordPath.ToString ' Recording Path
                End If
            ElseIf DeviceColl(sModelNo) = "elnetec3" Then
                If (ElneTec3Wrapper1.InitRecording = True) Then
                    recPath = ElneTec3Wrapper1.RecordPath.ToString ' Recording Path
                End If
            End If
            

            ' Falls back to the enabled StoragePath row. If no row is enabled, Rows(0) throws and
            ' the Catch handles it.
            If (recPath = Nothing) Then
                Dim dtab1 As DataTable = New DataTable
                Dim adp3 As OleDbDataAdapter
                adp3 = New OleDbDataAdapter("select path from StoragePath where isEnabled=True", connectionObj)
                dtab1.Clear()
                adp3.Fill(dtab1)
                recPath = dtab1.Rows(0).Item("path")
            End If

' Target of the jump after switching to another path, so the new path goes through the same drive
' and space checks.
StartChecking:
99:
            adp1 = New OleDbDataAdapter("select * from StoragePath where path=?", connectionObj)
            adp1.SelectCommand.Parameters.AddWithValue("@path", Trim(recPath))

            dtab.Clear()
            adp1.Fill(dtab)
            ' checkdriv returns "" when no mounted drive name appears in the path, meaning the
            ' current recording drive is missing.
            If checkdriv(dtab.Rows(0).Item("Path")) = "" Then
                Timer3.Enabled = False
                flagstart = 1

                adp = New OleDbDataAdapter("select * from StoragePath where path  NOT in(?)", connectionObj)
                adp.SelectCommand.Parameters.AddWithValue("@path", dtab.Rows(0).Item("Path"))
                Dim dtab3 As DataTable = New DataTable
                dtab3.Clear()
                adp.Fill(dtab3)

                Dim flagenable As Integer = 0

                ' Takes the first other path, in the order the query returns rows, whose drive is
                ' present.
                For i = 0 To dtab3.Rows.Count - 1
                    If Trim(checkdriv(dtab3.Rows(i).Item("Path"))).Length > 0 Then

                        If connectionObj.State <> ConnectionState.Closed Then
                            connectionObj.Close()
                        End If

                        connectionObj.Open()
                        ' Clearing every row and then enabling one srno leaves exactly one enabled
                        ' row. Both the fallback query and later reloads depend on that.
                        comman = New OleDbCommand("update StoragePath set isEnabled=0 ", connectionObj)
                        comman.ExecuteNonQuery()
                        comman = New OleDbCommand("update StoragePath set isEnabled=1 where srno=?", connectionObj)
                        comman.Parameters.AddWithValue("@srno", dtab3.Rows(i).Item("srno"))
                        comman.ExecuteNonQuery()

                        recPath = dtab3.Rows(i).Item("Path")
                        Timer3.Enabled = True
                        GoTo StartChecking

                    End If
                Next
             
                ' flagenable is never changed, so finishing the loop without a jump always logs
                ' the warning and exits.
                If flagenable = 0 Then
                    EventLog.WriteEntry("Recorder", "No drive exist.", EventLogEntryType.Warning)
                    Timer3.Enabled = True
                    Exit Sub
                   
                End If
            End If

            dir1 = New DirectoryInfo(dtab.Rows(0).Item("Path"))
            drvinfo = New DriveInfo(dir1.Root.ToString)
            ' Free space in MB. For example, 2,147,483,648 bytes / 1024 / 1024 = 2048 MB.
            Dim freespace As Double = CDbl((drvinfo.TotalFreeSpace / 1024)) / 1024
            filesize = 0
            overwrite = 10

            ' The 10 MB margin is added to the row's minspace. With minspace 500, recording stops
            ' once free space falls to 510 MB or less.
            If (freespace <= dtab.Rows(0).Item("minspace") + overwrite) Then

                If DeviceColl(sModelNo) = "elnetec2" Then
                    ElneTec2Wrapper1.StopRecording()
                ElseIf DeviceColl(sModelNo) = "elnetec3" Then
                    ElneTec3Wrapper1.StopRecording()
                End If


                enablerecordtimerflag = False
                recordingstopped = True
                Timer3.Enabled = False
' Re-entered once with flagpath = 2 when no configured drive has room, switching from "find
' another drive" to "delete files".
CheckNext:
29:
                adp1 = New OleDbDataAdapter("select * from StoragePath order by srno asc", connectionObj)

                dtab2.Clear()
                adp1.Fill(dtab2)

                ' flagpath is 0 on the first pass, 1 after switching to another drive, and 2 for
                ' the deletion pass.
                If flagpath = 2 Then
          
                    Dim FinalFileNames As FileInfo()
                    Dim OldestFileNames As FileInfo()
                    Dim alldirf As ArrayList = New ArrayList
                    Dim alldir As DirectoryInfo
                    Dim alldir1 As DirectoryInfo

                    Dim driminfof As DriveInfo
                    Dim fcnt As Integer = 0
                    Dim Dirpath As DirectoryInfo
                    Dim dirDrvInfo As DriveInfo
                    Dim k As Integer = 0

                    For i = 0 To dtab2.Rows.Count - 1
                        ' Only files under each path's Dordalia subfolder, including subfolders,
                        ' are considered for deletion.
                        Dirpath = New DirectoryInfo(dtab2.Rows(i).Item("path") & "\Dordalia")
                        alldir = New DirectoryInfo(dtab2.Rows(i).Item("path"))
                        dirDrvInfo = New DriveInfo(alldir.Root.ToString)
                        Dim startspace As Double = CDbl((dirDrvInfo.TotalFreeSpace / 1024)) / 1024

                        If Dirpath.Exists Then
                            FinalFileNames = Dirpath.GetFiles("*.*", IO.SearchOption.AllDirectories)

                            For Each fname As FileInfo In FinalFileNames


                                If (File.Exists(fname.FullName.ToString)) Then

                                    ' Each key is the last-write time as "yyyy/MM/dd" followed
                                    ' directly by "HH:mm:ss", then "|" and a running index.
                                    ' Ordinal sorting therefore orders files by time, and the
                                    ' index keeps keys unique. The files collection maps each key
                                    ' to the file's full path.
                                    alldirf.Add(fname.LastWriteTime().ToString("yyyy/MM/dd") & fname.LastWriteTime().ToString("HH:mm:ss") & "|" & fcnt)
                                    files.Add(fname.FullName.ToString, fname.LastWriteTime().ToString("yyyy/MM/dd") & fname.LastWriteTime().ToString("HH:mm:ss") & "|" & fcnt)
                                    fcnt = fcnt + 1

                                End If


                            Next

                        End If
                    Next
                    Dim alist As String()
                    Dim llist As String
                    ' ReDim with upper bound Count gives Count + 1 slots, so one slot stays
                    ' Nothing.
                    ReDim alist(alldirf.Count)

                    For Each llist In alldirf
                        alist(k) = llist
                        k = k + 1
                    Next

                    ' The leftover Nothing sorts first, so alist(1) is the earliest timestamp and
                    ' files(alist(1)) is the oldest file's full path.
                    System.Array.Sort(Of String)(alist)

                    adp = New OleDbDataAdapter("Select * from StoragePath where path Like ?", connectionObj)
                    ' The first character of the oldest file's path, its drive letter, followed by
                    ' "%" selects the StoragePath row on that drive. That row becomes datab5, the
                    ' drive to clear.
                    adp.SelectCommand.Parameters.AddWithValue("@path", Trim((files(alist(1)).ToString.Substring(0, 1))) & "%")
                    Dim datab5 As DataTable = New DataTable
                    datab5.Clear()
                    adp.Fill(datab5)


                    alldir1 = New DirectoryInfo(datab5.Rows(0).Item("path") & "\Dordalia")
                    alldir = New DirectoryInfo(datab5.Rows(0).Item("path"))
                    driminfof = New DriveInfo(alldir.Root.ToString)

                    If (alldir1.Exists) Then
                        OldestFileNames = alldir1.GetFiles("*.*", IO.SearchOption.AllDirectories)

                    End If

                    Dim lb As Integer = FinalFileNames.GetLowerBound(0)
                    Dim dtar(lb) As DateTime
                    ' Files on the chosen drive are deleted in the order CompareFileInfo gives.
                    Array.Sort(OldestFileNames, New CompareFileInfo)
                    Dim dtab9 As DataTable = New DataTable

                    adp1 = New OleDbDataAdapter("select * from Overwritefiles", connectionObj)
                    dtab9.Clear()
                    adp1.Fill(dtab9)
                
                    ' The first row of Overwritefiles decides whether old files may be deleted at
                    ' all.
                    If dtab9.Rows(0).Item("Overwrite") = True Then
                        For Each Myfile As FileInfo In OldestFileNames

                            ' .jpg and .bmp files are skipped by this test and do not count
                            ' toward releasespace.
                            If Path.GetExtension(Myfile.FullName.ToString) <> ".jpg" And Path.GetExtension(Myfile.FullName.ToString) <> ".bmp" Then
                                Try

                                    If (File.Exists(Myfile.FullName.ToString)) Then
                                        ' The size is taken before deletion. If Delete throws, the
                                        ' Catch skips the addition, so filesize counts only files
                                        ' actually removed.
                                        Dim deletedsize As Double = Myfile.Length / 1024 / 1024
                                        File.Delete(Myfile.FullName.ToString)
                                        filesize += deletedsize
                                        File.AppendAllText(Application.StartupPath + "/DeleteFilesLogRecord.txt", Now() & " : " & Myfile.FullName.ToString & vbNewLine)
                                    End If

                                Catch ex As Exception

                                End Try
                            End If

                            ' releasespace is read from the row of the drive being cleared.
                            If filesize >= datab5.Rows(0).Item("releasespace") Then
                                Exit For
                            End If
                        Next
                    Else
                        ' With overwrite off, the timer and InitRecording are restored, but
                        ' recording stays stopped until a later check finds space.
                        Timer3.Enabled = True

                        If DeviceColl(sModelNo) = "elnetec2" Then
                            ElneTec2Wrapper1.InitRecording = True
                        ElseIf DeviceColl(sModelNo) = "elnetec3" Then
                            ElneTec3Wrapper1.InitRecording = True
                        End If

                        Exit Sub
                        
                    End If



                    ' Makes the cleared drive's row the only enabled one, reloads dtab from it,
                    ' and restarts recording there.
                    If connectionObj.State <> ConnectionState.Closed Then
                        connectionObj.Close()
                    End If
                    connectionObj.Open()
                    comman1 = New OleDbCommand("update StoragePath set isEnabled=0 ", connectionObj)
                    comman1.ExecuteNonQuery()
                    comman = New OleDbCommand("update StoragePath set isEnabled=1 where srno=?", connectionObj)
                    comman.Parameters.AddWithValue("@srno", datab5.Rows(0).Item("srno"))
                    comman.ExecuteNonQuery()
                    adp1 = New OleDbDataAdapter("select * from StoragePath where isEnabled=True", connectionObj)
                    dtab.Clear()
                    adp1.Fill(dtab)

                    If DeviceColl(sModelNo) = "elnetec2" Then
                        ElneTec2Wrapper1.Visible = True
                        System.Threading.Thread.Sleep(1000)

                        ElneTec2Wrapper1.RecordPath = dtab.Rows(0).Item("Path")
                        If sModelNo = "EVS200A" Or sModelNo = "EVS200AW" Then
                            ElneTec2Wrapper1.RecordingType = "Schedule\Channel" & Val(Channel) + 1
                        Else
                            ElneTec2Wrapper1.RecordingType = "Schedule"
                        End If
                        ElneTec2Wrapper1.StartRecording()

                    ElseIf DeviceColl(sModelNo) = "elnetec3" Then
                        ElneTec3Wrapper1.Visible = True

                        ElneTec3Wrapper1.RecordPath = dtab.Rows(0).Item("Path")

                        If sModelNo = "EVS410" Then
                            ElneTec3Wrapper1.RecordingType = "Schedule\Channel" & Val(Channel) + 1
                        Else
                            ElneTec3Wrapper1.RecordingType = "Schedule"
                        End If

                        ElneTec3Wrapper1.StartRecording()
                    End If
                    Timer3.Enabled = True

                Else

                    ' Takes the first row, in srno order, whose drive has strictly more than
                    ' minspace + 10 MB free. It enables that row and restarts recording on it.
                    For i = 0 To dtab2.Rows.Count - 1
                        dir1 = New DirectoryInfo(dtab2.Rows(i).Item("Path"))
                        drvinfo = New DriveInfo(dir1.Root.ToString)
                        Dim space As Double = CDbl((drvinfo.TotalFreeSpace / 1024)) / 1024

                        If (space > dtab2.Rows(i).Item("minspace") + overwrite) Then


                            If connectionObj.State <> ConnectionState.Closed Then
                                connectionObj.Close()
                            End If
                            connectionObj.Open()
                            comman1 = New OleDbCommand("update StoragePath set isEnabled=0 ", connectionObj)
                            comman1.ExecuteNonQuery()
                            comman = New OleDbCommand("update StoragePath set isEnabled=1 where srno=?", connectionObj)
                            comman.Parameters.AddWithValue("@srno", dtab2.Rows(i).Item("srno"))
                            comman.ExecuteNonQuery()
                            flagpath = 1
                            adp1 = New OleDbDataAdapter("select * from StoragePath where isEnabled=True", connectionObj)
                            dtab.Clear()
                            adp1.Fill(dtab)
                            If DeviceColl(sModelNo) = "elnetec2" Then
                                ElneTec2Wrapper1.Visible = True
                                System.Threading.Thread.Sleep(1000)
                                ElneTec2Wrapper1.RecordPath = dtab.Rows(0).Item("Path")
                                If sModelNo = "EVS200A" Or sModelNo = "EVS200AW" Then
                                    ElneTec2Wrapper1.RecordingType = "Schedule\Channel" & Val(Channel) + 1
                                Else
                                    ElneTec2Wrapper1.RecordingType = "Schedule"
                                End If
                               
                                ElneTec2Wrapper1.StartRecording()

                            ElseIf DeviceColl(sModelNo) = "elnetec3" Then
                                ElneTec3Wrapper1.Visible = True
                                ElneTec3Wrapper1.RecordPath = dtab.Rows(0).Item("Path")
                                If sModelNo = "EVS410" Then
                                    ElneTec3Wrapper1.RecordingType = "Schedule\Channel" & Val(Channel) + 1
                                Else
                                    ElneTec3Wrapper1.RecordingType = "Schedule"
                                End If
                                ElneTec3Wrapper1.StartRecording()

                            End If
                            Timer3.Enabled = True
                            Exit For
                        End If
                    Next
                End If

                If count > dtab2.Rows.Count - 1 Then
                    count = 0
                End If
                ' Reaching here with flagpath still 0 means no drive had room, so the deletion
                ' pass runs. After that pass flagpath stays 2, so this jump happens at most once
                ' per call.
                If flagpath = 0 Then
                    flagpath = 2
                    GoTo CheckNext
                End If

            End If

        Catch ex As Exception
            ' Re-enables the check and, if this call had stopped recording, tries to resume it,
            ' ignoring any further error.
            Timer3.Enabled = True
            If recordingstopped = True Then
                Try
                    If DeviceColl(sModelNo) = "elnetec2" Then
                        ElneTec2Wrapper1.StartRecording()
                    ElseIf DeviceColl(sModelNo) = "elnetec3" Then
                        ElneTec3Wrapper1.StartRecording()
                    End If
                Catch ex2 As Exception
                End Try
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Returns rpath unchanged when any mounted drive's root name occurs in it, otherwise "". For
    ''' example, "D:\Rec" returns "D:\Rec" when drive D:\ is present and "" when it is not.
    ''' </summary>
    Public Function checkdriv(ByVal rpath As String) As String
        Dim i As Integer
        Dim drvplay As ArrayList = New ArrayList
        Dim st1 As String = rpath
        Dim k As Integer = 0

        For i = 0 To My.Computer.FileSystem.Drives.Count - 1

            ' Drive names carry a trailing backslash, as in "C:\". The Contains test ignores
            ' case, so "c:\rec" also matches.
            If (st1.ToUpper().Contains(My.Computer.FileSystem.Drives.Item(i).Name.ToUpper()) = True) Then
                k = 1
                Exit For
            End If
        Next
        If (k = 0) Then
            st1 = ""
        End If
        Return st1
    End Function

    ''' <summary>
    ''' Each tick runs the full storage check on the UI thread.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        checkrecordingspace()

    End Sub

End Class
