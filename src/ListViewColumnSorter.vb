Imports System
Imports System.Collections
Imports System.Windows.Forms

Public Class ListViewColumnSorter
    Implements System.Collections.IComparer
    Private ColumnToSort As Integer
    Private OrderOfSort As SortOrder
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
    ''' Compares only the text of column SortColumn, so numbers sort as strings: "10" comes before
    ''' "9". When Order is None, every pair counts as equal and the resulting order is undefined.
    ''' </summary>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim compareResult As Integer
        Dim listviewX As ListViewItem
        Dim listviewY As ListViewItem

        ' Cast the objects to be compared to ListViewItem objects 
        listviewX = CType(x, ListViewItem)
        ' Fails if either object is Nothing or not a ListViewItem. The comparison below also fails
        ' if an item has fewer than SortColumn + 1 subitems.
        listviewY = CType(y, ListViewItem)

        ' Compare the two items 
        compareResult = ObjectCompare.Compare(listviewX.SubItems(ColumnToSort).Text, listviewY.SubItems( _
            ColumnToSort).Text)

        ' Calculate correct return value based on object comparison 
        If OrderOfSort = SortOrder.Ascending Then
            ' Ascending sort is selected, return typical result of compare operation 
            Return compareResult
        ElseIf OrderOfSort = SortOrder.Descending Then
            ' Descending sort is selected, return negative result of compare operation 
            Return (-compareResult)
        Else
            ' Return '0' to indicate they are equal 
            Return 0
        End If

    End Function

    Public Property SortColumn() As Integer
        Set(ByVal Value As Integer)
            ' Not range-checked; a bad index only fails once sorting runs.
            ColumnToSort = Value
        End Set
        Get
            Return ColumnToSort
        End Get
    End Property

    Public Property Order() As SortOrder
        Set(ByVal Value As SortOrder)
            OrderOfSort = Value
        End Set
        Get
            Return OrderOfSort
        End Get
    End Property

End Class
