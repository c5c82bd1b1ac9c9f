' Reads and writes rows of the Collection table through the shared OleDb connection, turning each
' row into a Business.Collection. Reads join Collection_Book so every collection carries a count
' of its books. Save inserts or updates depending on whether the instance already has a key, and
' Delete removes a row by key. Every method expects [Shared].MyConnection to be open already,
' since none of them opens or closes it.
Imports System.Data.OleDb
Imports System.Data.SqlTypes

Namespace DataAccess

    Public Class Collection

        ''' <summary>
        ''' Returns Nothing when no collection has this id. The LEFT OUTER JOIN keeps a collection
        ''' that has no books, and COUNT skips the NULL BookId that the join produces, so such a
        ''' collection's ItemCount is 0.
        ''' </summary>
        Public Shared Function SelectByCollectionId(ByVal CollectionId As Integer) As Business.Collection

            Dim Item As Business.Collection

            Using Command As New OleDbCommand("SELECT Collection.CollectionID, Collection.Name, COUNT(Collection_Book.BookId) AS ItemCount FROM Collection LEFT OUTER JOIN Collection_Book ON Collection.CollectionId=Collection_Book.CollectionId WHERE Collection.CollectionId=@CollectionId GROUP BY Collection.CollectionId, Collection.Name", [Shared].MyConnection)
                Command.Parameters.Add("@CollectionId", OleDbType.Integer).Value = CollectionId
                Using DataReader As OleDbDataReader = Command.ExecuteReader
                    If DataReader.Read Then Item = New Business.Collection(CInt(DataReader("CollectionId")), CStr(DataReader("Name")), CInt(DataReader("ItemCount")))
                End Using
            End Using

            Return Item

        End Function

        Public Shared Function SelectAll() As Business.Collection()

            Dim List As New ArrayList
            Dim Item As Business.Collection

            Using Command As New OleDbCommand("SELECT Collection.CollectionID, Collection.Name, COUNT(Collection_Book.BookId) AS ItemCount FROM Collection LEFT OUTER JOIN Collection_Book ON Collection.CollectionId=Collection_Book.CollectionId GROUP BY Collection.CollectionId, Collection.Name ORDER BY Collection.Name ASC", [Shared].MyConnection)
                Using DataReader As OleDbDataReader = Command.ExecuteReader
                    Do While DataReader.Read
                        Item = New Business.Collection(CInt(DataReader("CollectionId")), CStr(DataReader("Name")), CInt(DataReader("ItemCount")))
                        List.Add(Item)
                    Loop
                End Using
            End Using

            ' An empty table leaves the function without a Return, so callers get Nothing rather
            ' than an empty array.
            If List.Count > 0 Then Return DirectCast(List.ToArray(GetType(Business.Collection)), Business.Collection())

        End Function

        Public Shared Sub Delete(ByVal CollectionId As Integer)

            ' Comparing an Integer to Nothing tests for 0, which is the key value this method
            ' treats as not yet saved.
            If CollectionId = Nothing Then
                Throw New Exception("Cannot delete Collection object as it does not yet exist in the database.")
            End If

            Using Command As New OleDbCommand("DELETE FROM Collection WHERE CollectionId=@CollectionId", [Shared].MyConnection)
                Command.Parameters.Add("@CollectionId", OleDbType.Integer).Value = CollectionId
                Command.ExecuteNonQuery()
            End Using

        End Sub

        Public Shared Function Save(ByVal CollectionInstance As Business.Collection) As Integer

            Using Command As New OleDbCommand("INSERT INTO Collection(Name) VALUES(@Name)", [Shared].MyConnection)
                With Command
                    .Parameters.Add("@Name", OleDbType.VarChar).Value = CollectionInstance.Name
                End With
                ' OleDb binds parameters by position, not by name, so @Name must stay first and
                ' @CollectionId second to match the order of the placeholders in the UPDATE text.
                If CollectionInstance.PKCollectionId <> Nothing Then
                    Command.CommandText = "UPDATE Collection SET Name=@Name WHERE CollectionId=@CollectionId"
                    Command.Parameters.Add("@CollectionId", OleDbType.Integer).Value = CollectionInstance.PKCollectionId
                End If
                Command.ExecuteNonQuery()
                ' An update returns the id of the collection it renamed.
                If CollectionInstance.PKCollectionId <> Nothing Then Return CollectionInstance.PKCollectionId
                ' This is only reached after an insert. @@IDENTITY on the same connection yields
                ' the key just generated, and a DBNull result falls through to return 0.
                Using IdentityCommand As New OleDbCommand("SELECT @@IDENTITY", [Shared].MyConnection)
                    Dim Identity As Object = IdentityCommand.ExecuteScalar
                    If Identity IsNot DBNull.Value Then Return CInt(Identity)
                End Using
            End Using

        End Function

    End Class

End Namespace
