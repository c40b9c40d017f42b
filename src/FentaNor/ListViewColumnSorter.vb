Imports System.Windows.Forms

Public Class ListViewColumnSorter
    Implements System.Collections.IComparer

    ''' <summary>
    ''' Each sorter instance keeps its own column and order. Constructing a new sorter
    ''' initializes only that instance.
    ''' </summary>
    Private ColumnToSort As Integer
    Private OrderOfSort As SortOrder
    Private ObjectCompare As System.Collections.CaseInsensitiveComparer

    '/*
    '** Name:        Compare
    '** Parameters:  Item to be compared
    '** Returns:     0, 1 or -1
    '** Description: Compares two list view items
    '*/
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
      Implements System.Collections.IComparer.Compare

        Dim ListviewX As ListViewItem
        Dim ListviewY As ListViewItem

        ' Cast the objects to be compared to ListViewItem objects
        ListviewX = CType(x, ListViewItem)
        ListviewY = CType(y, ListViewItem)

        ' Compare the two items
        Dim sortTemp As Integer = ObjectCompare.Compare(ListviewX.SubItems(ColumnToSort).Text, ListviewY.SubItems(ColumnToSort).Text)
        If OrderOfSort = SortOrder.Ascending Then
            Compare = sortTemp
        ElseIf OrderOfSort = SortOrder.Descending Then
            Compare = -sortTemp
        Else
            ' SortOrder.None makes every pair equal.
            Compare = 0
        End If
    End Function

    '/*
    '** Name:        SortColumn
    '** Parameters:  Integer
    '** Returns:     Integer
    '** Description: Public property
    '*/
    Public Property SortColumn() As Integer
        Get
            SortColumn = ColumnToSort
        End Get
        Set(ByVal Value As Integer)
            ColumnToSort = Value
        End Set
    End Property


    '/*
    '** Name:        Order
    '** Parameters:  SortOrder
    '** Returns:     SortOrder
    '** Description: Public property
    '*/
    Public Property Order() As SortOrder
        Get
            Order = OrderOfSort
        End Get
        Set(ByVal Value As SortOrder)
            OrderOfSort = Value
        End Set
    End Property

    '/*
    '** Name:        ListViewColumnSorter
    '** Description: Constructor for ListViewColumnSorter
    '*/
    Public Sub New()
        ' Initialize the column to '0'.
        ColumnToSort = 0

        ' Initialize the sort order to 'none'.
        OrderOfSort = SortOrder.None

        ' Initialize the CaseInsensitiveComparer object.
        ObjectCompare = New System.Collections.CaseInsensitiveComparer()
    End Sub
End Class
