Imports CustomRowFilterTest
Imports FarPoint.Win.Spread
Imports Xunit

Public Class Form1Tests

    ''' <summary>Shows a new Form1, whose Load handler fills the grid, and hands its active sheet to check.</summary>
    Private Sub WithShownSheet(ByVal check As Action(Of SheetView))
        ' Show runs the Load handler that binds the data, and Single fails the test unless the
        ' form holds exactly one FpSpread directly in its Controls.
        Using form As New Form1()
            form.Show()
            check(form.Controls.OfType(Of FpSpread)().Single().ActiveSheet)
        End Using
    End Sub

    <Fact>
    Public Sub StartListsTheProductsWithImagesOnFourRows()
        WithShownSheet(
            Sub(sheet)
                Assert.Equal(10, sheet.RowCount)
                Assert.Equal("Product C", sheet.GetValue(2, 1))
                ' Column 2 holds an Image on rows 0, 2, 5 and 7 and Nothing on the other six rows,
                ' the split the two filter tests below expect.
                For row = 0 To 9
                    If {0, 2, 5, 7}.Contains(row) Then
                        Assert.IsAssignableFrom(Of Image)(sheet.GetValue(row, 2))
                    Else
                        Assert.Null(sheet.GetValue(row, 2))
                    End If
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub HasImageFilterKeepsTheRowsWithImages()
        WithShownSheet(Sub(sheet) Assert.Equal({0, 2, 5, 7}, New HasImageFilter(sheet).Filter(2)))
    End Sub

    <Fact>
    Public Sub NoImageFilterKeepsTheRowsWithoutImages()
        WithShownSheet(Sub(sheet) Assert.Equal({1, 3, 4, 6, 8, 9}, New NoImageFilter(sheet).Filter(2)))
    End Sub

    <Fact>
    Public Sub FiltersReturnNothingWithoutSheetOrMatch()
        ' Without a sheet both filters give Nothing, which HideRowFilter.ShownRows turns into an
        ' empty list, so choosing such an item hides every row.
        Assert.Null(New HasImageFilter().Filter(2))
        Assert.Null(New NoImageFilter().Filter(2))
        ' Even with a sheet, a column with no image match makes HasImageFilter give Nothing rather
        ' than an empty array.
        WithShownSheet(Sub(sheet) Assert.Null(New HasImageFilter(sheet).Filter(0)))
    End Sub

End Class
