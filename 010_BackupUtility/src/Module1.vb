' Copies every user table of an OLE DB database into an in-memory DataSet, with one loader for the
' backup source and one for the destination. Both loaders also provide form shaping, timestamped
' logging and shutdown cleanup. The loaders reuse module-level commands and adapters, so their
' state is shared and each call rebinds the commands to the connection it receives. Both loaders
' need an already open connection. Only the source loader closes it afterwards. EndsProj closes
' the forms and connections and removes the temporary database files.
Option Explicit On 
Imports System.Data.OleDb
Imports System.IO

Module Module1
    Public dsFrom As DataSet
    ''Backup Temp
    Public dsTo As DataSet
    Public cnFrom As New OleDbConnection
    Public cnTo As New OleDbConnection
    Public BackupLogFile As String = Application.StartupPath + "\Config\BackupLog.log"
    Public myAdapter As New OleDbDataAdapter
    Private myCommand As New OleDbCommand
    Public toAdapter As New OleDbDataAdapter
    Private toCommand As New OleDbCommand
    Public PrevTable As String
    Public ConfirmationAnswer As String
    ''' <summary>
    ''' GetOleDbSchemaTable is filtered to the TABLE type, so views and system tables are skipped.
    ''' For each table, FillSchema runs first so keys and column constraints exist before Fill adds
    ''' rows. On an error a message box is shown and the tables loaded so far are returned.
    ''' </summary>
    Public Function getDataSetAndFill_From(ByRef connection As OleDbConnection, Optional ByVal isExportSchema As Boolean = True) As DataSet
        Dim returnDataSet As DataSet = New DataSet
        Dim tableNames As DataSet = New DataSet
        Dim rowTable As DataRow
        Dim dataTable As DataTable
        Dim adapter As OleDbDataAdapter
        Dim selectCommand As Object
        Try
            myCommand.Connection = connection
            toCommand.Connection = connection

            dataTable = connection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

            For Each rowTable In dataTable.Rows ' loops over the schema to get the table names
                Dim tableName As String = rowTable("TABLE_NAME")
                selectCommand = "SELECT * FROM [" + tableName + "]"
                ' Only PageMaster gets a fixed row order, by PageID and then FloatingMatrixID;
                ' other tables come back in whatever order the provider returns.
                If tableName = "PageMaster" Then
                    selectCommand = selectCommand & " Order By PageID, FloatingMatrixID"
                End If
                adapter = New OleDbDataAdapter(New OleDbCommand(selectCommand, connection))
                adapter.FillSchema(returnDataSet, SchemaType.Source, tableName)
                myCommand.CommandText = selectCommand
                myAdapter.SelectCommand = myCommand
                myAdapter.Fill(returnDataSet, tableName)
            Next
            ' The connection is closed only after a successful load; on an error it stays open.
            connection.Close()
            Return returnDataSet
        Catch e As Exception
            MsgBox(e.Message + " #6565665")

        End Try
        Return returnDataSet
    End Function
    ''' <summary>
    ''' This works like getDataSetAndFill_From, but every table uses a plain SELECT and the
    ''' connection is left open for the caller.
    ''' </summary>
    Public Function getDataSetAndFill_To(ByRef connection As OleDbConnection, Optional ByVal isExportSchema As Boolean = True) As DataSet
        Dim returnDataSet As DataSet = New DataSet

        Dim rowTable As DataRow
        Dim dataTable As DataTable
        Dim adapter As OleDbDataAdapter
        Dim selectCommand As Object
        Try
            toCommand.Connection = connection
            dataTable = connection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
            For Each rowTable In dataTable.Rows ' loops over the schema to get the table names
                Dim tableName As String = rowTable("TABLE_NAME")
                selectCommand = "SELECT * FROM [" + tableName + "]"
                adapter = New OleDbDataAdapter(New OleDbCommand(selectCommand, connection))
                adapter.FillSchema(returnDataSet, SchemaType.Source, tableName)
                toCommand.CommandText = selectCommand
                toAdapter.SelectCommand = toCommand
                toAdapter.Fill(returnDataSet, tableName)
            Next
            Return returnDataSet
        Catch e As Exception
            MsgBox(e.Message)

        End Try
        Return returnDataSet
    End Function
    ''' <summary>
    ''' The top corners use small arc boxes (17x17 and 17x20) and the bottom corners use 40x40
    ''' boxes. CloseFigure joins them with straight edges. For a 300x200 form, the bottom-right box
    ''' starts at (260,160). The region is built from the current size, so the method must be called
    ''' again after a resize.
    ''' </summary>
    Public Sub setFormRound(ByVal FormName As Form)

        Dim FormRound As New Drawing2D.GraphicsPath
        FormRound.StartFigure()
        FormRound.AddArc(New Rectangle(0, 0, 17, 17), 180, 90)
        FormRound.AddArc(New Rectangle(FormName.Width - 17, 0, 17, 20), -90, 90)
        FormRound.AddArc(New Rectangle(FormName.Width - 40, FormName.Height - 40, 40, 40), 0, 90)
        FormRound.AddArc(New Rectangle(0, FormName.Height - 40, 40, 40), 90, 90)
        FormRound.CloseFigure()
        FormName.Region = New Region(FormRound)

    End Sub

    Public Sub UpdateInLogFile(ByVal strMessage As String)

        Try
            strMessage = CheckCollection(strMessage)
            If (Not System.IO.File.Exists(BackupLogFile)) Then
                Dim fs As IO.FileStream = System.IO.File.Create(BackupLogFile)
                fs.Close()
            End If

            Dim writer As New IO.StreamWriter(BackupLogFile, True)

            ' The check runs on the translated text, so a blank separator line comes before each
            ' message that starts with "Processing" once translated.
            If Mid(strMessage, 1, 10) = "Processing" Then
                writer.WriteLine("")
            End If
            writer.WriteLine(Format(Now, "dd-MMM-yyyy HH:mm:ss") & " " & strMessage)
            writer.Flush()
            writer.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Each delete has its own Try, so a failure on the .ldb lock file still lets the .apl file be
    ''' removed. Connections are closed only when they are open.
    ''' </summary>
    Public Sub EndsProj()
        frmConfirmation.Close()
        frmBackUp.Close()
        If cnFrom.State = ConnectionState.Open Then cnFrom.Close()
        If cnTo.State = ConnectionState.Open Then cnTo.Close()
        Try
            If File.Exists(Application.StartupPath & "\Config\temp_para.ldb") Then
                File.Delete(Application.StartupPath & "\Config\temp_para.ldb")
            End If
        Catch ex As Exception

        End Try
        Try
            If File.Exists(Application.StartupPath & "\Config\temp_para.apl") Then
                File.Delete(Application.StartupPath & "\Config\temp_para.apl")
            End If
        Catch ex As Exception

        End Try


    End Sub
End Module
