''' <summary>
''' Shows the progress of a library update that runs on a separate thread, and lets the user cancel
''' it or close the form. Loading the form starts the engine's UpdateLibrary on a new thread. Each
''' engine event handler passes its control changes to the UI thread through Invoke and the delegate
''' fields. The progress bar reaches 25% when the library is read and 50% when the disk scan ends,
''' then scales toward 100% as books are checked. Errors are listed with their time and change the
''' final status text, and a completed or halted update swaps Cancel for Close.
''' </summary>
Public Class UpdateProgress

    ''' <summary>
    ''' Set only by RecordError and read by UpdateComplete to choose between the two completion
    ''' messages.
    ''' </summary>
    Private pWithErrors As Boolean = False
    ''' <summary>
    ''' Total from BooksScanned, kept as the divisor for LibraryCheck's progress scaling.
    ''' </summary>
    Private pBooksToScan As Integer
    ''' <summary>
    ''' Each delegate is created once and reused for every Invoke call made by the event handlers.
    ''' </summary>
    Private UpdateLabelTextOnUIThread As New UpdateLabelTextDelegate(AddressOf UpdateLabelText)
    Private UpdateProgressBarValueOnUIThread As New UpdateProgressBarValueDelegate(AddressOf UpdateProgressBarValue)
    Private RecordErrorOnUIThread As New RecordErrorDelegate(AddressOf RecordError)
    Private MakeCloseButtonVisibleOnUIThread As New MakeCloseButtonVisibleDelegate(AddressOf MakeCloseButtonVisible)

    Friend WithEvents _LibraryEngine As New Business.LibraryEngine

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf UpdateProgress_Load
    End Sub

    ''' <summary>
    ''' Starts the update on its own thread, so the form paints and Cancel stays live while the
    ''' engine's events come back through Invoke.
    ''' </summary>
    Private Sub UpdateProgress_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim UpdateThread As New System.Threading.Thread(AddressOf _LibraryEngine.UpdateLibrary)
        UpdateThread.Name = "UpdateLibraryThread"
        UpdateThread.Start()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Disabling the button stops repeat cancel requests. The Close button appears only when
        ' UpdateHalted or UpdateComplete arrives.
        _LibraryEngine.Cancel()
        Cancel_Button.Enabled = False
    End Sub

    Private Sub UpdateLabelText(ByVal LabelControl As Control, ByVal Text As String)
        LabelControl.Text = Text
    End Sub

    Private Sub UpdateProgressBarValue(ByVal Value As Integer)
        ScanProgress_ProgressBar.Value = Value
    End Sub

    Private Sub RecordError(ByVal [Error] As Exception)
        ' Each entry reads "[short time] message". The tab title then counts the entries, so the
        ' third error shows "Errors (3)", and the tab is selected so the user sees it.
        Errors_Listbox.Items.Add(String.Format("[{0}] {1}", DateTime.Now.ToShortTimeString, [Error].Message))
        Errors_TabPage.Text = String.Format("Errors ({0})", Errors_Listbox.Items.Count)
        TabControl1.SelectedTab = Errors_TabPage
        pWithErrors = True
    End Sub

    Private Sub MakeCloseButtonVisible()
        Close_Button.Visible = True
        Cancel_Button.Visible = False
    End Sub

    Private Sub _LibraryEngine_RetrievingLibrary() Handles _LibraryEngine.RetrievingLibrary
        ' Invoke is synchronous, so the update thread waits here until the UI thread has set the
        ' label.
        Invoke(UpdateLabelTextOnUIThread, Status_Label, "Retrieving Library Data..")
    End Sub

    Private Sub _LibraryEngine_LibraryRead(ByVal Total As Integer) Handles _LibraryEngine.LibraryRead
        Invoke(UpdateLabelTextOnUIThread, BooksInLibrary_Label, Total.ToString)

        'this represents 25% of the operation
        Invoke(UpdateProgressBarValueOnUIThread, 25)
    End Sub

    Private Sub _LibraryEngine_RemovingMissingBooks() Handles _LibraryEngine.RemovingMissingBooks
        Invoke(UpdateLabelTextOnUIThread, Status_Label, "Removing Moved or Deleted Ebooks From Library..")
    End Sub

    Private Sub _LibraryEngine_BookMovedOrDeleted(ByVal Filename As String, ByVal Total As Integer) Handles _LibraryEngine.BookMovedOrDeleted
        Invoke(UpdateLabelTextOnUIThread, RemovedFromLibrary_Label, Total.ToString)
    End Sub

    Private Sub _LibraryEngine_ScanningBooks() Handles _LibraryEngine.ScanningBooks
        Invoke(UpdateLabelTextOnUIThread, Status_Label, "Building File Tree From Specified E-Book Locations..")

    End Sub

    Private Sub _LibraryEngine_BooksScanned(ByVal Total As Integer) Handles _LibraryEngine.BooksScanned

        ' Stored before the UI calls so LibraryCheck can scale against it. When no books are
        ' found, the bar jumps straight to 100% instead of 50%.
        pBooksToScan = Total
        Invoke(UpdateLabelTextOnUIThread, BooksFoundOnDisk_Label, Total.ToString)

        'if there are no books at this point then scan is complete (this represent 50% of operation)
        Invoke(UpdateProgressBarValueOnUIThread, IIf(Total = 0, 100, 50))
    End Sub

    Private Sub _LibraryEngine_AddingBooks() Handles _LibraryEngine.AddingBooks
        Invoke(UpdateLabelTextOnUIThread, Status_Label, "Looking for new E-books..")
    End Sub

    Private Sub _LibraryEngine_LibraryCheck(ByVal Filename As String, ByVal Number As Integer) Handles _LibraryEngine.LibraryCheck
        Invoke(UpdateLabelTextOnUIThread, BooksScanned_Label, Number.ToString)

        ' For example, with 200 books and Number 50: 50 + 50/200*50 = 62.5, and CInt's banker's
        ' rounding gives 62. Number 200 gives 100.
        Dim Percent As Integer
        'this represents the move from 50% to 100%, so is "scaled to between 50% and 100%"
        Percent = CInt(50 + (50 / pBooksToScan * Number))

        Invoke(UpdateProgressBarValueOnUIThread, Percent)
    End Sub

    Private Sub _LibraryEngine_BookAdded(ByVal Filename As String, ByVal Total As Integer) Handles _LibraryEngine.BookAdded
        Invoke(UpdateLabelTextOnUIThread, NewBooksAdded_Label, Total.ToString)
    End Sub

    Private Sub _LibraryEngine_UpdateError(ByVal [Error] As System.Exception) Handles _LibraryEngine.Error
        Invoke(RecordErrorOnUIThread, [Error])
    End Sub

    Private Sub _LibraryEngine_UpdateComplete() Handles _LibraryEngine.UpdateComplete
        ' The status wording depends on whether RecordError ran at any point during this update.
        Invoke(UpdateLabelTextOnUIThread, Status_Label, IIf(Not pWithErrors, "Update Complete!", "Update Complete! (1 or more non-fatal errors)"))
        ' Completion and halt both end the same way, with Close shown and Cancel hidden.
        Invoke(MakeCloseButtonVisibleOnUIThread)
    End Sub

    Private Sub _LibraryEngine_UpdateHalted() Handles _LibraryEngine.UpdateHalted
        Invoke(UpdateLabelTextOnUIThread, Status_Label, "Update Halted!")
        Invoke(MakeCloseButtonVisibleOnUIThread)
    End Sub

    Private Sub Close_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Close_Button.Click
        Close()
    End Sub

    ''' <summary>
    ''' Each delegate matches the signature of its private method, so Invoke can pass the handler's
    ''' arguments through unchanged.
    ''' </summary>
    Private Delegate Sub UpdateLabelTextDelegate(ByVal LabelControl As Control, ByVal Text As String)
    Private Delegate Sub UpdateProgressBarValueDelegate(ByVal Value As Integer)
    Private Delegate Sub RecordErrorDelegate(ByVal [Error] As Exception)
    Private Delegate Sub MakeCloseButtonVisibleDelegate()

End Class
