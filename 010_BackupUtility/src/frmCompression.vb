''' <summary>
''' A Windows form that compresses or restores a single file. The user picks a source file and a
''' destination folder, either by typing or through the two browse dialogs, which fill the text
''' boxes that both handlers read. Compress reads the whole file and passes its bytes through CComp.
''' It then writes the result into the folder with ".bak" appended to the name. Decompress passes
''' the file's bytes through CDecomp and writes them under the name with its last extension removed.
''' </summary>
Public Class frmCompression

    Private Sub btnCompress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompress.Click
        Dim compression As CComp = New CComp
        Dim byteData As Byte()
        Dim bytesZipped As Byte()
        Dim fileName As String

        ' Both path checks run before any I/O, and each failed check returns focus to the box at
        ' fault.
        If Not System.IO.File.Exists(txtFilePath.Text) Then
            MsgBox("Please specify the valid file path to compress")
            txtFilePath.Focus()
            Exit Sub
        End If

        If Not System.IO.Directory.Exists(txtDestainationFolder.Text) Then
            MsgBox("Please specify the valid path of destination folder")
            txtDestainationFolder.Focus()
            Exit Sub
        End If

        Try
            ' Takes the text after the last backslash, so "C:\data\report.txt" gives "report.txt".
            ' With no backslash, LastIndexOf returns -1 and the whole text is kept.
            fileName = txtFilePath.Text.Substring(txtFilePath.Text.LastIndexOf("\") + 1)
            byteData = System.IO.File.ReadAllBytes(txtFilePath.Text)
            bytesZipped = compression.CompressByte(byteData)
            ' WriteAllBytes replaces any existing file with the same name.
            System.IO.File.WriteAllBytes(txtDestainationFolder.Text & "\" & fileName & ".bak", bytesZipped)
            MsgBox("File compressed successfully and placed in destination folder", MsgBoxStyle.OkOnly, "Compression")
        Catch eX As Exception
            ' The full exception text is shown, including the stack trace.
            MsgBox("Compression failed. Reason: " & eX.ToString)
        End Try


    End Sub

    Private Sub btnDecompress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecompress.Click
        Dim decompression As CDecomp = New CDecomp
        Dim byteData As Byte()
        Dim fileName As String

        If Not System.IO.File.Exists(txtFilePath.Text) Then
            MsgBox("Please specify the valid file path to decompress")
            txtFilePath.Focus()
            Exit Sub
        End If

        If Not System.IO.Directory.Exists(txtDestainationFolder.Text) Then
            MsgBox("Please specify the valid path of destination folder")
            txtDestainationFolder.Focus()
            Exit Sub
        End If

        Try
            fileName = txtFilePath.Text.Substring(txtFilePath.Text.LastIndexOf("\") + 1)
            ' Strips the last extension, so "report.txt.bak" becomes "report.txt". A name with no
            ' dot makes Remove throw, and the Catch below handles it.
            fileName = fileName.Remove(fileName.LastIndexOf("."))
            byteData = decompression.DecompressByte(System.IO.File.ReadAllBytes(txtFilePath.Text))
            System.IO.File.WriteAllBytes(txtDestainationFolder.Text & "\" & fileName, byteData)
            MsgBox("File decompressed successfully and placed in destination folder", MsgBoxStyle.OkOnly, "Decompression")
        Catch eX As Exception
            ' Every exception here gets this same message, including read and write errors.
            MsgBox("Decompression failed. Reason: File used to decompress may not have gzip compression format")
        End Try
    End Sub

    Private Sub btnBrowseFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseFile.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txtFilePath.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub btnBrowseFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseFolder.Click
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            txtDestainationFolder.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub


End Class
