Namespace DataGridViewPercentageColumn

    ''' <summary>
    ''' A column whose cells show an integer 0-100 as a bar with "n %" on it.
    ''' </summary>
    Public Class DataGridViewPercentageColumn
        Inherits DataGridViewColumn

        Public Sub New()
            MyBase.New(New DataGridViewPercentageCell)
        End Sub
    End Class

    Public Class DataGridViewPercentageCell
        Inherits DataGridViewTextBoxCell

        Protected Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle, ByVal rowIndex As Integer, ByVal cellState As DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)
            ' Background and border as a text cell, without its text.
            MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, "", errorText, cellStyle, advancedBorderStyle, paintParts)
            Dim intPercent As Integer = 0
            If value IsNot Nothing AndAlso Not IsDBNull(value) Then intPercent = Math.Max(0, Math.Min(100, CInt(value)))

            Dim rctBar As New Rectangle(cellBounds.X + 2, cellBounds.Y + 2, cellBounds.Width - 5, cellBounds.Height - 5)
            graphics.FillRectangle(Brushes.LimeGreen, rctBar.X, rctBar.Y, CInt(rctBar.Width * intPercent / 100), rctBar.Height)
            graphics.DrawRectangle(Pens.DimGray, rctBar)
            Dim sf As New StringFormat
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center
            Using brText As New SolidBrush(cellStyle.ForeColor)
                graphics.DrawString(intPercent & " %", cellStyle.Font, brText, rctBar, sf)
            End Using
        End Sub
    End Class

End Namespace
