' Stand-in for a grid control library that can't be had here: a sheet of rows and columns,
' bound to a list or holding its own cell values.
Namespace FarPoint.Win
    ''' <summary>
    ''' This stub's RenderStyle holds only Tile, whereas FarPoint's enum also has other styles such
    ''' as Normal and Stretch.
    ''' </summary>
    Public Enum RenderStyle
        Tile
    End Enum
End Namespace

Namespace FarPoint.Win.Spread.CellType
    ''' <summary>A column with this cell type paints its Image values as pictures.</summary>
    Public Class ImageCellType
        Public Property Style As RenderStyle
    End Class
End Namespace

Namespace FarPoint.Win.Spread
    Public Class SheetView
        Implements System.ComponentModel.ISupportInitialize

        Private ReadOnly settings As New Dictionary(Of String, Object)
        ''' <summary>
        ''' The bound list is Friend here and is set only through FpSpread.DataSource, whereas
        ''' FarPoint's SheetView also has a public DataSource property of its own.
        ''' </summary>
        Friend Data As IList

        Public Property SheetName As String
        Public Property AutoGenerateColumns As Boolean
        Public Property ColumnCount As Integer
        Public Property RowCount As Integer
        Public Property RowFilter As HideRowFilter

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public Sub Reset()
            settings.Clear()
            Data = Nothing
            ColumnCount = 0
            RowCount = 0
            RowFilter = Nothing
        End Sub

        Friend Property Setting(ByVal key As String) As Object
            Get
                Dim value As Object = Nothing
                settings.TryGetValue(key, value)
                Return value
            End Get
            Set(ByVal value As Object)
                settings(key) = value
            End Set
        End Property

        ''' <summary>Column first, or the range of columns first through last.</summary>
        Public ReadOnly Property Columns(ByVal first As Integer, Optional ByVal last As Integer = -1) As Column
            Get
                Return New Column(Me, first, If(last < 0, first, last))
            End Get
        End Property

        Public ReadOnly Property Rows(ByVal row As Integer) As Row
            Get
                Return New Row(Me, row)
            End Get
        End Property

        Public ReadOnly Property Cells(ByVal row As Integer, ByVal column As Integer) As Cell
            Get
                Return New Cell(Me, row, column)
            End Get
        End Property

        ''' <summary>The bound item's property named by the column's DataField, else the kept value.</summary>
        Public Function GetValue(ByVal row As Integer, ByVal column As Integer) As Object
            Dim field As String = Columns(column).DataField
            If field <> "" AndAlso Data IsNot Nothing Then
                Return CallByName(Data(row), field, CallType.Get)
            End If
            Return Setting("Cell " & row & " " & column)
        End Function
    End Class

    Public Class Column
        Private ReadOnly sheet As SheetView
        Private ReadOnly first, last As Integer

        Friend Sub New(ByVal sheet As SheetView, ByVal first As Integer, ByVal last As Integer)
            Me.sheet = sheet
            Me.first = first
            Me.last = last
        End Sub

        Private Property Setting(ByVal name As String) As Object
            Get
                Return sheet.Setting("Column " & first & " " & name)
            End Get
            Set(ByVal value As Object)
                For column = first To last
                    sheet.Setting("Column " & column & " " & name) = value
                Next
            End Set
        End Property

        Public Property DataField As String
            Get
                Return Setting("DataField")
            End Get
            Set(ByVal value As String)
                Setting("DataField") = value
            End Set
        End Property

        Public Property Label As String
            Get
                Return Setting("Label")
            End Get
            Set(ByVal value As String)
                Setting("Label") = value
            End Set
        End Property

        Public Property CellType As Object
            Get
                Return Setting("CellType")
            End Get
            Set(ByVal value As Object)
                Setting("CellType") = value
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return If(Setting("Width"), 100)
            End Get
            Set(ByVal value As Integer)
                Setting("Width") = value
            End Set
        End Property

        Public Property AllowAutoFilter As Boolean
            Get
                Return Setting("AllowAutoFilter")
            End Get
            Set(ByVal value As Boolean)
                Setting("AllowAutoFilter") = value
            End Set
        End Property
    End Class

    Public Class Row
        Private ReadOnly sheet As SheetView
        Private ReadOnly index As Integer

        Friend Sub New(ByVal sheet As SheetView, ByVal index As Integer)
            Me.sheet = sheet
            Me.index = index
        End Sub

        Public Property Height As Integer
            Get
                Return If(sheet.Setting("Row " & index & " Height"), 20)
            End Get
            Set(ByVal value As Integer)
                sheet.Setting("Row " & index & " Height") = value
            End Set
        End Property
    End Class

    Public Class Cell
        Private ReadOnly sheet As SheetView
        Private ReadOnly row, column As Integer

        Friend Sub New(ByVal sheet As SheetView, ByVal row As Integer, ByVal column As Integer)
            Me.sheet = sheet
            Me.row = row
            Me.column = column
        End Sub

        Public Property Value As Object
            Get
                Return sheet.GetValue(row, column)
            End Get
            Set(ByVal value As Object)
                sheet.Setting("Cell " & row & " " & column) = value
            End Set
        End Property
    End Class
End Namespace
