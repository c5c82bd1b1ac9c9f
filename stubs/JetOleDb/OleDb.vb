' Stand-in for the Microsoft Jet 4.0 OLE DB provider (System.Data.OleDb), which is a Windows
' component that Mono cannot load. Only the members My Ebook Library calls are here, and they hand
' the work on to SQLite through Mono.Data.Sqlite. The Jet behaviour the program relies on is kept:
' parameters bind by position, SELECT @@IDENTITY gives the id last inserted on the connection, and
' a duplicate key raises an OleDbException whose first error has SQLState 3022.

Imports System.Collections
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Public Enum OleDbType
        [Boolean] = 11
        [Integer] = 3
        [Date] = 7
        VarChar = 200
        LongVarBinary = 205
    End Enum

    ''' <summary>
    ''' Opens the Data Source of a Jet connection string as an SQLite file. A file that does not
    ''' exist yet is created from the SQL script of the same name beside it (library.sql for
    ''' library.dat). The provider and password parts of the string have no use here.
    ''' </summary>
    Public Class OleDbConnection
        Implements IDisposable

        Private pDataSource As String
        Private pConnection As SqliteConnection

        Public Sub New(ByVal ConnectionString As String)
            Dim Match As Match = Regex.Match(ConnectionString, "Data Source=([^;]*)", RegexOptions.IgnoreCase)
            pDataSource = Match.Groups(1).Value.Trim().Replace("\"c, Path.DirectorySeparatorChar)
        End Sub

        Friend ReadOnly Property Connection() As SqliteConnection
            Get
                Return pConnection
            End Get
        End Property

        Public Sub Open()
            Dim IsNew As Boolean = Not File.Exists(pDataSource)
            pConnection = New SqliteConnection(String.Format("Data Source={0};Version=3", pDataSource))
            pConnection.Open()
            If IsNew Then
                Using Command As New SqliteCommand(File.ReadAllText(Path.ChangeExtension(pDataSource, ".sql")), pConnection)
                    Command.ExecuteNonQuery()
                End Using
            End If
        End Sub

        Public Sub Close()
            If pConnection IsNot Nothing Then pConnection.Close()
            pConnection = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

    End Class

    ''' <summary>
    ''' Only the value is kept: parameters bind by position, whatever name and type they were added
    ''' under.
    ''' </summary>
    Public Class OleDbParameter

        Private pValue As Object

        Public Property Value() As Object
            Get
                Return pValue
            End Get
            Set(ByVal Value As Object)
                pValue = Value
            End Set
        End Property

    End Class

    Public Class OleDbParameterCollection

        Private pItems As New ArrayList

        Public Function Add(ByVal ParameterName As String, ByVal Type As OleDbType) As OleDbParameter
            Dim Parameter As New OleDbParameter
            pItems.Add(Parameter)
            Return Parameter
        End Function

        Public Function Add(ByVal ParameterName As String, ByVal Value As Object) As OleDbParameter
            Dim Parameter As New OleDbParameter
            Parameter.Value = Value
            pItems.Add(Parameter)
            Return Parameter
        End Function

        Public ReadOnly Property Count() As Integer
            Get
                Return pItems.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Integer) As OleDbParameter
            Get
                Return DirectCast(pItems(Index), OleDbParameter)
            End Get
        End Property

    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Private pCommandText As String
        Private pConnection As OleDbConnection
        Private pParameters As New OleDbParameterCollection

        Public Sub New(ByVal CommandText As String, ByVal Connection As OleDbConnection)
            pCommandText = CommandText
            pConnection = Connection
        End Sub

        Public Property CommandText() As String
            Get
                Return pCommandText
            End Get
            Set(ByVal Value As String)
                pCommandText = Value
            End Set
        End Property

        Public ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return pParameters
            End Get
        End Property

        ''' <summary>
        ''' Builds the SQLite command. As in OLE DB, each distinct @name in the text, in the order of
        ''' its first appearance, takes the next parameter added, whatever name it was added under.
        ''' </summary>
        Private Function CreateCommand() As SqliteCommand
            Dim Names As New ArrayList
            Dim Text As String = Regex.Replace(pCommandText, "@@IDENTITY", "last_insert_rowid()", RegexOptions.IgnoreCase)
            Text = Regex.Replace(Text, "@\w+", Function(Placeholder As Match)
                                                    Dim Name As String = Placeholder.Value.ToLowerInvariant()
                                                    If Not Names.Contains(Name) Then Names.Add(Name)
                                                    Return "@p" & Names.IndexOf(Name)
                                                End Function)
            Dim Command As New SqliteCommand(Text, pConnection.Connection)
            For Index As Integer = 0 To Names.Count - 1
                Command.Parameters.AddWithValue("@p" & Index, pParameters(Index).Value)
            Next
            Return Command
        End Function

        ''' <summary>
        ''' Runs Work on the SQLite command, turning a broken key constraint into Jet's error 3022.
        ''' </summary>
        Private Function Run(ByVal Work As Func(Of SqliteCommand, Object)) As Object
            Using Command As SqliteCommand = CreateCommand()
                Try
                    Return Work(Command)
                Catch ex As SqliteException When ex.ErrorCode = SQLiteErrorCode.Constraint
                    Throw New OleDbException(ex.Message, "3022")
                End Try
            End Using
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Dim Command As SqliteCommand = CreateCommand()
            Return New OleDbDataReader(Command, Command.ExecuteReader())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return CInt(Run(Function(Command As SqliteCommand) Command.ExecuteNonQuery()))
        End Function

        Public Function ExecuteScalar() As Object
            Dim Value As Object = Run(Function(Command As SqliteCommand) Command.ExecuteScalar())
            If Value Is Nothing Then Return DBNull.Value
            Return Value
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

    Public Class OleDbDataReader
        Implements IDisposable

        Private pCommand As SqliteCommand
        Private pReader As SqliteDataReader

        Friend Sub New(ByVal Command As SqliteCommand, ByVal Reader As SqliteDataReader)
            pCommand = Command
            pReader = Reader
        End Sub

        Public Function Read() As Boolean
            Return pReader.Read()
        End Function

        ''' <summary>
        ''' Column names match without regard to case, as Jet's do.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Name As String) As Object
            Get
                For Index As Integer = 0 To pReader.FieldCount - 1
                    If String.Compare(pReader.GetName(Index), Name, StringComparison.OrdinalIgnoreCase) = 0 Then Return pReader.GetValue(Index)
                Next
                Throw New IndexOutOfRangeException(Name)
            End Get
        End Property

        Public Sub Close()
            pReader.Close()
            pCommand.Dispose()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

    End Class

    Public Class OleDbError

        Private pSQLState As String

        Friend Sub New(ByVal SQLState As String)
            pSQLState = SQLState
        End Sub

        Public ReadOnly Property SQLState() As String
            Get
                Return pSQLState
            End Get
        End Property

    End Class

    Public Class OleDbErrorCollection

        Private pItems As New ArrayList

        Friend Sub Add(ByVal [Error] As OleDbError)
            pItems.Add([Error])
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return pItems.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Integer) As OleDbError
            Get
                Return DirectCast(pItems(Index), OleDbError)
            End Get
        End Property

    End Class

    Public Class OleDbException
        Inherits Exception

        Private pErrors As New OleDbErrorCollection

        Public Sub New(ByVal Message As String, ByVal SQLState As String)
            MyBase.New(Message)
            pErrors.Add(New OleDbError(SQLState))
        End Sub

        Public ReadOnly Property Errors() As OleDbErrorCollection
            Get
                Return pErrors
            End Get
        End Property

    End Class

End Namespace
