' Declares an empty Network class in DataAccess, with no members.
Imports System.Data.OleDb
Imports System.Data.SqlTypes

Namespace DataAccess

    Public Class Network

    End Class

End Namespace
