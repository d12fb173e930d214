' Stand-in for a grid control library that can't be had here: the control that paints its
' active sheet and opens the filter drop-downs of the column headers.
Namespace FarPoint.Win.Spread
    Public Class FpSpread
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Private Const HeaderHeight As Integer = 20
        Private Const ButtonWidth As Integer = 16

        Public ReadOnly Property Sheets As New List(Of SheetView)

        ''' <summary>
        ''' In this stub ActiveSheet is always Sheets(0) and fails while Sheets is empty, whereas
        ''' FarPoint's FpSpread returns the sheet picked by ActiveSheetIndex.
        ''' </summary>
        Public ReadOnly Property ActiveSheet As SheetView
            Get
                Return Sheets(0)
            End Get
        End Property

        ''' <summary>A list whose items give the rows of the active sheet.</summary>
        Public Property DataSource As Object
            Get
                Return ActiveSheet.Data
            End Get
            Set(ByVal value As Object)
                ActiveSheet.Data = value
                ActiveSheet.RowCount = ActiveSheet.Data.Count
            End Set
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim sheet As SheetView = ActiveSheet
            Dim shown() As Integer = If(sheet.RowFilter Is Nothing, Enumerable.Range(0, sheet.RowCount).ToArray(), sheet.RowFilter.ShownRows())
            Dim x As Integer = 0
            For column = 0 To sheet.ColumnCount - 1
                Dim width As Integer = sheet.Columns(column).Width
                Dim header As New Rectangle(x, 0, width, HeaderHeight)
                e.Graphics.FillRectangle(SystemBrushes.Control, header)
                e.Graphics.DrawRectangle(Pens.Gray, header)
                TextRenderer.DrawText(e.Graphics, If(sheet.Columns(column).Label, sheet.Columns(column).DataField), Font, header, ForeColor)
                If sheet.Columns(column).AllowAutoFilter Then
                    ControlPaint.DrawComboButton(e.Graphics, x + width - ButtonWidth, 2, ButtonWidth - 2, HeaderHeight - 4, ButtonState.Normal)
                End If
                Dim y As Integer = HeaderHeight
                For Each row In shown
                    Dim cell As New Rectangle(x, y, width, sheet.Rows(row).Height)
                    Dim value As Object = sheet.GetValue(row, column)
                    If TypeOf value Is Image AndAlso TypeOf sheet.Columns(column).CellType Is CellType.ImageCellType Then
                        ' The stub tiles the image across the cell from its corner and ignores
                        ' ImageCellType.Style, whereas FarPoint's image cell type draws by the
                        ' chosen RenderStyle.
                        Using brush As New TextureBrush(value)
                            brush.TranslateTransform(x, y)
                            e.Graphics.FillRectangle(brush, cell)
                        End Using
                    ElseIf value IsNot Nothing Then
                        TextRenderer.DrawText(e.Graphics, value.ToString(), Font, cell, ForeColor, TextFormatFlags.VerticalCenter)
                    End If
                    e.Graphics.DrawRectangle(Pens.LightGray, cell)
                    y += cell.Height
                Next
                x += width
            Next
        End Sub

        ''' <summary>A click on a filter button lists the column's choices; one chosen filters the rows.</summary>
        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            Dim sheet As SheetView = ActiveSheet
            Dim x As Integer = 0
            For column = 0 To sheet.ColumnCount - 1
                x += sheet.Columns(column).Width
                If e.Y < HeaderHeight AndAlso e.X >= x - ButtonWidth AndAlso e.X < x AndAlso sheet.Columns(column).AllowAutoFilter Then
                    Dim filterColumn As Integer = column
                    Dim menu As New ContextMenuStrip()
                    For Each choice In sheet.RowFilter.Choices(column)
                        Dim item = TryCast(choice, BaseFilterItem)
                        menu.Items.Add(If(item IsNot Nothing, item.DisplayName, If(choice, "(All)")), Nothing,
                                       Sub()
                                           sheet.RowFilter.Choose(filterColumn, choice)
                                           Invalidate()
                                       End Sub)
                    Next
                    menu.Show(Me, x - ButtonWidth, HeaderHeight)
                End If
            Next
        End Sub
    End Class
End Namespace
