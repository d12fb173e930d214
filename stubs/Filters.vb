' Stand-in for a grid control library that can't be had here: the row filter behind the
' filter buttons on the column headers.
Namespace FarPoint.Win.Spread
    Public Enum FilterListBehavior
        [Default]
    End Enum

    ''' <summary>An item of a column's filter drop-down.</summary>
    Public MustInherit Class BaseFilterItem
        Public MustOverride ReadOnly Property DisplayName() As String
        Public MustOverride WriteOnly Property SheetView() As SheetView
        Public MustOverride Function ShowInDropDown(ByVal columnIndex As Integer, ByVal filteredInRowList() As Integer) As Boolean
        Public MustOverride Function Filter(ByVal columnIndex As Integer) As Integer()
    End Class

    ''' <summary>The filter items of one column; with FilterListBehavior.Default, the only one,
    ''' the drop-down lists the column's texts before them.</summary>
    Public Class FilterColumnDefinition
        Friend ReadOnly ColumnIndex As Integer
        Public ReadOnly Property Filters As New List(Of BaseFilterItem)

        Public Sub New(ByVal columnIndex As Integer, ByVal listBehavior As FilterListBehavior)
            Me.ColumnIndex = columnIndex
        End Sub
    End Class

    ''' <summary>Hides the rows that a choice in any column's drop-down leaves out.</summary>
    Public Class HideRowFilter
        Private ReadOnly sheet As SheetView
        Private ReadOnly definitions As New Dictionary(Of Integer, FilterColumnDefinition)
        Private ReadOnly chosen As New Dictionary(Of Integer, Object)

        Public Sub New(ByVal sheetView As SheetView)
            sheet = sheetView
        End Sub

        Public Sub AddColumn(ByVal definition As FilterColumnDefinition)
            definitions(definition.ColumnIndex) = definition
            For Each item In definition.Filters
                item.SheetView = sheet
            Next
        End Sub

        ''' <summary>Nothing for (All), the column's texts in order, then the items to show.</summary>
        Friend Function Choices(ByVal column As Integer) As List(Of Object)
            Dim texts As New SortedSet(Of String)
            For row = 0 To sheet.RowCount - 1
                Dim value As Object = sheet.GetValue(row, column)
                If Convert.ToString(value) <> "" AndAlso Not TypeOf value Is Image Then
                    texts.Add(Convert.ToString(value))
                End If
            Next
            Dim list As New List(Of Object) From {Nothing}
            list.AddRange(texts)
            If definitions.ContainsKey(column) Then
                Dim shown() As Integer = ShownRows()
                list.AddRange(definitions(column).Filters.Where(Function(item) item.ShowInDropDown(column, shown)))
            End If
            Return list
        End Function

        Friend Sub Choose(ByVal column As Integer, ByVal choice As Object)
            If choice Is Nothing Then
                chosen.Remove(column)
            Else
                chosen(column) = choice
            End If
        End Sub

        ''' <summary>The rows that every chosen column keeps; each filter item runs once.</summary>
        Friend Function ShownRows() As Integer()
            Dim shown As IEnumerable(Of Integer) = Enumerable.Range(0, sheet.RowCount)
            For Each pair In chosen
                Dim column As Integer = pair.Key
                Dim choice As Object = pair.Value
                Dim item = TryCast(choice, BaseFilterItem)
                If item IsNot Nothing Then
                    Dim kept() As Integer = If(item.Filter(column), {})
                    shown = shown.Where(Function(row) kept.Contains(row))
                Else
                    shown = shown.Where(Function(row) choice.Equals(Convert.ToString(sheet.GetValue(row, column))))
                End If
            Next
            Return shown.ToArray()
        End Function
    End Class
End Namespace
