' Represents one link between a collection and a book, passing fetch, delete and save to
' DataAccess.CollectionBook. An editable CollectionId/BookId pair sits beside a read-only PK pair
' fixed by the two-argument constructor. Because of that, the instance Delete still targets the
' pair the object was created with after the editable ids change. The parameterless constructor
' leaves all four ids at 0.
Option Strict On
Option Explicit On 

Namespace Business
    Public Class CollectionBook
        Private pCollectionId As Integer = 0
        Private pBookId As Integer = 0

        Private pPKCollectionId As Integer = 0
        Private pPKBookId As Integer = 0

        Public Sub New()

        End Sub

        Public Sub New(ByVal CollectionId As Integer, ByVal BookId As Integer)
            pCollectionId = CollectionId
            pBookId = BookId

            pPKCollectionId = CollectionId
            pPKBookId = BookId
        End Sub

        Public Property CollectionId() As Integer
            Get
                Return pCollectionId
            End Get

            Set(ByVal Value As Integer)
                pCollectionId = Value
            End Set
        End Property

        Public ReadOnly Property PKCollectionId() As Integer
            Get
                Return pPKCollectionId
            End Get
        End Property

        Public Property BookId() As Integer
            Get
                Return pBookId
            End Get

            Set(ByVal Value As Integer)
                pBookId = Value
            End Set
        End Property

        Public ReadOnly Property PKBookId() As Integer
            Get
                Return pPKBookId
            End Get
        End Property

        Public Shared Function FetchAll() As CollectionBook()
            Return DataAccess.CollectionBook.SelectAll()
        End Function

        Public Shared Function Fetch(ByVal CollectionId As Integer, ByVal BookId As Integer) As CollectionBook
            Return DataAccess.CollectionBook.SelectByCollectionIdAndBookId(CollectionId, BookId)
        End Function

        Public Shared Function Fetch(ByVal CollectionId As Integer) As CollectionBook()
            Return DataAccess.CollectionBook.SelectByCollectionId(CollectionId)
        End Function

        Public Shared Sub Delete(ByVal CollectionId As Integer, ByVal BookId As Integer)
            DataAccess.CollectionBook.Delete(CollectionId, BookId)
        End Sub

        ''' <summary>
        ''' This one-argument overload sends only a book id to the data layer, with no collection
        ''' id. The two-argument overload above is the one that names a specific collection.
        ''' </summary>
        Public Shared Sub Delete(ByVal BookId As Integer)
            DataAccess.CollectionBook.Delete(BookId)
        End Sub

        Public Sub Delete()
            DataAccess.CollectionBook.Delete(PKCollectionId, PKBookId)
        End Sub

        ''' <summary>
        ''' Unlike Save in Author, Book and Collection, this returns nothing, so callers get no
        ''' result back from the data layer.
        ''' </summary>
        Public Sub Save()
            DataAccess.CollectionBook.Save(Me)
        End Sub

    End Class

End Namespace
