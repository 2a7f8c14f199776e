''' <summary>
''' Pairs a ListViewItem with the column index it is ordered by.
''' </summary>
Public Class SortWrapper
    'Store in an ArrayList of SortWrapper objects
    'each item to be sorted, along with its the column
    'on which it will sort. SortWrapper will be sorted
    'by calling the inherited ArrayList.Sort() with an
    'instance of SortComparer
    Public Class SortComparer
        Implements IComparer

        Private ascending As Boolean

        'Constructor
        Public Sub New(ByVal asc As Boolean)
            ascending = asc
        End Sub '[New]

        ''' <summary>
        ''' Both arguments must be SortWrapper objects. The column is read from x only, so both
        ''' should carry the same column. Descending flips the result by multiplying it by -1.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
        Implements System.Collections.IComparer.Compare

            Dim cx, cy As SortWrapper
            cx = CType(x, SortWrapper)
            cy = CType(y, SortWrapper)

            'Each SortWrapper object contains a ListViewItem (sortItem)
            'and the column on which to perform the sort (sortColumn).

            'Compare the data at the sort column if necessary, type-sensitively.
            If cx.sortColumn = 0 Then

                'If this is the first column, it numeric so compare to Long datatype
                Dim ux As Long
                ' Column 0 text must parse as a whole number or CLng throws. Parsing makes "10"
                ' sort after "9".
                ux = CLng(cx.sortItem.SubItems(cx.sortColumn).Text)
                Dim uy As Long
                uy = CLng(cy.sortItem.SubItems(cy.sortColumn).Text)

                Return ux.CompareTo(uy) * IIf(ascending, 1, -1)

            ElseIf cx.sortColumn = 3 Then

                ' A date sorts after a non-date cell such as "-"; two non-date cells compare as text.
                Dim xIsDate As Boolean = IsDate(cx.sortItem.SubItems(cx.sortColumn).Text)
                Dim yIsDate As Boolean = IsDate(cy.sortItem.SubItems(cy.sortColumn).Text)
                If xIsDate And yIsDate Then

                    'If the column contains date Type data, then compare type-sensitively
                    Dim ux As Date
                    ux = CDate(cx.sortItem.SubItems(cx.sortColumn).Text)
                    Dim uy As Date
                    uy = CDate(cy.sortItem.SubItems(cy.sortColumn).Text)

                    Return ux.CompareTo(uy) * IIf(ascending, 1, -1)
                ElseIf xIsDate Or yIsDate Then
                    Return IIf(xIsDate, 1, -1) * IIf(ascending, 1, -1)
                Else
                    Return cx.sortItem.SubItems(cx.sortColumn).Text.CompareTo(cy.sortItem.SubItems(cy.sortColumn).Text) * IIf(ascending, 1, -1)
                End If

            Else
                'Compare the data as regular, string comparison
                Dim ux As String = cx.sortItem.SubItems(cx.sortColumn).Text
                Dim uy As String = cy.sortItem.SubItems(cy.sortColumn).Text

                Return ux.CompareTo(uy) * IIf(ascending, 1, -1)

            End If

        End Function 'IComparer.Compare

    End Class 'SortComparer

    'Keep a record of the item and the column on which it is sorted
    Friend sortItem As ListViewItem
    Friend sortColumn As Integer

    'Constructor
    Public Sub New(ByVal Item As ListViewItem, ByVal iColumn As Integer)
        sortItem = Item
        sortColumn = iColumn
    End Sub '[New]

    Public ReadOnly Property Text() As String
        Get
            Return sortItem.SubItems(sortColumn).Text
        End Get
    End Property '[Text]

End Class 'SortWrapper
