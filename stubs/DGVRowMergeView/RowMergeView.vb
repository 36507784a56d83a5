' Stand-in for the third-party RowMergeView control (DGVRowMergeView.dll), which can't be had here:
' a DataGridView that draws group titles (AddSpanHeader) across the header cells of its columns.
' Only the members that src/ calls.
Imports System.ComponentModel

Namespace DGVRowMergeView
    Public Class RowMergeView
        Inherits DataGridView

        ' first column index -> (column count, title)
        Private ReadOnly spans As New Dictionary(Of Integer, KeyValuePair(Of Integer, String))

        Public Property MergeColumnNames As New List(Of String)
        Public Property MergeColumnHeaderBackColor As Color = SystemColors.Control

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        ' Called on every Paint: it replaces the span of that first column and never forces a repaint.
        Public Sub AddSpanHeader(firstColumn As Integer, count As Integer, text As String)
            spans(firstColumn) = New KeyValuePair(Of Integer, String)(count, text)
        End Sub

        Private Function inSpan(col As Integer) As Boolean
            For Each s In spans
                If col >= s.Key AndAlso col < s.Key + s.Value.Key Then Return True
            Next
            Return False
        End Function

        ' A spanned header cell keeps its own background and shows its title in the lower half.
        Protected Overrides Sub OnCellPainting(e As DataGridViewCellPaintingEventArgs)
            MyBase.OnCellPainting(e)
            If e.Handled OrElse e.RowIndex <> -1 OrElse e.ColumnIndex < 0 OrElse Not inSpan(e.ColumnIndex) Then Return
            e.PaintBackground(e.CellBounds, False)
            Dim lower As New Rectangle(e.CellBounds.X, e.CellBounds.Y + e.CellBounds.Height \ 2, e.CellBounds.Width, e.CellBounds.Height - e.CellBounds.Height \ 2)
            TextRenderer.DrawText(e.Graphics, CStr(e.Value), e.CellStyle.Font, lower, e.CellStyle.ForeColor,
                                  TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak)
            e.Handled = True
        End Sub

        ' The group titles are drawn over the upper half of their visible header cells.
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each s In spans
                Dim band As Rectangle = Rectangle.Empty
                For col As Integer = s.Key To Math.Min(s.Key + s.Value.Key, Columns.Count) - 1
                    Dim r As Rectangle = GetCellDisplayRectangle(col, -1, True)
                    If r.Width > 0 Then band = If(band.IsEmpty, r, Rectangle.Union(band, r))
                Next
                If band.IsEmpty Then Continue For
                band.Height \= 2
                Using b As New SolidBrush(MergeColumnHeaderBackColor)
                    e.Graphics.FillRectangle(b, band)
                End Using
                e.Graphics.DrawRectangle(SystemPens.ControlDark, band.X, band.Y, band.Width - 1, band.Height - 1)
                TextRenderer.DrawText(e.Graphics, s.Value.Value, ColumnHeadersDefaultCellStyle.Font, band, ColumnHeadersDefaultCellStyle.ForeColor,
                                      TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            Next
        End Sub
    End Class
End Namespace
