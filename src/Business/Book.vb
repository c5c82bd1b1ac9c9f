Option Strict On
Option Explicit On 

Namespace Business
    Public Class Book
        Private pActive As Boolean = True
        Private pISBN As String = String.Empty
        Private pTitle As String = String.Empty
        Private pYear As Short = 0
        Private pPublisher As String = String.Empty
        Private pCoverArt As System.Drawing.Bitmap = Nothing
        Private pFilename As String = String.Empty
        Private pSize As Integer = 0
        ''' <summary>
        ''' A Date assigned Nothing holds Date.MinValue, so a book never given a LastRead value
        ''' compares as the earliest and lands last under Cache's LastRead sort.
        ''' </summary>
        Private pLastRead As Date = Nothing
        Private pReadCount As Integer = 0
        ''' <summary>
        ''' Holds the same Date.MinValue default until set; Cache's Newest sort compares this field.
        ''' </summary>
        Private pAdded As Date = Nothing

        ''' <summary>
        ''' Only the twelve-argument constructor sets this; the (Filename, Size) constructor leaves
        ''' it 0, and that 0 is what FetchAuthors, DeleteAuthors and Delete then pass on.
        ''' </summary>
        Private pPKBookId As Integer = 0

        Public Sub New(ByVal Filename As String, ByVal Size As Integer)
            pFilename = Filename
            pSize = Size
        End Sub

        Public Sub New(ByVal BookId As Integer, ByVal Active As Boolean, ByVal ISBN As String, ByVal Title As String, ByVal Year As Short, ByVal Publisher As String, ByVal CoverArt As System.Drawing.Bitmap, ByVal Filename As String, ByVal Size As Integer, ByVal LastRead As Date, ByVal ReadCount As Integer, ByVal Added As Date)
            pPKBookId = BookId
            pActive = Active
            pISBN = ISBN
            pTitle = Title
            pYear = Year
            pPublisher = Publisher
            pCoverArt = CoverArt
            pFilename = Filename
            pSize = Size
            pLastRead = LastRead
            pReadCount = ReadCount
            pAdded = Added
        End Sub

        Public ReadOnly Property PKBookId() As Integer
            Get
                Return pPKBookId
            End Get
        End Property

        Public Property Active() As Boolean
            Get
                Return pActive
            End Get

            Set(ByVal Value As Boolean)
                pActive = Value
            End Set
        End Property

        Public Property ISBN() As String
            Get
                Return pISBN
            End Get

            Set(ByVal Value As String)
                pISBN = Value
            End Set
        End Property

        Public Property Title() As String
            Get
                Return pTitle
            End Get

            Set(ByVal Value As String)
                pTitle = Value
            End Set
        End Property

        Public Property Year() As Short
            Get
                Return pYear
            End Get

            Set(ByVal Value As Short)
                pYear = Value
            End Set
        End Property

        Public Property Publisher() As String
            Get
                Return pPublisher
            End Get

            Set(ByVal Value As String)
                pPublisher = Value
            End Set
        End Property

        Public Property CoverArt() As System.Drawing.Bitmap
            Get
                Return pCoverArt
            End Get

            Set(ByVal Value As System.Drawing.Bitmap)
                pCoverArt = Value
            End Set
        End Property

        Public Property Filename() As String
            Get
                Return pFilename
            End Get

            Set(ByVal Value As String)
                pFilename = Value
            End Set
        End Property

        Public Property Size() As Integer
            Get
                Return pSize
            End Get

            Set(ByVal Value As Integer)
                pSize = Value
            End Set
        End Property

        Public Property LastRead() As Date
            Get
                Return pLastRead
            End Get

            Set(ByVal Value As Date)
                pLastRead = Value
            End Set
        End Property

        Public Property ReadCount() As Integer
            Get
                Return pReadCount
            End Get

            Set(ByVal Value As Integer)
                pReadCount = Value
            End Set
        End Property

        Public Property Added() As Date
            Get
                Return pAdded
            End Get

            Set(ByVal Value As Date)
                pAdded = Value
            End Set
        End Property

        Public Shared Function FetchAll() As Book()
            ' FetchAll and FetchActive differ only in the Boolean passed to SelectAll, False here
            ' and True in FetchActive.
            Return DataAccess.Book.SelectAll(False)
        End Function

        Public Shared Function FetchActive() As Book()
            Return DataAccess.Book.SelectAll(True)
        End Function

        Public Shared Function Fetch(ByVal BookId As Integer) As Book
            Return DataAccess.Book.SelectByBookId(BookId)
        End Function

        ''' <summary>
        ''' Overload resolution picks this version for a String argument and the BookId version for
        ''' an Integer, so a numeric filename passed as a String still comes here.
        ''' </summary>
        Public Shared Function Fetch(ByVal Filename As String) As Book
            Return DataAccess.Book.SelectByFilename(Filename)
        End Function

        Public Shared Function FetchByISBN(ByVal ISBN As String) As Book
            Return DataAccess.Book.SelectByISBN(ISBN)
        End Function

        Public Shared Function Search(ByVal Text As String) As Book()
            ' The second argument is read from the shared Configuration flag on each call, so the
            ' same text can return different results once that setting changes.
            Return DataAccess.Book.Search(Text, Configuration.SearchFilePathForSearchText)
        End Function

        Public Shared Sub Delete(ByVal BookId As Integer)
            DataAccess.Book.Delete(BookId)
        End Sub

        Public Function FetchAuthors() As Author()
            Return DataAccess.Author.SelectByBookId(PKBookId)
        End Function

        Public Sub DeleteAuthors()
            DataAccess.Author.DeleteAll(PKBookId)
        End Sub

        Public Sub Delete()
            DataAccess.Book.Delete(PKBookId)
        End Sub

        ''' <summary>
        ''' Resets ISBN, title, year, publisher, cover art, last-read date and read count to their
        ''' field defaults. Active, Filename, Size, Added and PKBookId stay, so the object still
        ''' refers to the same file and stored id. Nothing is persisted until Save is called.
        ''' </summary>
        Public Sub ClearOptionalFields()
            pISBN = String.Empty
            pTitle = String.Empty
            pYear = 0
            pPublisher = String.Empty
            pCoverArt = Nothing
            pLastRead = Nothing
            pReadCount = 0
        End Sub

        Public Function Save() As Integer
            ' Returns the data layer's Integer result unchanged.
            Return DataAccess.Book.Save(Me)
        End Function

    End Class

End Namespace
