''' <summary>
''' Loads ten products into a list, binds them to the spread, and adds an unbound image column that
''' holds a resource picture in four rows. Filtering on the image column uses two custom filters,
''' HasImageFilter and NoImageFilter. All setup runs once in Load and follows a set order: the data
''' binding comes first, then the column layout, then the per-row images, and finally the row
''' filter. Product supplies the bound ID and name values.
''' </summary>
Public Class Form1

    Dim productList As List(Of Product)

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.productList = New List(Of Product)

        productList.Add(New Product("1", "Product A"))
        productList.Add(New Product("2", "Product B"))
        productList.Add(New Product("3", "Product C"))
        productList.Add(New Product("4", "Product D"))
        productList.Add(New Product("5", "Product E"))
        productList.Add(New Product("6", "Product F"))
        productList.Add(New Product("7", "Product G"))
        productList.Add(New Product("8", "Product H"))
        productList.Add(New Product("9", "Product I"))
        productList.Add(New Product("10", "Product J"))

        ' AutoGenerateColumns is turned off, so only the three columns set up below are shown.
        ' Columns 0 and 1 find their data through DataField strings, which must match Product's
        ' property names exactly.
        Me.FpSpread1.DataSource = Me.productList
        Me.FpSpread1.ActiveSheet.AutoGenerateColumns = False
        Me.FpSpread1.ActiveSheet.ColumnCount = 3

        Dim imageCT As New FarPoint.Win.Spread.CellType.ImageCellType
        imageCT.Style = FarPoint.Win.RenderStyle.Tile

        Me.FpSpread1.ActiveSheet.Columns(0).DataField = "ItemID"
        Me.FpSpread1.ActiveSheet.Columns(1).DataField = "ItemName"
        Me.FpSpread1.ActiveSheet.Columns(2).Label = "Image"
        Me.FpSpread1.ActiveSheet.Columns(2).CellType = imageCT
        Me.FpSpread1.ActiveSheet.Columns(2).Width = 90

        ' Images are placed by row index after binding, so rows 0, 2, 5 and 7 match Product A, C,
        ' F and H. Column 2 has no DataField, so these images are never stored on Product. Each of
        ' these rows gets a height of 90 to match the column's width.
        Me.FpSpread1.ActiveSheet.Cells(0, 2).Value = My.Resources.Untitled
        Me.FpSpread1.ActiveSheet.Rows(0).Height = 90
        Me.FpSpread1.ActiveSheet.Cells(2, 2).Value = My.Resources.Untitled
        Me.FpSpread1.ActiveSheet.Rows(2).Height = 90
        Me.FpSpread1.ActiveSheet.Cells(5, 2).Value = My.Resources.Untitled
        Me.FpSpread1.ActiveSheet.Rows(5).Height = 90
        Me.FpSpread1.ActiveSheet.Cells(7, 2).Value = My.Resources.Untitled
        Me.FpSpread1.ActiveSheet.Rows(7).Height = 90

        Dim hideRowFilter As New FarPoint.Win.Spread.HideRowFilter(Me.FpSpread1.ActiveSheet)
        Me.FpSpread1.ActiveSheet.RowFilter = hideRowFilter

        ' Columns(0, 2) is the range from column 0 through column 2, so auto-filter is allowed on
        ' all three columns.
        Me.FpSpread1.ActiveSheet.Columns(0, 2).AllowAutoFilter = True

        ' The definition applies only to column 2, and it takes effect only after AddColumn
        ' registers it with the hide-row filter.
        Dim filterDef As New FarPoint.Win.Spread.FilterColumnDefinition(2, FarPoint.Win.Spread.FilterListBehavior.Default)
        filterDef.Filters.Add(New HasImageFilter(Me.FpSpread1.ActiveSheet))
        filterDef.Filters.Add(New NoImageFilter(Me.FpSpread1.ActiveSheet))

        hideRowFilter.AddColumn(filterDef)

    End Sub

End Class

''' <summary>
''' Plain data holder for one spread row. Renaming ItemID or ItemName breaks the DataField binding
''' in Form1.
''' </summary>
Public Class Product
    Private mItemID As String
    Private mItemName As String

    Public Sub New(ByVal itemID As String, ByVal itemName As String)
        mItemID = itemID
        mItemName = itemName
    End Sub

    Public Property ItemID() As String
        Get
            Return mItemID
        End Get
        Set(value As String)
            mItemID = value
        End Set
    End Property

    Public Property ItemName() As String
        Get
            Return mItemName
        End Get
        Set(value As String)
            mItemName = value
        End Set
    End Property

End Class
