' Computes library-wide totals over active books, each as a single scalar query on the shared open
' connection.
Imports System.Data.OleDb
Imports System.Data.SqlTypes

Namespace DataAccess

    Public Class Library

        Public Shared Function GetBookCount() As Integer

            Using Command As New OleDbCommand("SELECT Count(BookId) FROM Book WHERE Active=True", [Shared].MyConnection)
                Dim ReturnValue As Object = Command.ExecuteScalar
                If ReturnValue IsNot DBNull.Value Then Return CInt(ReturnValue)
            End Using

        End Function

        Public Shared Function GetLibrarySize() As Long

            ' SUM over no active rows yields NULL, so an empty library skips the Return and the
            ' function gives 0.
            Using Command As New OleDbCommand("SELECT SUM([Size]) FROM Book WHERE Active=True", [Shared].MyConnection)
                Dim ReturnValue As Object = Command.ExecuteScalar
                If ReturnValue IsNot DBNull.Value Then Return CLng(ReturnValue)
            End Using

        End Function

    End Class

End Namespace
