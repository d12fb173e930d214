' Supplies the complement of HasImageFilter: it keeps the rows whose cell in a given column is
' empty or holds any value other than an Image. As there, the sheet must be set before Filter, and
' ShowInDropDown always offers the entry. For the same sheet and column, each row lands in exactly
' one of the two filters' results.
Imports FarPoint.Win.Spread

Public Class NoImageFilter
    Inherits BaseFilterItem

    Private sv As SheetView = Nothing

    Public Sub New()
    End Sub

    Public Sub New(ByVal sheetView As SheetView)
        sv = sheetView
    End Sub

    Public Overrides ReadOnly Property DisplayName() As String
        Get
            Return "No Image"
        End Get
    End Property

    Public Overrides WriteOnly Property SheetView() As SheetView
        Set(ByVal value As SheetView)
            sv = value
        End Set
    End Property

    Public Overrides Function ShowInDropDown(ByVal columnIndex As Integer, ByVal filteredInRowList() As Integer) As Boolean
        Return True
    End Function

    Public Overrides Function Filter(ByVal columnIndex As Integer) As Integer()
        Dim rowList As New ArrayList()
        Dim row As Integer = 0
        If sv Is Nothing Then
            Return Nothing
        End If

        ' Rows with empty cells reach the Else branch and are kept, as are non-image values. So a
        ' four-row column holding image, text, empty, image yields {1, 2}.
        For row = 0 To sv.RowCount - 1
            If (Not sv.GetValue(row, columnIndex) Is Nothing) Then
                If Not TypeOf (sv.GetValue(row, columnIndex)) Is Image Then
                    rowList.Add(row)
                End If
            Else
                rowList.Add(row)
            End If
        Next

        ' If every row holds an image, the list stays empty and Nothing is returned.
        If rowList.Count > 0 Then
            Dim isInRowList(rowList.Count - 1) As Integer
            rowList.CopyTo(isInRowList)
            rowList.Clear()
            Return isInRowList
        End If

        Return Nothing
    End Function
End Class
