Option Explicit On
Imports System.IO
Imports System.Threading
Imports System.Data.OleDb
Imports System.Globalization
Imports System.Xml
Module StartUpMain

    Public ParaAplPath As String = Application.StartupPath & "\Config\"
    Public connectionObj As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0.;Data Source=" & ParaAplPath & "Para.apl;Jet OLEDB:Database Password=<database-password>")
    Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean
    Public ClanguageCol As New Collection
    Public chkLanguageDB As Boolean = False
    Public LogFileName As String
    Public isShowErrors As Boolean = False
    Public ArchivePath As String
    ' Written by SetTitleIcon from the company logo; Form1 puts it on the tray when it exists.
    Public ApplicationIconChange As String = "Title.ico"

    ' ArchiveLog: LogTab holds its columns, adp inserts the rows added to LogTab.
    Public LogTab As New DataTable
    Public LogRow As DataRow
    Public adp As OleDbDataAdapter

    ' Tasks shown in the progress grid, keyed by device name and period.
    Public col As New Collection
    Public ifInProgress As Boolean = False
    Public isProgressCompleted As Boolean = False
    Public ArchiveProgressPercentage As Integer = 0
    ' Day names keyed by the Days value of a schedule ("Mon" gives "Monday").
    Public WeekCollection As New Collection

    Private WithEvents dateSensor As DateChange

    Public Delegate Sub dlgInArchiveProcess(ByVal rw As DataRow)
    Public Delegate Sub dlgNetworkLoss(ByVal rw As DataRow)
    Public Delegate Sub dlgQueued(ByVal rw As DataRow)
    Public Delegate Sub DataNFound(ByVal rw As DataRow)
    Public Delegate Sub DeviceNoRechable(ByVal rw As DataRow)
    Public Delegate Sub HDNotAvailable(ByVal rw As DataRow)
    Public Delegate Sub dlgProcessMsg(ByVal msg As String)

    Public Event ProgressReceived(ByVal Progress As Integer, ByVal rw As DataRow)
    Public Event TaskCompletedSucessfully(ByVal rw As DataRow)
    Public Event HardDNotAvailable(ByVal rw As DataRow)
    Public Event NoDeviceRechable(ByVal rw As DataRow)
    Public Event DataNotFound(ByVal rw As DataRow)
    Public Event ProcessMsg(ByVal msg As String)
    Public Event QueuedTask(ByVal rw As DataRow)
    Public Event OnNetworkLoss(ByVal rw As DataRow)
    Public Event InArchiveProcess(ByVal rw As DataRow)

    Public Function CheckCollection(ByVal item As String) As String
        Try
            If chkLanguageDB = True Then
                Return ClanguageCol.Item(item)
            Else
                Return item
            End If
        Catch ex As Exception
            Return item
        End Try
    End Function

    Public Sub main()
        Try
            If Not System.IO.File.Exists(ParaAplPath & "paraL.apl") Then
                chkLanguageDB = False
            Else
                chkLanguageDB = True
                Dim ConnLang As New OleDbConnection("Provider=Microsoft.jet.OLEDB.4.0.;Data Source=" & ParaAplPath & "paraL.apl;Jet OLEDB:Database Password=<database-password>")
                Dim adpLang As New OleDbDataAdapter("Select Lang from Current_lang", ConnLang)
                Dim dtLang As New DataTable
                adpLang.Fill(dtLang)
                If dtLang.Rows.Count > 0 AndAlso dtLang.Rows(0).Item(0) <> "English" Then
                    Dim setLanguage As String = dtLang.Rows(0).Item(0)
                    adpLang = New OleDbDataAdapter("Select English as en,  [" & setLanguage & "]  from language1", ConnLang)
                    dtLang = New DataTable
                    adpLang.Fill(dtLang)
                    For Each dtr As DataRow In dtLang.Rows
                        ClanguageCol.Add(dtr(setLanguage), dtr("en"))
                    Next
                End If
            End If
        Catch ex As Exception

        End Try
        Try
            Dim strModName, strProcName As String
            strModName = System.Diagnostics.Process.GetCurrentProcess.MainModule.ModuleName
            strProcName = System.IO.Path.GetFileNameWithoutExtension(strModName)
            If (System.Diagnostics.Process.GetProcessesByName(strProcName).Length > 1) Then
                End
            End If

            If Not System.IO.Directory.Exists(Application.StartupPath & "\Log\RecordingServer") Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\Log\RecordingServer")
            End If
            ' The same daily log that ViewLog shows.
            LogFileName = Application.StartupPath & "\Log\RecordingServer\RecordingServerLog_" & Format(Today.Date, "yyyyMMdd") & ".log"

            Dim Abbrev As DateTimeFormatInfo = (New CultureInfo("en-US")).DateTimeFormat
            For intDay As Integer = 0 To 6
                WeekCollection.Add(Abbrev.DayNames(intDay), Abbrev.AbbreviatedDayNames(intDay))
            Next

            ' Paragon960 models (Protocol 5) answer under /cgi-bin/.
            Try
                Dim xmlDoc As New XmlDocument
                xmlDoc.Load(ParaAplPath & "Deviceconfig.dev")
                For Each node As XmlNode In xmlDoc.SelectNodes("/DeviceList/Device")
                    If Common.getACKValueOf(node.OuterXml, "Protocol") = "5" Then
                        General.col960Series.Add("Paragon960", Common.getACKValueOf(node.OuterXml, "Model"))
                    End If
                Next
            Catch ex As Exception
                UpdateInLogFile(ex.Message & "==Deviceconfig.dev")
            End Try

            Dim dt As New DataTable
            Dim adpPath As New OleDbDataAdapter("select * from StoragePath where isEnabled=True", connectionObj)
            adpPath.Fill(dt)
            If dt.Rows.Count > 0 Then
                ArchivePath = dt.Rows(0).Item("Path")
            End If
            System.IO.Directory.CreateDirectory(ArchivePath)

            ' No row matches, so only the columns of ArchiveLog are read.
            adp = New OleDbDataAdapter("Select * From ArchiveLog Where 1=0", connectionObj)
            adp.Fill(LogTab)
            Dim strColumns As String = ""
            Dim strValues As String = ""
            adp.InsertCommand = New OleDbCommand("", connectionObj)
            For Each dc As DataColumn In LogTab.Columns
                strColumns &= If(strColumns = "", "", ", ") & dc.ColumnName
                strValues &= If(strValues = "", "?", ", ?")
                Dim prm As New OleDbParameter
                prm.ParameterName = "@" & dc.ColumnName
                prm.SourceColumn = dc.ColumnName
                adp.InsertCommand.Parameters.Add(prm)
            Next
            adp.InsertCommand.CommandText = "Insert Into ArchiveLog (" & strColumns & ") Values (" & strValues & ")"

            ' Shown once and hidden, so that the forms exist for the archive chain: Form1 holds the
            ' control and the tray icon, the progress window subscribes to the events above.
            Form1.Show()
            Form1.Hide()
            frmStartArchiveProcess.Show()
            frmStartArchiveProcess.Hide()
            frmArchiverProgress.Show()
            frmArchiverProgress.Hide()
            System.Windows.Forms.Application.DoEvents()

            UpdateInLogFile(CheckCollection("Server Started."))
            GetArchiveSchedules()

            dateSensor = New DateChange
            dateSensor.CheckChange()
            System.Windows.Forms.Application.Run()

        Catch ex As Exception
            If Not System.IO.Directory.Exists(Application.StartupPath & "\ErrorLog") Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
            End If
            Thread.Sleep(200)
            LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            UpdateInLogFile(ex.Message & "==main")
        End Try
    End Sub

    ''' <summary>
    ''' Loads today's archive schedules; each row wakes at the end of its period and is queued.
    ''' </summary>
    Private Sub GetArchiveSchedules()
        Try
            Dim Abbrev As DateTimeFormatInfo = (New CultureInfo("en-US")).DateTimeFormat
            Dim strQuery As String = "Select d.DeviceID, d.DeviceName, d.DeviceModel, d.IP, d.Port, d.UserName, d.PassCode, a.Days, a.StartTime, a.EndTime, a.Channel, a.MaskValue, a.VideoType" _
                & " From ArchiveSchedule a, DeviceConfig d Where a.DeviceID=d.DeviceID And a.Days=? And a.ScheduleEnabled=True And d.AllowArchive=True Order By a.EndTime"
            Dim adpSchedule As New OleDbDataAdapter(strQuery, connectionObj)
            adpSchedule.SelectCommand.Parameters.AddWithValue("@Days", Today.ToString("ddd", Abbrev))
            Dim dt As New DataTable
            adpSchedule.Fill(dt)
            dt.Columns.Add("Period", GetType(String))
            dt.Columns.Add("xForDate", GetType(Date))
            dt.Columns.Add("xCID", GetType(String))
            dt.Columns.Add("xMaxSize", GetType(String))
            dt.Columns.Add("xstrMaskValue", GetType(String))
            dt.Columns.Add("xUTCStartTime", GetType(String))
            dt.Columns.Add("xUTCEndTime", GetType(String))
            dt.Columns.Add("ArchivedFile", GetType(String))

            Dim obj As EventClass
            For Each rw As DataRow In dt.Rows
                ' The period is today's: Communication takes the date and time from these two.
                rw("StartTime") = Format(Today, "dd-MMM-yyyy") & " " & rw("StartTime")
                rw("EndTime") = Format(Today, "dd-MMM-yyyy") & " " & rw("EndTime")
                rw("Period") = WeekCollection(rw("Days")) & " " & rw("StartTime") & " - " & rw("EndTime")
                rw("xForDate") = CDate(rw("EndTime"))
                obj = New EventClass(rw)
                AddHandler obj.SchedulerAwakeEvent, AddressOf SchedulerAwake
            Next
        Catch ex As Exception
            UpdateInLogFile(ex.Message & "==GetArchiveSchedules")
        End Try
    End Sub

    Private Sub SchedulerAwake(ByVal rw As DataRow)
        Try
            Dim frm As frmArchiverProgress = Application.OpenForms("frmArchiverProgress")
            frm.Invoke(New dlgQueued(AddressOf QueueAndStart), rw)
        Catch ex As Exception
            UpdateInLogFile(ex.Message & "==SchedulerAwake")
        End Try
    End Sub

    Private Sub QueueAndStart(ByVal rw As DataRow)
        Dim blnInProgress As Boolean = ifInProgress
        RaiseEvent QueuedTask(rw)
        ' Queue clears the flag; an archive that was running keeps it, and only an idle server
        ' starts the queue.
        ifInProgress = blnInProgress
        If Not ifInProgress Then UseClsWorkerClassToInitiateArchiveFromQueuedTask()
    End Sub

    Private Sub dateSensor_SystemDateChange(ByVal dt As String) Handles dateSensor.SystemDateChange
        LogFileName = Application.StartupPath & "\Log\RecordingServer\RecordingServerLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
        GetArchiveSchedules()
    End Sub

    ''' <summary>
    ''' Starts the first task of the queue list, with the progress window listening to its events.
    ''' </summary>
    Public Sub UseClsWorkerClassToInitiateArchiveFromQueuedTask()
        Dim rw As DataRow
        Dim cntQueued As Integer
        Try
            Dim frm As frmArchiverProgress = frmArchiverProgress
            If frm.lvuQueued.Items.Count = 0 Then Exit Sub
            rw = frm.lvuQueued.Items(0).Tag
            frm.lvuQueued.Items.RemoveAt(0)
            cntQueued = frm.lvuQueued.Items.Count
            frm.sstTask.TabPages(0).Text = CheckCollection("Queued Task") & If(cntQueued <> 0, " (" & cntQueued & ")", "")

            ' Removed first, so that a run whose handlers were left attached gets each one once.
            RemoveHandler frmStartArchiveProcess.ArchiveProgress, AddressOf Prgress
            RemoveHandler frmStartArchiveProcess.Diskntfound, AddressOf HDnotFound
            RemoveHandler frmStartArchiveProcess.DeviceNotReachable, AddressOf DeviceNtAvailable
            RemoveHandler frmStartArchiveProcess.NoDataFound, AddressOf NoDataFound
            RemoveHandler frmStartArchiveProcess.ProcessMessageStatus, AddressOf ProcessMsgs
            RemoveHandler frmStartArchiveProcess.QueuedTask, AddressOf QueueTask
            RemoveHandler frmStartArchiveProcess.OnNetworkLoss, AddressOf frm.NetworkLoss
            RemoveHandler frmStartArchiveProcess.InArchiveProcess, AddressOf frm.subInArchiveProcess
            RemoveHandler frmStartArchiveProcess.TaskCompleted, AddressOf TaskCompleted

            AddHandler frmStartArchiveProcess.ArchiveProgress, AddressOf Prgress
            AddHandler frmStartArchiveProcess.Diskntfound, AddressOf HDnotFound
            AddHandler frmStartArchiveProcess.DeviceNotReachable, AddressOf DeviceNtAvailable
            AddHandler frmStartArchiveProcess.NoDataFound, AddressOf NoDataFound
            AddHandler frmStartArchiveProcess.ProcessMessageStatus, AddressOf ProcessMsgs
            AddHandler frmStartArchiveProcess.QueuedTask, AddressOf QueueTask
            AddHandler frmStartArchiveProcess.OnNetworkLoss, AddressOf frm.NetworkLoss
            AddHandler frmStartArchiveProcess.InArchiveProcess, AddressOf frm.subInArchiveProcess
            AddHandler frmStartArchiveProcess.TaskCompleted, AddressOf TaskCompleted

            frmStartArchiveProcess.StartArchivingProcess(rw)
        Catch ex As Exception
            If isShowErrors = True Then MsgBox(ex.Message & " UseClsWorkerClassToInitiateArchiveFromQueuedTask")
        End Try
    End Sub

    Public Sub Prgress(ByVal Progress As Integer, ByVal rw As DataRow)
        RaiseEvent ProgressReceived(Progress, rw)
    End Sub

    Public Sub HDnotFound(ByVal rw As DataRow)
        RaiseEvent HardDNotAvailable(rw)
    End Sub

    Public Sub DeviceNtAvailable(ByVal rw As DataRow)
        RaiseEvent NoDeviceRechable(rw)
    End Sub

    Public Sub NoDataFound(ByVal rw As DataRow)
        RaiseEvent DataNotFound(rw)
    End Sub

    Public Sub ProcessMsgs(ByVal strMessage As String)
        RaiseEvent ProcessMsg(strMessage)
    End Sub

    Public Sub QueueTask(ByVal rw As DataRow)
        RaiseEvent QueuedTask(rw)
    End Sub

    Public Sub TaskCompleted(ByVal rw As DataRow)
        RaiseEvent TaskCompletedSucessfully(rw)
    End Sub

    Public Sub UpdateInLogFile(ByVal strMessage As String)
        Try
            If Not System.IO.File.Exists(LogFileName) Then
                System.IO.File.Create(LogFileName).Close()
            End If
            Dim strWriter As New System.IO.StreamWriter(LogFileName, True)
            strWriter.WriteLine(Now() & " : " & strMessage)
            strWriter.Flush()
            strWriter.Close()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub SetTitleIcon(ByVal frm As Form)
        Try
            If File.Exists("CMSTheme.exe") Then
                Dim adp As New OleDbDataAdapter("Select * from CompanyLogo", connectionObj)
                Dim dt As New DataTable
                dt.Clear()
                adp.Fill(dt)
                If dt.Rows.Count = 1 Then
                    Try
                        Dim st As New FileStream("Title.ico", FileMode.Create)
                        Dim tByte = CType(dt.Rows(0)("TitleLogo"), Byte())
                        st.Write(tByte, 0, tByte.Length)
                        st.Close()
                        st = Nothing
                        Dim bmp1 As Bitmap = CType(Bitmap.FromFile("Title.ico"), Bitmap)
                        Dim hIconTitle As IntPtr = bmp1.GetHicon()
                        Dim iconTitle As Icon = System.Drawing.Icon.FromHandle(hIconTitle)
                        frm.Icon = CType(iconTitle.Clone(), Icon)
                        iconTitle.Dispose()
                        bmp1.Dispose()
                        DestroyIcon(hIconTitle)
                    Catch ex As Exception
                    End Try
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
End Module
