' Holds in-memory lists of Book and Author objects and answers lookups, removals and sorting
' against them without calling the data layer. Both lists are untyped ArrayLists whose items are
' cast with DirectCast on every scan, so an item of another type raises InvalidCastException when
' reached. Lookups and removals match on the PK properties. A change to an author's Name or BookId
' therefore doesn't alter which entry is found.
Option Strict On
Option Explicit On 

Namespace Business
    Public Class Cache

        Public Books As New ArrayList
        Public Authors As New ArrayList

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Linear scan from the front that returns the first matching index, or -1 when the list is
        ''' empty or no book has that id.
        ''' </summary>
        Public Function FindBookIndex(ByVal BookId As Integer) As Integer
            Dim Index As Integer = -1
            Dim I As Integer

            If Books.Count > 0 Then
                For I = 0 To Books.Count - 1
                    If DirectCast(Books(I), Book).PKBookId = BookId Then
                        Index = I
                        Exit For
                    End If
                Next
            End If

            Return Index
        End Function

        Public Function FindBook(ByVal BookId As Integer) As Book
            Dim Index As Integer

            Index = FindBookIndex(BookId)

            If Index <> -1 Then
                Return DirectCast(Books(Index), Book)
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Resolves the author's book through PKBookId, so an edited BookId on the author is
        ''' ignored.
        ''' </summary>
        Public Function FindBookByAuthor(ByVal Author As Author) As Book
            Return FindBook(Author.PKBookId)
        End Function

        Public Function FindAuthorIndex(ByVal Name As String, ByVal BookId As Integer) As Integer
            Dim Index As Integer = -1
            Dim I As Integer

            If Authors.Count > 0 Then
                For I = 0 To Authors.Count - 1
                    If DirectCast(Authors(I), Author).PKName = Name And DirectCast(Authors(I), Author).PKBookId = BookId Then
                        Index = I
                        Exit For
                    End If
                Next
            End If

            Return Index
        End Function

        Public Function FindAuthor(ByVal Name As String, ByVal BookId As Integer) As Author
            Dim Index As Integer = FindAuthorIndex(Name, BookId)

            If Index <> -1 Then
                Return DirectCast(Authors(Index), Author)
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Collects every author whose PKBookId matches. When none match, or Authors is empty, the
        ''' function ends without a Return and yields Nothing rather than an empty array, so callers
        ''' must check for Nothing.
        ''' </summary>
        Public Function GetAuthors(ByVal BookId As Integer) As Author()
            Dim BookAuthors As New ArrayList
            Dim I As Integer

            If Authors.Count > 0 Then
                For I = 0 To Authors.Count - 1
                    If DirectCast(Authors(I), Author).PKBookId = BookId Then BookAuthors.Add(Authors(I))
                Next

                If BookAuthors.Count > 0 Then Return DirectCast(BookAuthors.ToArray(GetType(Author)), Author())
            End If
        End Function

        Public Sub RemoveBook(ByVal BookId As Integer)
            Dim I As Integer

            If Books.Count > 0 Then
                ' Exit For right after RemoveAt keeps the loop from reading indexes shifted by the
                ' removal; only the first book with that id is removed.
                For I = 0 To Books.Count - 1
                    If DirectCast(Books(I), Book).PKBookId = BookId Then
                        Books.RemoveAt(I)
                        Exit For
                    End If
                Next
            End If
        End Sub

        Public Sub RemoveAuthor(ByVal Name As String, ByVal BookId As Integer)
            Dim I As Integer

            If Authors.Count > 0 Then
                For I = 0 To Authors.Count - 1
                    If DirectCast(Authors(I), Author).PKName = Name And DirectCast(Authors(I), Author).PKBookId = BookId Then
                        Authors.RemoveAt(I)
                        Exit For
                    End If
                Next
            End If
        End Sub

        Public Sub RemoveAuthors(ByVal BookId As Integer)
            Dim I As Integer

            If Authors.Count > 0 Then
                ' Walks backwards because RemoveAt shifts later items down. With authors for book
                ' 5 at indexes 1 and 2, removing 2 and then 1 skips nothing. A forward loop
                ' removing index 1 would move the other author to index 1 and step past it.
                For I = Authors.Count - 1 To 0 Step -1
                    If DirectCast(Authors(I), Author).PKBookId = BookId Then
                        Authors.RemoveAt(I)
                    End If
                Next
            End If
        End Sub

        Public Sub Sort(ByVal SortMethod As eBookSort)
            Dim BookSorter As New BookSorter(SortMethod)

            Books.Sort(BookSorter)
        End Sub

        Private Class BookSorter
            Implements IComparer

            Private pSort As eBookSort

            Public Sub New(ByVal Sort As eBookSort)
                pSort = Sort
            End Sub

            ''' <summary>
            ''' All three orders are descending. For MostPopular, x.ReadCount 3 against y.ReadCount
            ''' 7 returns 1, placing x after y. A sort value that matches no case reaches End
            ''' Function and returns 0, treating every pair as equal. Ties of any kind may be
            ''' reordered by ArrayList.Sort.
            ''' </summary>
            Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
                Select Case pSort
                    Case eBookSort.Newest : If DirectCast(x, Book).Added < DirectCast(y, Book).Added Then Return 1 Else If DirectCast(x, Book).Added > DirectCast(y, Book).Added Then Return -1 Else Return 0
                    Case eBookSort.LastRead : If DirectCast(x, Book).LastRead < DirectCast(y, Book).LastRead Then Return 1 Else If DirectCast(x, Book).LastRead > DirectCast(y, Book).LastRead Then Return -1 Else Return 0
                    Case eBookSort.MostPopular : If DirectCast(x, Book).ReadCount < DirectCast(y, Book).ReadCount Then Return 1 Else If DirectCast(x, Book).ReadCount > DirectCast(y, Book).ReadCount Then Return -1 Else Return 0
                End Select
            End Function

        End Class

    End Class

End Namespace
