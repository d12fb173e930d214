' Supplies a Spread filter item that keeps the rows whose cell in a given column holds an Image.
' The sheet comes from the constructor or the SheetView property and must be set before Filter
' runs. Filter scans every row in order and returns the matching row indexes.
Imports FarPoint.Win.Spread

Public Class HasImageFilter
    Inherits BaseFilterItem

    Private sv As SheetView = Nothing

    Public Sub New()
    End Sub

    Public Sub New(ByVal sheetView As SheetView)
        sv = sheetView
    End Sub

    Public Overrides ReadOnly Property DisplayName() As String
        Get
            Return "Has Image"
        End Get
    End Property

    Public Overrides WriteOnly Property SheetView() As SheetView
        Set(ByVal value As SheetView)
            sv = value
        End Set
    End Property

    ''' <summary>
    ''' The entry is offered for every column, whatever rows are already filtered in.
    ''' </summary>
    Public Overrides Function ShowInDropDown(ByVal columnIndex As Integer, ByVal filteredInRowList() As Integer) As Boolean
        Return True
    End Function

    Public Overrides Function Filter(ByVal columnIndex As Integer) As Integer()
        Dim rowList As New ArrayList()
        Dim row As Integer = 0
        ' With no sheet there is nothing to scan, so the result is the same Nothing returned when
        ' no row matches.
        If sv Is Nothing Then
            Return Nothing
        End If

        For row = 0 To sv.RowCount - 1
            If (Not sv.GetValue(row, columnIndex) Is Nothing) Then
                If TypeOf (sv.GetValue(row, columnIndex)) Is Image Then
                    rowList.Add(row)
                End If
            End If
        Next

        ' If rows 1 and 3 hold images, this yields {1, 3}; no match gives Nothing, not an empty
        ' array.
        If rowList.Count > 0 Then
            Dim isInRowList(rowList.Count - 1) As Integer
            rowList.CopyTo(isInRowList)
            rowList.Clear()
            Return isInRowList
        End If

        Return Nothing
    End Function
End Class
