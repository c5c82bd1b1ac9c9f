' Reads and writes rows of an Author table, each identified by the pair of author name and book
' id, through OleDb commands on the connection MyConnection, which these methods neither open nor
' close. Each method builds a parameterized command, runs it, and in a Finally block closes any
' reader and disposes the command. Methods returning several rows gather them in an ArrayList and
' return Nothing instead of an empty array when nothing matches. Save picks insert or update from
' the instance's PKName and PKBookId values.
Imports MyEbookLibrary.Business
Imports System.Data.OleDb

Namespace DataAccess
	Public Class Author

		Public Shared Function SelectByNameAndBookId(ByVal Name As String, ByVal BookId As Integer) As Business.Author
			Dim Item As Business.Author
			Dim Reader As System.Data.OleDb.OleDbDataReader
			Dim Command As System.Data.OleDb.OleDbCommand

			Try
				' OleDb binds parameters by position, not by name, so the Add calls below must
				' follow the order in which the placeholders appear in the SQL.
				Command = New System.Data.OleDb.OleDbCommand("SELECT * FROM Author WHERE Name=@Name and BookId=@BookId", MyConnection)
				Command.Parameters.Add("@Name", OleDbType.VarChar).Value = Name
				Command.Parameters.Add("@BookId", OleDbType.Integer).Value = BookId
				Reader = Command.ExecuteReader
				' Only the first matching row is read; if there is none, Item is never assigned
				' and the function returns Nothing.
				If Reader.Read Then
					Item = New Business.Author(Reader.Item("Name"), Reader.Item("BookId"))
				End If
			Finally
				' Reader and Command can still be Nothing here if the constructor or ExecuteReader
				' threw, so both checks are needed before cleanup.
				If Reader IsNot Nothing Then
					Reader.Close()
				End If
				If Command IsNot Nothing Then
					Command.Dispose()
				End If
			End Try
			Return Item
		End Function
		Public Shared Function SelectByBookId(ByVal BookId As Integer) As Business.Author()
			Dim List As New ArrayList
			Dim Item As Business.Author
			Dim Reader As System.Data.OleDb.OleDbDataReader
			Dim Command As System.Data.OleDb.OleDbCommand

			Try
				Command = New System.Data.OleDb.OleDbCommand("SELECT * FROM Author WHERE BookId=@BookId ORDER BY Name ASC", MyConnection)
				' This overload infers the parameter type from the Integer value rather than
				' setting OleDbType explicitly.
				Command.Parameters.Add("@BookId", BookId)
				Reader = Command.ExecuteReader
				While Reader.Read
					Item = New Business.Author(Reader.Item("Name"), Reader.Item("BookId"))
					List.Add(Item)
				End While
			Finally
				If Reader IsNot Nothing Then
					Reader.Close()
				End If
				If Command IsNot Nothing Then
					Command.Dispose()
				End If
			End Try
			' Callers must check for Nothing, because no matching rows yields Nothing rather than
			' a zero-length array.
			If List.Count > 0 Then
				Return List.ToArray(GetType(Business.Author))
			Else
				Return Nothing
			End If
		End Function
		Public Shared Function SelectAll() As Business.Author()
			Dim List As New ArrayList
			Dim Item As Business.Author
			Dim Reader As System.Data.OleDb.OleDbDataReader
			Dim Command As System.Data.OleDb.OleDbCommand

			Try
				' The join keeps only authors whose book has Active set to True, and with no ORDER
				' BY the row order is whatever the database returns.
				Command = New System.Data.OleDb.OleDbCommand("SELECT Author.Name, Author.BookId " & _
															 "FROM Author INNER JOIN Book ON Author.Bookid=Book.BookId " & _
															 "WHERE Book.Active=True", MyConnection)
				Reader = Command.ExecuteReader
				While Reader.Read
					Item = New Business.Author(Reader.Item("Name"), Reader.Item("BookId"))
					List.Add(Item)
				End While
			Finally
				If Reader IsNot Nothing Then
					Reader.Close()
				End If
				If Command IsNot Nothing Then
					Command.Dispose()
				End If
			End Try
			If List.Count > 0 Then
				Return List.ToArray(GetType(Business.Author))
			Else
				Return Nothing
			End If
		End Function
		Public Shared Function SelectDistinctNames() As String()
			Dim List As New ArrayList
			Dim Reader As System.Data.OleDb.OleDbDataReader
			Dim Command As System.Data.OleDb.OleDbCommand

			Try
				' DISTINCT collapses one name shared by several active books, so an author on
				' books 1 and 2 appears once.
				Command = New System.Data.OleDb.OleDbCommand("SELECT DISTINCT Author.Name " & _
															 "FROM Author INNER JOIN Book ON Author.Bookid=Book.BookId " & _
															 "WHERE Book.Active=True", MyConnection)
				Reader = Command.ExecuteReader
				While Reader.Read
					List.Add(Reader.Item("Name"))
				End While
			Finally
				If Reader IsNot Nothing Then
					Reader.Close()
				End If
				If Command IsNot Nothing Then
					Command.Dispose()
				End If
			End Try
			If List.Count > 0 Then
				Return List.ToArray(GetType(String))
			Else
				Return Nothing
			End If
		End Function

		Public Shared Sub Delete(ByVal Name As String, ByVal BookId As Integer)
			Dim Command As System.Data.OleDb.OleDbCommand

			Try
				Command = New System.Data.OleDb.OleDbCommand("DELETE FROM Author WHERE Name=@Name AND BookId=@BookId", MyConnection)
				Command.Parameters.Add("@Name", OleDbType.VarChar).Value = Name
				Command.Parameters.Add("@BookId", OleDbType.Integer).Value = BookId
				Command.ExecuteNonQuery()
			Finally
				If Command IsNot Nothing Then
					Command.Dispose()
				End If
			End Try
		End Sub
		''' <summary>
		''' Removes every author row for the book, whatever the name.
		''' </summary>
		Public Shared Sub DeleteAll(ByVal BookId As Integer)
			Dim Command As System.Data.OleDb.OleDbCommand

			Try
				Command = New System.Data.OleDb.OleDbCommand("DELETE FROM Author WHERE BookId=@BookId", MyConnection)
				Command.Parameters.Add("@BookId", OleDbType.Integer).Value = BookId
				Command.ExecuteNonQuery()
			Finally
				If Command IsNot Nothing Then
					Command.Dispose()
				End If
			End Try
		End Sub

		''' <summary>
		''' Declared without a return type, so it returns Object, and the value is Nothing in every
		''' case.
		''' </summary>
		Public Shared Function Save(ByVal AuthorInstance As Business.Author)
			Dim Command As System.Data.OleDb.OleDbCommand

			Try
				Command = New System.Data.OleDb.OleDbCommand("INSERT INTO Author(Name,BookId) VALUES(@Name,@BookId)", MyConnection)
				With Command
					.Parameters.Add("@Name", OleDbType.VarChar).Value = AuthorInstance.Name
					.Parameters.Add("@BookId", OleDbType.Integer).Value = AuthorInstance.BookId
				End With
				' Empty PKName with PKBookId 0 keeps the INSERT; any other pair, such as "X" and
				' 3, turns the command into an UPDATE of row (X, 3). And evaluates both sides.
				If AuthorInstance.PKName = String.Empty And AuthorInstance.PKBookId = 0 Then
					' INSERT
				Else
					' UPDATE
					Command.CommandText = "UPDATE Author SET Name=@Name,BookId=@BookId WHERE Name=@PKName AND BookId=@PKBookId"
					' The UPDATE reuses the @Name and @BookId parameters already added; the PK
					' parameters are appended after them, matching the positional order of SET
					' then WHERE.
					Command.Parameters.Add("@PKName", OleDbType.VarChar).Value = AuthorInstance.PKName
					Command.Parameters.Add("@PKBookId", OleDbType.Integer).Value = AuthorInstance.PKBookId
				End If
				Command.ExecuteNonQuery()
			Finally
				If Command IsNot Nothing Then
					Command.Dispose()
				End If
			End Try

			Return Nothing
		End Function

	End Class
End Namespace
