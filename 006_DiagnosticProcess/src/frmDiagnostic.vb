' Brings the ActiveX controls in the application's OCX folder into the Windows system folder and
' registers them, showing progress on the form. Loading the form starts a worker thread that makes
' two passes over the folder. The first pass counts the files that are missing from the system
' folder or differ from their installed copy, and that count becomes the progress bar maximum. The
' second pass copies and registers those files. The worker changes the label and bar only through
' the AccessControl methods, passing text through the shared msg field, and finally kills every
' process named DiagnosticProcess.
Imports System.Windows.Forms
Imports System.Threading
Imports System.IO
Public Class frmDiagnostic
    Dim thrd As Threading.Thread
    Dim th As Threading.Thread
    ''' <summary>
    ''' Count of files needing an update, set by the first pass; it becomes the progress bar
    ''' maximum, and a count of zero picks the final display in AccessControl3.
    ''' </summary>
    Dim pcounter As Integer = 0
    ''' <summary>
    ''' Text handed from the worker thread to Label1, because the MethodInvoker callbacks take no
    ''' arguments.
    ''' </summary>
    Dim msg As String = ""
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The scan runs on its own thread so the form can paint while files are copied and
        ' registered.
        th = New Thread(AddressOf subUpdateOCX)
        Application.DoEvents()
        th.Start()
    End Sub

    Private Sub AccessControl()
        ' Called from the worker, this re-enters itself on the UI thread through Invoke, which
        ' blocks the worker until the control has been updated.
        If Me.InvokeRequired Then
            Dim d As New MethodInvoker(AddressOf AccessControl)
            Me.Invoke(d)
        Else
            Me.ProgressBar1.Maximum = pcounter
        End If
    End Sub
    Private Sub AccessControl1()
        ' Any exception is swallowed, including the one ProgressBar raises when Value would pass
        ' Maximum.
        Try
            If Me.InvokeRequired Then
                Dim d As New MethodInvoker(AddressOf AccessControl1)
                Me.Invoke(d)
            Else
                Me.Label1.Text = msg
                Me.ProgressBar1.Value += 1
            End If
        Catch ex As Exception

        End Try
       
    End Sub
    Private Sub AccessControl2()
        If Me.InvokeRequired Then
            Dim d As New MethodInvoker(AddressOf AccessControl2)
            Me.Invoke(d)
        Else
            Me.Label1.Text = msg
        End If
    End Sub
    Private Sub AccessControl3()
        If Me.InvokeRequired Then
            Dim d As New MethodInvoker(AddressOf AccessControl3)
            Me.Invoke(d)
        Else
            Me.Label1.Text = msg
            ' With nothing updated, Maximum becomes 1 and Value is raised once so the bar shows
            ' full. The sleep holds the UI thread, and the worker too, since Invoke waits.
            Me.ProgressBar1.Maximum = 1
            Me.ProgressBar1.Value += 1
            Threading.Thread.Sleep(500)
        End If
    End Sub
    Private Sub subUpdateOCX()
        Try
            System.Threading.Thread.Sleep(500)
            Dim syspath As String = Environ("windir")
            ' SysWOW64 is preferred when it exists, otherwise System32.
            If Directory.Exists(syspath & "\SysWOW64\") Then
                syspath &= "\SysWOW64\"
            ElseIf Directory.Exists(syspath & "\System32\") Then
                syspath &= "\System32\"
            End If
            Dim diroc As New DirectoryInfo(Application.StartupPath & "\OCX\")
            ' If the OCX folder is missing this throws, and the Catch below shows the message.
            Dim fileArr() As FileInfo = diroc.GetFiles
            For Each oc As FileInfo In fileArr
                Dim fLast As FileVersionInfo = FileVersionInfo.GetVersionInfo(oc.FullName)
                Dim strLast As String
                ' Each file is summarised as last-write time, file version, product version and
                ' size. The copies match only if all four agree: equal versions but sizes 1024 and
                ' 2048 still count as different.
                strLast = "CreationTime = " & oc.LastWriteTime
                strLast = strLast & "FileVersion = " & fLast.FileVersion
                strLast = strLast & "ProductVersion = " & fLast.ProductVersion
                strLast = strLast & "Size = " & oc.Length

                ' A file whose FileName contains IPNetMediaOCX.ocx is not counted unless it is
                ' missing from the system folder.
                If Not File.Exists(syspath & oc.Name) Then
                    pcounter += 1
                ElseIf InStr(fLast.FileName, "IPNetMediaOCX.ocx") Then
                Else
                    Dim finfo As FileInfo = New FileInfo(syspath & oc.Name)
                    Dim fVersion As FileVersionInfo = FileVersionInfo.GetVersionInfo(syspath & oc.Name)
                    Dim strfullname, strVersion As String
                    strfullname = "FullName = " & fVersion.FileName
                    strVersion = "CreationTime = " & finfo.LastWriteTime
                    strVersion = strVersion & "FileVersion = " & fVersion.FileVersion
                    strVersion = strVersion & "ProductVersion = " & fVersion.ProductVersion
                    strVersion = strVersion & "Size = " & finfo.Length
                    If strLast <> strVersion Then
                        pcounter += 1
                    End If
                End If
            Next
100:
            AccessControl()
            ' Second pass, using the same three cases as the count so the bar's Maximum matches
            ' the steps.
            For Each oc As FileInfo In fileArr
                Dim fLast As FileVersionInfo = FileVersionInfo.GetVersionInfo(oc.FullName)
                Dim strLast As String
                strLast = "CreationTime = " & oc.LastWriteTime
                strLast = strLast & "FileVersion = " & fLast.FileVersion
                strLast = strLast & "ProductVersion = " & fLast.ProductVersion
                strLast = strLast & "Size = " & oc.Length
                Debug.Print(fLast.FileName)

                If Not File.Exists(syspath & oc.Name) Then

                    IO.File.Copy(oc.FullName, syspath & oc.Name, True)
                    ' Style 2 runs Regsvr32 minimised without waiting, and -s suppresses its
                    ' dialogs.
                    Shell("Regsvr32  -s """ & syspath & oc.Name & """", 2)
                    msg = "Updating " & syspath & oc.Name
                    AccessControl1()
                    Threading.Thread.Sleep(1000)
                ElseIf InStr(fLast.FileName, "IPNetMediaOCX.ocx") Then
                    ' This file is not copied, but it still advances the bar.
                    AccessControl1()
                Else
                    Dim finfo As FileInfo = New FileInfo(syspath & oc.Name)
                    Dim fVersion As FileVersionInfo = fVersion.GetVersionInfo(syspath & oc.Name)
                    Dim strfullname, strVersion As String
                    strfullname = "FullName = " & fVersion.FileName
                    strVersion = "CreationTime = " & finfo.LastWriteTime
                    strVersion = strVersion & "FileVersion = " & fVersion.FileVersion
                    strVersion = strVersion & "ProductVersion = " & fVersion.ProductVersion
                    strVersion = strVersion & "Size = " & finfo.Length
                    If strLast <> strVersion Then
                        ' The old copy is unregistered before it is overwritten and the new copy
                        ' is registered afterwards. The copy waits until the unregistering Regsvr32
                        ' has finished.
                        Shell("Regsvr32  -u -s """ & fVersion.FileName & """", 2, True)
                        IO.File.Copy(oc.FullName, fVersion.FileName, True)
                        Shell("Regsvr32  -s """ & fVersion.FileName & """", 2)
                        msg = "Updating " & syspath & oc.Name
                        AccessControl1()
                        Threading.Thread.Sleep(1000)

                    End If
                End If
            Next
            If pcounter > 0 Then
                msg = "Process complete.."
                AccessControl2()
            Else
                msg = "Process complete.."
                AccessControl3()
            End If
            MsgBox("Please restart application.", MsgBoxStyle.Information, "Diagnostic Process")
            Threading.Thread.Sleep(1000)

            Dim p1() As Process
            ' This also ends the current program when it runs under this process name.
            p1 = Process.GetProcessesByName("DiagnosticProcess")
            For Each p As Process In p1
                p.Kill()
            Next
        Catch ex As Exception
            ' End stops the whole application right after the message.
            MsgBox(ex.Message)
            End
            msg = ex.Message
            AccessControl2()
        End Try
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Me.Close()
    End Sub


End Class
