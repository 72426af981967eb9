Option Strict On
Option Explicit On

Namespace TordaNo
Public Class DGVSupport

    ''' <summary>
    ''' Sizes grid to its visible columns and rows, plus extraWidth and extraHeight pixels. A kept
    ''' side stays as it is; the scroll bars show only when showScrollBars is True.
    ''' </summary>
    Public Shared Sub SizeTable(ByVal grid As DataGridView, ByVal extraWidth As Integer, ByVal extraHeight As Integer,
                                ByVal keepWidth As Boolean, ByVal keepHeight As Boolean, ByVal showScrollBars As Boolean)
        ' Mono's Columns.GetColumnsWidth gives 0, so the visible columns' widths are added here.
        Dim Width As Integer = grid.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).Sum(Function(c) c.Width) + 2 + extraWidth
        Dim Height As Integer = grid.Rows.GetRowsHeight(DataGridViewElementStates.Visible) + 2 + extraHeight
        If grid.RowHeadersVisible Then Width += grid.RowHeadersWidth
        If grid.ColumnHeadersVisible Then Height += grid.ColumnHeadersHeight
        If Not keepWidth Then grid.Width = Width
        If Not keepHeight Then grid.Height = Height
        grid.ScrollBars = If(showScrollBars, ScrollBars.Both, ScrollBars.None)
    End Sub

End Class
End Namespace
