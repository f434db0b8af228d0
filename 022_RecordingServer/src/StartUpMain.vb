Option Explicit On
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Globalization
Imports System.Xml
''' <summary>
''' Starts a background recording scheduler. main loads UI translations, stops if another copy of
''' the process is running, maps device models from an XML file, resolves the storage folder, then
''' enters a windowless message loop. Each schedule load checks the license stored in the registry
''' and queries the Jet database for today's recording slots, holiday types first and weekday last.
''' It hands those slots to tcObj, resolving DDNS devices first through frmResolveHost. When tcObj
''' raises EStart, the model's family decides whether comm probes the camera or an external
''' Recorder.exe is launched; comm's reachability events then start recording through the NotifyIcon
''' form or arm reconnects, with connectionObj, the model collections and LogFileName shared by all
''' these paths.
''' </summary>
Module StartUpMain
	''' <summary>
	''' Raises SystemDateChange, whose handler reloads the schedule; main replaces this instance
	''' with a new one before calling CheckChange.
	''' </summary>
	Private WithEvents dateSensor As New DateChange
	''' <summary>
	''' Receives schedule slots through Add and raises EStart, which tcObj_EStart handles.
	''' </summary>
	Private WithEvents tcObj As New TimeChange
	''' <summary>
	''' Last address and DDNS name reported by frmResolveHost; each resolution overwrites them.
	''' </summary>
	Public DDNSIP, ddnsName As String
	Dim th2 As Thread
	Dim UserName, Passcode, Ip, port As String
	''' <summary>
	''' Shared Jet connection to the configuration database under Config; the schedule, storage-path
	''' and license queries in this module run on it. Adapters open and close it themselves unless
	''' it is already open.
	''' </summary>
	Dim connectionObj As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0.;Data Source=" & Application.StartupPath & "\Config\Para.apl;Jet OLEDB:Database Password=<database-password>")
	''' <summary>
	''' Frees the icon handle made by Bitmap.GetHicon in SetTitleIcon.
	''' </summary>
	Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean
	''' <summary>
	''' ANSI Win32 call that writes the 8.3 form of longPath into the caller-supplied string buffer
	''' and returns its length.
	''' </summary>
	Private Declare Function GetShortPathName _
	 Lib "kernel32" _
	 Alias "GetShortPathNameA" _
	 (ByVal longPath As String, _
	 ByVal shortPath As String, _
	 ByVal shortBufferSize As Integer) As Integer

	''' <summary>
	''' Also serves as the loop index in License's scan of registry values.
	''' </summary>
	Dim i As Integer = 1
    ''' <summary>
    ''' Keyed by device model: DeviceColl2 holds the wrapper family ("lw", "lwIP", "elnetec2" and so
    ''' on), DeviceMaxChannels the channel count, DeviceTypeOnLWIP the protocol name and
    ''' col960Series the protocol 5 models. SetDeviceModel rebuilds all four.
    ''' </summary>
    Public DeviceColl2 As New Collection
    Public DeviceMaxChannels As New Collection
    Public DeviceTypeOnLWIP As New Collection
    Public col960Series As New Collection
	''' <summary>
	''' Separate language database; main sets chkLanguageDB only when its file exists.
	''' </summary>
	Public ConnLang As New OleDbConnection("Provider=Microsoft.jet.OLEDB.4.0.;Data Source=" & Application.StartupPath & "\Config\paraL.apl;Jet OLEDB:Database Password=<database-password>")
	''' <summary>
	''' Translations keyed by the English text; FillCollection fills it and CheckCollection reads
	''' it.
	''' </summary>
	Public languageCol As New Collection
	Public setLanguage As String = "English"
	Public ClanguageCol As New Collection
	Public ForRestart As Boolean = False
	Public chkLanguageDB As Boolean = False
	Public chkSpaceforLW As Boolean = False
	''' <summary>
	''' Every logging path assigns this just before calling UpdateInLogFile, because
	''' LicenseFromDelegate points it at a different folder from the error log.
	''' </summary>
	Public LogFileName As String

	''' <summary>
	''' Returns the translation of item when a language database is loaded. A missing key makes
	''' Collection.Item throw, so the English text is returned unchanged.
	''' </summary>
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


	''' <summary>
	''' Loads each English/translated pair into ClanguageCol keyed by the English text, using
	''' setLanguage as the column name.
	''' </summary>
	Public Sub FillCollection()
		' Holds the number of rows reached plus one; on failure it is shown to locate the row, so
		' an exception on the third row shows 4.
		Dim k As Integer = 1
		Try
			Dim adp As New OleDbDataAdapter("Select English as en,  [" & setLanguage & "]  from language1", ConnLang)
			Dim dt As New DataTable
			dt.Clear()
			adp.Fill(dt)
			For Each dtr As DataRow In dt.Rows
				k = k + 1
				' A repeated English key throws and ends the loop, so entries after the duplicate
				' are not loaded.
				ClanguageCol.Add(dtr(setLanguage), dtr("en"))
			Next
		Catch ex As Exception
			MsgBox(k)
			MsgBox(ex.Message)
		End Try
	End Sub
	''' <summary>
	''' Module-level table and adapter used by main's storage-path lookup; the query methods declare
	''' their own locals with the same names.
	''' </summary>
	Private dt As New DataTable
	Private adp As OleDbDataAdapter
	''' <summary>
	''' Storage folder from the first enabled StoragePath row and its short form; both are passed on
	''' to recorders and RecordFunction.
	''' </summary>
	Public longPathName, shortPathName As String
	''' <summary>
	''' Entry point, where order matters. Language comes first so CheckCollection can translate
	''' messages, the single-instance check precedes any work, device models load before schedules
	''' so EStart can classify devices, and the message loop comes last because it does not return
	''' until the application exits.
	''' </summary>
	Public Sub main()
		Try
			' Without the language file chkLanguageDB stays False and all text stays English.
			If Not System.IO.File.Exists(Application.StartupPath & "\Config\paraL.apl") Then
                chkLanguageDB = False
            Else
                chkLanguageDB = True
                Dim adp As New OleDbDataAdapter("Select Lang from Current_lang", ConnLang)
                Dim dt As New DataTable
                dt.Clear()
                adp.Fill(dt)
                Try
                    If dt.Rows.Count > 0 Then
                        ' The first row of Current_lang names the language column; an empty table
                        ' falls back to English.
                        setLanguage = dt.Rows(0).Item(0)
                    Else
                        setLanguage = "English"
                    End If
                Catch ex As Exception

                End Try
                ' English needs no lookup table, so FillCollection runs only for other languages.
                If setLanguage <> "English" Then
                    FillCollection()
                End If
            End If
        Catch ex As Exception

        End Try
		Try
			Dim strModName, strProcName As String
			' Compares by the executable's name without extension. A count above one means another
			' instance is already running, and End terminates this one at once.
			strModName = System.Diagnostics.Process.GetCurrentProcess.MainModule.ModuleName
			strProcName = System.IO.Path.GetFileNameWithoutExtension(strModName)
			If (System.Diagnostics.Process.GetProcessesByName(strProcName).Length > 1) Then
				End
			End If

            ' Must precede schedule loading because tcObj_EStart looks up each model in the
            ' collections filled here.
            SetDeviceModel()

			' Only the first enabled storage path is used.
			Dim query As String = "select * from StoragePath where isEnabled=True"
			Try

				adp = New OleDbDataAdapter(query, connectionObj)
				dt.Clear()
				adp.Fill(dt)
				If dt.Rows.Count > 0 Then
					' With no enabled row longPathName is not set, and the Length call below
					' throws into the empty catch, skipping directory creation.
					longPathName = dt.Rows(0).Item("Path")
				End If
				Dim ln As Integer = longPathName.Length
				' GetShortPathName writes into this space-filled string, so its length sets the
				' buffer size passed as ln.
				shortPathName = Space(ln)
				Dim RV As Integer

                ' The folder has to exist before GetShortPathName can resolve it.
                System.IO.Directory.CreateDirectory(longPathName.ToString)
                RV = GetShortPathName(longPathName, shortPathName, ln)
			Catch ex As Exception
			End Try
			Try
				' Any command-line argument delays startup by three seconds.
				If System.Environment.GetCommandLineArgs.Length > 1 Then
					System.Threading.Thread.Sleep(3000)
				End If
			Catch ex As Exception
			End Try
			' NotifyIcon here is a form of this program. Showing and then hiding it creates the
			' form so later code can find it by name in Application.OpenForms and Invoke onto its
			' thread, while it stays out of sight.
			Dim n As New NotifyIcon
			n.Show()
			n.Hide()
			System.Windows.Forms.Application.DoEvents()

			' The new sensor replaces the field instance; because the field is WithEvents, its
			' SystemDateChange stays wired to the handler.
			dateSensor = New DateChange
			dateSensor.CheckChange()
            ' Loads today's slots once; the date-change handler and the other entry points reload
            ' them later.
            GetPrioritizedScheduledData()
            ' Runs a message loop with no main form; events from comm, tcObj and the forms are
            ' processed here.
            System.Windows.Forms.Application.Run()


        Catch sqlex As OleDbException
            ' A database error that names the configuration file is treated as a first run, before
            ' the main application has created that file.
            If InStr(sqlex.Message, "Para.apl") > 0 Then
                MessageBox.Show(CheckCollection("You are running " & g_ApplicationName & " recording server for the first time.") & " " & vbCrLf & CheckCollection("Please run " & g_ApplicationName & " main application first and then") & " " & vbCrLf & CheckCollection("try starting the PowerVideo Scheduler."), CheckCollection("Scheduler Exception in StartUpMain"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' Other startup failures go to a daily error log named ScheduleLog_yyyyMMdd.log.
            If Not System.IO.Directory.Exists(Application.StartupPath & "\ErrorLog") Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
            End If
            Thread.Sleep(200)
            LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            UpdateInLogFile(ex.Message & "==main")
        End Try
    End Sub
    ''' <summary>
    ''' Proxy for the remote communication service, fetched in comm_DeviceNotReachable.
    ''' </summary>
    Public SharedObj As SharedInterfaces.ICommunicationService
    ''' <summary>
    ''' Raises DeviceNotReachable and CameraReachable with pipe-delimited data, handled below.
    ''' </summary>
    Private WithEvents comm As New Communication
	Private reconnectTimer As TimerClass
	Public Delegate Sub DelegateDeviceNotReachable(ByVal Data As String)
	Public Delegate Sub DelegateDeviceStatus(ByVal data As String, ByVal Status As String)
	Private Delegate Sub DelegateLicense(ByVal frm1 As Object)

	''' <summary>
	''' Set True at the start of each License call and cleared when an expired license leaves too
	''' few camera slots.
	''' </summary>
	Public IsLicense As Boolean = True
	''' <summary>
	''' Sum of the camera counts from valid licenses; 999 stands for no limit and is kept once
	''' reached.
	''' </summary>
	Public LicNoofIPCameraRecording As Long
	Public LicNoofDays As Long
	Public LicLicenseType As String

	''' <summary>
	''' Defaults shown in messages; SetTitleIcon replaces both from the CompanyLogo table.
	''' </summary>
	Public g_ApplicationName As String = "PowerVideo Plus"
	Public g_Manufacture As String = "DordaLia"
	Dim AES As New RijndaelManaged

	''' <summary>
	''' Loads today's remaining recording slots for all devices. Three queries run in priority
	''' order: holiday dates of type 'Oth', then holiday dates of type 'Hol', then the schedule for
	''' today's weekday. Only slots that end later than now, with action Recording and base Normal
	''' or Normal-Event, are taken.
	''' </summary>
	Public Sub GetPrioritizedScheduledData(Optional ByVal FromAEScheduler As Boolean = False)
		Try
			' A failed license check ends the load before any slot is registered.
			If License() = False Then
				Exit Sub
			End If
		Catch ex As Exception
		End Try
		Dim dtNow As Date = Date.Now
        ' en-US names keep the date literal and weekday names fixed under any system locale,
        ' matching the English names stored in the database.
        Dim Abbrev As DateTimeFormatInfo = (New CultureInfo("en-US")).DateTimeFormat
        Try

			' The date literal is built as day/month-name/year, so the 5th of March gives
			' #5/March/year#, which Jet reads without day-month ambiguity.
			Dim strQuery1 As String = "select FORMAT(s.StartTime, 'HH:mm') as StartTime,FORMAT(s.EndTime, 'HH:mm') as EndTime,s.ActionRec,d.IP,d.Port,d.UserName,d.Passcode,s.Channel,s.Stream,d.DeviceName,d.DeviceModel,d.useddns,d.ddns from hsday h,schedules s,deviceconfig d where h.dateT=#" & Now().Day & "/" & Abbrev.GetMonthName(Now().Month) & "/" & Now().Year & "# and s.Days='Holiday' and h.DayType='Oth' and FORMAT(s.EndTime, 'HH:mm')>FORMAT(Now(), 'HH:mm') and s.DeviceId=d.DeviceID and ActionRec='Recording' and Base in ('Normal','Normal-Event')  and ScheduleEnabled=True;"
			Dim strQuery As String = strQuery1 & "|select FORMAT(s.StartTime, 'HH:mm') as StartTime,FORMAT(s.EndTime, 'HH:mm') as EndTime,s.ActionRec,d.IP,d.Port,d.UserName,d.Passcode,s.Channel,s.Stream,d.DeviceName,d.DeviceModel,d.useddns,d.ddns from hsday h,schedules s,deviceconfig d   where h.dateT=#" & Now().Day & "/" & Abbrev.GetMonthName(Now().Month) & "/" & Now().Year & "#  and  s.Days='Holiday' and h.DayType='Hol' and FORMAT(s.EndTime, 'HH:mm')>FORMAT(now(), 'HH:mm') and s.DeviceId=d.DeviceId and ActionRec='Recording' and Base in ('Normal','Normal-Event') and ScheduleEnabled=True;"
			' Weekday rows match the abbreviated name from "ddd", such as "Mon"; distinct removes
			' duplicate slots.
			strQuery = strQuery & "|select distinct FORMAT(s.StartTime, 'HH:mm') as StartTime,FORMAT(s.EndTime, 'HH:mm') as EndTime,s.ActionRec,d.IP,d.Port,d.UserName,d.Passcode,s.Channel,s.Stream,d.DeviceName,d.DeviceModel,d.useddns,d.ddns from schedules s,deviceconfig d where s.Days='" & dtNow.ToString("ddd", Abbrev) & "' and FORMAT(s.EndTime, 'HH:mm')>FORMAT(Now(), 'HH:mm') and s.DeviceId=d.DeviceID and ActionRec='Recording' and Base in ('Normal','Normal-Event') and ScheduleEnabled=True;"
			' The queries are joined with "|" and split back, so qryList(0), (1) and (2) hold the
			' Oth, Hol and weekday queries.
			Dim qryList() As String = strQuery.Split("|")
			Dim dtr As DataRow
			Dim dt As New DataTable

			Dim counter As Integer = 1
			Dim adp As OleDbDataAdapter
			' counter switches to 2 once a holiday query returns rows, which skips every later
			' query. If the 'Oth' query is empty and the 'Hol' query has rows, those rows are
			' added and the weekday schedule is not read.
			For QCounter As Integer = 0 To 2
				adp = New OleDbDataAdapter(qryList(QCounter), connectionObj)
				dt.Clear()
				adp.Fill(dt)
				If dt.Rows.Count <> 0 Then
					If counter = 1 Then
						For Each dtr In dt.Rows
							' The pauses before and after each row space out the registrations.
							Thread.Sleep(100)
							' Devices with a fixed IP are registered directly; the DDNS column is
							' passed as an empty string when it is null.
							If dtr("useddns") = False Then
								tcObj.Add(dtr("StartTime"), dtr("EndTime"), dtr("ActionRec"), dtr("IP"), dtr("UserName"), dtr("Passcode"), dtr("Stream"), dtr("Channel"), dtr("DeviceName"), dtr("Port"), dtr("DeviceModel"), dtr("useddns"), IIf(IsDBNull(dtr("ddns")) = True, "", dtr("ddns")), FromAEScheduler)
								tcObj.Add(dtr("StartTime"), dtr("EndTime"), dtr("ActionRec"), dtr("IP"), dtr("UserName"), dtr("Passcode"), dtr("Stream"), dtr("Channel"), dtr("DeviceName"), dtr("Port"), dtr("DeviceModel"), dtr("useddns"))
							Else
								' DDNS devices are resolved first. The form's ResolvedDDNS event
								' calls frm1_ResolvedDDNS, which reloads that device's slots with
								' the resolved address.
								Dim frm1 As New frmResolveHost
								AddHandler frm1.ResolvedDDNS, AddressOf frm1_ResolvedDDNS
								' User name and passcode go through Uri.EscapeDataString so
								' characters such as ':' or '@' do not break the userinfo part of
								' the URL.
								frm1.ResolveDDNS("http://" & Uri.EscapeDataString(dtr("UserName")) & ":" & Uri.EscapeDataString(dtr("Passcode")) & "@" & dtr("ddns") & ".dordaliaddns.com", dtr("ddns"))
							End If
							Thread.Sleep(100)

						Next
						If QCounter = 0 Or QCounter = 1 Then
							counter = 2
						End If
					End If
				End If
			Next
		Catch sqlex As Exception
            If Not System.IO.Directory.Exists(Application.StartupPath & "\ErrorLog") Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
            End If
            Thread.Sleep(200)
            LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            UpdateInLogFile(sqlex.Message & "==GetPrioritiezedScheduledData")
        End Try
        ' Forces a collection after the adapters and tables from the load are released.
        System.GC.Collect()
    End Sub

	''' <summary>
	''' Runs when tcObj raises EStart for a slot. The model's family from DeviceColl2 picks the
	''' path; a model absent from the collections makes Item throw, and the outer catch drops the
	''' slot.
	''' </summary>
	Private Sub tcObj_EStart(ByVal Action As String, ByVal IP As String, ByVal UserName As String, ByVal Passcode As String, ByVal stream As String, ByVal Channel As String, ByVal sEndTime As String, ByVal sDevicename As String, ByVal Port As String, ByVal sModelNo As String, ByVal useDDNS As Boolean, ByVal ddns As String, ByVal FromAEScheduler As Boolean) Handles tcObj.EStart

		Try
			' "lw" and "lwIP" devices are probed by comm, and the result comes back through
			' CameraReachable or DeviceNotReachable.
			If DeviceColl2.Item(sModelNo) = "lwIP" Or DeviceColl2.Item(sModelNo) = "lw" Then
                Try
					' PSIA models pass 0 and 1 for the two flags, all other protocols 1 and 0. The
					' model, stream, channel and end time travel as one "|"-joined string and
					' reappear in the reachability event data.
					comm.thrdGetDeviceStatus(IP, CInt(Port), UserName, Passcode, If(DeviceTypeOnLWIP.Item(sModelNo) = "PSIA", 0, 1), If(DeviceTypeOnLWIP.Item(sModelNo) = "PSIA", 1, 0), sDevicename, sModelNo & "|" & stream & "|" & Channel & "|" & sEndTime, FromAEScheduler, "Schedule", "")
				Catch ex As Exception
                    If Not System.IO.Directory.Exists(Application.StartupPath & "\ErrorLog") Then
                        System.IO.Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
                    End If
                    Thread.Sleep(200)
					LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
					UpdateInLogFile(ex.Message & "==ReconnectLWIP")
                End Try
            ElseIf DeviceColl2.Item(sModelNo) = "elnetec2" Or DeviceColl2.Item(sModelNo) = "elnetec3" Then
                ' Slots from the AE scheduler do not start a separate recorder process.
                If Not FromAEScheduler Then
                    ' The arguments form one "|"-joined string, and spaces in the device name
                    ' become "$" so the name stays inside a single command-line argument. A buffer
                    ' that GetShortPathName left as spaces trims to empty and selects the long
                    ' path.
                    System.Diagnostics.Process.Start(Application.StartupPath & "\Recorder.exe", Action & "|" & IP & "|" & UserName & "|" & Passcode & "|" & stream & "|" & Channel & "|" & sEndTime & "|" & Replace(sDevicename, " ", "$") & "|" & Port & "|" & sModelNo & "|" & useDDNS & "|" & Trim(ddns) & "|" & IIf(shortPathName.ToString.Trim = "", longPathName, shortPathName))
                End If
            End If
        Catch ex As Exception
		End Try
		System.GC.Collect()
	End Sub

	''' <summary>
	''' A system date change reloads the full schedule for the new day.
	''' </summary>
	Private Sub dateSensor_SystemDateChange(ByVal dt As String) Handles dateSensor.SystemDateChange
		GetPrioritizedScheduledData()
	End Sub
	''' <summary>
	''' Handler for frmResolveHost.ResolvedDDNS: stores the resolved address in module fields and
	''' loads the slots for that DDNS name with it.
	''' </summary>
	Private Sub frm1_ResolvedDDNS(ByVal IP1 As String, ByVal ddns As String)
		DDNSIP = IP1
		Ip = DDNSIP
        ddnsName = ddns
		GetPrioritizedScheduledDataDDNS(Ip, ddnsName)
	End Sub

	''' <summary>
	''' DDNS counterpart of GetPrioritizedScheduledData. It runs the same three prioritized queries
	''' filtered by the DDNS name, and the resolved address replaces the stored IP and port.
	''' </summary>
	Public Sub GetPrioritizedScheduledDataDDNS(ByVal Ip As String, ByVal ddns As String, Optional ByVal FromAEScheduler As Boolean = False)
		Try
			If License() = False Then
				Exit Sub
			End If
		Catch ex As Exception
		End Try
		Dim dtNow As Date = Date.Now
        Dim Abbrev As DateTimeFormatInfo = (New CultureInfo("en-US")).DateTimeFormat
        ' Quotes in the DDNS name are doubled so the value stays a single SQL string literal.
        Dim strQuery1 As String = "select FORMAT(s.StartTime, 'HH:mm') as StartTime,FORMAT(s.EndTime, 'HH:mm') as EndTime,s.ActionRec,d.IP,d.Port,d.UserName,d.Passcode,s.Channel,s.Stream,d.DeviceName,d.DeviceModel,d.useddns,d.ddns from hsday h,schedules s,deviceconfig d where h.dateT=#" & Now().Day & "/" & Abbrev.GetMonthName(Now().Month) & "/" & Now().Year & "# and s.Days='Holiday' and h.DayType='Oth' and FORMAT(s.EndTime, 'HH:mm')>FORMAT(Now(), 'HH:mm') and s.DeviceId=d.DeviceId and d.ddns='" & Replace(ddns, "'", "''") & "' and ActionRec='Recording' and Base in ('Normal','Normal-Event')  and ScheduleEnabled=True ;"
        Dim strQuery As String = strQuery1 & "|select FORMAT(s.StartTime, 'HH:mm') as StartTime,FORMAT(s.EndTime, 'HH:mm') as EndTime,s.ActionRec,d.IP,d.Port,d.UserName,d.Passcode,s.Channel,s.Stream,d.DeviceName,d.DeviceModel,d.useddns,d.ddns from hsday h,schedules s,deviceconfig d   where h.dateT=#" & Now().Day & "/" & Abbrev.GetMonthName(Now().Month) & "/" & Now().Year & "# and s.Days='Holiday' and h.DayType='Hol' and FORMAT(s.EndTime, 'HH:mm')>FORMAT(now(), 'HH:mm') and s.DeviceId=d.DeviceId and d.ddns='" & Replace(ddns, "'", "''") & "' and ActionRec='Recording' and Base in ('Normal','Normal-Event') and ScheduleEnabled=True;"
        strQuery = strQuery & "|select distinct FORMAT(s.StartTime, 'HH:mm') as StartTime,FORMAT(s.EndTime, 'HH:mm') as EndTime,s.ActionRec,d.IP,d.Port,d.UserName,d.Passcode,s.Channel,s.Stream,d.DeviceName,d.DeviceModel,d.useddns,d.ddns from schedules s,deviceconfig d where s.Days='" & dtNow.ToString("ddd", Abbrev) & "' and FORMAT(s.EndTime, 'HH:mm')>FORMAT(Now(), 'HH:mm') and s.DeviceId=d.DeviceId and d.ddns='" & Replace(ddns, "'", "''") & "' and ActionRec='Recording' and Base in ('Normal','Normal-Event') and ScheduleEnabled=True;"
		Dim qryList() As String = strQuery.Split("|")
		Dim dtr As DataRow
		Dim dt As New DataTable

		Dim counter As Integer = 1
		Dim adp As OleDbDataAdapter
		Dim arr() As String = Nothing
		' An address without a port gets ":80" appended, so "myhost" becomes "myhost:80" and
		' splits into host "myhost" and port "80". A colon at index 0 also takes the else branch.
		If Ip.IndexOf(":") > 0 Then
			arr = Ip.Split(":")
		Else
			Ip = Ip & ":80"
			arr = Ip.Split(":")
		End If
		Try
		For QCounter As Integer = 0 To 2
			adp = New OleDbDataAdapter(qryList(QCounter), connectionObj)
			dt.Clear()
			adp.Fill(dt)
			If dt.Rows.Count = 0 Then
			Else
				If counter = 1 Then
					For Each dtr In dt.Rows
						Thread.Sleep(100)
						' Only DDNS rows are registered here; the general load handles fixed-IP
						' rows.
						If dtr("useddns") = True Then
							tcObj.Add(dtr("StartTime"), dtr("EndTime"), dtr("ActionRec"), arr(0), dtr("UserName"), dtr("Passcode"), dtr("Stream"), dtr("Channel"), dtr("DeviceName"), arr(1), dtr("DeviceModel"), dtr("useDDNS"), IIf(IsDBNull(dtr("ddns")) = True, "", dtr("ddns")), FromAEScheduler)
							' Longer pause after each registered DDNS slot.
							Thread.Sleep(1000)
						End If
					Next
					If QCounter = 0 Or QCounter = 1 Then
						counter = 2
					End If
				End If
			End If
		Next
		Catch ex As Exception
			If Not System.IO.Directory.Exists(Application.StartupPath & "\ErrorLog") Then
				System.IO.Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
			End If
			LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
			UpdateInLogFile(ex.Message & "==GetPrioritizedScheduledDataDDNS")
		End Try
	End Sub

    ''' <summary>
    ''' Rebuilds the model collections from Config\Deviceconfig.dev. For each Device node the
    ''' Wrapper code picks the family (0 lw, 1 lwIP, 2 elnetec2, 3 elnetec3, 4 Tutis) and the
    ''' Protocol code picks the protocol name, with all entries keyed by the Model value.
    ''' </summary>
    Public Sub SetDeviceModel()
        Dim devType As String
		Dim nodeList As XmlNodeList
		Dim node As XmlNode
		Dim modelstr As String
        Dim xmlDoc As New XmlDocument
        ' Cleared first so a rebuild does not hit duplicate keys from an earlier run.
        DeviceColl2.Clear()
        DeviceMaxChannels.Clear()
        DeviceTypeOnLWIP.Clear()
        col960Series.Clear()
        Try
            Dim wrapper, devChan, protocol, dType As String
            If System.IO.File.Exists(Application.StartupPath & "\Config\Deviceconfig.dev") Then
                xmlDoc.Load(Application.StartupPath & "\Config\Deviceconfig.dev")

                nodeList = xmlDoc.SelectNodes("/DeviceList/Device")
                For Each node In nodeList
                    ' A repeated model throws at its first Add, and this catch skips the rest of
                    ' that node, so the first node for a model wins.
                    Try
                        modelstr = Common.getACKValueOf(node.OuterXml, "Model")
                        dType = Common.getACKValueOf(node.OuterXml, "DeviceType")
                        wrapper = Common.getACKValueOf(node.OuterXml, "Wrapper")
                        Dim stype As String = Common.getACKValueOf(node.OuterXml, "FW")

                        ' The values are strings compared with numbers, so VB converts them; a
                        ' non-numeric value throws into the per-node catch.
                        If wrapper = 0 Then
                            devType = "lw"
                        ElseIf wrapper = 1 Then
                            devType = "lwIP"
                        ElseIf wrapper = 2 Then
                            devType = "elnetec2"
                        ElseIf wrapper = 3 Then
                            devType = "elnetec3"
                        ElseIf wrapper = 4 Then
                            devType = "Tutis"
                        End If

                        devChan = Common.getACKValueOf(node.OuterXml, "TotalChannels")
                        protocol = Common.getACKValueOf(node.OuterXml, "Protocol")
                        ' Protocol 0 adds nothing to DeviceTypeOnLWIP, so such models have no
                        ' protocol entry.
                        If protocol = 0 Then
                            protocol = "Nevio"
                        ElseIf protocol = 1 Then
                            protocol = "PSIA"
                            DeviceTypeOnLWIP.Add(protocol, modelstr)
                        ElseIf protocol = 2 Then
                            protocol = "Dynacolor"
                            DeviceTypeOnLWIP.Add(protocol, modelstr)
                        ElseIf protocol = 3 Then
                            protocol = "Afreey"
                            DeviceTypeOnLWIP.Add(protocol, modelstr)
                        ElseIf protocol = 4 Then
                            protocol = "DVR"
                            DeviceTypeOnLWIP.Add(protocol, modelstr)
                        ElseIf protocol = 5 Then
                            ' Protocol 5 models are listed in col960Series and treated as "DVR"
                            ' for the protocol lookup.
                            protocol = "Paragon960"
                            col960Series.Add(protocol, modelstr)
                            DeviceTypeOnLWIP.Add("DVR", modelstr)
                        End If

                        ' These Adds come after the protocol collections, so a duplicate model
                        ' with protocol 1 to 5 is rejected before any family or channel entry.
                        DeviceColl2.Add(devType, modelstr)
                        DeviceMaxChannels.Add(devChan, modelstr)
                    Catch ex As Exception
                    End Try
                Next
            Else
                ' A missing file shows a message and leaves all collections empty.
                MsgBox("File not exist.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' True only for the three listed encoder models, compared exactly and case-sensitively.
    ''' </summary>
    Public Function IsEncoder(ByVal sModelNo As String) As Boolean
		If sModelNo = "EVS200A" Or sModelNo = "EVS200AW" Or sModelNo = "EVS410" Then
			Return True
		Else
			Return False
		End If
	End Function
    
    ''' <summary>
    ''' Per-device variant of the schedule load, filtered by device name; otherwise it follows the
    ''' same priority rules as the parameterless overload.
    ''' </summary>
    Public Sub GetPrioritizedScheduledData(ByVal DeviceName As String, Optional ByVal FromAEScheduler As Boolean = False)
		Try
			If License() = False Then
				Exit Sub
			End If
		Catch ex As Exception
		End Try
		Dim dtNow As Date = Date.Now
        Dim Abbrev As DateTimeFormatInfo = (New CultureInfo("en-US")).DateTimeFormat
        Try

			Dim strQuery1 As String = "select FORMAT(s.StartTime, 'HH:mm') as StartTime,FORMAT(s.EndTime, 'HH:mm') as EndTime,s.ActionRec,d.IP,d.Port,d.UserName,d.Passcode,s.Channel,s.Stream,d.DeviceName,d.DeviceModel,d.useddns,d.ddns from hsday h,schedules s,deviceconfig d where h.dateT=#" & Now().Day & "/" & Abbrev.GetMonthName(Now().Month) & "/" & Now().Year & "# and s.Days='Holiday' and h.DayType='Oth' and FORMAT(s.EndTime, 'HH:mm')>FORMAT(Now(), 'HH:mm') and s.DeviceId=d.DeviceID and ActionRec='Recording' and Base in ('Normal','Normal-Event') and ScheduleEnabled=True and d.DeviceName='" & Replace(DeviceName, "'", "''") & "' ;"
            Dim strQuery As String = strQuery1 & "|select FORMAT(s.StartTime, 'HH:mm') as StartTime,FORMAT(s.EndTime, 'HH:mm') as EndTime,s.ActionRec,d.IP,d.Port,d.UserName,d.Passcode,s.Channel,s.Stream,d.DeviceName,d.DeviceModel,d.useddns,d.ddns from hsday h,schedules s,deviceconfig d   where h.dateT=#" & Now().Day & "/" & Abbrev.GetMonthName(Now().Month) & "/" & Now().Year & "# and s.Days='Holiday' and h.DayType='Hol' and FORMAT(s.EndTime, 'HH:mm')>FORMAT(now(), 'HH:mm') and s.DeviceId=d.DeviceId and ActionRec='Recording' and Base in ('Normal','Normal-Event') and ScheduleEnabled=True and d.DeviceName='" & Replace(DeviceName, "'", "''") & "';"
            strQuery = strQuery & "|select distinct FORMAT(s.StartTime, 'HH:mm') as StartTime,FORMAT(s.EndTime, 'HH:mm') as EndTime,s.ActionRec,d.IP,d.Port,d.UserName,d.Passcode,s.Channel,s.Stream,d.DeviceName,d.DeviceModel,d.useddns,d.ddns from schedules s,deviceconfig d where s.Days='" & dtNow.ToString("ddd", Abbrev) & "' and FORMAT(s.EndTime, 'HH:mm')>FORMAT(Now(), 'HH:mm') and s.DeviceId=d.DeviceID and ActionRec='Recording' and Base in ('Normal','Normal-Event') and ScheduleEnabled=True and d.DeviceName='" & Replace(DeviceName, "'", "''") & "';"
			Dim qryList() As String = strQuery.Split("|")
			Dim dtr As DataRow
			Dim dt As New DataTable
			' The connection is reset and left open, so the adapters in the loop reuse it instead
			' of opening and closing it for each Fill.
			If Not connectionObj.State = ConnectionState.Closed Then
				connectionObj.Close()
			End If
			connectionObj.Open()
			Dim counter As Integer = 1
			Dim adp As OleDbDataAdapter
			For QCounter As Integer = 0 To 2
				adp = New OleDbDataAdapter(qryList(QCounter), connectionObj)
				dt.Clear()
				adp.Fill(dt)
				If dt.Rows.Count <> 0 Then
					If counter = 1 Then
						For Each dtr In dt.Rows
							Thread.Sleep(100)
							If dtr("useddns") = False Then
								tcObj.Add(dtr("StartTime"), dtr("EndTime"), dtr("ActionRec"), dtr("IP"), dtr("UserName"), dtr("Passcode"), dtr("Stream"), dtr("Channel"), dtr("DeviceName"), dtr("Port"), dtr("DeviceModel"), dtr("useddns"), IIf(IsDBNull(dtr("ddns")) = True, "", dtr("ddns")), FromAEScheduler)
								tcObj.Add(dtr("StartTime"), dtr("EndTime"), dtr("ActionRec"), dtr("IP"), dtr("UserName"), dtr("Passcode"), dtr("Stream"), dtr("Channel"), dtr("DeviceName"), dtr("Port"), dtr("DeviceModel"), dtr("useddns"))
							Else
								Dim frm1 As New frmResolveHost
								AddHandler frm1.ResolvedDDNS, AddressOf frm1_ResolvedDDNS
								frm1.ResolveDDNS("http://" & Uri.EscapeDataString(dtr("UserName")) & ":" & Uri.EscapeDataString(dtr("Passcode")) & "@" & dtr("ddns") & ".dordaliaddns.com", dtr("ddns"))
							End If
							Thread.Sleep(100)
						Next
						If QCounter = 0 Or QCounter = 1 Then
							counter = 2
						End If
					End If
				End If
			Next
		Catch sqlex As Exception
            If Not System.IO.Directory.Exists(Application.StartupPath & "\ErrorLog") Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
            End If
            Thread.Sleep(200)
            LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            UpdateInLogFile(sqlex.Message & "GetPriorizedScheduledData2")
        End Try
    End Sub

    ''' <summary>
    ''' Appends one line "timestamp : message" to the file named by LogFileName, creating the file
    ''' first. Callers must set LogFileName beforehand, and any I/O failure is ignored.
    ''' </summary>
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

	''' <summary>
	''' Handles comm.DeviceNotReachable. It unpacks the "|"-delimited data by fixed positions, arms
	''' reconnect timers, then calls the remote service's CheckRecordingStatus with the port, False
	''' and the channel.
	''' </summary>
	Private Sub comm_DeviceNotReachable(ByVal Data As String) Handles comm.DeviceNotReachable
		Try
			' Positions used are 0 model, 1 device name, 2 user, 3 IP, 6 port, 7 password, 8
			' stream, 9 channel, 10 end time, 12 channel count and 13 DDNS flag. Fewer fields make
			' GetValue throw into the outer catch.
			Dim model As String = Data.Split("|").GetValue(0)
			Dim devicename As String = Data.Split("|").GetValue(1)
			Dim UserName As String = Data.Split("|").GetValue(2)
			Dim IP As String = Data.Split("|").GetValue(3)
			Dim port As String = Data.Split("|").GetValue(6)
			Dim Password As String = Data.Split("|").GetValue(7)
			Dim stream As String = Data.Split("|").GetValue(8)
			Dim Channel As String = Data.Split("|").GetValue(9)
			Dim sEndTime As String = Data.Split("|").GetValue(10)
			Dim Maxdevicechannels As String = Data.Split("|").GetValue(12)
			Dim useDDNS As String = Data.Split("|").GetValue(13)

			Dim FromAEScheduler As Boolean = False
			Dim RecordingType As String = ""
			Try
				' One TimerClass is created per open form, each wired to ReconnectLWIP, and
				' reconnectTimer keeps only the last one. With one open form, one reconnect is
				' armed.
				For Each frm As Form In Application.OpenForms
					reconnectTimer = New TimerClass
					AddHandler reconnectTimer.ReconnectNowLWIP1, AddressOf ReconnectLWIP
					reconnectTimer.ReconnectInitLWIP1(port, model, devicename, UserName, IP, Password, stream, Channel, sEndTime, FromAEScheduler, RecordingType, False, Maxdevicechannels, useDDNS)
				Next
			Catch ex As Exception
				If Not System.IO.Directory.Exists(Application.StartupPath & "\ErrorLog") Then
					System.IO.Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
				End If
				Thread.Sleep(200)
				LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
				UpdateInLogFile(ex.Message & "==DeviceNotRechableInStartupMain1")
			End Try
			Try
				' .NET remoting over an IPC channel returns a proxy; the CheckRecordingStatus call
				' fails and is logged when no service is listening on that channel.
				Dim ipString As String = "ipc://IPChannelName/ZenvalinRemoteObj"
				SharedObj = CType(Activator.GetObject(GetType(SharedInterfaces.ICommunicationService), ipString), SharedInterfaces.ICommunicationService)
				SharedObj.CheckRecordingStatus(port, False, Channel)
			Catch ex As Exception
				If Not System.IO.Directory.Exists(Application.StartupPath & "\ErrorLog") Then
					System.IO.Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
				End If
				Thread.Sleep(200)
				LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
				UpdateInLogFile(ex.Message & "==DeviceNotRechableInStartupMain2")
			End Try
		Catch ex As Exception
			If Not System.IO.Directory.Exists(Application.StartupPath & "\ErrorLog") Then
				System.IO.Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
			End If
			Thread.Sleep(200)
			LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
			UpdateInLogFile(ex.Message & "==DeviceNotRechableInStartupMain3")
		End Try
	End Sub

	''' <summary>
	''' Called through TimerClass's ReconnectNowLWIP1 event to probe the device again. It uses the
	''' same flag rules as tcObj_EStart, this time passing the recording type and session.
	''' </summary>
	Public Sub ReconnectLWIP(ByVal DeviceName As String, ByVal IP As String, ByVal Port As String, ByVal UserName As String, ByVal Password As String, ByVal DeviceModel As String, ByVal stream As String, ByVal Channel As String, ByVal sEndTime As String, ByVal useDDNS As Boolean, ByVal ddns As String, ByVal FromAEScheduler As Boolean, ByVal RecordingType As String, ByVal SessionID As String)
		Try
			comm.thrdGetDeviceStatus(IP, CInt(Port), UserName, Password, If(DeviceTypeOnLWIP.Item(DeviceModel) = "PSIA", 0, 1), If(DeviceTypeOnLWIP.Item(DeviceModel) = "PSIA", 1, 0), DeviceName, DeviceModel & "|" & stream & "|" & Channel & "|" & sEndTime, FromAEScheduler, RecordingType, SessionID)
		Catch ex As Exception
            If Not System.IO.Directory.Exists(Application.StartupPath & "\ErrorLog") Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
            End If
            Thread.Sleep(200)
            LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            UpdateInLogFile(ex.Message & "==ReconnectLWIP")
        End Try
    End Sub
    ''' <summary>
    ''' Handles comm.CameraReachable. It finds the NotifyIcon form and checks whether the device
    ''' still has a slot today; if so it records as "Schedule", otherwise it records only when the
    ''' request was not a schedule request.
    ''' </summary>
    Private Sub comm_CameraReachable(ByVal data As String) Handles comm.CameraReachable
        Try
            ' Positions are 0 IP, 1 port, 2 user, 3 passcode, 6 device name, 7 model, 8 stream, 9
            ' channel, 10 end time, 11 multicast flag and 12 recording type. Boolean.Parse throws
            ' unless field 11 reads True or False.
            Dim IP As String = data.Split("|").GetValue(0)
            Dim Port As String = data.Split("|").GetValue(1)
            Dim UserName As String = data.Split("|").GetValue(2)
            Dim Passcode As String = data.Split("|").GetValue(3)
            Dim DeviceName As String = data.Split("|").GetValue(6)
            Dim DeviceModel As String = data.Split("|").GetValue(7)
            Dim stream As String = data.Split("|").GetValue(8)
            Dim Channel As String = data.Split("|").GetValue(9)
            Dim sEndTime As String = data.Split("|").GetValue(10)
            Dim FromAEScheduler As Boolean = False
            Dim bMultiCastEnable As Boolean = Boolean.Parse(data.Split("|").GetValue(11))
            Dim RecordingType As String = data.Split("|").GetValue(12)
            Dim SessionID As String = ""
            Dim x As Integer
            For x = 0 To Application.OpenForms.Count - 1
                If Application.OpenForms(x).Name = "NotifyIcon" Then
                    Dim frm1 As NotifyIcon = CType(Application.OpenForms("NotifyIcon"), NotifyIcon)
                    Try

                        Dim dtNow As Date = Date.Now
                        Dim Abbrev As DateTimeFormatInfo = (New CultureInfo("en-US")).DateTimeFormat

                        Dim strQuery1 As String = "select FORMAT(s.StartTime, 'HH:mm') as StartTime,FORMAT(s.EndTime, 'HH:mm') as EndTime,s.ActionRec,d.IP,d.Port,d.UserName,d.Passcode,s.Channel,s.Stream,d.DeviceName,d.DeviceModel,d.useddns,d.ddns from hsday h,schedules s,deviceconfig d where h.dateT=#" & Now().Day & "/" & Abbrev.GetMonthName(Now().Month) & "/" & Now().Year & "# and s.Days='Holiday' and h.DayType='Oth' and FORMAT(s.EndTime, 'HH:mm')>FORMAT(Now(), 'HH:mm') and s.DeviceId=d.DeviceID and ActionRec='Recording' and Base in ('Normal','Normal-Event') and ScheduleEnabled=True and d.DeviceName='" & Replace(DeviceName, "'", "''") & "';"
                        Dim strQuery As String = strQuery1 & "|select FORMAT(s.StartTime, 'HH:mm') as StartTime,FORMAT(s.EndTime, 'HH:mm') as EndTime,s.ActionRec,d.IP,d.Port,d.UserName,d.Passcode,s.Channel,s.Stream,d.DeviceName,d.DeviceModel,d.useddns,d.ddns from hsday h,schedules s,deviceconfig d   where h.dateT=#" & Now().Day & "/" & Abbrev.GetMonthName(Now().Month) & "/" & Now().Year & "# and s.Days='Holiday' and h.DayType='Hol' and FORMAT(s.EndTime, 'HH:mm')>FORMAT(now(), 'HH:mm') and s.DeviceId=d.DeviceId and ActionRec='Recording' and Base in ('Normal','Normal-Event') and ScheduleEnabled=True and d.DeviceName='" & Replace(DeviceName, "'", "''") & "';"
                        strQuery = strQuery & "|select distinct FORMAT(s.StartTime, 'HH:mm') as StartTime,FORMAT(s.EndTime, 'HH:mm') as EndTime,s.ActionRec,d.IP,d.Port,d.UserName,d.Passcode,s.Channel,s.Stream,d.DeviceName,d.DeviceModel,d.useddns,d.ddns from schedules s,deviceconfig d where s.Days='" & dtNow.ToString("ddd", Abbrev) & "' and FORMAT(s.EndTime, 'HH:mm')>FORMAT(Now(), 'HH:mm') and s.DeviceId=d.DeviceID and ActionRec='Recording' and Base in ('Normal','Normal-Event') and ScheduleEnabled=True and d.DeviceName='" & Replace(DeviceName, "'", "''") & "';"
                        Dim qryList() As String = strQuery.Split("|")
                        Dim dt As New DataTable

                        Dim counter As Integer = 1
                        ' Short wait before querying; the connection is then opened only if it is
                        ' closed.
                        Thread.Sleep(500)

                        If connectionObj.State = ConnectionState.Closed Then
                            connectionObj.Open()
                        End If
                        For QCounter As Integer = 0 To 2
                            Dim adp As New OleDbDataAdapter(qryList(QCounter), connectionObj)

                            dt.Clear()
                            ' A failed Fill is retried once after two seconds; a second failure
                            ' leaves dt empty, which counts as no slot.
                            Try
                                adp.Fill(dt)
                            Catch ex As Exception
                                Thread.Sleep(2000)
                                Try
                                    dt.Clear()
                                    adp.Fill(dt)
                                Catch ex2 As Exception
                                End Try
                            End Try
                            If dt.Rows.Count <> 0 Then
                                If counter = 1 Then
                                    ' The first query with rows starts recording with type
                                    ' "Schedule", and Exit Sub ends the handler, so the later
                                    ' queries are not run.
                                    frm1.RecordFunction(IP, UserName, Passcode, stream, Channel, sEndTime, DeviceName, Port, DeviceModel, FromAEScheduler, SessionID, longPathName, bMultiCastEnable, "Schedule")
                                    If QCounter = 0 Or QCounter = 1 Then
                                        counter = 2
                                    End If
                                    Exit Sub
                                End If
                            End If
                        Next
                        ' Reaching here means no current slot was found; a "Schedule" request is
                        ' then dropped, while other recording types still record.
                        If RecordingType = "Schedule" Then
                        Else
                            frm1.RecordFunction(IP, UserName, Passcode, stream, Channel, sEndTime, DeviceName, Port, DeviceModel, FromAEScheduler, SessionID, longPathName, bMultiCastEnable, RecordingType)
                        End If

                    Catch ex As Exception
                        If Not System.IO.Directory.Exists(Application.StartupPath & "\ErrorLog") Then
                            System.IO.Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
                        End If
                        Thread.Sleep(200)
                        LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
                        ' Logged data passes through HidePassword.
                        UpdateInLogFile(ex.Message & "= comm_CameraReachable1==" & HidePassword(data))
                    End Try
                    Exit For
                End If
            Next
        Catch ex As Exception
            If Not System.IO.Directory.Exists(Application.StartupPath & "\ErrorLog") Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
            End If
            Thread.Sleep(200)
            LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            UpdateInLogFile(ex.Message & "==DeviceStatusCameraInStartupMain==" & HidePassword(data))

        End Try
    End Sub
    ''' <summary>
    ''' Masks field 7 of the "|"-joined data, so "a|b|c|d|e|f|g|pw|h" becomes
    ''' "a|b|c|d|e|f|g|****|h". Strings with eight or fewer fields come back unchanged, and Nothing
    ''' is passed through.
    ''' </summary>
    Private Function HidePassword(ByVal data As String) As String
        If data Is Nothing Then Return data
        Dim parts() As String = data.Split("|"c)
        If parts.Length > 7 Then parts(7) = "****"
        Return String.Join("|", parts)
    End Function
    ''' <summary>
    ''' Rebuilds the license state from the registry and returns IsLicense. Each license value is
    ''' decrypted and split on "@"; field 26 holds the day limit and field 27 the camera count, both
    ''' read after "=". Camera counts from valid licenses are summed into LicNoofIPCameraRecording.
    ''' </summary>
    Public Function License() As Boolean
        IsLicense = True
        System.GC.Collect()
        Try
            Dim LicensingObj As New LicenseGeneration
            Dim Result, ActivationKey, InstallationID, sLicensePart, LicenseFromRegitry As String
            Dim Activationdate As Date = Nothing
            Dim sActivationDate As String
            Dim sTmp, ActivationStatus() As String
            LicenseFromRegitry = Nothing
            ActivationKey = Nothing
            InstallationID = Nothing
            ' The total starts at zero on each call, so repeated checks do not accumulate.
            LicNoofIPCameraRecording = 0
            Try
                Dim regkey5 As Microsoft.Win32.RegistryKey
                regkey5 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\SelneLix\DVR", True)
                LicenseFromRegitry = AES_Decrypt(regkey5.GetValue("NewLicenseID"), "s")
                ActivationKey = AES_Decrypt(regkey5.GetValue("ActivationKey"), "s")
                InstallationID = AES_Decrypt(regkey5.GetValue("InstallationID"), "s")
                regkey5.Close()
            Catch ex As Exception
            End Try
            Dim regkey As Microsoft.Win32.RegistryKey
            regkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\SelneLix\DVR", True)
            ' If the first read left any of the three values empty, all three are read once more.
            If InstallationID = "" Or LicenseFromRegitry = "" Or ActivationKey = "" Then
                Try
                    LicenseFromRegitry = AES_Decrypt(regkey.GetValue("NewLicenseID"), "s")
                    ActivationKey = AES_Decrypt(regkey.GetValue("ActivationKey"), "s")
                    InstallationID = AES_Decrypt(regkey.GetValue("InstallationID"), "s")
                    regkey.Close()
                Catch ex As Exception
                End Try
            End If
            regkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\SelneLix\DVR", True)
            Dim b As Boolean = False

            Dim VersionNumber As String = 1
            regkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\SelneLix\DVR", True)
            ' Every value except the four listed names is treated as a license entry.
            For i = 0 To regkey.GetValueNames.Length - 1
                If regkey.GetValueNames.GetValue(i).ToString = "ServerIP" Or regkey.GetValueNames.GetValue(i).ToString = "InstallationID" Or regkey.GetValueNames.GetValue(i).ToString = "CustomerName" Or regkey.GetValueNames.GetValue(i).ToString = "ActivationKey" Then
                Else
                    ' An entry containing "|" holds the encrypted license before it and the
                    ' encrypted activation date after it.
                    If InStr(regkey.GetValue(regkey.GetValueNames.GetValue(i).ToString), "|") > 0 Then
                        sTmp = regkey.GetValue(regkey.GetValueNames.GetValue(i).ToString).ToString().Split("|").GetValue(0)
                        sActivationDate = AES_Decrypt(regkey.GetValue(regkey.GetValueNames.GetValue(i).ToString).ToString().Split("|").GetValue(1), "s")
                    Else
                        sTmp = regkey.GetValue(regkey.GetValueNames.GetValue(i).ToString)
                    End If

                    sLicensePart = LicensingObj.DecryptLicense(AES_Decrypt(sTmp, "s"))
                    Dim arrLicense() As String = sLicensePart.Split("@")
                    Result = ActivationStatusChecker.CheckActivation(InstallationID, AES_Decrypt(sTmp, "s"), ActivationKey)
                    ActivationStatus = Result.Split("+")
                    ' A day limit of 0 means the license does not expire, and the date check is
                    ' skipped.
                    LicNoofDays = arrLicense(26).Split("=").GetValue(1)
                    If Not LicNoofDays = 0 Then
                        If ifSoftwareExpires(LicNoofDays, sActivationDate) Then
                            Try
                                Dim qry As String = "Select * from DeviceConfig where DeviceType='IP Camera'"
                                Dim dt As New DataTable
                                Dim adp As New OleDbDataAdapter(qry, connectionObj)
                                dt.Clear()
                                adp.Fill(dt)
                                ' An expired license clears IsLicense only when the configured IP
                                ' cameras outnumber the count gathered from licenses read so far;
                                ' 5 cameras against a total of 4 stops the server. Continue For
                                ' leaves the expired license's count out of the total.
                                If dt.Rows.Count > LicNoofIPCameraRecording Then
                                    IsLicense = False
                                    Try
                                        Dim x As Integer
                                        For x = 0 To Application.OpenForms.Count - 1
                                            If Application.OpenForms(x).Name = "NotifyIcon" Then
                                                Dim frm1 As NotifyIcon = CType(Application.OpenForms("NotifyIcon"), NotifyIcon)
                                                ' Invoke runs LicenseFromDelegate on the form's own
                                                ' thread, as its controls require.
                                                frm1.Invoke(New DelegateLicense(AddressOf LicenseFromDelegate), frm1)
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                End If
                            Catch ex As Exception
                            End Try
                            Continue For
                        End If
                    End If
                    ' 999 means unlimited: if this license or the running total is 999, the total
                    ' becomes 999; otherwise counts add, so 4 then 8 gives 12.
                    If Not arrLicense(27).Split("=").GetValue(1) = 999 Then
                        If Not LicNoofIPCameraRecording = 999 Then
                            LicNoofIPCameraRecording = LicNoofIPCameraRecording + arrLicense(27).Split("=").GetValue(1)
                        Else
                            LicNoofIPCameraRecording = 999
                        End If
                    Else
                        LicNoofIPCameraRecording = 999
                    End If
                End If
            Next
            System.GC.Collect()
        Catch ex As Exception
        End Try
        System.GC.Collect()

        Return IsLicense
    End Function
    ''' <summary>
    ''' Runs on the NotifyIcon form's thread. It switches the form and tray icon to image 1 of the
    ''' form's ImageList, stops the recording server and writes the reason to a daily log under
    ''' Log\RecordingServer.
    ''' </summary>
    Private Sub LicenseFromDelegate(ByVal frm1 As Object)
        Try
            Dim NotifyIconObject As NotifyIcon
            NotifyIconObject = CType(frm1, NotifyIcon)
            NotifyIconObject.Icon = System.Drawing.Icon.FromHandle(CType(NotifyIconObject.ImageList1.Images.Item(1), Bitmap).GetHicon())
            NotifyIconObject.StopRecordingServer()
            NotifyIconObject.NotifyIcon1.Icon = NotifyIconObject.Icon

            If Not System.IO.Directory.Exists(Application.StartupPath & "\Log\RecordingServer") Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\Log\RecordingServer")
            End If
            LogFileName = Application.StartupPath & "\Log\RecordingServer\RecordingServerLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            UpdateInLogFile("Recording server stopped,becauase of license expired.")
            NotifyIconObject = Nothing
        Catch ex As Exception
            If Not System.IO.Directory.Exists(Application.StartupPath & "\ErrorLog") Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
            End If
            Thread.Sleep(200)
            LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            UpdateInLogFile(ex.Message & "==LicenseFromDelegate")
        End Try
    End Sub
    ''' <summary>
    ''' Returns True once the days since ActivationDate reach ExpiresAfterDays. When the registry
    ''' holds no Issued value, it stores today's date encrypted and returns False.
    ''' </summary>
    Public Function ifSoftwareExpires(ByVal ExpiresAfterDays As Integer, ByVal ActivationDate As String) As Boolean
        Try
            Dim sDate1 As String
            Dim sd As String = ""
            Dim sm As String = ""
            Dim ss As String = ""
            Dim dd As Integer
            Dim regkey As Microsoft.Win32.RegistryKey
            regkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\SelneLix", True)

            Dim sCIssued As String = AES_Decrypt(regkey.GetValue("Issued"), "s")
            Dim flag As Boolean = False
            If sCIssued = "" Then
                regkey.SetValue("Issued", AES_Encrypt(Format(Today.Date, "yyyyMMdd"), "s"))
            Else
                sCIssued = ActivationDate
                ' ActivationDate is read by position as yyyy?MM?dd: characters 1-4 give the year,
                ' 6-7 the month and 9-10 the day. They are rebuilt as dd/MM/yyyy and parsed by
                ' CDate under the current culture.
                ss = Mid(sCIssued, 1, 4)
                sm = Mid(sCIssued, 6, 2)
                sd = Mid(sCIssued, 9, 2)
                sDate1 = CDate(sd + "/" + sm + "/" + ss)
                Dim stCurrentDate As String
                stCurrentDate = Format(Today.Date, "dd/MM/yyyy")
                dd = DateDiff(DateInterval.Day, CDate(sDate1), CDate(stCurrentDate))
                ' With a 30-day limit, 29 elapsed days give False and 30 give True.
                If dd < ExpiresAfterDays Then
                    flag = False
                Else
                    flag = True
                End If
            End If
            regkey.Close()
            Return flag
        Catch ex As Exception
        End Try
	End Function

	''' <summary>
	''' Encrypts input with AES in ECB mode and returns Base64. The key comes from the MD5 digest of
	''' pass, copied twice into a 32-byte array with the second copy starting at index 15; any
	''' failure returns an empty string.
	''' </summary>
	Public Function AES_Encrypt(ByVal input As String, ByVal pass As String) As String
		Dim AES As New RijndaelManaged
        Dim Hash_AES As New MD5CryptoServiceProvider
		Dim encrypted As String = ""
		Try
			Dim hash(31) As Byte
			Dim temp As Byte() = Hash_AES.ComputeHash(ASCIIEncoding.ASCII.GetBytes(pass))
			Array.Copy(temp, 0, hash, 0, 16)
			Array.Copy(temp, 0, hash, 15, 16)
			AES.Key = hash
			AES.Mode = Security.Cryptography.CipherMode.ECB
			Dim DESEncrypter As System.Security.Cryptography.ICryptoTransform = AES.CreateEncryptor
			Dim Buffer As Byte() = System.Text.ASCIIEncoding.ASCII.GetBytes(input)
			encrypted = Convert.ToBase64String(DESEncrypter.TransformFinalBlock(Buffer, 0, Buffer.Length))
			Return encrypted
		Catch ex As Exception
		End Try
		Return encrypted
	End Function

	''' <summary>
	''' Reverses AES_Encrypt with the same key derivation. Empty input, bad Base64 or a wrong key
	''' returns an empty string.
	''' </summary>
	Public Function AES_Decrypt(ByVal input As String, ByVal pass As String) As String
        Dim AES As New RijndaelManaged
        Dim Hash_AES As New MD5CryptoServiceProvider
		Dim decrypted As String = ""
		Try
			If Not input = Nothing Then
				Dim hash(31) As Byte
				Dim temp As Byte() = Hash_AES.ComputeHash(ASCIIEncoding.ASCII.GetBytes(pass))
				Array.Copy(temp, 0, hash, 0, 16)
				Array.Copy(temp, 0, hash, 15, 16)
				AES.Key = hash
				AES.Mode = Security.Cryptography.CipherMode.ECB
				Dim DESDecrypter As System.Security.Cryptography.ICryptoTransform = AES.CreateDecryptor
				Dim Buffer As Byte() = Convert.FromBase64String(input)
				' Bytes are read as ASCII, matching the encoding AES_Encrypt uses.
				decrypted = System.Text.ASCIIEncoding.ASCII.GetString(DESDecrypter.TransformFinalBlock(Buffer, 0, Buffer.Length))
			End If
		Catch ex As Exception
		End Try
		Return decrypted
	End Function
    ''' <summary>
    ''' Applies custom branding when CMSTheme.exe is present in the working directory. It takes the
    ''' application name, company and title icon from CompanyLogo, which must have exactly one row.
    ''' </summary>
    Public Sub SetTitleIcon(ByVal frm As Form)
        Try
            If File.Exists("CMSTheme.exe") Then
                Dim adp As New OleDbDataAdapter("Select * from CompanyLogo", connectionObj)
                Dim dt As New DataTable
                dt.Clear()
                adp.Fill(dt)
                If dt.Rows.Count = 1 Then
                    Try
                        g_ApplicationName = dt.Rows(0)("ApplicationName").ToString
                        g_Manufacture = dt.Rows(0)("CompanyName").ToString
                        ' The logo bytes are written to Title.ico in the working directory and
                        ' loaded back as a bitmap.
                        Dim st As New FileStream("Title.ico", FileMode.Create)
                        Dim tByte = CType(dt.Rows(0)("TitleLogo"), Byte())
                        st.Write(tByte, 0, tByte.Length)
                        st.Close()
                        st = Nothing
                        Dim bmp1 As Bitmap = CType(Bitmap.FromFile("Title.ico"), Bitmap)
                        Dim hIconTitle As IntPtr = bmp1.GetHicon()
                        Dim iconTitle As Icon = System.Drawing.Icon.FromHandle(hIconTitle)
                        ' The form receives a clone so the temporary icon and bitmap can be
                        ' disposed. Icon.FromHandle does not own the handle from GetHicon, so
                        ' DestroyIcon releases it.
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
