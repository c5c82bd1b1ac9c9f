' Declares an empty Configuration class in DataAccess, with no members.
Imports System.Data.OleDb
Imports System.Data.SqlTypes

Namespace DataAccess

    Public Class Configuration

    End Class

End Namespace
