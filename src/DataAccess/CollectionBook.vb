' Reads, inserts, updates and deletes rows of the Collection_Book link table, where each row pairs
' a collection id with a book id and maps to a Business.CollectionBook. The pair of ids acts as
' the row key: the pair lookup and one Delete filter on both ids, while the other Delete and
' SelectByCollectionId filter on one side only. Save chooses between insert and update from the
' instance's stored key values. All commands run on [Shared].MyConnection, which must already be
' open.
Imports System.Data.OleDb
Imports System.Data.SqlTypes

Namespace DataAccess

    Public Class CollectionBook

        ''' <summary>
        ''' Returns the link for this exact pair, or Nothing when the book is not in that
        ''' collection, so a Nothing result doubles as a membership test.
        ''' </summary>
        Public Shared Function SelectByCollectionIdAndBookId(ByVal CollectionId As Integer, ByVal BookId As Integer) As Business.CollectionBook

            Dim Item As Business.CollectionBook

            Using Command As New OleDbCommand("SELECT * FROM Collection_Book WHERE CollectionId=@CollectionId AND BookId=@BookId", [Shared].MyConnection)
                Command.Parameters.Add("@CollectionId", OleDbType.Integer).Value = CollectionId
                Command.Parameters.Add("@BookId", OleDbType.Integer).Value = BookId
                Using DataReader As OleDbDataReader = Command.ExecuteReader
                    If DataReader.Read Then Item = New Business.CollectionBook(CInt(DataReader("CollectionId")), CInt(DataReader("BookId")))
                End Using
            End Using

            Return Item

        End Function

        ''' <summary>
        ''' Lists the links of one collection. Like SelectAll, it returns Nothing instead of an
        ''' empty array when no rows match.
        ''' </summary>
        Public Shared Function SelectByCollectionId(ByVal CollectionId As Integer) As Business.CollectionBook()

            Dim List As New ArrayList
            Dim Item As Business.CollectionBook

            Using Command As New OleDbCommand("SELECT * FROM Collection_Book WHERE CollectionId=@CollectionId", [Shared].MyConnection)
                Command.Parameters.Add("@CollectionId", OleDbType.Integer).Value = CollectionId
                Using DataReader As OleDbDataReader = Command.ExecuteReader
                    Do While DataReader.Read
                        Item = New Business.CollectionBook(CInt(DataReader("CollectionId")), CInt(DataReader("BookId")))
                        List.Add(Item)
                    Loop
                End Using
            End Using

            If List.Count > 0 Then Return DirectCast(List.ToArray(GetType(Business.CollectionBook)), Business.CollectionBook())

        End Function

        Public Shared Function SelectAll() As Business.CollectionBook()

            Dim List As New ArrayList
            Dim Item As Business.CollectionBook

            Using Command As New OleDbCommand("SELECT * FROM Collection_Book", [Shared].MyConnection)
                Using DataReader As OleDbDataReader = Command.ExecuteReader
                    Do While DataReader.Read
                        Item = New Business.CollectionBook(CInt(DataReader("CollectionId")), CInt(DataReader("BookId")))
                        List.Add(Item)
                    Loop
                End Using
            End Using

            If List.Count > 0 Then Return DirectCast(List.ToArray(GetType(Business.CollectionBook)), Business.CollectionBook())

        End Function

        ''' <summary>
        ''' Removes a single collection-book link and leaves the book and collection rows untouched.
        ''' </summary>
        Public Shared Sub Delete(ByVal CollectionId As Integer, ByVal BookId As Integer)

            If CollectionId = Nothing Then
                Throw New Exception("Cannot delete Collection_Book object as it does not yet exist in the database.")
            End If

            Using Command As New OleDbCommand("DELETE FROM Collection_Book WHERE CollectionId=@CollectionId AND BookId=@BookId", [Shared].MyConnection)
                Command.Parameters.Add("@CollectionId", OleDbType.Integer).Value = CollectionId
                Command.Parameters.Add("@BookId", OleDbType.Integer).Value = BookId
                Command.ExecuteNonQuery()
            End Using

        End Sub

        ''' <summary>
        ''' Removes the book from every collection at once. For example, BookId 7 held in
        ''' collections 1 and 4 deletes both links. A BookId of 0 throws instead.
        ''' </summary>
        Public Shared Sub Delete(ByVal BookId As Integer)

            If BookId = Nothing Then
                Throw New Exception("Cannot delete Collection_Book object as it does not yet exist in the database.")
            End If

            Using Command As New OleDbCommand("DELETE FROM Collection_Book WHERE BookId=@BookId", [Shared].MyConnection)
                Command.Parameters.Add("@BookId", OleDbType.Integer).Value = BookId
                Command.ExecuteNonQuery()
            End Using

        End Sub

        ''' <summary>
        ''' Inserts a new link. When either stored key is nonzero, it instead rewrites the existing
        ''' link, found by the old pair, to the new pair.
        ''' </summary>
        Public Shared Function Save(ByVal CollectionInstance As Business.CollectionBook) As Object

            Using Command As New OleDbCommand("INSERT INTO Collection_Book(CollectionId, BookId) VALUES(@CollectionId, @BookId)", [Shared].MyConnection)
                With Command
                    .Parameters.Add("@CollectionId", OleDbType.Integer).Value = CollectionInstance.CollectionId
                    .Parameters.Add("@BookId", OleDbType.Integer).Value = CollectionInstance.BookId
                End With
                ' Or evaluates both tests, so a key of PKCollectionId 3 with PKBookId 0 still
                ' updates, matching WHERE CollectionId=3 AND BookId=0.
                If CollectionInstance.PKCollectionId <> Nothing Or CollectionInstance.PKBookId <> Nothing Then
                    Command.CommandText = "UPDATE Collection_Book SET CollectionId=@CollectionId, BookId=@BookId WHERE CollectionId=@PKCollectionId AND BookId=@PKBookId"
                    ' The key parameters are appended after @CollectionId and @BookId because
                    ' OleDb fills placeholders by position, and the WHERE clause comes last in the
                    ' UPDATE text.
                    Command.Parameters.Add("@PKCollectionId", OleDbType.Integer).Value = CollectionInstance.PKCollectionId
                    Command.Parameters.Add("@PKBookId", OleDbType.Integer).Value = CollectionInstance.PKBookId
                End If
                Command.ExecuteNonQuery()
            End Using

        End Function

    End Class

End Namespace
