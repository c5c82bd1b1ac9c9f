' Wraps one author-to-book link as an object and passes every fetch, delete and save to
' DataAccess.Author, adding no logic of its own. The two-argument constructor records the name and
' book id twice. One copy goes into the editable Name/BookId pair and the other into the read-only
' PK pair, so an instance can be edited and still identify the row it was created from.
Option Strict On
Option Explicit On 

Namespace Business
    Public Class Author
        Private pName As String = String.Empty
        Private pBookId As Integer = 0
        ''' <summary>
        ''' Set only by the two-argument constructor and never by the property setters, so after
        ''' Name = "New" PKName still holds the constructed name.
        ''' </summary>
        Private pPKName As String = String.Empty
        Private pPKBookId As Integer = 0

        Public Sub New()

        End Sub

        Public Sub New(ByVal Name As String, ByVal BookId As Integer)
            pName = Name
            pBookId = BookId

            pPKName = Name
            pPKBookId = BookId
        End Sub

        Public Property Name() As String
            Get
                Return pName
            End Get

            Set(ByVal Value As String)
                pName = Value
            End Set
        End Property

        Public Property BookId() As Integer
            Get
                Return pBookId
            End Get

            Set(ByVal Value As Integer)
                pBookId = Value
            End Set
        End Property

        Public ReadOnly Property PKName() As String
            Get
                Return pPKName
            End Get
        End Property

        Public ReadOnly Property PKBookId() As Integer
            Get
                Return pPKBookId
            End Get
        End Property

        Public Shared Function FetchAll() As Author()
            Return DataAccess.Author.SelectAll()
        End Function

        Public Shared Function Fetch(ByVal Name As String, ByVal BookId As Integer) As Author
            Return DataAccess.Author.SelectByNameAndBookId(Name, BookId)
        End Function

        Public Shared Function FetchDistinctAuthorNames() As String()
            Return DataAccess.Author.SelectDistinctNames()
        End Function

        Public Shared Sub Delete(ByVal Name As String, ByVal BookId As Integer)
            DataAccess.Author.Delete(Name, BookId)
        End Sub

        Public Shared Sub DeleteAll(ByVal BookId As Integer)
            DataAccess.Author.DeleteAll(BookId)
        End Sub

        ''' <summary>
        ''' Uses the PK values rather than Name/BookId, so editing an instance before deleting it
        ''' still targets the pair it was built with.
        ''' </summary>
        Public Sub Delete()
            DataAccess.Author.Delete(PKName, PKBookId)
        End Sub

        Public Function Save() As Integer
            ' CInt narrows whatever the data layer returns to Integer, as Option Strict requires
            ' for a narrowing conversion.
            Return CInt(DataAccess.Author.Save(Me))
        End Function

    End Class

End Namespace
