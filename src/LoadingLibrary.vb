Public Class LoadingLibrary

    Private Delegate Sub SubprocedureDelegate()
    Private Delegate Sub UpdateProgressDelegate(ByVal Value As Integer)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private pFade As Byte
    Public Property UseFading() As Boolean
        Get
            Return pUseFading
        End Get
        Set(ByVal Value As Boolean)
            pUseFading = Value
        End Set
    End Property
    Private pUseFading As Boolean
    Private MyThread As System.Threading.Thread
    Private Sub LoadingLibrary_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Loading runs off the UI thread so the window can still paint; every control update goes
        ' back through Invoke.
        MyThread = New System.Threading.Thread(AddressOf LoadLibrary)
        MyThread.Name = "LoadingLibraryThread"
        MyThread.Start()
    End Sub
    Private Sub LoadLibrary()
        ' //create a delegate
        Dim UpdateProgressDelegate As UpdateProgressDelegate = AddressOf UpdateProgress
        Dim CloseFormDelegate As SubprocedureDelegate = AddressOf CloseForm
        Dim CurrentTime As DateTime = DateTime.Now
        Dim ArrayAuthor As Business.Author()
        Dim ArrayBook As Business.Book()
        ' //Clear out the arrays from previous loading (if any) and load them with active items
        Common.ObjectCache.Books.Clear()
        Common.ObjectCache.Authors.Clear()
        ArrayBook = Business.Book.FetchActive
        If Not ArrayBook Is Nothing AndAlso ArrayBook.Length > 0 Then Common.ObjectCache.Books.AddRange(ArrayBook)
        ' A window closed before loading finished has no handle left to invoke on, and loading
        ' goes on without it.
        If Me.IsHandleCreated Then Me.Invoke(UpdateProgressDelegate, New Object() {50})
        ' //Release memory
        ArrayBook = Nothing
        ArrayAuthor = Business.Author.FetchAll
        If Not ArrayAuthor Is Nothing AndAlso ArrayAuthor.Length > 0 Then Common.ObjectCache.Authors.AddRange(ArrayAuthor)
        ' //Release memory
        ArrayAuthor = Nothing
        If Me.IsHandleCreated Then Me.Invoke(UpdateProgressDelegate, New Object() {100})

        ' //Close form
        If Me.IsHandleCreated Then Me.Invoke(CloseFormDelegate)
    End Sub
    Friend Overridable Sub UpdateProgress(ByVal Value As Integer)
        ' The bar keeps its default Maximum of 100, so larger values are dropped rather than
        ' rejected by the control.
        If Value > 100 Then Exit Sub
        Loading_ProgressBar.Value = Value
    End Sub
    Private Sub CloseForm()
        Me.Close()
    End Sub
    Private Sub LoadingLibrary_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' With fading on, the first Close is cancelled and starts the timer. The timer's own Close
        ' then passes because the timer is already enabled.
        If Not FadeOut_Timer.Enabled And UseFading Then
            pFade = 100
            e.Cancel = True
            FadeOut_Timer.Enabled = True
        End If
    End Sub
    Private Sub FadeOut_Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FadeOut_Timer.Tick
        ' Each 4 ms tick removes 1%, so pFade 50 gives Opacity 0.5. The guard keeps the Byte from
        ' going below 0.
        If pFade >= 1 Then pFade -= 1
        If pFade > 0 Then Opacity = pFade / 100
        If pFade = 0 Then Me.Close()
    End Sub
End Class
