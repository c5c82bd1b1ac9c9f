' Removes books on a worker thread while the form shows progress. BookIdsToRemove and RemovalType
' must be set before the form loads, because Load starts the thread at once. Each UI change,
' including list removal, progress and closing, is marshalled back through Invoke.
Partial Public Class RemovingFromLibrary

#Region " Declarations "

    ''' <summary>
    ''' An empty array skips the loop, so the form closes straight away.
    ''' </summary>
    Private pBookIdsToRemove As Integer()
    Private pRemovalType As RemovalTypeEnum = RemovalTypeEnum.FromLibrary

    Private MyThread As System.Threading.Thread

#End Region

#Region " Delegates "

    ''' <summary>
    ''' These delegate types let Control.Invoke run UI updates on the form's thread instead of the
    ''' worker.
    ''' </summary>
    Private Delegate Sub RemoveBookFromListviewDelegate(ByVal BookId As Integer)
    Private Delegate Sub SubprocedureDelegate()
    Private Delegate Sub UpdateProgressDelegate(ByVal Value As Integer)

#End Region

#Region " Properties "

    Public Property BookIdsToRemove() As Integer()
        Get
            Return pBookIdsToRemove
        End Get
        Set(ByVal Value As Integer())
            pBookIdsToRemove = Value
        End Set
    End Property

    Public Property RemovalType() As RemovalTypeEnum
        Get
            Return pRemovalType
        End Get
        Set(ByVal Value As RemovalTypeEnum)
            pRemovalType = Value
        End Set
    End Property

#End Region

#Region " Form Load "

    Private Sub RemovingFromLibrary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Initiate the Remove Ebooks Process on a Different Thread
        MyThread = New System.Threading.Thread(AddressOf RemoveEbooks)
        MyThread.Name = "RemovingFromLibraryThread"
        MyThread.Start()
    End Sub

#End Region

#Region " Remove Ebooks "

    ''' <summary>
    ''' Runs on its own thread. Each book in BookIdsToRemove, in order, is either kept in the
    ''' database as inactive, with its stored cover, or deleted with its file and authors; either
    ''' way it leaves its collections, the cache and Main's list.
    ''' </summary>
    Private Sub RemoveEbooks()
        Dim UpdateProgressDelegate As UpdateProgressDelegate = AddressOf UpdateProgress
        Dim CloseFormDelegate As SubprocedureDelegate = AddressOf CloseForm
        ' Main's handler is run through this form's Invoke, so it executes on the UI thread.
        Dim RemoveBookFromListviewDelegate As RemoveBookFromListviewDelegate = AddressOf Common.MainFormHandle.RemoveBookFromListview
        Dim BookToRemove As Business.Book

        For Index As Integer = 0 To pBookIdsToRemove.Length - 1
            ' If Fetch returns Nothing, nothing is changed in the database, but the id is still
            ' cleared from the cache and the list.
            BookToRemove = Business.Book.Fetch(pBookIdsToRemove(Index))
            If BookToRemove IsNot Nothing Then
                Select Case pRemovalType
                    Case RemovalTypeEnum.FromLibrary
                        BookToRemove.Active = False
                        BookToRemove.Save()
                    Case RemovalTypeEnum.FromLibraryAndDisk
                        ' The file goes first, then the author links, and only then the book row
                        ' itself.
                        System.IO.File.Delete(BookToRemove.Filename)
                        BookToRemove.DeleteAuthors()
                        BookToRemove.Delete()
                End Select
                ' Collection memberships are removed for both removal types.
                Business.CollectionBook.Delete(BookToRemove.PKBookId)
            End If
            Common.ObjectCache.RemoveBook(pBookIdsToRemove(Index))
            Common.ObjectCache.RemoveAuthors(pBookIdsToRemove(Index))
            ' Invoke waits for the UI thread, so the list and progress bar stay in step with the
            ' loop.
            Me.Invoke(RemoveBookFromListviewDelegate, New Object() {pBookIdsToRemove(Index)})
            ' The progress percentage uses floating division and then rounds. With 3 ids, it gives
            ' 33, then 67 (from 66.67), then 100.
            Me.Invoke(UpdateProgressDelegate, New Object() {CInt((Index + 1) * 100 / pBookIdsToRemove.Length)})
        Next

        ' Runs after the last id, so the form closes only after every removal has been attempted.
        Me.Invoke(CloseFormDelegate)
    End Sub

#End Region

#Region " Update Progress "

    Private Sub UpdateProgress(ByVal Value As Integer)
        ' Set Progress bar Value if it is less than 100%
        If Value <= 100 Then
            Removing_ProgressBar.Value = Value
        End If
    End Sub

#End Region

#Region " Close Form "

    Private Sub CloseForm()
        Me.Close()
    End Sub

#End Region

End Class
