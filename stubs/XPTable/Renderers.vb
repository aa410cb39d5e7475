' Part of the XPTable stand-in (see Table.vb): how a progress bar cell is drawn.
Imports System.Drawing
Imports System.Windows.Forms
Imports XPTable.Models

Namespace XPTable.Renderers

    ''' <summary>
    ''' Draws a cell's Data as a percentage bar in the cell's BackColor, with the percentage as text.
    ''' </summary>
    Public NotInheritable Class ProgressBarCellRenderer
        Private Sub New()
        End Sub

        Public Shared Sub Paint(ByVal g As Graphics, ByVal rctCell As Rectangle, ByVal objCell As Cell, ByVal objFont As Font)
            Dim intPercent As Integer = 0
            If objCell.Data IsNot Nothing AndAlso IsNumeric(objCell.Data) Then intPercent = Math.Max(0, Math.Min(100, CInt(objCell.Data)))
            Dim rctBar As New Rectangle(rctCell.X + 2, rctCell.Y + 2, rctCell.Width - 5, rctCell.Height - 5)
            g.FillRectangle(SystemBrushes.Window, rctBar)
            Using objBrush As New SolidBrush(If(objCell.BackColor = Color.Empty, SystemColors.Highlight, objCell.BackColor))
                g.FillRectangle(objBrush, rctBar.X, rctBar.Y, rctBar.Width * intPercent \ 100, rctBar.Height)
            End Using
            g.DrawRectangle(SystemPens.ControlDark, rctBar)
            TextRenderer.DrawText(g, intPercent & "%", objFont, rctBar, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub
    End Class

End Namespace
