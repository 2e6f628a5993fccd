' Orders ListViewItem objects by the text of one sub-item column, through IComparer. SortColumn,
' Order and SortType are set before a sort. A SortType of "Int", "Dub" or "Lng" parses the cell
' text as a number, and any other value, including Nothing, compares the text without regard to
' case. Order then keeps, negates or discards the result.
Option Explicit On
Imports System.Collections

Public Class ListViewColumnSorter
    Implements IComparer

    Private ColumnToSort As Integer
    Private OrderOfSort As SortOrder
    Private iSortType As String
    Private ObjectCompare As CaseInsensitiveComparer

    Public Sub New()
        ' Initialize the column to '0'.
        ColumnToSort = 0

        ' Initialize the sort order to 'none'.
        OrderOfSort = SortOrder.None

        ' Initialize the CaseInsensitiveComparer object.
        ObjectCompare = New CaseInsensitiveComparer()
    End Sub

    ''' <summary>
    ''' Both arguments must be ListViewItems with more than SortColumn sub-items. Under a numeric
    ''' SortType, a cell that does not parse, such as an empty one, throws FormatException and stops
    ''' the sort.
    ''' </summary>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        ' Cast the objects to be compared to ListViewItem objects.
        Dim listviewX As ListViewItem
        Dim listviewY As ListViewItem

        Dim computedResult As Integer

        listviewX = CType(x, ListViewItem)
        listviewY = CType(y, ListViewItem)

        Select Case iSortType
            Case "Int"
                ' Parsing gives numeric order: compared as text, "10" sorts before "9", but as Int
                ' it sorts after.
                computedResult = ObjectCompare.Compare(Integer.Parse(listviewX.SubItems(ColumnToSort).Text), Integer.Parse(listviewY.SubItems(ColumnToSort).Text))

            Case "Dub"
                computedResult = ObjectCompare.Compare(Double.Parse(listviewX.SubItems(ColumnToSort).Text), Double.Parse(listviewY.SubItems(ColumnToSort).Text))

            Case "Lng"
                computedResult = ObjectCompare.Compare(Long.Parse(listviewX.SubItems(ColumnToSort).Text), Long.Parse(listviewY.SubItems(ColumnToSort).Text))

            Case Else
                computedResult = ObjectCompare.Compare(listviewX.SubItems(ColumnToSort).Text, listviewY.SubItems(ColumnToSort).Text)

        End Select

        If OrderOfSort = SortOrder.Ascending Then
            Return computedResult
        ElseIf OrderOfSort = SortOrder.Descending Then
            Return (-computedResult)
        Else
            ' SortOrder.None is the value set in the constructor, and under it every pair compares
            ' equal, so a sort imposes no ordering until Order is set.
            Return 0
        End If
    End Function

    Public Property SortColumn() As Integer
        Set(ByVal value As Integer)
            ColumnToSort = value
        End Set

        Get
            Return ColumnToSort
        End Get
    End Property


    Public Property Order() As SortOrder
        Set(ByVal value As SortOrder)
            OrderOfSort = value
        End Set

        Get
            Return OrderOfSort
        End Get
    End Property

    Public Property SortType() As String
        Set(ByVal value As String)
            iSortType = value
        End Set

        Get
            Return iSortType
        End Get
    End Property

End Class
