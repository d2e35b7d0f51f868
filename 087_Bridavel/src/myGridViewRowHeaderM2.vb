Imports System.Windows.Forms

''' <summary>
''' A DataGridView row header cell that paints everything the base header cell would paint except
''' the content background.
''' </summary>
Public Class myGridViewRowHeaderM2
    Inherits DataGridViewRowHeaderCell

    Protected Overrides Sub Paint( _
        graphics As System.Drawing.Graphics, _
        clipBounds As System.Drawing.Rectangle, _
        cellBounds As System.Drawing.Rectangle, _
        rowIndex As Integer, _
        cellState As System.Windows.Forms.DataGridViewElementStates, _
        value As Object, _
        formattedValue As Object, _
        errorText As String, _
        cellStyle As System.Windows.Forms.DataGridViewCellStyle, _
        advancedBorderStyle As System.Windows.Forms.DataGridViewAdvancedBorderStyle, _
        paintParts As System.Windows.Forms.DataGridViewPaintParts)
        ' The And Not clears only the ContentBackground bit in paintParts, so the base painter
        ' still draws every other part the grid asked for, such as the border and foreground.
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, _
            cellState, value, formattedValue, errorText, cellStyle, _
            advancedBorderStyle, _
            paintParts And Not DataGridViewPaintParts.ContentBackground)
    End Sub
End Class
