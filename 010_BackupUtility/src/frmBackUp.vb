' Runs a four-page wizard that exports the settings database or imports a saved copy into it.
' Export compresses Config\para.apl into a .bak file. Import decompresses a chosen .bak into
' Config\temp_para.apl and merges the checked tables into the live database. On load the form
' reads two device limits from the command line, loads UI translations and stops or kills the
' companion processes; closing the form starts them again. cmdNext_Click moves through the pages
' using the shared field i and calls ImportDatabaseBackup, which remaps user, group and device
' IDs, asks about conflicts, saves through toAdapter and finally resets AllowArchive flags from
' the two limits.
Imports System.IO
Imports System.Data.OleDb
Imports System.Security.Permissions
Imports BackUpUtility.Module1
Imports System.Runtime.Remoting 'For .NET remoting (IPC) the 4 required namespaces
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Ipc
Imports System.Diagnostics
Imports SharedInterfaces
Public Class frmBackUp
    ''' <summary>
    ''' Index of the wizard page shown. cmdNext_Click and cmdBack_Click move it between 0 and 3 and
    ''' copy it into TabControl1.SelectedIndex. ImportDatabaseBackup declares its own local i, so
    ''' its parameter loops leave this value alone.
    ''' </summary>
    Dim i As Integer = 0
    Dim mPrevPos As Point = New Point
    ''' <summary>
    ''' -1 means the limit was not passed on the command line, and frmBackUp_Load ends the program
    ''' if either limit is still -1. After an import it is the number of IP cameras, lowest DeviceID
    ''' first, that keep AllowArchive True.
    ''' </summary>
    Dim maxAllowRecording As Integer = -1
    ''' <summary>
    ''' Same -1 sentinel as maxAllowRecording. After an import it caps how many DVR and Mobile DVR
    ''' devices, lowest DeviceID first, keep AllowArchive True.
    ''' </summary>
    Dim maxAllowAutoArchive As Integer = -1
    ''' <summary>
    ''' Remoting proxy that ClsoeRecordingServer sets and uses at once to send the stop request.
    ''' </summary>
    Public SharedObj As SharedInterfaces.ICommunicationService
    ''' <summary>
    ''' Target path for the next UpdateInLogFile call. Each logging site in this form sets it just
    ''' before logging, but the per-table progress line in ImportDatabaseBackup does not, so that
    ''' line goes to whichever path was set last.
    ''' </summary>
    Dim LogFileName As String
    ''' <summary>
    ''' Loads the language1 table into ClanguageCol, pairing each English text with its text in the
    ''' current language (the column named by setLanguage). Any failure, such as a missing language
    ''' column or an Add that throws, is swallowed and stops loading at that row, so the remaining
    ''' rows are not added.
    ''' </summary>
    Public Sub FillCollection()

        Dim nIndex As Integer = 1

        Try
            ' setLanguage is inserted as a bracketed column name, so it must match a column of
            ' language1 exactly. English is aliased as en so the key column can still be read when
            ' setLanguage is English itself and both columns come back.
            Dim daLang As OleDbDataAdapter = New OleDbDataAdapter("Select English as en,  [" & setLanguage & "]  from language1", ConDataLang)
            Dim dtLang As New DataTable
            Dim drow As DataRow
            dtLang.Clear()
            daLang.Fill(dtLang)

            For Each drow In dtLang.Rows
                nIndex = nIndex + 1
                ' The English text from column en is passed second, as the key, and the translated
                ' text is the stored item.
                ClanguageCol.Add(drow.Item(setLanguage), CStr(drow.Item("en")))
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Restarts the recording server and the two start programs from the startup folder when each
    ''' file exists, then disposes the form. If one launch throws, its message is shown and the
    ''' launches after it in the block are skipped.
    ''' </summary>
    Private Sub frmBackUp_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If System.IO.File.Exists(Application.StartupPath & "\RecordingServer.exe") = True Then
                Process.Start(Application.StartupPath & "\RecordingServer.exe")
            End If

            If System.IO.File.Exists(Application.StartupPath & "\CMSStart.exe") = True Then
                Process.Start(Application.StartupPath & "\CMSStart.exe")
            End If

            If System.IO.File.Exists(Application.StartupPath & "\PVPStart.exe") = True Then
                Process.Start(Application.StartupPath & "\PVPStart.exe")
            End If

            Me.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the two limits, loads the chosen language, translates every caption, stops the
    ''' companion processes and shows page 0.
    ''' </summary>
    Private Sub frmBackUp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SetTitleIcon(Me)
        Try
            ' Arguments 1 and 2 each carry a name=value pair before any '|'; for example 'rec=8|x'
            ' gives 8. If an argument is missing, indexing past the array throws, the catch leaves
            ' the limit at -1 and the check below ends the program.
            If Not Environment.GetCommandLineArgs()(1) Is Nothing Then
                Dim clsTempArray1() As String = Environment.GetCommandLineArgs()(1).Split("|")
                ' GetValue(1) returns Object and is converted to Integer on assignment. A
                ' non-numeric value throws, leaves this limit at -1 and, for the first argument,
                ' also skips reading the second.
                maxAllowRecording = clsTempArray1(0).Split("=").GetValue(1)
            End If
            If Not Environment.GetCommandLineArgs()(2) Is Nothing Then
                Dim clsTempArray2() As String = Environment.GetCommandLineArgs()(2).Split("|")
                maxAllowAutoArchive = clsTempArray2(0).Split("=").GetValue(1)
            End If
        Catch ex As Exception

        End Try
        ' End stops the process at once when either limit stayed -1. This happens before any
        ' companion process has been stopped.
        If Not maxAllowRecording <> -1 Or Not maxAllowAutoArchive <> -1 Then
            End
        End If
        Try
            ' The presence of paraL.apl decides whether translations are loaded. Without it
            ' chkLanguageDB is False and no language is read.
            If Not File.Exists(Application.StartupPath & "\Config\paraL.apl") Then
                chkLanguageDB = False
            Else
                chkLanguageDB = True
                ' Current_lang is read through ConDataLang, the same connection FillCollection
                ' uses for the translation table.
                Dim daCurrent As OleDbDataAdapter = New OleDbDataAdapter("Select Lang from Current_lang", ConDataLang)
                Dim dtCurrent As New DataTable
                dtCurrent.Clear()
                daCurrent.Fill(dtCurrent)
                Try
                    If dtCurrent.Rows.Count > 0 Then
                        ' The first row of Current_lang names the language column to use. An empty
                        ' table falls back to English.
                        setLanguage = dtCurrent.Rows(0).Item(0)
                    Else
                        setLanguage = "English"
                    End If
                Catch ex As Exception

                End Try
                ' Items 1 to 3 of the table list start checked. Item 0 is the check-all entry, and
                ' only a change to index 0 fans out in lstchkTables_ItemCheck, so these calls
                ' check just these three.
                lstchkTables.SetItemChecked(1, True)
                lstchkTables.SetItemChecked(2, True)
                lstchkTables.SetItemChecked(3, True)
                FillCollection()
            End If
        Catch ex As Exception
            ' A failure in the language setup is written to ErrorLog\Error.log, and the form goes
            ' on loading.
            If Not Directory.Exists(Application.StartupPath & "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
            End If
            LogFileName = Application.StartupPath & "\ErrorLog\Error.log"
            UpdateInLogFile(ex.Message & "frmBackUp_Load")
        End Try
        ' Every caption goes through CheckCollection with its English text, including Label1 and
        ' the form title, whose designer text is passed as it stands.
        Label1.TextAlign = ContentAlignment.MiddleCenter
        Label1.Text = CheckCollection(Label1.Text)
        Label3.Text = CheckCollection("This Wizard will help you Import/Export settings.") & vbCrLf & CheckCollection("Note: Importing the settings will overwrite the existing settings.")
        cmdBack.Text = CheckCollection("Back")
        cmdNext.Text = CheckCollection("Next")
        cmdCancel.Text = CheckCollection("Cancel")
        rdImport.Text = CheckCollection("Import Settings")
        rdExport.Text = CheckCollection("Export Settings")
        Label4.Text = CheckCollection("Path") & ":"
        BUTTON4.Text = CheckCollection("Browse")
        Label5.Text = CheckCollection("Settings successfully exported to the destination location.")
        Me.Text = CheckCollection(Me.Text)
        Try
            cmdNext.Enabled = True
            cmdBack.Enabled = True
            cmdCancel.Enabled = True
            cmdNext.Text = CheckCollection("Next")
            TabControl1.SelectedIndex = 0
            ' Stops each companion process found. The recorder and recording server go through
            ' their own helpers; the alarm server, archive scheduler, CMS and watchdog are killed.
            ' Reading MainModule throws for processes this one may not inspect, so the inner Try
            ' skips such a process and moves to the next.
            Dim prcs() As Process = Process.GetProcesses
            For Each prc As Process In prcs
                Try
                    If prc.MainModule.ModuleName = "Recorder.exe" Then
                        ' Called once per matching process, so two recorder processes mean two
                        ' runs of CloseRecorderExe, each over all recorder processes.
                        Call CloseRecorderExe()
                    End If
                    If prc.MainModule.ModuleName = "RecordingServer.exe" Then
                        ' The recording server is asked to stop over IPC instead of being killed.
                        Call ClsoeRecordingServer()
                    End If
                    If prc.MainModule.ModuleName = "AlarmServer.exe" Then
                        prc.Kill()
                    End If
                    If prc.MainModule.ModuleName = "ArchiveScheduler.exe" Then
                        prc.Kill()
                    End If
                    If prc.MainModule.ModuleName = "CMS.exe" Then
                        prc.Kill()
                    End If
                    If prc.MainModule.ModuleName = "PVWatchDog.exe" Then
                        prc.Kill()
                    End If
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
        ' Returns to page 0 with Back disabled, whatever page the steps above left selected.
        i = 0
        TabControl1.SelectedIndex = i
        cmdBack.Enabled = False
    End Sub
    ''' <summary>
    ''' Asks a running recording server to stop through .NET remoting over an IPC channel. It first
    ''' creates an empty xz.ef file in the startup folder and writes a line to the day's watchdog
    ''' log. Any failure, including no server listening on the channel, is logged to the day's file
    ''' under ErrorLog instead.
    ''' </summary>
    Private Sub ClsoeRecordingServer()
        Try
            Dim RecSerpro() As Process = Process.GetProcessesByName("RecordingServer")
            If RecSerpro.Length > 0 Then
                ' File.Create returns an open stream, and Close releases it at once, so the file
                ' is left empty and unlocked.
                System.IO.File.Create(Application.StartupPath & "\xz.ef").Close()
                If Not (Directory.Exists(Application.StartupPath & "\Log\PVPWatchdog")) Then
                    Directory.CreateDirectory(Application.StartupPath & "\Log\PVPWatchdog")
                End If
                Threading.Thread.Sleep(100)
                ' One log file per day: the name ends with today's date in yyyyMMdd form.
                LogFileName = Application.StartupPath & "\Log\PVPWatchdog\WatchdogLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
                UpdateInLogFile("Recording Server stop for BackupUtility")

                Dim ServerName As String = "ipc://myClientStartRecording/ZenvalinRemoteObj"
                SharedObj = CType(Activator.GetObject(GetType(SharedInterfaces.ICommunicationService), ServerName), SharedInterfaces.ICommunicationService)
                SharedObj.RunStatus("Stop", "RecordingServer")
            End If
        Catch ex As Exception
            If Not (Directory.Exists(Application.StartupPath & "\ErrorLog")) Then
                Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
            End If
            Threading.Thread.Sleep(100)
            LogFileName = Application.StartupPath & "\ErrorLog\WatchdogLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            UpdateInLogFile(ex.Message & "Recording Server Close")
        End Try
    End Sub
    ''' <summary>
    ''' Checks every recorder process. For each one that is not responding, it kills the first
    ''' recording server process found and logs a restart line in the day's watchdog log. Responding
    ''' recorders cause no action; errors go to the day's file under ErrorLog.
    ''' </summary>
    Public Sub CloseRecorderExe()
        Try
            Dim pro() As Process = Process.GetProcessesByName("Recorder")
            If pro.Length > 0 Then
                Dim iii As Integer
                For iii = 0 To pro.Length - 1
                    ' Responding is checked for each process separately, and only an unresponsive
                    ' recorder leads to a kill.
                    If pro(iii).Responding = False Then
                        Dim RecSerpro() As Process = Process.GetProcessesByName("RecordingServer")
                        If RecSerpro.Length > 0 Then
                            ' The xz.ef file is created before the kill, as in
                            ' ClsoeRecordingServer.
                            System.IO.File.Create(Application.StartupPath & "\xz.ef").Close()
                            ' Only index 0 is killed. With several unresponsive recorders each one
                            ' looks up the recording server again, so a later one may find none
                            ' and do nothing.
                            RecSerpro(0).Kill()
                            If Not (Directory.Exists(Application.StartupPath & "\Log\PVPWatchdog")) Then
                                Directory.CreateDirectory(Application.StartupPath & "\Log\PVPWatchdog")
                            End If
                            Threading.Thread.Sleep(100)
                            LogFileName = Application.StartupPath & "\Log\PVPWatchdog\WatchdogLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
                            UpdateInLogFile("Recording Server restart while recorder not responding")
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            If Not (Directory.Exists(Application.StartupPath & "\ErrorLog")) Then
                Directory.CreateDirectory(Application.StartupPath & "\ErrorLog")
            End If
            Threading.Thread.Sleep(100)
            LogFileName = Application.StartupPath & "\ErrorLog\WatchdogLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            UpdateInLogFile(ex.Message & "Recorder Close")
        End Try
    End Sub
    ''' <summary>
    ''' Advances the wizard. On page 2 the button reads Import or Export, and the click first runs
    ''' that operation; an empty path or a failed import returns early and leaves the page
    ''' unchanged. Otherwise i moves up by one: page 2 relabels the button by the radio choice, and
    ''' page 3 hides Back and Next and turns Cancel into Finish. Trace: 0 to 1 (Next), 1 to 2
    ''' (Import/Export), then the action and page 3. Any exception shows its message and then a
    ''' generic error box.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Try
            cmdBack.Enabled = True
            ' The button text is compared with translated words because the captions were set
            ' through CheckCollection.
            If cmdNext.Text = CheckCollection("Import") Or cmdNext.Text = CheckCollection("Export") Then
                ' For a blank or whitespace-only path, a hint for the current mode is shown and
                ' Exit Sub leaves i unchanged.
                If txtPath.Text.Trim = "" Then
                    If cmdNext.Text = CheckCollection("Import") Then
                        MsgBox(CheckCollection("Please select CMS settings file for importing!"), MsgBoxStyle.Information, CheckCollection("File not selected!"))
                    Else
                        MsgBox(CheckCollection("Please choose path for exporting CMS settings file!"), MsgBoxStyle.Information, CheckCollection("Path not selected!"))
                    End If
                    Exit Sub
                End If
                ' When no list item is selected, item 0 is set to checked. If that changes its
                ' state, lstchkTables_ItemCheck checks every other item too.
                If lstchkTables.SelectedItems.Count = 0 Then lstchkTables.SetItemChecked(0, True)
                Dim objEncrypt As CComp, objDecrypt As CDecomp
                If cmdNext.Text = CheckCollection("Export") Then
                    objEncrypt = New CComp
                    Dim TargetPath As String
                    ' Export is refused when CMS.exe is missing from the startup folder.
                    If Not IO.File.Exists(Application.StartupPath & "\CMS.exe") Then
                        MsgBox(CheckCollection("Application Inconsistency Occurred!"), MsgBoxStyle.Information, CheckCollection("Application Inconsistency!"))
                        Exit Sub
                    End If
                    ' The destination is the save dialog's file name, not txtPath.Text. The two
                    ' match when the path came from BUTTON4_Click.
                    TargetPath = SaveFileDialog1.FileName
                    Dim bySrc, byDest As Byte()
                    ' The whole settings database is read into memory, compressed by
                    ' CComp.CompressByte and written as one file, replacing any file of that name.
                    bySrc = IO.File.ReadAllBytes(Application.StartupPath & "\Config\para.apl")
                    byDest = objEncrypt.CompressByte(bySrc)
                    IO.File.WriteAllBytes(TargetPath, byDest)
                ElseIf cmdNext.Text = CheckCollection("Import") Then
                    objDecrypt = New CDecomp
                    Dim strZipSubFile1 As String
                    ' Gives the file name without folder and extension; for example
                    ' 'D:\b\CMS_a.bak' gives 'CMS_a'. A name with no dot makes Remove(-1) throw,
                    ' which the outer catch reports.
                    strZipSubFile1 = OpenFileDialog1.FileName.Substring(OpenFileDialog1.FileName.LastIndexOf("\") + 1)
                    strZipSubFile1 = strZipSubFile1.Remove(strZipSubFile1.LastIndexOf("."))
                    Dim byDest1 As Byte()
                    ' The chosen file is decompressed into Config\temp_para.apl, overwriting any
                    ' earlier copy, and that file becomes the import source.
                    byDest1 = objDecrypt.DecompressByte(IO.File.ReadAllBytes(OpenFileDialog1.FileName))
                    IO.File.WriteAllBytes(Application.StartupPath & "\Config\temp_para.apl", byDest1)
                    ' On False the wizard stays on page 2 so the user can try again;
                    ' ImportDatabaseBackup has already shown the reason.
                    If Not ImportDatabaseBackup(Application.StartupPath & "\Config\temp_para.apl") Then
                        Exit Sub
                    End If
                    MsgBox(CheckCollection("Import data successfully."), MsgBoxStyle.Information, CheckCollection("Backup Utility"))
                End If
                ' Cancel becomes Close here and is relabelled Finish below once page 3 is reached.
                cmdCancel.Text = CheckCollection("Close")
            Else
                cmdCancel.Text = CheckCollection("Cancel")
            End If

            ' Pages run from 0 to 3. At 3, a further click only disables Next, which is already
            ' hidden there.
            If i < 3 Then
                i = i + 1
                If i = 3 Then
                    cmdBack.Visible = False
                    cmdCancel.Text = CheckCollection("Finish")
                    cmdNext.Visible = False
                End If
                TabControl1.SelectedIndex = i
                ' Page 2 is the action page, so its button shows the operation picked with the
                ' radio buttons.
                If i = 2 Then
                    If rdImport.Checked Then
                        cmdNext.Text = CheckCollection("Import")
                    Else
                        cmdNext.Text = CheckCollection("Export")
                    End If
                Else
                    cmdNext.Text = CheckCollection("Next")
                End If
            Else
                cmdNext.Enabled = False
            End If

            ' Page 3 confirms whichever mode was run.
            If i = 3 Then
                Label5.Text = CheckCollection(If(rdExport.Checked, "Settings successfully exported to the destination location.", "Settings imported successfully."))
            End If

            ' The watchdog is started only when Next reads Finish and its file exists.
            If cmdNext.Text = CheckCollection("Finish") Then
                If System.IO.File.Exists(Application.StartupPath & "\PVWatchDog.exe") Then
                    Process.Start(Application.StartupPath & "\PVWatchDog.exe")
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            MsgBox("An Error occured!" & vbCrLf & "Please try again!", MsgBoxStyle.Critical, "Error Occured!")
        End Try
    End Sub
    ''' <summary>
    ''' Empties the twelve e-map and alarm tables in the target database before their rows are
    ''' imported, so those tables are replaced, not merged. The deletes run one table at a time on
    ''' cnTo and are not undone. On the first failure the remaining tables keep their rows, and the
    ''' log line names the failing table because iTable still points at it.
    ''' </summary>
    Sub subRemoveEmapData()
        Dim ct As String = ""
        Dim strEmapTables As String = "MapSetMaster,MapMaster,MapObjectMaster,"
        strEmapTables = strEmapTables & "AlarmProcedureData,AutoAlarmOption,AlarmActionTaken,AlarmOptionRelatedListConfig,"
        strEmapTables = strEmapTables & "RelatedCameraList,SOPAlarmLog,SOPAlarmOption,SOPAlarmOptionProcedure,AlarmLogs"
        ' The list has no trailing comma, so Split gives exactly twelve names.
        Dim arr() As String = strEmapTables.Split(",")
        Dim iTable As Integer
        Try
            For iTable = 0 To arr.Length - 1
                Dim cmdEMapDataRemove As OleDbCommand
                ' cnTo must already be open; ImportDatabaseBackup opens it before this runs.
                cmdEMapDataRemove = New OleDbCommand("Delete From " & arr(iTable), cnTo)
                cmdEMapDataRemove.ExecuteNonQuery()
            Next
        Catch ex As Exception
            UpdateInLogFile(Now & " Unable to remove eMapData." & arr(iTable))
        End Try
    End Sub

    ''' <summary>
    ''' Merges the checked tables of the database at dbFrom into the live para.apl. It returns True,
    ''' or shows the failing table and returns False. Both databases are loaded into dsFrom and
    ''' dsTo. For each table, source rows are matched to target rows by a natural key and their
    ''' user, group and device IDs are remapped through names or MACs. New rows are added and, where
    ''' the user chooses overwrite, existing rows are changed. Lists built from one row's columns
    ''' drive toAdapter's insert and update commands, and each table is saved before the next
    ''' starts.
    ''' </summary>
    Private Function ImportDatabaseBackup(ByVal dbFrom As String) As Boolean

        Dim dtTo As New DataTable
        Dim sConnectTo As String = ""
        Dim tmpSQL As String
        Dim i As Integer
        Dim CheckCommand As OleDbCommand
        Dim strFields As String = ""
        Dim strID As String = ""
        Dim strParam As String = ""
        Dim strValues As String = ""
        Dim strUpdID As String = ""
        Dim strUpdFields As String = ""
        Dim strUpdValues As String = ""


        ' When this fixed absolute Config folder exists, its para.apl is the target instead of the
        ' one beside the program.
        If Directory.Exists("D:\ForUserwiseFloatingMatrixWindow\PVPRecordSched\PowerVideoPlus\bin\Debug\Config") = True Then
            sConnectTo = "D:\ForUserwiseFloatingMatrixWindow\PVPRecordSched\PowerVideoPlus\bin\Debug\Config\para.apl"
        Else
            sConnectTo = Application.StartupPath & "\Config\para.apl"
        End If
        ' cnFrom and cnTo are also used by subRemoveEmapData and InsertPagesFor, which run queries
        ' on them during this import.
        cnFrom = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0.;Data Source=" & dbFrom & ";Jet OLEDB:Database Password=<database-password>")
        cnTo = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0.;Data Source=" & sConnectTo & ";Jet OLEDB:Database Password=<database-password>")

        Dim strTableNames As String = ""
        dsFrom = New DataSet
        Dim dtTempSrc As New DataTable
        Dim drFrom As DataRow = Nothing
        dsTo = New DataSet
        Dim dtTempDest As New DataTable
        ' Replaced only when an overwrite is chosen; it then becomes the WHERE part of the update
        ' command.
        Dim sFilter As String = "Where 1=1"
        Dim rwTempDest() As DataRow
        Dim rwTempNew As DataRow
        Dim blnContinue As Boolean = False
        Dim i_maxCount As Integer = 0
        Try
            If cnFrom.State <> ConnectionState.Open Then
                cnFrom.Open()
            End If
            If cnTo.State <> ConnectionState.Open Then cnTo.Open()
            ' dsFrom and dsTo hold both databases in memory. Later lookups by name or MAC in dsTo
            ' also see rows added during earlier table passes.
            dsFrom = getDataSetAndFill_From(cnFrom, False)
            dsTo = getDataSetAndFill_To(cnTo, False)
            ' Reopens either connection if filling left it closed, because the loop runs readers
            ' and commands on both directly.
            If cnFrom.State <> ConnectionState.Open Then
                cnFrom.Open()
            End If
            If cnTo.State <> ConnectionState.Open Then cnTo.Open()

            ' Starts at 1, so the first checked entry is not processed; when item 0, the check-all
            ' entry, is checked, it is that entry. Tables are handled in list order. Order matters
            ' because later tables look up users, groups and devices that earlier tables added.
            For i_maxCount = 1 To lstchkTables.CheckedIndices.Count - 1
                ' ConfirmationAnswer is cleared for every table, so an 'Overwrite All' or 'Skip
                ' All' answer lasts only for the table it was given in.
                ConfirmationAnswer = ""
                If lstchkTables.CheckedItems.Item(i_maxCount).ToString = "MapSetMaster" Then
                    ' Declining the e-map warning jumps past all remaining tables to the
                    ' AllowArchive step, which still runs and returns True.
                    If MsgBox(CheckCollection("Are you sure you want to restore Dynamic e-Map settings?") & vbCr & vbCr & CheckCollection("If you click 'Yes' you will loose all existing settings related to Dynamic e-Map!"), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        GoTo l_Break
                    End If
                End If
                ' Maps the list caption to the dataset table name; a caption with no case here
                ' skips to the next checked item.
                Select Case lstchkTables.CheckedItems.Item(i_maxCount).ToString
                    Case "Device Configurations"
                        dtTempSrc = dsFrom.Tables.Item("DeviceConfig")
                    Case "DeviceDetail"
                        dtTempSrc = dsFrom.Tables.Item("DeviceDetail")
                    Case "UserGroupMaster"
                        dtTempSrc = dsFrom.Tables.Item("UserGroupMaster")
                    Case "UserMaster"
                        dtTempSrc = dsFrom.Tables.Item("UserMaster")
                    Case "UGPMaster"
                        dtTempSrc = dsFrom.Tables.Item("UGPMaster")
                    Case "DevicePrevilleges"
                        dtTempSrc = dsFrom.Tables.Item("DevicePrevilege")
                    Case "DefaultpageLoadConfirmation"
                        dtTempSrc = dsFrom.Tables.Item("DefaultpageLoadConfirmation")
                    Case "FloatingMatrixMaster"
                        dtTempSrc = dsFrom.Tables.Item("FloatingMatrixMaster")
                        dtTempDest = dsTo.Tables.Item("FloatingMatrixMaster")
                    Case "Page Names And Intervals"
                        dtTempSrc = dsFrom.Tables.Item("PageMaster")
                    Case "MapSetMaster"
                        ' Choosing MapSetMaster first empties all twelve e-map and alarm tables in
                        ' the target, so those tables are appended below without key matching.
                        subRemoveEmapData()
                        dtTempSrc = dsFrom.Tables.Item("MapSetMaster")
                    Case "MapMaster"
                        dtTempSrc = dsFrom.Tables.Item("MapMaster")
                    Case "MapObjectMaster"
                        dtTempSrc = dsFrom.Tables.Item("MapObjectMaster")
                    Case "AlarmProcedureData"
                        dtTempSrc = dsFrom.Tables.Item("AlarmProcedureData")
                    Case "AutoAlarmOption"
                        dtTempSrc = dsFrom.Tables.Item("AutoAlarmOption")
                    Case "AlarmActionTaken"
                        dtTempSrc = dsFrom.Tables.Item("AlarmActionTaken")
                    Case "AlarmOptionRelatedListConfig"
                        dtTempSrc = dsFrom.Tables.Item("AlarmOptionRelatedListConfig")
                    Case "RelatedCameraList"
                        dtTempSrc = dsFrom.Tables.Item("RelatedCameraList")
                    Case "SOPAlarmLog"
                        dtTempSrc = dsFrom.Tables.Item("SOPAlarmLog")
                    Case "AlarmLogs"
                        dtTempSrc = dsFrom.Tables.Item("AlarmLogs")
                    Case "SOPAlarmOptionProcedure"
                        dtTempSrc = dsFrom.Tables.Item("SOPAlarmOptionProcedure")
                    Case "SOPAlarmOption"
                        dtTempSrc = dsFrom.Tables.Item("SOPAlarmOption")
                    Case Else
                        Continue For
                End Select


            ' The lists are cleared for each table. Each row branch clears them again before
            ' rebuilding, so they describe one row's columns, which every row of the table shares.
            strParam = ""
            strID = ""
            strUpdID = ""
            strUpdValues = ""
            strUpdFields = ""
            strValues = ""
            strFields = ""

            ' The target table with the same name. Every match and every new row goes through it
            ' so toAdapter can save them together.
            dtTempDest = dsTo.Tables.Item(dtTempSrc.TableName)

            ' The log path is not set here, so this progress line goes to the file LogFileName
            ' last named.
            UpdateInLogFile(CheckCollection("Processing for") & " " & dtTempSrc.TableName)

            strUpdValues = ""
            strUpdFields = ""
            strValues = ""
            strFields = ""
            ' Each branch handles one table: find a target row by that table's key, remap foreign
            ' IDs, then add or update. Matched rows in tables without overwrite handling are left
            ' unchanged.
            For Each drFrom In dtTempSrc.Rows
                If dtTempSrc.TableName = "DeviceConfig" Then

                    ' Devices are matched by MAC. Quotes are doubled so a MAC containing an
                    ' apostrophe stays a literal in the filter.
                    rwTempDest = dtTempDest.Select("MAC='" & Replace(drFrom.Item("MAC").ToString, "'", "''") & "'")
scriptSL4:
                    ' Loops until no other device in the target has this name; a clash prompts for
                    ' a new name and checks again. An empty answer or one over 50 characters keeps
                    ' the old name, so the prompt repeats.
                    strTableNames = "Select DeviceName From DeviceConfig Where MAC<>'" & Replace(drFrom.Item("MAC").ToString, "'", "''") & "' And DeviceName = '" & Replace(drFrom.Item("DeviceName").ToString, "'", "''") & "'"
                    Dim dr As OleDbDataReader = New OleDbCommand(strTableNames, cnTo).ExecuteReader()
                    dr.Read()
                    ' One other device with this name, under a different MAC, is enough to prompt.
                    If dr.HasRows Then
                        strTableNames = CheckCollection("Device with the following name(s) already exist in the application.") & vbCr
                        strTableNames = strTableNames & vbLf & CheckCollection("Please choose a different name for the following device(s)")
                        ' The clashing device is identified by its DDNS name when UseDDNS is set,
                        ' otherwise by IP:Port.
                        strTableNames = strTableNames & "Address : " & If(CBool(drFrom.Item("UseDDNS")), drFrom.Item("DDNS"), drFrom.Item("IP") & ":" & drFrom.Item("Port"))
                        Dim DeviceNameNew As String = InputBox(strTableNames)
                        If DeviceNameNew <> "" And DeviceNameNew.Length <= 50 Then
                            drFrom.Item("DeviceName") = DeviceNameNew
                        End If
                        GoTo scriptSL4
                    End If
                    ' For a new device every column except DeviceID is copied. DeviceID is left
                    ' out of both the row values and the insert lists.
                    If rwTempDest.Length = 0 Then
                        rwTempNew = dtTempDest.NewRow

                        strValues = ""
                        strFields = ""
                        strParam = ""
                        strID = ""
                        For Each cl As DataColumn In dtTempSrc.Columns
                            If cl.ColumnName <> "DeviceID" Then
                                rwTempNew.Item(cl.ColumnName) = drFrom.Item(cl.ColumnName)
                                strID = strID & "@" & cl.ColumnName & ","
                                strParam = strParam & cl.DataType.ToString & ","
                                strValues = strValues & "@" & cl.ColumnName & ","
                                strFields = strFields & cl.ColumnName & ","
                            End If
                        Next
                        dsTo.Tables(dtTempSrc.TableName).Rows.Add(rwTempNew)
                    Else
                        ' An 'All' answer from an earlier row of this table skips the dialog and
                        ' is reused.
                        If ConfirmationAnswer = CheckCollection("Overwrite All Records") Or ConfirmationAnswer = CheckCollection("Skip All Records") Then GoTo l_DeviceAnswer
l_DeviceConfirm:
                        ' The dialog shows the existing target row under Source and the incoming
                        ' row under Target, and the answer is read back from ConfirmationAnswer.
                        frmConfirmation.FillDGV("Source", rwTempDest(0), dtTempSrc.TableName)
                        frmConfirmation.FillDGV("Target", drFrom, dtTempSrc.TableName)
                        frmConfirmation.ShowDialog()
l_DeviceAnswer:
                        Dim ConfirmRep As String
                        ConfirmRep = CheckCollection(ConfirmationAnswer)
                        ' Overwrite falls through to the update code below, and Skip moves to the
                        ' next source row. Stop shows a message and calls EndsProj. Any other
                        ' value, such as closing the dialog without choosing, shows the dialog
                        ' again.
                        Select Case ConfirmRep
                            Case CheckCollection("Overwrite Current Record"), CheckCollection("Overwrite All Records")
                            Case CheckCollection("Skip Current Record"), CheckCollection("Skip All Records")
                                Continue For
                            Case CheckCollection("Stop Import Process")
                                MsgBox(CheckCollection("Import Process Aborted!"), MsgBoxStyle.Information)
                                EndsProj()
                            Case Else
                                GoTo l_DeviceConfirm
                        End Select
                    End If
                    ' Overwrite copies every column except DeviceID onto the matched row, which
                    ' marks it Modified. It also builds update lists so the row is saved by MAC.
                    If ConfirmationAnswer = CheckCollection("Overwrite Current Record") Or ConfirmationAnswer = CheckCollection("Overwrite All Records") Then
                        sFilter = " Where MAC=@MAC"
                        strUpdValues = ""
                        strUpdValues = ""
                        strUpdFields = ""
                        strUpdID = ""
                        For Each cl As DataColumn In dtTempSrc.Columns
                            If cl.ColumnName <> "DeviceID" Then
                                If rwTempDest.Length <> 0 Then
                                    rwTempDest(0).Item(cl.ColumnName) = drFrom.Item(cl.ColumnName)
                                End If

                                strUpdID = strUpdID & cl.ColumnName & "=@" & cl.ColumnName & ","
                                ' Update types are appended after any insert types already in
                                ' strParam. The update loop reads types from the start of the
                                ' list, and both runs cover the same columns in the same order.
                                strParam = strParam & cl.DataType.ToString & ","
                                strUpdValues = strUpdValues & "@" & cl.ColumnName & ","
                                strUpdFields = strUpdFields & cl.ColumnName & ","
                            End If
                        Next
                    End If
                ElseIf dtTempSrc.TableName = "DeviceDetail" Then
                    ' Detail rows follow their device by name: the source DeviceID gives a
                    ' DeviceName in the source, and that name gives the target DeviceID. If either
                    ' lookup finds nothing, the source DeviceID is kept.
                    Dim tmpCamChnl As String = ""
                    Dim lDeviceID As Integer = drFrom.Item("DeviceID")
                    Dim lDetID As Integer = drFrom.Item("DetailId")
                    tmpSQL = "Select DeviceName From DeviceConfig Where DeviceID=" & drFrom.Item("DeviceID")
                    If cnFrom.State <> ConnectionState.Open Then cnFrom.Open()
                    Dim rdFrom As OleDbDataReader = New OleDbCommand(tmpSQL, cnFrom).ExecuteReader
                    If rdFrom.Read = True Then
                        tmpCamChnl = rdFrom.Item("DeviceName")
                    End If
                    rdFrom.Close()
                    tmpSQL = "Select DeviceID From DeviceConfig Where DeviceName = '" & Replace(tmpCamChnl, "'", "''") & "'"
                    Dim rdTo As OleDbDataReader = New OleDbCommand(tmpSQL, cnTo).ExecuteReader
                    If rdTo.Read = True Then
                        lDeviceID = rdTo.Item("DeviceID")
                    End If
                    rdTo.Close()
                    ' The next DetailId is one above the highest in dsTo, counting rows added
                    ' earlier in this pass. For example, a highest value of 10 gives 11 and the
                    ' following new row gets 12; an empty table starts at 1.
                    Dim MaxDetailId As Integer = 0
                    dsTo.Tables.Item(dtTempSrc.TableName).DefaultView.Sort = "DetailId DESC"
                    If dsTo.Tables.Item(dtTempSrc.TableName).DefaultView.Count > 0 Then
                        MaxDetailId = dsTo.Tables.Item(dtTempSrc.TableName).DefaultView(0).Item("DetailId") + 1
                    Else
                        MaxDetailId = 1
                    End If
                    ' A detail already exists when the target has the same DeviceID and Chnl, and
                    ' such rows are left as they are.
                    rwTempDest = dtTempDest.Select("DeviceID=" & CStr(lDeviceID) & " And Chnl=" & drFrom.Item("Chnl"))

                    If rwTempDest.Length = 0 Then
                        rwTempNew = dtTempDest.NewRow

                        strValues = ""
                        strFields = ""
                        strParam = ""
                        strID = ""
                        For Each cl As DataColumn In dtTempSrc.Columns
                            If cl.ColumnName = "DeviceID" Then
                                rwTempNew.Item(cl.ColumnName) = lDeviceID
                            ElseIf cl.ColumnName = "DetailId" Then
                                rwTempNew.Item(cl.ColumnName) = MaxDetailId
                            Else
                                rwTempNew.Item(cl.ColumnName) = drFrom.Item(cl.ColumnName)
                            End If
                            strID = strID & "@" & cl.ColumnName & ","
                            strParam = strParam & cl.DataType.ToString & ","
                            strValues = strValues & "@" & cl.ColumnName & ","
                            strFields = strFields & cl.ColumnName & ","
                        Next
                        dsTo.Tables(dtTempSrc.TableName).Rows.Add(rwTempNew)
                    End If
                ElseIf dtTempSrc.TableName = "UserGroupMaster" Then
                    ' Groups are matched by name, and an existing group is left untouched. A new
                    ' group gets a UserGroupId one above the highest in dsTo, or 1 if the table is
                    ' empty. Any error skips that row silently.
                    Try
                        rwTempDest = dtTempDest.Select("UserGroupName='" & Replace(drFrom.Item("UserGroupName").ToString, "'", "''") & "'")
                        If rwTempDest.Length = 0 Then
                            rwTempNew = dtTempDest.NewRow

                            strValues = ""
                            strFields = ""
                            strParam = ""
                            strID = ""
                            For Each cl As DataColumn In dtTempSrc.Columns
                                If cl.ColumnName = "UserGroupId" Then
                                    Dim inew As Integer = 0
                                    dsTo.Tables.Item(dtTempSrc.TableName).DefaultView.Sort = "UserGroupId DESC"
                                    If dsTo.Tables.Item(dtTempSrc.TableName).DefaultView.Count > 0 Then
                                        inew = dsTo.Tables.Item(dtTempSrc.TableName).DefaultView(0).Item("UserGroupId") + 1
                                    Else
                                        inew = 1
                                    End If
                                    rwTempNew.Item(cl.ColumnName) = inew
                                Else
                                    rwTempNew.Item(cl.ColumnName) = drFrom.Item(cl.ColumnName)
                                End If
                                strID = strID & "@" & cl.ColumnName & ","
                                strParam = strParam & cl.DataType.ToString & ","
                                strValues = strValues & "@" & cl.ColumnName & ","
                                strFields = strFields & cl.ColumnName & ","
                            Next
                            dsTo.Tables(dtTempSrc.TableName).Rows.Add(rwTempNew)
                        End If
                    Catch ex As Exception
                    End Try
                ElseIf dtTempSrc.TableName = "UserMaster" Then
                    Try
                        ' Users are matched by UserName, and a new user gets a UserId one above
                        ' the highest in dsTo. Its UserGroupID is remapped through the group's
                        ' name; if no target group has that name, the column is left unset. Errors
                        ' skip the row silently.
                        rwTempDest = dtTempDest.Select("UserName='" & Replace(drFrom.Item("UserName").ToString, "'", "''") & "'")
                        If rwTempDest.Length = 0 Then
                            rwTempNew = dtTempDest.NewRow

                            strValues = ""
                            strFields = ""
                            strParam = ""
                            strID = ""
                            For Each cl As DataColumn In dtTempSrc.Columns
                                If cl.ColumnName = "UserID" Then
                                    Dim inew As Integer = 0
                                    dsTo.Tables.Item(dtTempSrc.TableName).DefaultView.Sort = "UserId DESC"
                                    If dsTo.Tables.Item(dtTempSrc.TableName).DefaultView.Count > 0 Then
                                        inew = dsTo.Tables.Item(dtTempSrc.TableName).DefaultView(0).Item("UserId") + 1
                                    Else
                                        inew = 1
                                    End If
                                    rwTempNew.Item(cl.ColumnName) = inew
                                ElseIf cl.ColumnName = "UserGroupID" Then
                                    Dim i_usergr As Integer = -1
                                    Dim str_usergr As String = ""
                                    tmpSQL = "Select * From UserGroupMaster Where UserGroupID=" & drFrom.Item("UserGroupID")
                                    If cnFrom.State <> ConnectionState.Open Then cnFrom.Open()
                                    Dim rdFrom As OleDbDataReader = New OleDbCommand(tmpSQL, cnFrom).ExecuteReader
                                    If rdFrom.Read = True Then
                                        str_usergr = rdFrom.Item("UserGroupName")
                                    End If
                                    rdFrom.Close()
                                    tmpSQL = "Select * From UserGroupMaster Where UserGroupName = '" & Replace(str_usergr, "'", "''") & "'"
                                    Dim rdTo As OleDbDataReader = New OleDbCommand(tmpSQL, cnTo).ExecuteReader
                                    If rdTo.Read Then
                                        rwTempNew.Item(cl.ColumnName) = rdTo.Item("UserGroupID")
                                    End If
                                    rdTo.Close()
                                Else
                                    rwTempNew.Item(cl.ColumnName) = drFrom.Item(cl.ColumnName)
                                End If
                                strID = strID & "@" & cl.ColumnName & ","
                                strParam = strParam & cl.DataType.ToString & ","
                                strValues = strValues & "@" & cl.ColumnName & ","
                                strFields = strFields & cl.ColumnName & ","
                            Next
                            dsTo.Tables(dtTempSrc.TableName).Rows.Add(rwTempNew)
                        End If
                    Catch ex As Exception
                    End Try
                ElseIf dtTempSrc.TableName = "UGPMaster" Then
                    ' Group privileges follow their group by name. rwU(0) needs that group in
                    ' dsTo, so a missing group throws and ends the whole import as failed.
                    Dim i_usergr As Integer = -1
                    Dim str_usergr As String = ""

                    tmpSQL = "Select * From UserGroupMaster Where UserGroupID=" & drFrom.Item("UserGroupId")
                    If cnFrom.State <> ConnectionState.Open Then cnFrom.Open()
                    Dim rdFrom As OleDbDataReader = New OleDbCommand(tmpSQL, cnFrom).ExecuteReader
                    If rdFrom.Read = True Then
                        str_usergr = rdFrom.Item("UserGroupName")
                    End If
                    rdFrom.Close()

                    Dim rwU() As DataRow
                    rwU = dsTo.Tables.Item("UserGroupMaster").Select("UserGroupName='" & Replace(str_usergr, "'", "''") & "'")

                    i_usergr = rwU(0).Item("UserGroupID")

                    ' A new privilege row gets a UserGroupPrivilegeID one above the highest in
                    ' dsTo; the value is computed before the match is tested.
                    Dim inew As Integer = 0
                    dsTo.Tables.Item(dtTempSrc.TableName).DefaultView.Sort = "UserGroupPrivilegeID DESC"
                    If dsTo.Tables.Item(dtTempSrc.TableName).DefaultView.Count > 0 Then
                        inew = dsTo.Tables.Item(dtTempSrc.TableName).DefaultView(0).Item("UserGroupPrivilegeID") + 1
                    Else
                        inew = 1
                    End If

                    ' The match uses the source UserGroupPrivilegeID with the remapped group, and
                    ' existing matches are left as they are.
                    rwTempDest = dtTempDest.Select("UserGroupPrivilegeID=" & drFrom.Item("UserGroupPrivilegeID") & " And UserGroupID=" & i_usergr)
                    If rwTempDest.Length = 0 Then
                        rwTempNew = dtTempDest.NewRow

                        strValues = ""
                        strFields = ""
                        strParam = ""
                        strID = ""
                        For Each cl As DataColumn In dtTempSrc.Columns
                            If cl.ColumnName = "UserGroupPrivilegeID" Then
                                rwTempNew.Item(cl.ColumnName) = inew
                            ElseIf cl.ColumnName = "UserGroupId" Then
                                rwTempNew.Item(cl.ColumnName) = i_usergr
                            Else
                                rwTempNew.Item(cl.ColumnName) = drFrom.Item(cl.ColumnName)
                            End If
                            strID = strID & "@" & cl.ColumnName & ","
                            strParam = strParam & cl.DataType.ToString & ","
                            strValues = strValues & "@" & cl.ColumnName & ","
                            strFields = strFields & cl.ColumnName & ","
                        Next
                        dsTo.Tables(dtTempSrc.TableName).Rows.Add(rwTempNew)
                    End If
                ElseIf dtTempSrc.TableName = "DevicePrevilege" Then
                    Dim tmpMAC As String = ""
                    Dim lDeviceID As Integer = drFrom.Item("DeviceID")
                    tmpSQL = "Select MAC From DeviceConfig Where DeviceID=" & drFrom.Item("DeviceID")
                    If cnFrom.State <> ConnectionState.Open Then cnFrom.Open()
                    Dim rdFrom As OleDbDataReader = New OleDbCommand(tmpSQL, cnFrom).ExecuteReader
                    If rdFrom.Read Then
                        tmpMAC = rdFrom.Item("MAC")
                    End If
                    rdFrom.Close()

                    Dim rwMAC() As DataRow
                    ' The device is remapped by MAC to its target DeviceID. rwMAC(0) assumes the
                    ' MAC is already in the target DeviceConfig. If it is not, the whole import
                    ' stops with an error message.
                    rwMAC = dsTo.Tables("DeviceConfig").Select("MAC='" & Replace(tmpMAC, "'", "''") & "'")

                    lDeviceID = rwMAC(0).Item("DeviceID")

                    Dim i_usegrp As Integer = -1
                    Dim str_usegrp As String = ""


                    tmpSQL = "Select * From UserGroupMaster Where UserGroupID=" & drFrom.Item("UserGroupId")
                    rdFrom = New OleDbCommand(tmpSQL, cnFrom).ExecuteReader
                    If rdFrom.Read Then
                        str_usegrp = rdFrom.Item("UserGroupName")
                    End If
                    rdFrom.Close()
                    ' The group is remapped by name the same way. A name missing from dsTo's
                    ' UserGroupMaster throws at rwU(0) and fails the import.
                    Dim rwU() As DataRow
                    rwU = dsTo.Tables("UserGroupMaster").Select("UserGroupName='" & Replace(str_usegrp, "'", "''") & "'")

                    i_usegrp = rwU(0).Item("UserGroupID")
                    ' A privilege exists when group, device and channel all match; only missing
                    ' ones are added.
                    rwTempDest = dtTempDest.Select("UserGroupId=" & i_usegrp & " And DeviceID=" & lDeviceID & " And Chnl=" & drFrom.Item("Chnl"))

                    If rwTempDest.Length = 0 Then
                        rwTempNew = dtTempDest.NewRow

                        strValues = ""
                        strFields = ""
                        strParam = ""
                        strID = ""
                        For Each cl As DataColumn In dtTempSrc.Columns
                            If cl.ColumnName = "DeviceID" Then
                                rwTempNew.Item(cl.ColumnName) = lDeviceID
                            ElseIf cl.ColumnName = "UserGroupId" Then
                                rwTempNew.Item(cl.ColumnName) = i_usegrp
                            Else
                                rwTempNew.Item(cl.ColumnName) = drFrom.Item(cl.ColumnName)
                            End If
                            strID = strID & "@" & cl.ColumnName & ","
                            strParam = strParam & cl.DataType.ToString & ","
                            strValues = strValues & "@" & cl.ColumnName & ","
                            strFields = strFields & cl.ColumnName & ","
                        Next
                        dsTo.Tables(dtTempSrc.TableName).Rows.Add(rwTempNew)
                    End If
                ElseIf dtTempSrc.TableName = "DefaultpageLoadConfirmation" Then
                    ' The user is remapped through UserName, and the row is keyed by
                    ' FloatingMatrixID and the new UserID. A user name missing from dsTo's
                    ' UserMaster throws at rwu(0) and fails the import.
                    Dim str_userName As String = ""
                    If cnFrom.State <> ConnectionState.Open Then
                        cnFrom.Open()
                    End If
                    tmpSQL = "Select UserName From UserMaster Where UserID=" & drFrom.Item("userID")
                    Dim rd As OleDbDataReader = New OleDbCommand(tmpSQL, cnFrom).ExecuteReader
                    If rd.Read Then
                        str_userName = rd.Item("UserName")
                    End If
                    rd.Close()

                    Dim rwu() As DataRow
                    rwu = dsTo.Tables("UserMaster").Select("UserName='" & Replace(str_userName, "'", "''") & "'")
                    Dim l_userid As Integer = rwu(0).Item("UserID")

                    Dim lFloatMatrixID As Integer = drFrom.Item("FloatingMatrixID")
                    rwTempDest = dtTempDest.Select("FloatingMatrixID=" & lFloatMatrixID & " And UserID=" & l_userid)

                    If rwTempDest.Length = 0 Then
                        rwTempNew = dtTempDest.NewRow

                        strValues = ""
                        strFields = ""
                        strParam = ""
                        strID = ""
                        For Each cl As DataColumn In dtTempSrc.Columns
                            ' The Id column is left out of both the row values and the insert
                            ' lists.
                            If cl.ColumnName <> "Id" Then
                                If cl.ColumnName = "FloatingMatrixId" Then
                                    rwTempNew.Item(cl.ColumnName) = lFloatMatrixID
                                ElseIf cl.ColumnName = "UserId" Then
                                    rwTempNew.Item(cl.ColumnName) = l_userid
                                Else
                                    rwTempNew.Item(cl.ColumnName) = drFrom.Item(cl.ColumnName)
                                End If
                                strID = strID & "@" & cl.ColumnName & ","
                                strParam = strParam & cl.DataType.ToString & ","
                                strValues = strValues & "@" & cl.ColumnName & ","
                                strFields = strFields & cl.ColumnName & ","
                            End If
                        Next
                        dsTo.Tables(dtTempSrc.TableName).Rows.Add(rwTempNew)
                    End If
                ElseIf dtTempSrc.TableName = "FloatingMatrixMaster" Then
                    ' Matrices keep their source FloatingMatrixID and are keyed by it together
                    ' with the remapped UserID. A new matrix is added and its pages are copied at
                    ' once by InsertPagesFor. An existing matrix goes through the same
                    ' confirmation flow as devices.
                    Dim str_userName As String = ""
                    If cnFrom.State <> ConnectionState.Open Then
                        cnFrom.Open()
                    End If

                    tmpSQL = "Select UserName From UserMaster Where UserID=" & drFrom.Item("userID")
                    Dim rd As OleDbDataReader = New OleDbCommand(tmpSQL, cnFrom).ExecuteReader
                    If rd.Read Then
                        str_userName = rd.Item("UserName")
                    End If
                    rd.Close()

                    Dim rwu() As DataRow
                    rwu = dsTo.Tables("UserMaster").Select("UserName='" & Replace(str_userName, "'", "''") & "'")
                    Dim l_userid As Integer = rwu(0).Item("UserID")

                    Dim lFloatMatrixID As Integer = drFrom.Item("FloatingMatrixID")
                    rwTempDest = dtTempDest.Select("FloatingMatrixID=" & lFloatMatrixID & " And UserID=" & l_userid)

                    If rwTempDest.Length = 0 Then
                        rwTempNew = dtTempDest.NewRow

                        strValues = ""
                        strFields = ""
                        strParam = ""
                        strID = ""
                        For Each cl As DataColumn In dtTempSrc.Columns
                            If cl.ColumnName = "FloatingMatrixId" Then
                                rwTempNew.Item(cl.ColumnName) = lFloatMatrixID
                            ElseIf cl.ColumnName = "UserId" Then
                                rwTempNew.Item(cl.ColumnName) = l_userid
                            Else
                                rwTempNew.Item(cl.ColumnName) = drFrom.Item(cl.ColumnName)
                            End If
                            strID = strID & "@" & cl.ColumnName & ","
                            strParam = strParam & cl.DataType.ToString & ","
                            strValues = strValues & "@" & cl.ColumnName & ","
                            strFields = strFields & cl.ColumnName & ","
                        Next
                        dsTo.Tables(dtTempSrc.TableName).Rows.Add(rwTempNew)
                        ' Writes the matrix's PageMaster and LiveViewPages rows straight to the
                        ' target, before the matrix row itself, which is only saved when this
                        ' table pass ends.
                        Call InsertPagesFor(lFloatMatrixID, l_userid, drFrom)
                    Else
                        Try
                            If ConfirmationAnswer = CheckCollection("Overwrite All Records") Or ConfirmationAnswer = CheckCollection("Skip All Records") Then GoTo l_MatrixAnswer
l_MatrixConfirm:
                            frmConfirmation.FillDGV("Source", rwTempDest(0), dtTempSrc.TableName)
                            frmConfirmation.FillDGV("Target", drFrom, dtTempSrc.TableName)
                            frmConfirmation.ShowDialog()
l_MatrixAnswer:
                            Dim ConfirmRep As String
                            ConfirmRep = CheckCollection(ConfirmationAnswer)
                            Select Case ConfirmRep
                                Case CheckCollection("Overwrite Current Record"), CheckCollection("Overwrite All Records")
                                Case CheckCollection("Skip Current Record"), CheckCollection("Skip All Records")
                                    Continue For
                                Case CheckCollection("Stop Import Process")
                                    MsgBox(CheckCollection("Import Process Aborted!"), MsgBoxStyle.Information)
                                    EndsProj()
                                Case Else
                                    GoTo l_MatrixConfirm
                            End Select
                        Catch ex As Exception
                        End Try
                    End If
                    ' Overwrite copies the source row onto the matched one, with the key columns
                    ' set to the source matrix ID and the remapped user.
                    If ConfirmationAnswer = CheckCollection("Overwrite Current Record") Or ConfirmationAnswer = CheckCollection("Overwrite All Records") Then
                        ' Every column of the SET list gets a parameter. The two key columns hold
                        ' the remapped IDs, and the WHERE list binds to the same two.
                        sFilter = " Where FloatingMatrixID=@FloatingMatrixID And UserID=@UserID"
                        strUpdValues = ""
                        strUpdValues = ""
                        strUpdFields = ""
                        strUpdID = ""
                        For Each cl As DataColumn In dtTempSrc.Columns
                            If rwTempDest.Length <> 0 Then
                                If cl.ColumnName = "FloatingMatrixId" Then
                                    rwTempDest(0).Item(cl.ColumnName) = lFloatMatrixID
                                ElseIf cl.ColumnName = "UserId" Then
                                    rwTempDest(0).Item(cl.ColumnName) = l_userid
                                Else
                                    rwTempDest(0).Item(cl.ColumnName) = drFrom.Item(cl.ColumnName)
                                End If
                            End If
                            strUpdID = strUpdID & cl.ColumnName & "=@" & cl.ColumnName & ","
                            strParam = strParam & cl.DataType.ToString & ","
                            strUpdValues = strUpdValues & "@" & cl.ColumnName & ","
                            strUpdFields = strUpdFields & cl.ColumnName & ","
                        Next
                        If rwTempDest.Length <> 0 Then
                            ' On overwrite the pages are copied again; InsertPagesFor first
                            ' deletes the old ones for this matrix and user.
                            Call InsertPagesFor(lFloatMatrixID, l_userid, drFrom)
                        End If
                    End If

                ElseIf dtTempSrc.TableName = "PageMaster" Then
                    ' Only standalone pages are taken here. Rows with a FloatingMatrixID other
                    ' than 0, or a UserID of 0, are skipped because matrix pages are copied with
                    ' their matrix. The user lookup runs before that test, so an unknown user also
                    ' skips the row through the catch.
                    Try
                        Dim str_userName As String = ""
                        If cnFrom.State <> ConnectionState.Open Then
                            cnFrom.Open()
                        End If
                        tmpSQL = "Select UserName From UserMaster Where UserID=" & drFrom.Item("userID")
                        Dim rd As OleDbDataReader = New OleDbCommand(tmpSQL, cnFrom).ExecuteReader
                        If rd.Read Then
                            str_userName = rd.Item("UserName")
                        End If
                        rd.Close()

                        Dim rwu() As DataRow
                        rwu = dsTo.Tables("UserMaster").Select("UserName='" & Replace(str_userName, "'", "''") & "'")
                        Dim l_userid As Integer = rwu(0).Item("UserID")

                        If (drFrom.Item("FloatingMatrixID") <> 0) Or (drFrom.Item("UserID") = 0) Then
                            Continue For
                        End If
                        ' Pages are keyed by PageID, FloatingMatrixID 0 and the new UserID.
                        rwTempDest = dtTempDest.Select("PageID=" & drFrom.Item("PageID") & " And FloatingMatrixID=0 And UserID=" & l_userid)
                        If rwTempDest.Length = 0 Then
                            rwTempNew = dtTempDest.NewRow

                            strValues = ""
                            strFields = ""
                            strParam = ""
                            strID = ""
                            For Each cl As DataColumn In dtTempSrc.Columns
                                If cl.ColumnName = "UserID" Then
                                    rwTempNew.Item(cl.ColumnName) = l_userid
                                Else
                                    rwTempNew.Item(cl.ColumnName) = drFrom.Item(cl.ColumnName)
                                End If
                                strID = strID & "@" & cl.ColumnName & ","
                                strParam = strParam & cl.DataType.ToString & ","
                                strValues = strValues & "@" & cl.ColumnName & ","
                                strFields = strFields & cl.ColumnName & ","
                            Next
                            ' The row is added only when its FloatingMatrixID is 0, which the skip
                            ' above already ensures for rows that reach here.
                            If rwTempNew.Item("FloatingMatrixID") = 0 Then
                                dsTo.Tables(dtTempSrc.TableName).Rows.Add(rwTempNew)
                            End If
                            ' Copies this page's live-view cells right away, while the page row
                            ' waits for the end of the pass.
                            Call InsertPagesFor(l_userid, drFrom)
                        Else
                            Try
                                If ConfirmationAnswer = CheckCollection("Overwrite All Records") Or ConfirmationAnswer = CheckCollection("Skip All Records") Then GoTo l_PageAnswer
l_PageConfirm:
                                frmConfirmation.FillDGV("Source", rwTempDest(0), dtTempSrc.TableName)
                                frmConfirmation.FillDGV("Target", drFrom, dtTempSrc.TableName)
                                frmConfirmation.ShowDialog()
l_PageAnswer:
                                Dim ConfirmRep As String
                                ' Compared without CheckCollection, unlike the device and matrix
                                ' branches.
                                ConfirmRep = ConfirmationAnswer
                                Select Case ConfirmRep
                                    Case CheckCollection("Overwrite Current Record"), CheckCollection("Overwrite All Records")
                                    Case CheckCollection("Skip Current Record"), CheckCollection("Skip All Records")
                                        Continue For
                                    Case CheckCollection("Stop Import Process")
                                        MsgBox(CheckCollection("Import Process Aborted!"), MsgBoxStyle.Information)
                                        EndsProj()
                                    Case Else
                                        GoTo l_PageConfirm
                                End Select
                            Catch ex As Exception
                            End Try
                        End If
                        ' Overwrite updates the page row and replaces its live-view cells. The old
                        ' cells for this page and user are deleted and the source cells inserted.
                        ' Any cell naming a device absent from DeviceConfig then gets an empty
                        ' DeviceName.
                        If ConfirmationAnswer = CheckCollection("Overwrite Current Record") Or ConfirmationAnswer = CheckCollection("Overwrite All Records") Then
                            sFilter = " Where PageID=@PageID And FloatingMatrixID=@FloatingMatrixID And UserID=@UserID"
                            strUpdValues = ""
                            strUpdValues = ""
                            strUpdFields = ""
                            strUpdID = ""

                            For Each cl As DataColumn In dtTempSrc.Columns
                                If rwTempDest.Length <> 0 Then
                                    ' UserID takes the remapped ID; every other column, including
                                    ' PageID and FloatingMatrixID, takes the source value.
                                    rwTempDest(0).Item(cl.ColumnName) = If(cl.ColumnName = "UserID", l_userid, drFrom.Item(cl.ColumnName))
                                End If
                                strUpdID = strUpdID & cl.ColumnName & "=@" & cl.ColumnName & ","
                                strParam = strParam & cl.DataType.ToString & ","
                                strUpdValues = strUpdValues & "@" & cl.ColumnName & ","
                                strUpdFields = strUpdFields & cl.ColumnName & ","
                            Next

                            ' Positional ? markers bind in the order the parameters are added; the
                            ' @ names are only labels.
                            CheckCommand = New OleDbCommand("Delete from LiveViewPages Where PageID=? And FloatingMatrixID=? And userID=?", cnTo)
                            CheckCommand.Parameters.AddWithValue("@PageID", drFrom.Item("PageID"))
                            CheckCommand.Parameters.AddWithValue("@FloatingMatrixID", drFrom.Item("FloatingMatrixID"))
                            CheckCommand.Parameters.AddWithValue("@UserID", l_userid)

                            CheckCommand.ExecuteNonQuery()
                            Call InsertPagesFor(l_userid, drFrom)
                            CheckCommand = New OleDbCommand("Update LiveViewPages Set DeviceName='' Where DeviceName Not In (Select DeviceName from DeviceConfig)", cnTo)
                            CheckCommand.ExecuteNonQuery()
                        End If
                    Catch ex As Exception
                    End Try
                ElseIf dtTempSrc.TableName = "MapSetMaster" Then
                    ' Map sets are always added, with UserID remapped by name, because choosing
                    ' this table emptied the target e-map tables. An unknown user name throws at
                    ' rwu(0) and fails the import.
                    Dim str_userName As String = ""
                    tmpSQL = "Select UserName From UserMaster Where UserID=" & drFrom.Item("userID")
                    Dim rd As OleDbDataReader = New OleDbCommand(tmpSQL, cnFrom).ExecuteReader
                    If rd.Read Then
                        str_userName = rd.Item("UserName")
                    End If
                    rd.Close()

                    Dim rwu() As DataRow
                    rwu = dsTo.Tables("UserMaster").Select("UserName='" & Replace(str_userName, "'", "''") & "'")

                    Dim l_userid As Integer = rwu(0).Item("UserID")

                    rwTempNew = dtTempDest.NewRow

                    strValues = ""
                    strFields = ""
                    strParam = ""
                    strID = ""
                    For Each cl As DataColumn In dtTempSrc.Columns
                        If cl.ColumnName = "UserID" Then
                            rwTempNew.Item(cl.ColumnName) = l_userid
                        Else
                            rwTempNew.Item(cl.ColumnName) = drFrom.Item(cl.ColumnName)
                        End If
                        strID = strID & "@" & cl.ColumnName & ","
                        strParam = strParam & cl.DataType.ToString & ","
                        strValues = strValues & "@" & cl.ColumnName & ","
                        strFields = strFields & cl.ColumnName & ","
                    Next
                    dsTo.Tables(dtTempSrc.TableName).Rows.Add(rwTempNew)
                ElseIf dtTempSrc.TableName = "MapMaster" Then
                    ' Copied as is, with no matching or remapping.
                    rwTempNew = dtTempDest.NewRow

                    strValues = ""
                    strFields = ""
                    strParam = ""
                    strID = ""
                    For Each cl As DataColumn In dtTempSrc.Columns
                        rwTempNew.Item(cl.ColumnName) = drFrom.Item(cl.ColumnName)
                        strID = strID & "@" & cl.ColumnName & ","
                        strParam = strParam & cl.DataType.ToString & ","
                        strValues = strValues & "@" & cl.ColumnName & ","
                        strFields = strFields & cl.ColumnName & ","
                    Next
                    dsTo.Tables(dtTempSrc.TableName).Rows.Add(rwTempNew)
                ElseIf dtTempSrc.TableName = "MapObjectMaster" Then
                    ' The device is remapped through its MAC: the source DeviceID gives a MAC, and
                    ' the MAC gives the target DeviceID. The source ID is kept when either step
                    ' finds nothing.
                    Dim tmpMAC As String = ""
                    Dim lDeviceID As Integer = drFrom.Item("DeviceID")
                    tmpSQL = "Select Mac From DeviceConfig Where DeviceID=" & drFrom.Item("DeviceID")
                    If cnFrom.State <> ConnectionState.Open Then cnFrom.Open()
                    Dim rdFrom As OleDbDataReader = New OleDbCommand(tmpSQL, cnFrom).ExecuteReader
                    If rdFrom.Read = True Then
                        tmpMAC = rdFrom.Item("MAC")
                    End If
                    rdFrom.Close()
                    tmpSQL = "Select DeviceID From DeviceConfig Where MAC = '" & Replace(tmpMAC, "'", "''") & "'"
                    Dim rdTo As OleDbDataReader = New OleDbCommand(tmpSQL, cnTo).ExecuteReader
                    If rdTo.Read = True Then
                        lDeviceID = rdTo.Item("DeviceID")
                    End If
                    rdTo.Close()
                    rwTempNew = dtTempDest.NewRow

                    strValues = ""
                    strFields = ""
                    strParam = ""
                    strID = ""
                    For Each cl As DataColumn In dtTempSrc.Columns
                        If cl.ColumnName = "DeviceId" Then
                            rwTempNew.Item(cl.ColumnName) = lDeviceID
                        Else
                            rwTempNew.Item(cl.ColumnName) = drFrom.Item(cl.ColumnName)
                        End If
                        strID = strID & "@" & cl.ColumnName & ","
                        strParam = strParam & cl.DataType.ToString & ","
                        strValues = strValues & "@" & cl.ColumnName & ","
                        strFields = strFields & cl.ColumnName & ","
                    Next
                    dsTo.Tables(dtTempSrc.TableName).Rows.Add(rwTempNew)

                ElseIf dtTempSrc.TableName = "AlarmProcedureData" Then
                    ' Copied column for column with no matching or remapping.
                    rwTempNew = dtTempDest.NewRow

                    strValues = ""
                    strFields = ""
                    strParam = ""
                    strID = ""
                    For Each cl As DataColumn In dtTempSrc.Columns
                        rwTempNew.Item(cl.ColumnName) = drFrom.Item(cl.ColumnName)
                        strID = strID & "@" & cl.ColumnName & ","
                        strParam = strParam & cl.DataType.ToString & ","
                        strValues = strValues & "@" & cl.ColumnName & ","
                        strFields = strFields & cl.ColumnName & ","
                    Next
                    dsTo.Tables(dtTempSrc.TableName).Rows.Add(rwTempNew)
                ElseIf dtTempSrc.TableName = "AutoAlarmOption" Then
                    ' Same plain copy as AlarmProcedureData.
                    rwTempNew = dtTempDest.NewRow

                    strValues = ""
                    strFields = ""
                    strParam = ""
                    strID = ""
                    For Each cl As DataColumn In dtTempSrc.Columns
                        rwTempNew.Item(cl.ColumnName) = drFrom.Item(cl.ColumnName)
                        strID = strID & "@" & cl.ColumnName & ","
                        strParam = strParam & cl.DataType.ToString & ","
                        strValues = strValues & "@" & cl.ColumnName & ","
                        strFields = strFields & cl.ColumnName & ","
                    Next
                    dsTo.Tables(dtTempSrc.TableName).Rows.Add(rwTempNew)
                ElseIf dtTempSrc.TableName = "AlarmOptionRelatedListConfig" Then
                    ' Same plain copy as AlarmProcedureData.
                    rwTempNew = dtTempDest.NewRow
                    strValues = ""
                    strFields = ""
                    strParam = ""
                    strID = ""
                    For Each cl As DataColumn In dtTempSrc.Columns
                        rwTempNew.Item(cl.ColumnName) = drFrom.Item(cl.ColumnName)
                        strID = strID & "@" & cl.ColumnName & ","
                        strParam = strParam & cl.DataType.ToString & ","
                        strValues = strValues & "@" & cl.ColumnName & ","
                        strFields = strFields & cl.ColumnName & ","
                    Next
                    dsTo.Tables(dtTempSrc.TableName).Rows.Add(rwTempNew)
                ElseIf dtTempSrc.TableName = "AlarmActionTaken" Then
                    ' Same plain copy as AlarmProcedureData.
                    rwTempNew = dtTempDest.NewRow

                    strValues = ""
                    strFields = ""
                    strParam = ""
                    strID = ""
                    For Each cl As DataColumn In dtTempSrc.Columns
                        rwTempNew.Item(cl.ColumnName) = drFrom.Item(cl.ColumnName)
                        strID = strID & "@" & cl.ColumnName & ","
                        strParam = strParam & cl.DataType.ToString & ","
                        strValues = strValues & "@" & cl.ColumnName & ","
                        strFields = strFields & cl.ColumnName & ","
                    Next
                    dsTo.Tables(dtTempSrc.TableName).Rows.Add(rwTempNew)
                ElseIf dtTempSrc.TableName = "RelatedCameraList" Then
                    ' DeviceID is remapped through the MAC as in MapObjectMaster; other columns
                    ' are copied.
                    Dim tmpMAC As String = ""
                    Dim lDeviceID As Integer = drFrom.Item("DeviceID")
                    tmpSQL = "Select Mac From DeviceConfig Where DeviceID=" & drFrom.Item("DeviceID")
                    If cnFrom.State <> ConnectionState.Open Then cnFrom.Open()
                    Dim rdFrom As OleDbDataReader = New OleDbCommand(tmpSQL, cnFrom).ExecuteReader
                    If rdFrom.Read = True Then
                        tmpMAC = rdFrom.Item("MAC")
                    End If
                    rdFrom.Close()
                    tmpSQL = "Select DeviceID From DeviceConfig Where MAC = '" & Replace(tmpMAC, "'", "''") & "'"
                    Dim rdTo As OleDbDataReader = New OleDbCommand(tmpSQL, cnTo).ExecuteReader
                    If rdTo.Read = True Then
                        lDeviceID = rdTo.Item("DeviceID")
                    End If
                    rdTo.Close()
                    rwTempNew = dtTempDest.NewRow

                    strValues = ""
                    strFields = ""
                    strParam = ""
                    strID = ""
                    For Each cl As DataColumn In dtTempSrc.Columns
                        If cl.ColumnName = "DeviceID" Then
                            rwTempNew.Item(cl.ColumnName) = lDeviceID
                        Else
                            rwTempNew.Item(cl.ColumnName) = drFrom.Item(cl.ColumnName)
                        End If
                        strID = strID & "@" & cl.ColumnName & ","
                        strParam = strParam & cl.DataType.ToString & ","
                        strValues = strValues & "@" & cl.ColumnName & ","
                        strFields = strFields & cl.ColumnName & ","
                    Next
                    dsTo.Tables(dtTempSrc.TableName).Rows.Add(rwTempNew)
                ElseIf dtTempSrc.TableName = "SOPAlarmLog" Then
                    ' DeviceID is remapped through the MAC as in MapObjectMaster; every row is
                    ' appended.
                    Dim tmpMAC As String = ""
                    Dim lDeviceID As Integer = drFrom.Item("DeviceID")
                    tmpSQL = "Select Mac From DeviceConfig Where DeviceID=" & drFrom.Item("DeviceID")
                    If cnFrom.State <> ConnectionState.Open Then cnFrom.Open()
                    Dim rdFrom As OleDbDataReader = New OleDbCommand(tmpSQL, cnFrom).ExecuteReader
                    If rdFrom.Read = True Then
                        tmpMAC = rdFrom.Item("MAC")
                    End If
                    rdFrom.Close()
                    tmpSQL = "Select DeviceID From DeviceConfig Where MAC = '" & Replace(tmpMAC, "'", "''") & "'"
                    Dim rdTo As OleDbDataReader = New OleDbCommand(tmpSQL, cnTo).ExecuteReader
                    If rdTo.Read = True Then
                        lDeviceID = rdTo.Item("DeviceID")
                    End If
                    rdTo.Close()
                    rwTempNew = dtTempDest.NewRow

                    strValues = ""
                    strFields = ""
                    strParam = ""
                    strID = ""
                    For Each cl As DataColumn In dtTempSrc.Columns
                        If cl.ColumnName = "DeviceID" Then
                            rwTempNew.Item(cl.ColumnName) = lDeviceID
                        Else
                            rwTempNew.Item(cl.ColumnName) = drFrom.Item(cl.ColumnName)
                        End If
                        strID = strID & "@" & cl.ColumnName & ","
                        strParam = strParam & cl.DataType.ToString & ","
                        strValues = strValues & "@" & cl.ColumnName & ","
                        strFields = strFields & cl.ColumnName & ","
                    Next
                    dsTo.Tables(dtTempSrc.TableName).Rows.Add(rwTempNew)
                ElseIf dtTempSrc.TableName = "SOPAlarmOption" Then
                    ' Same plain copy as AlarmProcedureData.
                    rwTempNew = dtTempDest.NewRow
                    strValues = ""
                    strFields = ""
                    strParam = ""
                    strID = ""
                    For Each cl As DataColumn In dtTempSrc.Columns
                        rwTempNew.Item(cl.ColumnName) = drFrom.Item(cl.ColumnName)
                        strID = strID & "@" & cl.ColumnName & ","
                        strParam = strParam & cl.DataType.ToString & ","
                        strValues = strValues & "@" & cl.ColumnName & ","
                        strFields = strFields & cl.ColumnName & ","
                    Next
                    dsTo.Tables(dtTempSrc.TableName).Rows.Add(rwTempNew)
                ElseIf dtTempSrc.TableName = "SOPAlarmOptionProcedure" Then
                    ' UserID is remapped by name; an unknown name throws at rwu(0) and fails the
                    ' import.
                    Dim str_userName As String = ""
                    tmpSQL = "Select UserName From UserMaster Where UserID=" & drFrom.Item("userID")
                    Dim rd As OleDbDataReader = New OleDbCommand(tmpSQL, cnFrom).ExecuteReader
                    If rd.Read Then
                        str_userName = rd.Item("UserName")
                    End If
                    rd.Close()

                    Dim rwu() As DataRow
                    rwu = dsTo.Tables("UserMaster").Select("UserName='" & Replace(str_userName, "'", "''") & "'")

                    Dim l_userid As Integer = rwu(0).Item("UserID")

                    rwTempNew = dtTempDest.NewRow

                    strValues = ""
                    strFields = ""
                    strParam = ""
                    strID = ""
                    For Each cl As DataColumn In dtTempSrc.Columns
                        If cl.ColumnName = "UserID" Then
                            rwTempNew.Item(cl.ColumnName) = l_userid
                        Else
                            rwTempNew.Item(cl.ColumnName) = drFrom.Item(cl.ColumnName)
                        End If
                        strID = strID & "@" & cl.ColumnName & ","
                        strParam = strParam & cl.DataType.ToString & ","
                        strValues = strValues & "@" & cl.ColumnName & ","
                        strFields = strFields & cl.ColumnName & ","
                    Next
                    dsTo.Tables(dtTempSrc.TableName).Rows.Add(rwTempNew)

                ElseIf dtTempSrc.TableName = "AlarmLogs" Then
                    ' Each log row is appended with both IDs remapped. A null or unknown source
                    ' user becomes 0, a known one takes its target UserID, and DeviceID goes
                    ' through the MAC. An error drops that one row, and the rest continue.
                    If cnFrom.State <> ConnectionState.Open Then
                        cnFrom.Open()
                    End If
                    Try
                        rwTempNew = dtTempDest.NewRow

                        strValues = ""
                        strFields = ""
                        strParam = ""
                        strID = ""
                        For Each cl As DataColumn In dtTempSrc.Columns
                            If cl.ColumnName = "UserID" Then
                                If IsDBNull(drFrom.Item("userID")) Then
                                    rwTempNew.Item(cl.ColumnName) = 0
                                Else
                                    Dim str_userName As String = ""
                                    tmpSQL = "Select UserName From UserMaster Where UserID=" & drFrom.Item("userID")
                                    Dim rd As OleDbDataReader = New OleDbCommand(tmpSQL, cnFrom).ExecuteReader
                                    If rd.Read Then
                                        str_userName = rd.Item("UserName")
                                    End If
                                    rd.Close()
                                    ' A user ID with no user name in the source stores 0 without a
                                    ' target lookup.
                                    If str_userName = "" Then
                                        rwTempNew.Item(cl.ColumnName) = 0
                                    Else
                                        Dim rwu() As DataRow
                                        rwu = dsTo.Tables("UserMaster").Select("UserName='" & Replace(str_userName, "'", "''") & "'")
                                        ' A name that exists in the source but not in dsTo throws
                                        ' here, which drops the row.
                                        rwTempNew.Item(cl.ColumnName) = rwu(0).Item("UserID")
                                    End If
                                End If
                            ElseIf cl.ColumnName = "DeviceID" Then
                                Dim tmpMAC As String = ""
                                Dim lDeviceID As Integer = drFrom.Item("DeviceID")
                                tmpSQL = "Select Mac From DeviceConfig Where DeviceID=" & drFrom.Item("DeviceID")
                                Dim rdFrom As OleDbDataReader = New OleDbCommand(tmpSQL, cnFrom).ExecuteReader
                                If rdFrom.Read = True Then
                                    tmpMAC = rdFrom.Item("MAC")
                                End If
                                rdFrom.Close()
                                tmpSQL = "Select DeviceID From DeviceConfig Where MAC = '" & Replace(tmpMAC, "'", "''") & "'"
                                Dim rdTo As OleDbDataReader = New OleDbCommand(tmpSQL, cnTo).ExecuteReader
                                If rdTo.Read = True Then
                                    lDeviceID = rdTo.Item("DeviceID")
                                End If
                                rdTo.Close()
                                rwTempNew.Item(cl.ColumnName) = lDeviceID
                            Else
                                rwTempNew.Item(cl.ColumnName) = drFrom.Item(cl.ColumnName)
                            End If
                            strID = strID & "@" & cl.ColumnName & ","
                            strParam = strParam & cl.DataType.ToString & ","
                            strValues = strValues & "@" & cl.ColumnName & ","
                            strFields = strFields & cl.ColumnName & ","
                        Next
                        dsTo.Tables(dtTempSrc.TableName).Rows.Add(rwTempNew)

                    Catch ex As Exception

                    End Try
                End If
            Next
            ' Commands are built only when some row in this pass produced insert or update lists.
            If strValues.ToString <> "" Or strUpdValues.ToString <> "" Then
                ' Drops the trailing comma before splitting. strParam holds one .NET type name per
                ' column, for example 'System.String,System.Int32'.
                strParam = Mid(strParam, 1, strParam.Length - 1)
                Dim strParaArr1() As String
                strParaArr1 = strParam.Split(",")
                If strValues.ToString <> "" Then
                    strID = Mid(strID, 1, strID.Length - 1)
                    strValues = Mid(strValues, 1, strValues.Length - 1)
                    strFields = Mid(strFields, 1, strFields.Length - 1)
                    Dim strParaArr2() As String
                    Dim strParaArr3() As String
                    strParaArr2 = strValues.Split(",")
                    strParaArr3 = strFields.Split(",")
                    ' The column list is strID without its @ signs; for example '@Name,@Port'
                    ' gives 'Insert Into T (Name,Port)'.
                    strTableNames = "Insert Into " & dtTempSrc.TableName
                    strTableNames = strTableNames & " (" & strID.Replace("@", "") & ")"
                    strTableNames = strTableNames & " Values("
                    strTableNames = strTableNames & strFields
                    strTableNames = strTableNames & " )"
                    ' toAdapter is shared across tables, and its InsertCommand is replaced on each
                    ' pass that builds one.
                    toAdapter.InsertCommand = New OleDbCommand(strTableNames, cnTo)

                    With toAdapter.InsertCommand.Parameters
                        ' Adds one parameter per column, typed from strParam and bound to the
                        ' same-named source column so the adapter fills it from each Added row.
                        ' Int64 is sent as a 32-bit Integer. A type not listed gets no parameter,
                        ' and its name is shown in a message box.
                        For i = 0 To strID.Split(",").Length - 1
                            Select Case strParaArr1(i).ToString
                                Case "System.Int32", "System.Int64" : .Add(strParaArr2(i), OleDbType.Integer, 0, strParaArr3(i))
                                Case "System.VarChar", "System.String" : .Add(strParaArr2(i), OleDbType.VarChar, 0, strParaArr3(i))
                                Case "System.Boolean" : .Add(strParaArr2(i), OleDbType.Boolean, 0, strParaArr3(i))
                                Case "System.Double" : .Add(strParaArr2(i), OleDbType.Double, 0, strParaArr3(i))
                                Case "System.Byte[]" : .Add(strParaArr2(i), OleDbType.Binary, 0, strParaArr3(i))
                                Case Else : MsgBox(strParaArr1(i).ToString)
                            End Select
                        Next
                    End With

                End If
                ' Built only when an overwrite happened in this pass; otherwise the UpdateCommand
                ' set for an earlier table stays on toAdapter.
                If strUpdValues.ToString <> "" Then
                    strUpdID = Mid(strUpdID, 1, strUpdID.Length - 1)
                    strUpdValues = Mid(strUpdValues, 1, strUpdValues.Length - 1)
                    strUpdFields = Mid(strUpdFields, 1, strUpdFields.Length - 1)
                    Dim strparaarr4() As String
                    Dim strparaarr5() As String
                    strparaarr4 = strUpdValues.Split(",")
                    strparaarr5 = strUpdFields.Split(",")
                    ' The SET list pairs each column with its parameter, and sFilter supplies the
                    ' key condition chosen by the branch.
                    toAdapter.UpdateCommand = New OleDbCommand("Update " & dtTempSrc.TableName & " Set " & strUpdID & " " & sFilter, cnTo)

                    With toAdapter.UpdateCommand.Parameters
                        ' Same typing as the insert but without Byte[], which therefore falls into
                        ' the message-box case.
                        For i = 0 To strparaarr4.Length - 1
                            Select Case strParaArr1(i).ToString
                                Case "System.Int32", "System.Int64" : .Add(strparaarr4(i), OleDbType.Integer, 0, strparaarr5(i))
                                Case "System.VarChar", "System.String" : .Add(strparaarr4(i), OleDbType.VarChar, 0, strparaarr5(i))
                                Case "System.Boolean" : .Add(strparaarr4(i), OleDbType.Boolean, 0, strparaarr5(i))
                                Case "System.Double" : .Add(strparaarr4(i), OleDbType.Double, 0, strparaarr5(i))
                                Case Else : MsgBox(strParaArr1(i).ToString)
                            End Select
                        Next
                    End With
                End If

                ' toAdapter sends every Added row through InsertCommand and every Modified row
                ' through UpdateCommand. Because ContinueUpdateOnError is set, a row the database
                ' rejects gets a RowError and the rest of the table continues. The first such error
                ' then ends the import as failed.
                If (dtTempDest.GetChanges IsNot Nothing) Then
                    toAdapter.ContinueUpdateOnError = True
                    toAdapter.Update(dsTo.Tables(dtTempSrc.TableName))
                    If dtTempDest.HasErrors Then Throw New Exception(dtTempDest.GetErrors()(0).RowError)
                    ' AcceptChanges marks the saved rows Unchanged, so they stay in dsTo for
                    ' lookups by later tables without being sent again.
                    dtTempDest.AcceptChanges()
                End If
            End If
            ' Cleared so the next table pass starts without the previous target table.
            dtTempDest = Nothing
           Next
l_Break:
            ' Runs after all tables, or after the e-map refusal. IP cameras are ranked by
            ' DeviceID: the lowest maxAllowRecording of them get AllowArchive True and the rest
            ' False. For example, a limit of 4 with IP camera IDs 3, 7, 9, 12 and 15 sets 15 to
            ' False and the other four to True.
            strTableNames = "Update DeviceConfig Set AllowArchive=False Where DeviceType = 'IP Camera' And DeviceID Not In (Select" _
                                 & " Top " & maxAllowRecording & " DeviceID From DeviceConfig Where DeviceType='IP Camera' Order By DeviceID)"
            CheckCommand = New OleDbCommand(strTableNames, cnTo)
            CheckCommand.ExecuteNonQuery()
            strTableNames = "Update DeviceConfig Set AllowArchive=True Where DeviceType = 'IP Camera' And DeviceID In (Select" _
                            & " Top " & maxAllowRecording & " DeviceID From DeviceConfig Where DeviceType='IP Camera' Order By DeviceID)"

            CheckCommand = New OleDbCommand(strTableNames, cnTo)
            CheckCommand.ExecuteNonQuery()
            ' DVR and Mobile DVR devices get the same treatment, with maxAllowAutoArchive as the
            ' limit.
            strTableNames = "Update DeviceConfig Set AllowArchive=False Where DeviceType In('DVR','Mobile DVR') And DeviceID Not In (Select" _
                                & " Top " & maxAllowAutoArchive & " DeviceID From DeviceConfig Where DeviceType In ('DVR', 'Mobile DVR') Order By DeviceID)"
            CheckCommand = New OleDbCommand(strTableNames, cnTo)
            CheckCommand.ExecuteNonQuery()
            strTableNames = "Update DeviceConfig Set AllowArchive=True Where DeviceType In ('DVR','Mobile DVR') And DeviceID In (Select" _
                                 & " Top " & maxAllowAutoArchive & " DeviceID From DeviceConfig Where DeviceType In ('DVR', 'Mobile DVR') Order By DeviceID)"
            CheckCommand = New OleDbCommand(strTableNames, cnTo)
            CheckCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            ' Work already written, including whole earlier tables and any pages copied in this
            ' pass, stays in the target; the message names the table in progress.
            MsgBox("While Importing " & dtTempSrc.TableName & " table " & vbCr & ex.Message)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Replaces one matrix's pages for a user in the target. It reads the source PageMaster rows
    ''' for the source matrix and user, then deletes the target PageMaster and LiveviewPages rows
    ''' for that matrix and NewUserID. Each source page and live-view cell is then inserted with
    ''' FloatingMatrixId taken from FromRw and UserID set to NewUserID. Errors in each half are
    ''' swallowed, so a failing row ends only that half.
    ''' </summary>
    Private Sub InsertPagesFor(ByVal NewFloatingMatrixID As Integer, ByVal NewUserID As Integer, ByVal FromRw As DataRow)
        Dim toCommand As OleDbCommand
        Dim FrCommand As OleDbCommand
        Dim strSql As String

        strSql = "Select * from PageMaster Where FloatingMatrixID = " & FromRw("FloatingMatrixID") & " And UserID = " & FromRw("UserID")
        Dim fromAdapter As OleDbDataAdapter = New OleDbDataAdapter(New OleDbCommand(strSql, cnFrom))
        Dim fromDT As New DataTable
        Dim toDT As New DataTable
        FrCommand = New OleDbCommand
        toCommand = New OleDbCommand

        fromDT.Clear()
        fromAdapter.Fill(fromDT)

        Dim strFncValues As String = ""
        Dim Cntr As Integer
        Try
            ' Deleting for the new user first makes a repeated copy replace the pages instead of
            ' duplicating them.
            strSql = "Delete From PageMaster Where FloatingMatrixID = " & FromRw("FloatingMatrixID") & " And UserID = " & NewUserID
            toCommand = New OleDbCommand(strSql, cnTo)
            Cntr = toCommand.ExecuteNonQuery 'RETORNS NUMBER OF ROWS DELETED
            Debug.Print(Cntr & " Records deleted")

            strSql = "Delete From LiveviewPages Where FloatingMatrixID = " & FromRw("FloatingMatrixID") & " And UserID = " & NewUserID
            toCommand = New OleDbCommand(strSql, cnTo)
            Cntr = toCommand.ExecuteNonQuery 'RETORNS NUMBER OF ROWS DELETED
            Debug.Print(Cntr & " Records deleted")

            For Each fr_row As DataRow In fromDT.Rows
                strSql = "Insert Into PageMaster ("
                toCommand = New OleDbCommand("", cnTo)
                ' Every column name goes into the column list, and Int32, Boolean and String
                ' columns also get a value. For example, columns PageID, UserID and PageName give
                ' 'Insert Into PageMaster (PageID, UserID, PageName) Values (?, ?, ?)', with
                ' UserID taken from NewUserID.
                For Each tempFromCol As DataColumn In fromDT.Columns
                    strSql = strSql & tempFromCol.ColumnName & ", "
                    ' Values are passed as parameters, one "?" each, so a null value goes in as
                    ' Null. For example a row (1, "Lobby's") becomes Values (?, ?).
                    If tempFromCol.DataType.Name = "Int32" Or _
                    tempFromCol.DataType.Name = "Boolean" Then
                        If tempFromCol.ColumnName = "FloatingMatrixId" Then
                            toCommand.Parameters.AddWithValue("?", FromRw("FloatingMatrixID"))
                        ElseIf tempFromCol.ColumnName = "UserID" Then
                            toCommand.Parameters.AddWithValue("?", NewUserID)
                        Else
                            toCommand.Parameters.AddWithValue("?", fr_row.Item(tempFromCol))
                        End If
                        strFncValues = strFncValues & "?, "
                    ElseIf tempFromCol.DataType.Name = "String" Then
                        toCommand.Parameters.AddWithValue("?", fr_row.Item(tempFromCol))
                        strFncValues = strFncValues & "?, "
                    End If
                Next
                ' Mid drops the trailing ', ' from both lists, and strFncValues is then cleared
                ' for the next row.
                strSql = Mid(strSql, 1, (strSql.Length - 2)) & ")"
                strSql = strSql & " Values (" & Mid(strFncValues, 1, (strFncValues.Length - 2)) & ")"
                strFncValues = ""
                toCommand.CommandText = strSql
                toCommand.ExecuteNonQuery()
            Next
        Catch ex As Exception
        End Try

        ' The live-view cells are copied the same way; Double columns are also passed here.
        strSql = "Select * from LiveViewPages Where FloatingMatrixID = " & FromRw("FloatingMatrixID") & " And UserID = " & FromRw("UserID")
        fromAdapter = New OleDbDataAdapter(New OleDbCommand(strSql, cnFrom))
        fromDT = New DataTable
        fromDT.Clear()
        fromAdapter.Fill(fromDT)
        ' An error here ends the cell copy at that row; cells already inserted stay.
        Try
            For Each fr_row As DataRow In fromDT.Rows
                strSql = "Insert Into LiveViewPages ("
                FrCommand = New OleDbCommand("", cnTo)
                For Each tempFromCol As DataColumn In fromDT.Columns
                    strSql = strSql & tempFromCol.ColumnName & ", "
                    ' FloatingMatrixId and UserID are replaced as for pages; other values,
                    ' including Double columns, are copied.
                    If tempFromCol.DataType.Name = "Int32" Or _
                       tempFromCol.DataType.Name = "Boolean" Or _
                       tempFromCol.DataType.Name = "Double" Then
                        If tempFromCol.ColumnName = "FloatingMatrixId" Then
                            FrCommand.Parameters.AddWithValue("?", FromRw("FloatingMatrixID"))
                        ElseIf tempFromCol.ColumnName = "UserID" Then
                            FrCommand.Parameters.AddWithValue("?", NewUserID)
                        Else
                            FrCommand.Parameters.AddWithValue("?", fr_row.Item(tempFromCol))
                        End If
                        strFncValues = strFncValues & "?, "
                    ElseIf tempFromCol.DataType.Name = "String" Then
                        Debug.Print(fr_row.Item(tempFromCol).ToString)
                        FrCommand.Parameters.AddWithValue("?", fr_row.Item(tempFromCol))
                        strFncValues = strFncValues & "?, "
                    End If
                Next
                strSql = Mid(strSql, 1, (strSql.Length - 2)) & ")"

                strSql = strSql & " Values (" & Mid(strFncValues, 1, (strFncValues.Length - 2)) & ")"
                strFncValues = ""
                FrCommand.CommandText = strSql
                FrCommand.ExecuteNonQuery()
            Next
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Copies the live-view cells of one standalone page, with FloatingMatrixID 0, from the source
    ''' user to NewUserID in the target. Unlike the matrix overload it deletes nothing first, so the
    ''' PageMaster branch either calls it for a page new to the target or deletes the old cells
    ''' itself beforehand. A column of another type shows its type name; errors stop the copy at
    ''' that row.
    ''' </summary>
    Private Sub InsertPagesFor(ByVal NewUserID As Integer, ByVal FromRw As DataRow)

        Dim FrCommand As OleDbCommand
        Dim strSql As String = ""
        Dim toDT As New DataTable

        ' FromRw holds source IDs, so the select uses the source PageId and UserID.
        strSql = "Select * from LiveViewPages Where PageID = " & FromRw("PageId") & " And FloatingMatrixID = 0 And UserID = " & FromRw("UserID")
        Dim fromAdapter As OleDbDataAdapter = New OleDbDataAdapter(New OleDbCommand(strSql, cnFrom))
        toDT.Clear()
        fromAdapter.Fill(toDT)

        Dim strFncValues As String = ""

        Try
            For Each fr_row As DataRow In toDT.Rows
                strSql = "Insert Into LiveViewPages ("
                FrCommand = New OleDbCommand("", cnTo)
                For Each tempFromCol As DataColumn In toDT.Columns
                    strSql = strSql & tempFromCol.ColumnName & ", "
                    If tempFromCol.DataType.Name = "Int32" Or _
                       tempFromCol.DataType.Name = "Boolean" Or _
                       tempFromCol.DataType.Name = "Double" Then
                        If tempFromCol.ColumnName = "UserID" Then
                            FrCommand.Parameters.AddWithValue("?", NewUserID)
                        Else
                            FrCommand.Parameters.AddWithValue("?", fr_row.Item(tempFromCol))
                        End If
                        strFncValues = strFncValues & "?, "
                    ElseIf tempFromCol.DataType.Name = "String" Then
                        Debug.Print(fr_row.Item(tempFromCol).ToString)
                        FrCommand.Parameters.AddWithValue("?", fr_row.Item(tempFromCol))
                        strFncValues = strFncValues & "?, "
                    Else
                        MsgBox(tempFromCol.DataType.Name)
                    End If
                Next
                strSql = Mid(strSql, 1, (strSql.Length - 2)) & ")"

                strSql = strSql & " Values (" & Mid(strFncValues, 1, (strFncValues.Length - 2)) & ")"
                strFncValues = ""
                FrCommand.CommandText = strSql
                FrCommand.ExecuteNonQuery()
            Next
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Joins the row's values in column order with commas; for example a row of 1 and 'Lobby' gives
    ''' '1,Lobby'. With no columns, Mid gets a length of -1 and throws, and the catch returns an
    ''' empty string.
    ''' </summary>
    Private Function getCSVRowValues(ByVal rw As DataRow) As String
        Try
            Dim strReturn, strTemp As String
            strTemp = ""
            For Each cl As DataColumn In rw.Table.Columns
                strTemp = strTemp & rw(cl.ColumnName) & ","
            Next
            strReturn = Mid(strTemp, 1, Len(strTemp) - 1)
            Return strReturn
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Joins the column names, each in square brackets, for example '[PageID],[PageName]'. A table
    ''' with no columns yields an empty string through the catch.
    ''' </summary>
    Private Function getCSVFieldNames(ByVal DataTab As DataTable) As String
        Try
            Dim strReturn, strTemp As String
            strTemp = ""
            For Each cl As DataColumn In DataTab.Columns
                strTemp = strTemp & "[" & cl.ColumnName & "],"
            Next
            strReturn = Mid(strTemp, 1, Len(strTemp) - 1)
            Return strReturn
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Steps back one page and resets Next to its plain caption, since only page 2 shows Import or
    ''' Export. Back is disabled on reaching page 0, so the buttons never take i below 0.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        cmdNext.Enabled = True
        cmdNext.Text = CheckCollection("Next")
        If i > -1 Then
            i = i - 1
            If i = 0 Then
                cmdBack.Enabled = False
            End If
            TabControl1.SelectedIndex = i
        Else
            cmdNext.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Close raises FormClosing, which restarts the companion programs before EndsProj is called.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
        EndsProj()
    End Sub

    ''' <summary>
    ''' Clearing the path on a mode change keeps a path picked for import from being used for
    ''' export, and the reverse.
    ''' </summary>
    Private Sub rdImport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdImport.CheckedChanged
        txtPath.Text = ""
    End Sub

    Private Sub rdExport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdExport.CheckedChanged
        txtPath.Text = ""
    End Sub

    ''' <summary>
    ''' Fills txtPath from an open dialog for import or a save dialog for export; cancelling leaves
    ''' the path as it was. The export default name is CMS_ followed by the current time in
    ''' yyyy_MM_dd_HH_mm form, in C:\.
    ''' </summary>
    Private Sub BUTTON4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BUTTON4.Click
        If rdImport.Checked Then
            OpenFileDialog1.Filter = "*.bak|*.bak"
            OpenFileDialog1.Multiselect = False
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Title = CheckCollection("Browse for importing CMS Settings File!")
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
            txtPath.Text = OpenFileDialog1.FileName
        Else
            Dim backupfilename As String = "CMS_" & Format(Date.Now, "yyyy_MM_dd_HH_mm") & ".bak"
            SaveFileDialog1.Title = CheckCollection("Browse for exporting CMS Settings File!")
            SaveFileDialog1.Filter = "*.bak|*.bak"
            SaveFileDialog1.InitialDirectory = "C:\"
            SaveFileDialog1.FileName = backupfilename
            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
            txtPath.Text = SaveFileDialog1.FileName
        End If
    End Sub

    ''' <summary>
    ''' Item 0 acts as check-all. e.CurrentValue is its state before the click, so every other item
    ''' is set to the opposite, which is item 0's new state; checking an unchecked item 0 checks
    ''' items 1 and up. Setting other items raises this handler again, but only index 0 fans out.
    ''' </summary>
    Private Sub lstchkTables_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstchkTables.ItemCheck
        If e.Index = 0 Then
            For iItem As Integer = 1 To lstchkTables.Items.Count - 1
                lstchkTables.SetItemCheckState(iItem, If(e.CurrentValue = CheckState.Checked, CheckState.Unchecked, CheckState.Checked))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Arrow, Home and End keys are swallowed while the tab strip has focus, so pages change only
    ''' through Next and Back and stay in step with i.
    ''' </summary>
    Private Sub TabControl1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TabControl1.KeyDown
        If Me.TabControl1.Focused Then
            If e.KeyCode = Windows.Forms.Keys.Left Or _
                e.KeyCode = Windows.Forms.Keys.Home Or _
                e.KeyCode = Windows.Forms.Keys.End Or _
                e.KeyCode = Windows.Forms.Keys.Right Or _
                e.KeyCode = Windows.Forms.Keys.Up Or _
                e.KeyCode = Windows.Forms.Keys.Down Then
                e.Handled = True
            End If
        End If
    End Sub
End Class
