Imports System.Data
Imports System.IO.Compression
Imports System.Reflection

' BackupUtility (010): the wizard's steps run on frmBackUp as the program makes it. The import
' merges into the install's Config\para.apl, which each test puts back as it was.
Public Class BackupUtilityTests
    Implements IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "bu" & Guid.NewGuid().ToString("N"))
    Private ReadOnly para As String = Path.Combine(Application.StartupPath, "Config", "Para.apl")
    Private ReadOnly asm As Assembly = GetType(BackupUtility.frmBackUp).Assembly
    Private ReadOnly frm As New BackupUtility.frmBackUp
    Private ReadOnly seen As New List(Of String)
    Private ReadOnly installedShown As New List(Of String)
    Private answers As New Queue(Of String)

    Public Sub New()
        Directory.CreateDirectory(dir)
        File.Copy(para, Path.Combine(dir, "installed.apl"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each cn As String In {"cnFrom", "cnTo"}
            asm.GetType("BackupUtility.Module1").GetField(cn).GetValue(Nothing).Close()
        Next
        File.Copy(Path.Combine(dir, "installed.apl"), para, True)
        File.Delete(Path.Combine(Application.StartupPath, "Config", "temp_para.apl"))
        frm.Dispose()
        Directory.Delete(dir, True)
    End Sub

    Private Function Ctl(ByVal name As String) As Object
        Return GetType(BackupUtility.frmBackUp).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)
    End Function

    Private Sub Run(ByVal method As String, ByVal ParamArray args() As Object)
        GetType(BackupUtility.frmBackUp).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, args)
    End Sub

    Private Function Connect(ByVal file As String) As Object
        Dim cn As Object = Activator.CreateInstance(asm.GetType("System.Data.OleDb.OleDbConnection"), "Provider=Microsoft.Jet.OLEDB.4.0.;Data Source=" & file)
        cn.Open()
        Return cn
    End Function

    Private Sub Exec(ByVal cn As Object, ByVal sql As String, ByVal ParamArray values() As Object)
        Dim cmd As Object = Activator.CreateInstance(asm.GetType("System.Data.OleDb.OleDbCommand"), sql, cn)
        For Each v As Object In values
            cmd.Parameters.AddWithValue("?", v)
        Next
        cmd.ExecuteNonQuery()
    End Sub

    Private Function Rows(ByVal sql As String, ByVal ParamArray values() As Object) As String()
        Dim cn As Object = Connect(para)
        Dim dt As New DataTable
        Dim da As Object = Activator.CreateInstance(asm.GetType("System.Data.OleDb.OleDbDataAdapter"), sql, cn)
        For Each v As Object In values
            da.SelectCommand.Parameters.AddWithValue("?", v)
        Next
        da.Fill(dt)
        cn.Close()
        Return dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)).ToArray()
    End Function

    ''' <summary>
    ''' A .bak of another site's database: DVR1 (same MAC as here, other IP), LobbyCam and YardDVR
    ''' (new), a second Camera1 (name taken here, other MAC), the group Operators with its user
    ''' guard, a floating matrix, a live-view page, an e-Map and an alarm log.
    ''' </summary>
    Private Function OtherSiteBackup(Optional ByVal withCamera1OfThisMac As Boolean = False) As String
        Dim other As String = Path.Combine(dir, "other.apl")
        File.Copy(para, other)
        Dim cn As Object = Connect(other)
        Exec(cn, "Delete From DeviceConfig Where DeviceID<>?", 1)
        Exec(cn, "Update DeviceConfig Set IP=?", "127.0.0.2")
        Dim dev As String = "Insert Into DeviceConfig (DeviceID, DeviceName, DeviceModel, DeviceType, IP, Port, UserName, Passcode, MAC, AllowArchive) Values (?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
        Exec(cn, dev, 7, "LobbyCam", "EAN3200", "IP Camera", "127.0.0.1", 8090, "admin", "1234", "00:1A:2B:00:00:10", True)
        Exec(cn, dev, 8, "Camera1", "EAN3200", "IP Camera", "127.0.0.1", 8090, "admin", "1234", "00:1A:2B:00:00:11", True)
        Exec(cn, dev, 9, "YardDVR", "ELR4D", "DVR", "127.0.0.1", 8090, "admin", "1234", "00:1A:2B:00:00:12", True)
        If withCamera1OfThisMac Then Exec(cn, dev, 10, "Camera1", "EAN3200", "IP Camera", "127.0.0.2", 8090, "admin", "1234", "00:1A:2B:00:00:02", True)
        Exec(cn, "Delete From DeviceDetail")
        Exec(cn, "Insert Into DeviceDetail (DetailId, DeviceID, Chnl, ChannelName) Values (?, ?, ?, ?)", 1, 7, 1, "Lobby")
        Exec(cn, "Insert Into DeviceDetail (DetailId, DeviceID, Chnl, ChannelName) Values (?, ?, ?, ?)", 2, 9, 1, "Gate")
        Exec(cn, "Delete From UserGroupMaster")
        Exec(cn, "Insert Into UserGroupMaster (UserGroupID, UserGroupName) Values (?, ?)", 1, "Operators")
        Exec(cn, "Insert Into UserGroupMaster (UserGroupID, UserGroupName) Values (?, ?)", 2, "Administrator")
        Exec(cn, "Delete From UserMaster")
        Exec(cn, "Insert Into UserMaster (UserID, UserName, UserGroupID) Values (?, ?, ?)", 1, "guard", 1)
        Exec(cn, "Insert Into UserMaster (UserID, UserName, UserGroupID) Values (?, ?, ?)", 2, "admin", 2)
        Exec(cn, "Insert Into UGPMaster (UserGroupPrivilegeID, UserGroupId, PrivilegeName) Values (?, ?, ?)", 1, 1, "Live View")
        Exec(cn, "Insert Into DevicePrevilege (UserGroupId, DeviceID, Chnl) Values (?, ?, ?)", 1, 7, 1)
        Exec(cn, "Insert Into FloatingMatrixMaster (FloatingMatrixId, UserId, FloatingMatrixName) Values (?, ?, ?)", 1, 1, "Wall")
        Exec(cn, "Insert Into PageMaster (PageID, FloatingMatrixId, UserID, PageName, TimeInterval) Values (?, ?, ?, ?, ?)", 1, 0, 1, "Entrance", 10)
        Exec(cn, "Insert Into PageMaster (PageID, FloatingMatrixId, UserID, PageName, TimeInterval) Values (?, ?, ?, ?, ?)", 1, 1, 1, "WallPage", DBNull.Value)
        Exec(cn, "Insert Into LiveViewPages (PageID, FloatingMatrixId, UserID, CellNo, DeviceName, Channel) Values (?, ?, ?, ?, ?, ?)", 1, 0, 1, 1, "LobbyCam", 1)
        Exec(cn, "Insert Into LiveViewPages (PageID, FloatingMatrixId, UserID, CellNo, DeviceName, Channel) Values (?, ?, ?, ?, ?, ?)", 1, 1, 1, 1, "YardDVR", 1)
        Exec(cn, "Insert Into MapSetMaster (MapSetID, UserID, MapSetName) Values (?, ?, ?)", 1, 1, "Site")
        Exec(cn, "Insert Into MapObjectMaster (MapObjectID, MapID, DeviceId, Chnl, PosX, PosY) Values (?, ?, ?, ?, ?, ?)", 1, 1, 7, 1, 10, 20)
        Exec(cn, "Insert Into AlarmLogs (AlarmLogID, DeviceID, UserID, AlarmTime, AlarmType) Values (?, ?, ?, ?, ?)", 1, 7, 1, "2026-01-01 10:00", "Motion")
        cn.Close()
        Dim bak As String = Path.Combine(dir, "other.bak")
        File.WriteAllBytes(bak, New BackupUtility.CComp().CompressByte(File.ReadAllBytes(other)))
        Return bak
    End Function

    ''' <summary>
    ''' Answers the dialogs the import opens, as a user would: frmConfirmation and the InputBox
    ''' with the next of answers (a button name or a text), message boxes with Yes or OK.
    ''' </summary>
    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If f Is frm OrElse Not f.Visible Then Continue For
            Dim buttons As List(Of Button) = AllControls(f).OfType(Of Button)().ToList()
            Dim box As TextBox = AllControls(f).OfType(Of TextBox)().FirstOrDefault()
            If f.Name = "frmConfirmation" Then
                seen.Add("confirm " & CType(AllControls(f).First(Function(c) c.Name = "dgvDBTo"), DataGridView).Rows(0).Cells(0).Value)
                installedShown.Add(String.Join("|", CType(AllControls(f).First(Function(c) c.Name = "dgvDBFrom"), DataGridView).Rows(0).Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value)))
                Dim answer As String = If(answers.Count > 0, answers.Dequeue(), "btnStopImportProcedure")
                buttons.First(Function(b) b.Name = answer).PerformClick()
            ElseIf box IsNot Nothing Then
                seen.Add("input")
                box.Text = If(answers.Count > 0, answers.Dequeue(), "unexpected " & Guid.NewGuid().ToString())
                buttons.First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
            Else
                seen.Add("message " & f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                buttons.First(Function(b) b.Text.Replace("&", "") = "Yes" OrElse b.Text.Replace("&", "") = "OK").PerformClick()
            End If
        Next
    End Sub

    Private Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>Clicks Import on the path step with the .bak chosen, as the wizard's third page does.</summary>
    Private Sub Import(ByVal bak As String, ByVal ParamArray answerList() As String)
        answers = New Queue(Of String)(answerList)
        GetType(BackupUtility.frmBackUp).GetField("maxAllowRecording", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frm, 2)
        GetType(BackupUtility.frmBackUp).GetField("maxAllowAutoArchive", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frm, 1)
        GetType(BackupUtility.frmBackUp).GetField("i", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frm, 2)
        Ctl("OpenFileDialog1").FileName = bak
        Ctl("txtPath").Text = bak
        Ctl("cmdNext").Text = "Import"
        Using answerer As New Windows.Forms.Timer With {.Interval = 200}
            AddHandler answerer.Tick, AddressOf AnswerDialogs
            answerer.Start()
            Run("cmdNext_Click", frm, EventArgs.Empty)
        End Using
        Assert.Equal(0, answers.Count)
    End Sub

    <Fact>
    Public Sub LoadStopsRecordingServerThroughIpc()
        Dim rs As Process = StartRecordingServer()
        Dim startedByIt As List(Of Integer) = Descendants(rs.Id)
        Dim log As String = Path.Combine(Application.StartupPath, "Config", "BackupLog.log")
        Dim stops As Integer = CountIn(log, "Recording Server stop for BackupUtility")
        Try
            Run("ClsoeRecordingServer")
            Assert.True(File.Exists(XzEf))
            Assert.True(rs.WaitForExit(20000))
            Assert.Equal(stops + 1, CountIn(log, "Recording Server stop for BackupUtility"))
        Finally
            EndTree(rs.Id)
            startedByIt.ForEach(AddressOf EndTree)
        End Try
    End Sub

    <Fact>
    Public Sub ExportWritesParaAplGzipped()
        Assert.True(File.Exists(Path.Combine(Application.StartupPath, "CMS.exe")))
        Dim bak As String = Path.Combine(dir, "CMS_export.bak")
        Ctl("rdExport").Checked = True
        Ctl("SaveFileDialog1").FileName = bak
        Ctl("txtPath").Text = bak
        Ctl("cmdNext").Text = "Export"
        GetType(BackupUtility.frmBackUp).GetField("i", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frm, 2)
        Run("cmdNext_Click", frm, EventArgs.Empty)

        Dim restored As New MemoryStream
        Using gz As New GZipStream(File.OpenRead(bak), CompressionMode.Decompress)
            gz.CopyTo(restored)
        End Using
        Assert.Equal(File.ReadAllBytes(para), restored.ToArray())
        Assert.Equal("Settings successfully exported to the destination location.", Ctl("Label5").Text)
    End Sub

    ' The other site's rows arrive under this database's IDs: devices by MAC (new ones get new
    ' IDs), channels by device name, users by group name, pages and e-Maps by user name and MAC.
    <Fact>
    Public Sub ImportMergesAnotherSitesBackup()
        Import(OtherSiteBackup(), "btnSkipCurrentRecord", "Camera1 Site2")

        Assert.Equal({"confirm DVR1", "input", "message Are you sure you want to restore Dynamic e-Map settings?", "message Import data successfully."},
                     seen.Select(Function(s) s.Split(ChrW(13))(0)).ToArray())
        Assert.Equal({"1|DVR1|127.0.0.1|True", "2|Camera1|127.0.0.1|True", "3|ElneTec2Cam|127.0.0.1|True", "4|ElneTec3Cam|127.0.0.1|False", "5|NVR1|127.0.0.1|False",
                      "6|LobbyCam|127.0.0.1|False", "7|Camera1 Site2|127.0.0.1|False", "8|YardDVR|127.0.0.1|False"},
                     Rows("Select DeviceID, DeviceName, IP, AllowArchive From DeviceConfig Order By DeviceID"))
        Assert.Equal({"5|6|1", "6|8|1"}, Rows("Select DetailId, DeviceID, Chnl From DeviceDetail Where DetailId>4 Order By DetailId"))
        Assert.Equal({"1|Administrator", "2|Operators"}, Rows("Select * From UserGroupMaster Order By UserGroupID"))
        Assert.Equal({"1|admin|1", "2|guard|2"}, Rows("Select * From UserMaster Order By UserID"))
        Assert.Equal({"1|2|Live View"}, Rows("Select * From UGPMaster"))
        Assert.Equal({"2|6|1"}, Rows("Select * From DevicePrevilege"))
        Assert.Equal({"1|2|Wall"}, Rows("Select * From FloatingMatrixMaster"))
        Assert.Equal({"1|0|2|Entrance|10", "1|1|2|WallPage|"}, Rows("Select * From PageMaster Order By FloatingMatrixId"))
        Assert.Equal({"1|0|2|1|LobbyCam|1", "1|1|2|1|YardDVR|1"}, Rows("Select * From LiveViewPages Order By FloatingMatrixId"))
        Assert.Equal({"1|2|Site"}, Rows("Select * From MapSetMaster"))
        Assert.Equal({"1|1|6|1|10|20"}, Rows("Select * From MapObjectMaster"))
        Assert.Equal({"1|6|2|2026-01-01 10:00|Motion"}, Rows("Select * From AlarmLogs"))
    End Sub

    ' A device with this database's MAC asks once for the table with "All"; a name taken by a
    ' device of another MAC is asked for again until the answer is free. The installed wall and
    ' page of guard, whose ID differs here, are asked for with their own user and overwritten.
    <Fact>
    Public Sub DuplicatesAreDecidedByTheUser()
        Dim bak As String = OtherSiteBackup(True)
        Dim cn As Object = Connect(para)
        Exec(cn, "Insert Into UserGroupMaster (UserGroupID, UserGroupName) Values (?, ?)", 2, "Operators")
        Exec(cn, "Insert Into UserMaster (UserID, UserName, UserGroupID) Values (?, ?, ?)", 2, "guard", 2)
        Exec(cn, "Insert Into FloatingMatrixMaster (FloatingMatrixId, UserId, FloatingMatrixName) Values (?, ?, ?)", 1, 2, "Old wall")
        Exec(cn, "Insert Into PageMaster (PageID, FloatingMatrixId, UserID, PageName, TimeInterval) Values (?, ?, ?, ?, ?)", 1, 0, 2, "Old entrance", 20)
        cn.Close()
        Import(bak, "btnOverwriteAllRecords", "ElneTec2Cam", "Camera1 Site2", "btnOverwriteAllRecords", "btnOverwriteAllRecords")

        Assert.Equal({"confirm DVR1", "input", "input"}, seen.Take(3).ToArray())
        Assert.Equal({"1|DVR1|127.0.0.2", "2|Camera1|127.0.0.2", "3|ElneTec2Cam|127.0.0.1"},
                     Rows("Select DeviceID, DeviceName, IP From DeviceConfig Where DeviceID<4 Order By DeviceID"))
        Assert.Equal({"Camera1 Site2"}, Rows("Select DeviceName From DeviceConfig Where MAC=?", "00:1A:2B:00:00:11"))
        Assert.Equal({"confirm Wall", "confirm Entrance"}, seen.Skip(3).Take(2).ToArray())
        Assert.Equal("Old wall|guard", installedShown(1))
        Assert.Equal({"1|2|Wall"}, Rows("Select * From FloatingMatrixMaster"))
        Assert.Equal({"1|0|2|Entrance|10"}, Rows("Select * From PageMaster Where FloatingMatrixId=0"))
        Assert.Equal("message Import data successfully.", seen.Last().Split(ChrW(13))(0))
    End Sub

    <Fact>
    Public Sub ClosingStartsRecordingServerAgain()
        Assert.Empty(ChildrenRunning("RecordingServer.exe"))
        Run("frmBackUp_FormClosing", frm, New FormClosingEventArgs(CloseReason.UserClosing, False))
        WaitUntil(Function() ChildrenRunning("RecordingServer.exe").Count > 0, 20)
        Dim started As List(Of Integer) = ChildrenRunning("RecordingServer.exe")
        started.ForEach(AddressOf EndTree)
        Assert.Single(started)
    End Sub
End Class
