Partial Public Class RemovingFromLibrary

#Region " Declarations "

    ''' <summary>
    ''' Set both properties before showing the form, because Load starts the removal thread straight
    ''' away.
    ''' </summary>
    Private pBookIdsToRemove As Integer()
    Private pRemovalType As RemovalTypeEnum = RemovalTypeEnum.FromLibrary

    Private MyThread As System.Threading.Thread

#End Region

#Region " Delegates "

    ''' <summary>
    ''' These match UpdateProgress and CloseForm so calls from the worker thread can run on the UI
    ''' thread that owns the controls.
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
        ' The thread starts from Load, so the form's handle already exists. A new Thread is a
        ' foreground thread by default.
        MyThread.Start()
    End Sub

#End Region

#Region " Update Progress "

    ''' <summary>
    ''' Values above 100 are skipped because the bar keeps its default 0 to 100 range, and
    ''' ProgressBar.Value throws outside it.
    ''' </summary>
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
