''' <summary>
''' Shows one snapshot image and prints it on a single page. The caller puts the image path in the
''' form's Tag, the device name in the caption before a colon, and the channel in PictureBox1.Tag.
''' The Load handler starts loading the image, and LoadCompleted then sizes the form to it. Preview
''' and Print both copy PrintDialog1's printer settings into PrintDocument1, whose PrintPage handler
''' draws a logo, a title, the translated device and channel labels, and the centred image. The form
''' turns TopMost off once it is shown and around the preview dialog.
''' </summary>
Public Class frmSnapshotViewer
    ''' <summary>
    ''' Set by the live-view tiles that open the viewer, for the snapshot they show.
    ''' </summary>
    Public Property DeviceName() As String
    Public Property ChannelName() As String

    Private Sub SnapshotViewer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdPrintPreview.ToolTipText = General.CheckCollection("Snapshot Print Preview")
        cmdPrint.ToolTipText = General.CheckCollection("Print Snapshot")

        Try
            ' The form is sized in PictureBox1_LoadCompleted when the image finishes loading, not
            ' here.
            Me.PictureBox1.ImageLocation = Me.Tag
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PictureBox1_LoadCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles PictureBox1.LoadCompleted
        Try
            ' This sets the outer size of the form, borders included, to the image's pixel size,
            ' so a 640×480 image gives a 640×480 window.
            Me.Size = Me.PictureBox1.Image.Size
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try
            ' A caption such as "Cam1:Front" gives name(0) = "Cam1". A caption with no colon gives
            ' the whole caption.
            Dim name() As String = Me.Text.Split(":")
            ' The orientation comes from PrintDialog1, so the header layout follows whatever the
            ' last print dialog chose.
            If Me.PrintDialog1.PrinterSettings.DefaultPageSettings.Landscape = False Then
                e.Graphics.DrawImage(Me.ImageList1.Images(1), 190, 40)
                e.Graphics.DrawString("DordaLia PowerVideo Plus", New Font("Calibri", 25, FontStyle.Italic), Brushes.Black, 260, 60)
            Else
                e.Graphics.DrawImage(Me.ImageList1.Images(1), 310, 35)
                e.Graphics.DrawString("DordaLia PowerVideo Plus", New Font("Calibri", 25, FontStyle.Italic), Brushes.Black, 380, 60)
            End If
            e.Graphics.DrawString(General.CheckCollection("Device Name") & ": " & name(0), New Font("Arial", 13, FontStyle.Regular), Brushes.Black, 20, 110)
            e.Graphics.DrawString(General.CheckCollection("Channel") & ": " & Me.PictureBox1.Tag, New Font("Arial", 13, FontStyle.Regular), Brushes.Black, 20, 138)

            Dim cpy_width As Integer = Me.PictureBox1.Width
            Dim cpy_height As Integer = Me.PictureBox1.Height
            Dim i_left As Integer
            Dim i_top As Integer
            If cpy_width < e.PageBounds.Width Then
                ' The "/" gives a Double that is rounded when assigned to Integer. For example, a
                ' page width of 850 and a picture width of 640 give 105, and 851 gives 105.5,
                ' which rounds to 106.
                i_left = (e.PageBounds.Width - cpy_width) / 2
            Else : i_left = 0
            End If
            If cpy_height < e.PageBounds.Height Then
                i_top = (e.PageBounds.Height - cpy_height) / 2
            Else : i_top = 0
            End If

            Dim rect As Rectangle
            If Me.PrintDialog1.PrinterSettings.DefaultPageSettings.Landscape = False Then
                ' The image is moved 20 to the right. Any dimension that is not smaller than the
                ' page is reduced to the page size minus 40.
                rect = New Rectangle(i_left + 20, i_top, IIf(cpy_width < e.PageBounds.Width, cpy_width, e.PageBounds.Width - 40), IIf(cpy_height < e.PageBounds.Height, cpy_height, e.PageBounds.Height - 40))
            Else
                ' In landscape, the image is raised 80 and a smaller picture also loses 40 of
                ' height, which keeps it clear of the header.
                rect = New Rectangle(i_left + 20, i_top - 80, IIf(cpy_width < e.PageBounds.Width, cpy_width, e.PageBounds.Width - 40), IIf(cpy_height < e.PageBounds.Height, cpy_height - 40, e.PageBounds.Height - 40))
            End If


            e.Graphics.DrawImage(PictureBox1.Image, rect)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub cmdPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintPreview.Click
        Try
            ' The viewer steps back so the modal preview appears above it. Afterwards, setting
            ' TopMost True and then False brings the viewer forward again without leaving it
            ' topmost.
            Me.TopMost = False
            Me.SendToBack()
            PrintPreviewDialog1.ShowIcon = False
            PrintPreviewDialog1.UseAntiAlias = True

            ' This copies the dialog's settings so the preview uses the same printer and
            ' orientation that PrintPage checks.
            Me.PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.BringToFront()
            PrintPreviewDialog1.ShowDialog()
            Me.TopMost = True
            Me.BringToFront()
            Me.TopMost = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            With PrintDialog1
                .Document = PrintDocument1
                .AllowPrintToFile = True
            End With
            If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            Me.PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
            ' PrintPage never sets HasMorePages, so this prints exactly one page.
            PrintDialog1.Document.Print()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub SnapshotViewer_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Any TopMost set before showing therefore affects only how the window first appears.
        Me.TopMost = False
    End Sub
End Class
