Imports System.Data.OleDb
Imports System.Data.SqlTypes

Namespace DataAccess

    ''' <summary>
    ''' Every data access class issues its commands on this one connection, so it must be open
    ''' first.
    ''' </summary>
    Public Class [Shared]

        ' Connection to the database: ALWAYS UPDATE DATABASE PASSWORD!!
        Public Shared MyConnection As New OleDbConnection(String.Format("Provider=Microsoft.Jet.OLEDB.4.0; Data Source={0}\library.dat;Jet OLEDB:Database Password=DATABASE_PASSWORD;", Application.StartupPath.TrimEnd("\".ToCharArray)))

    End Class

End Namespace
