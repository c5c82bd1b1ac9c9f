' Orders ListView items for sorting. Column 0 sorts by image index, with 1 ahead of 0 when
' ascending. Other columns compare sub-item text case-insensitively, and text equal to
' Common.BlankField() always stays after filled text. Setting Column resets Order to Ascending, so
' a descending sort must set Order after Column.
#Region "LibrarySorter class"
Public Class LibrarySorter
    Implements IComparer

    ''' <summary>
    ''' Zero-based column index that starts on the first sub-item column.
    ''' </summary>
    Private pColumn As Byte = 1
    Private pOrder As SortOrder = SortOrder.None
    Private pCompareObject As New CaseInsensitiveComparer

    Public Property Column() As Byte
        Get
            Return pColumn
        End Get
        Set(ByVal Value As Byte)
            pColumn = Value
            pOrder = SortOrder.Ascending
        End Set
    End Property

    Public Property Order() As SortOrder
        Get
            Return pOrder
        End Get
        Set(ByVal Value As SortOrder)
            pOrder = Value
        End Set
    End Property

    Private Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim objX As ListViewItem = CType(x, ListViewItem)
        Dim objY As ListViewItem = CType(y, ListViewItem)

        'Validate the Column
        If objX.ListView.Columns.Count < (pColumn + 1) Then
            ' Fails when pColumn is not a valid index; with 3 columns, a Column of 3 throws here.
            Throw New MyLibraryException("'Column' property value is out of range of the available Listview columns.")
        End If

        If pColumn = 0 Then
            ' Image indexes other than 0 and 1 match no branch and reach the final Return 0.
            If (objX.ImageIndex = 0 And objY.ImageIndex = 0) Or (objX.ImageIndex = 1 And objY.ImageIndex = 1) Then
                Return 0
            ElseIf objX.ImageIndex = 1 And objY.ImageIndex = 0 Then
                ' Any order except Ascending, None included, puts image 0 first.
                If pOrder = SortOrder.Ascending Then
                    Return -1
                Else
                    Return 1
                End If
            ElseIf objX.ImageIndex = 0 And objY.ImageIndex = 1 Then
                If pOrder = SortOrder.Ascending Then
                    Return 1
                Else
                    Return -1
                End If
            End If
        Else
            ' Blank checks come before the Order switch, so blank entries stay last in both
            ' directions.
            If objX.SubItems.Item(pColumn).Text = Common.BlankField() And objY.SubItems.Item(pColumn).Text = Common.BlankField() Then
                Return 0
            ElseIf objX.SubItems.Item(pColumn).Text = Common.BlankField() And objY.SubItems.Item(pColumn).Text <> Common.BlankField() Then
                Return 1
            ElseIf objX.SubItems.Item(pColumn).Text <> Common.BlankField() And objY.SubItems.Item(pColumn).Text = Common.BlankField() Then
                Return -1
            Else
                Select Case Order
                    Case SortOrder.None
                        Return 0
                    Case SortOrder.Ascending
                        Return (pCompareObject.Compare(objX.SubItems.Item(pColumn).Text, objY.SubItems.Item(pColumn).Text))
                    Case SortOrder.Descending
                        ' Descending swaps the arguments rather than negating the result.
                        Return (pCompareObject.Compare(objY.SubItems.Item(pColumn).Text, objX.SubItems.Item(pColumn).Text))
                End Select
            End If
        End If
        ' Any unmatched case counts as equal.
        Return 0
    End Function
End Class
#End Region
