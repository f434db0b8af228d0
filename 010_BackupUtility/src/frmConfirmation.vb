' Shows one record from the backup beside the matching installed record and asks whether the
' import should overwrite or skip it. The caller fills the two grids through FillDGV, once with
' "Source" for the installed row (dgvDBFrom) and once with "Target" for the backup row (dgvDBTo).
' Each of the five buttons stores its own translated caption in the shared ConfirmationAnswer,
' closes the form and adds a line to BackupLogFile. The Load handler creates that log file if it
' is missing, so it exists before any button writes to it.
Option Explicit On

Imports System.Data
Imports System.Data.OleDb
Imports System.IO

Public Class frmConfirmation

    ''' <summary>
    ''' Builds one row in the chosen grid for DeviceConfig, FloatingMatrixMaster or PageMaster rows.
    ''' For any other table name, or a db value other than "Source" or "Target", the grid is left as
    ''' it was. Any exception is shown in a message box, and the grid may then be only partly
    ''' filled.
    ''' </summary>
    Public Sub FillDGV(ByVal db As String, ByVal FilteredRow As DataRow, ByVal TableName As String)
        ' The "Source" grid shows the installed row, whose user is looked up on cnTo, which the
        ' import holds open. The "Target" grid shows the backup's row, looked up on cnFrom, so it
        ' is opened before either grid is filled.
        If cnFrom.State <> ConnectionState.Open Then cnFrom.Open()
        Try
            ' The label starts hidden for every table but PageMaster, and the FloatingMatrixMaster
            ' branch below shows it again. So the warning appears only for those two tables, each
            ' with its own text.
            Label1.Visible = (TableName = "PageMaster")
            If TableName = "PageMaster" Then
                Label1.Visible = True
                Label1.Text = CheckCollection("If you overwrite the following data, the whole page will be overwritten, and this may loss " & _
                    "current settings of the liveview page.")
            ElseIf TableName = "FloatingMatrixMaster" Then
                Label1.Visible = True
                Label1.Text = CheckCollection("If you overwrite the following data, the whole window will be overwritten, and this may loss " & _
                    "current settings of the liveview page.")
            End If
            ' Refresh repaints the label at once, so its new text shows while the grids are still
            ' being filled.
            Label1.Refresh()

            If db = "Source" Then
                With dgvDBFrom
                    .Columns.Clear()
                    .Rows.Clear()

                    If TableName = "DeviceConfig" Then
                        .Columns.Add("DeviceName", CheckCollection("Device Name"))
                        .Columns.Add("IP", CheckCollection("IP Address/DDNS Address"))

                        .Rows.Add()
                        .Rows(0).Cells(0).Value = FilteredRow("DeviceName")
                        ' With UseDDNS set, the cell shows the DDNS name plus a fixed domain
                        ' suffix. Otherwise it shows IP and Port joined by a colon; for example,
                        ' port 8000 gives "<IP>:8000".
                        .Rows(0).Cells(1).Value = If(FilteredRow("UseDDNS") = True, FilteredRow("DDNS") & ".dordaliaddns.com", FilteredRow("IP") & ":" & FilteredRow("Port"))
                    ElseIf TableName = "FloatingMatrixMaster" Then
                        Dim sql As String
                        Dim odr As OleDbDataReader
                        .Columns.Add("Floating Matrix Window", CheckCollection("Floating Matrix Window"))
                        .Columns.Add("User", CheckCollection("User"))

                        .Rows.Add()
                        .Rows(0).Cells(0).Value = FilteredRow("FloatingMatrixName")

                        sql = "Select UserName From UserMaster Where UserID=?"
                        Dim cmd As New OleDbCommand(sql, cnTo)
                        cmd.Parameters.AddWithValue("@UserID", FilteredRow("UserID"))
                        odr = cmd.ExecuteReader()
                        ' If no UserMaster row has this UserID, the User cell stays empty and no
                        ' error is raised.
                        If odr.Read Then .Rows(0).Cells(1).Value = odr("UserName")
                        odr.Close()
                        cmd.Dispose()
                    ElseIf TableName = "PageMaster" Then
                        Dim sql As String
                        Dim odr As OleDbDataReader
                        .Columns.Add("Page Name", CheckCollection("Page Name"))
                        .Columns.Add("Time Interval", CheckCollection("Time Interval"))
                        .Columns.Add("Page Location", CheckCollection("Page Location"))
                        .Columns.Add("User", CheckCollection("User"))

                        .Rows.Add()
                        .Rows(0).Cells(0).Value = FilteredRow("PageName")
                        .Rows(0).Cells(1).Value = FilteredRow("TimeInterval")
                        ' A FloatingMatrixID of 0 marks a page on the LiveView page. Any other
                        ' value marks a page inside a floating matrix window.
                        .Rows(0).Cells(2).Value = If(FilteredRow("FloatingMatrixID") = 0, "LiveView Page", "Floating Matrix")

                        sql = "Select UserName From UserMaster Where UserID=?"
                        Dim cmd As New OleDbCommand(sql, cnTo)
                        cmd.Parameters.AddWithValue("@UserID", FilteredRow("UserID"))
                        odr = cmd.ExecuteReader()
                        If odr.Read Then .Rows(0).Cells(3).Value = odr("UserName")
                        odr.Close()
                        cmd.Dispose()
                    End If

                    ' Clicking a column header does not sort, so the single row keeps the cells in
                    ' the order the code filled them.
                    For i As Integer = 0 To .Columns.Count - 1
                        .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
                    Next
                End With
            ElseIf db = "Target" Then
                With dgvDBTo
                    .Columns.Clear()
                    .Rows.Clear()

                    If TableName = "DeviceConfig" Then
                        ' The cells are written by index, not by column name, so this name
                        ' differing from the Source grid's "DeviceName" does not change which cell
                        ' gets which value.
                        .Columns.Add("Device Name", CheckCollection("Device Name"))
                        .Columns.Add("IP", CheckCollection("IP Address/DDNS Address"))

                        .Rows.Add()
                        .Rows(0).Cells(0).Value = FilteredRow("DeviceName").ToString
                        ' This uses the same address rule as the Source grid, so both grids show
                        ' matching text.
                        .Rows(0).Cells(1).Value = If(FilteredRow("UseDDNS") = True, FilteredRow("DDNS") & ".dordaliaddns.com", FilteredRow("IP") & ":" & FilteredRow("Port"))
                    ElseIf TableName = "FloatingMatrixMaster" Then
                        Dim sql As String
                        Dim odr As OleDbDataReader
                        .Columns.Add("Floating Matrix Window", CheckCollection("Floating Matrix Window"))
                        .Columns.Add("User", CheckCollection("User"))

                        .Rows.Add()
                        .Rows(0).Cells(0).Value = FilteredRow("FloatingMatrixName")

                        sql = "Select UserName From UserMaster Where UserID=?"
                        ' The backup's user names come from cnFrom, which was opened at the top of
                        ' this method.
                        Dim cmd As New OleDbCommand(sql, cnFrom)
                        cmd.Parameters.AddWithValue("@UserID", FilteredRow("UserID"))
                        odr = cmd.ExecuteReader()
                        If odr.Read Then .Rows(0).Cells(1).Value = odr("UserName")
                        odr.Close()
                        cmd.Dispose()
                    ElseIf TableName = "PageMaster" Then
                        Dim sql As String
                        Dim odr As OleDbDataReader
                        .Columns.Add("Page Name", CheckCollection("Page Name"))
                        .Columns.Add("Time Interval", CheckCollection("Time Interval"))
                        .Columns.Add("Page Location", CheckCollection("Page Location"))
                        .Columns.Add("User", CheckCollection("User"))

                        .Rows.Add()
                        .Rows(0).Cells(0).Value = FilteredRow("PageName")
                        .Rows(0).Cells(1).Value = FilteredRow("TimeInterval")
                        .Rows(0).Cells(2).Value = If(FilteredRow("FloatingMatrixID") = 0, "LiveView Page", "Floating Matrix")

                        sql = "Select UserName From UserMaster Where UserID=?"
                        Dim cmd As New OleDbCommand(sql, cnFrom)
                        cmd.Parameters.AddWithValue("@UserID", FilteredRow("UserID"))
                        odr = cmd.ExecuteReader()
                        If odr.Read Then .Rows(0).Cells(3).Value = odr("UserName")
                        odr.Close()
                        cmd.Dispose()
                    End If

                    For i As Integer = 0 To .Columns.Count - 1
                        .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
                    Next
                End With
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmConfirmation_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub frmConfirmation_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            SetTitleIcon(Me)
            ' AutoEllipsis may cut off a long warning. The tooltip below always holds the full
            ' PageMaster text.
            Label1.AutoEllipsis = True
            ToolTip1.SetToolTip(Label1, _
           CheckCollection("If you overwrite the following data, the whole page will be overwritten, and " & _
           "this may loss current settings of the liveview page."))
            Label3.Text = CheckCollection("Current version of 'CMS' is already contains the following data.")
            Label1.Text = CheckCollection("If you overwrite the following data, the whole page will be overwritten, and this may loss " & _
                "current settings of the liveview page.")
            Label4.Text = CheckCollection("Would you like to replace the existing record")
            Label2.Text = CheckCollection("With this record?")
            btnOverwriteCurrentRecord.Text = CheckCollection("Overwrite Current Record")
            btnOverwriteAllRecords.Text = CheckCollection("Overwrite All Records")
            btnSkipCurrentRecord.Text = CheckCollection("Skip Current Record")
            btnSkipAllRecords.Text = CheckCollection("Skip All Records")
            btnStopImportProcedure.Text = CheckCollection("Stop Import Process")
            ' The form's design-time title is passed through the same translation as every other
            ' caption.
            Me.Text = CheckCollection(Me.Text)

            ' File.Create returns an open stream, and closing it right away leaves an empty file
            ' that later log writes can use. Any error here is silently ignored.
            If File.Exists(BackupLogFile) = False Then
                File.Create(BackupLogFile).Close()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnOverwriteCurrentRecord1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOverwriteCurrentRecord.Click
        Try
            ' The stored answer is the caption after Load translated it, not the fixed English
            ' text.
            ConfirmationAnswer = btnOverwriteCurrentRecord.Text
            Me.Close()

            ' The log line describes the installed record shown in dgvDBFrom, not the backup
            ' record.
            With dgvDBFrom
                Dim record As String = ""
                For i As Integer = 0 To .Columns.Count - 1
                    ' Each cell becomes " [value],", so cells "Cam1" and "Admin" build " [Cam1],
                    ' [Admin],".
                    record &= " [" & .Rows(0).Cells(i).Value & "],"
                Next
                ' This drops the last comma, turning " [Cam1], [Admin]," into " [Cam1], [Admin]".
                ' With no columns, Len is 0 and Mid gets a negative length and throws. With no
                ' row, Rows(0) throws. In both cases the Catch discards the error and nothing is
                ' logged.
                record = Mid(record, 1, Len(record) - 1)
                ' Only this handler translates its log prefix. The other buttons log fixed English
                ' text.
                UpdateInLogFile(CheckCollection("Overwrite Current Record") & " ==> " & record)
            End With

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnOverwriteAllRecords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOverwriteAllRecords.Click
        Try
            ConfirmationAnswer = btnOverwriteAllRecords.Text
            Me.Close()
            UpdateInLogFile("Overwrite All Records.")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnSkipAllRecords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSkipAllRecords.Click
        ' This handler has no Try block, so an exception from closing or logging reaches the
        ' caller.
        ConfirmationAnswer = btnSkipAllRecords.Text
        Me.Close()
        UpdateInLogFile("Skip All Records.")
    End Sub

    Private Sub btnSkipCurrentRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSkipCurrentRecord.Click
        Try
            ConfirmationAnswer = btnSkipCurrentRecord.Text
            Me.Close()
            UpdateInLogFile("Skip Current Record.")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnStopImportProcedure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopImportProcedure.Click
        Try
            ConfirmationAnswer = btnStopImportProcedure.Text
            Me.Close()
            UpdateInLogFile("Import process aborted by user.")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
End Class
