' Represents a named collection and passes fetch, delete and save to DataAccess.Collection.
' PKCollectionId and Items are read-only and set only through the constructors, so Name is the
' only value that can change on an existing instance. The instance Delete uses the id the object
' was built with, which is 0 after the parameterless constructor.
Option Strict On
Option Explicit On 

Namespace Business
    Public Class Collection
        Private pName As String = String.Empty
        Private pItems As Integer = 0

        Private pPKCollectionId As Integer = 0

        Public Sub New()

        End Sub

        Public Sub New(ByVal CollectionId As Integer)
            pPKCollectionId = CollectionId
        End Sub

        Public Sub New(ByVal CollectionId As Integer, ByVal Name As String, ByVal Items As Integer)
            pPKCollectionId = CollectionId
            pName = Name
            pItems = Items
        End Sub

        Public ReadOnly Property PKCollectionId() As Integer
            Get
                Return pPKCollectionId
            End Get
        End Property

        ''' <summary>
        ''' Supplied only by the three-argument constructor. It stays 0 with the other two
        ''' constructors, and nothing in this class changes it afterwards.
        ''' </summary>
        Public ReadOnly Property Items() As Integer
            Get
                Return pItems
            End Get
        End Property

        Public Property Name() As String
            Get
                Return pName
            End Get

            Set(ByVal Value As String)
                pName = Value
            End Set
        End Property

        Public Shared Function FetchAll() As Collection()
            Return DataAccess.Collection.SelectAll()
        End Function

        Public Shared Function Fetch(ByVal CollectionId As Integer) As Collection
            Return DataAccess.Collection.SelectByCollectionId(CollectionId)
        End Function

        Public Shared Sub Delete(ByVal CollectionId As Integer)
            DataAccess.Collection.Delete(CollectionId)
        End Sub

        Public Sub Delete()
            DataAccess.Collection.Delete(PKCollectionId)
        End Sub

        Public Function Save() As Integer
            Return DataAccess.Collection.Save(Me)
        End Function

    End Class

End Namespace
