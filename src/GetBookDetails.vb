Imports MyEbookLibrary.Business

Public Class GetBookDetails

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Private Member variables "

    Private pISBN As String
    Private pBookDetails As myebooklibrarywebservices.ISBNLookupResults
    Private pCoverArt As System.Drawing.Bitmap
    Private pCurrentLogItem As System.Windows.Forms.ListViewItem

    Private MyThread As System.Threading.Thread

#End Region

#Region " UI Members "

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Raises ThreadAbortException inside RetrieveBookData, whose abort handler beeps and
        ' closes the form.
        MyThread.Abort()
    End Sub

    ''' <summary>
    ''' Cancel and Close sit at the same spot, so this swaps one for the other. Close_Button is the
    ''' form's CancelButton, so Esc only works once it is enabled.
    ''' </summary>
    Private Sub EnableCloseButton()
        Me.Cancel_Button.Visible = False
        Me.Close_Button.Visible = True
        Me.Close_Button.Enabled = True
    End Sub

    Private Sub Close_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Close_Button.Click
        CloseForm()
    End Sub

    Private Sub CloseForm()
        Me.Close()
    End Sub

#End Region

#Region " Public Properties "

    Public Property ISBN() As String
        Get
            Return Me.pISBN
        End Get
        Set(ByVal Value As String)
            Me.pISBN = Value
        End Set
    End Property

    Public ReadOnly Property BookDetails() As myebooklibrarywebservices.ISBNLookupResults
        Get
            Return Me.pBookDetails
        End Get
    End Property

    Public ReadOnly Property CoverArt() As System.Drawing.Bitmap
        Get
            Return Me.pCoverArt
        End Get
    End Property

#End Region

#Region " Form Members "

    Private Sub GetBookDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' ISBN must be set before the form is shown, or Load throws.
        If Me.pISBN Is Nothing Then Throw New Exception("ISBN property has not been set.")

        ' hack to get the status label's background to be white
        Me.Status_Label.Parent = Me.WhiteHeader_PictureBox
        Me.Status_Label.Text = String.Format("Retrieving data for ISBN {0}", Me.pISBN)

        ' load book data on a separate thread so as not to block the UI
        Me.MyThread = New System.Threading.Thread(AddressOf RetrieveBookData)
        Me.MyThread.Start()

    End Sub

    ''' <summary>
    ''' Runs on the worker thread. Every control update goes through Me.Invoke, which waits until
    ''' the UI thread has run it.
    ''' </summary>
    Public Sub RetrieveBookData()

        ' The ThreadAbortException handler must stay above the general one, because it derives
        ' from Exception and would otherwise be caught as an ordinary error.
        Try

            ' check for service availability
            Me.Invoke(Me.AddLogItemOnUIThread, "Checking if service is available.", 0)
            Me.Invoke(Me.UpdateProgressBarOnUIThread, 10)
            Dim ServiceAvailable As Boolean = Business.Network.CheckServiceAvailability
            ' Marks the "checking" entry with image 1 whatever the outcome, before any unavailable
            ' message is added.
            Me.Invoke(Me.ModifyLogItemStatusOnUIThread, 1)

            If ServiceAvailable = False Then
                Me.Invoke(Me.AddLogItemOnUIThread, "Service is unavailable. Please try later.", 3)
                Me.Invoke(Me.UpdateProgressBarOnUIThread, 100)
                Me.Invoke(Me.EnableCloseButtonOnUIThread)
                Return
            End If

            ' retrieve book data
            Me.Invoke(Me.AddLogItemOnUIThread, "Performing ISBN lookup.", 0)
            Me.Invoke(Me.UpdateProgressBarOnUIThread, 30)
            ' The result is stored in the field first, so the checks below and the BookDetails
            ' property read the same object.
            Me.pBookDetails = Business.Network.RetrieveBookDetails(Me.pISBN, Business.Configuration.AccessKey)
            Me.Invoke(Me.UpdateProgressBarOnUIThread, 50)

            ' perform some checks on the web service output and write to the log
            If Me.pBookDetails Is Nothing Then
                ' throw a beep and close the form if no book data was passed back
                Beep()
                Me.Invoke(Me.CloseFormOnUIThread)
                Return
            End If

            Me.Invoke(Me.ModifyLogItemStatusOnUIThread, 1)
            ' Only the first error's text is logged.
            If Not Me.pBookDetails.Errors Is Nothing AndAlso Me.pBookDetails.Errors.Length > 0 Then
                ' if this ISBN could not be found in the database, enable the close button
                Me.Invoke(Me.AddLogItemOnUIThread, Me.pBookDetails.Errors(0).Text, 3)
                ' Cleared so callers find BookDetails empty after a failed lookup.
                Me.pBookDetails = Nothing
                Me.Invoke(Me.UpdateProgressBarOnUIThread, 100)
                Me.Invoke(Me.EnableCloseButtonOnUIThread)
                Return
            End If

            Me.Invoke(Me.AddLogItemOnUIThread, "Book details successfully downloaded.", 1)

            ' if no cover was registered in Amazon, simply skip the next step altogether
            If Me.pBookDetails.ImageUrl Is Nothing Then
                ' Details are kept, but CoverArt stays Nothing when there is no image URL.
                Me.Invoke(Me.UpdateProgressBarOnUIThread, 100)
                Me.Invoke(Me.CloseFormOnUIThread)
                Return
            End If

            ' try to retrieve cover art
            Me.Invoke(Me.AddLogItemOnUIThread, "Downloading Cover Art.", 0)
            Me.Invoke(Me.UpdateProgressBarOnUIThread, 70)
            Me.pCoverArt = Business.Network.RetrieveCoverArt(Me.pBookDetails.ImageUrl)
            Me.Invoke(Me.UpdateProgressBarOnUIThread, 100)

            If Not Me.pCoverArt Is Nothing Then
                ' in case of success, simply close the form (cover art was already assigned to the public property)
                Me.Invoke(Me.ModifyLogItemStatusOnUIThread, 1)
                Me.Invoke(Me.AddLogItemOnUIThread, "Cover art retrieved successfully.", 1)
                ' CoverArt is already set, so callers can read it once the form has closed.
                Me.Invoke(Me.CloseFormOnUIThread)
            Else
                Me.Invoke(Me.ModifyLogItemStatusOnUIThread, 2)
                Me.Invoke(Me.AddLogItemOnUIThread, "Could not retrieve cover art.", 3)
                Me.Invoke(Me.EnableCloseButtonOnUIThread)
            End If

        Catch ex As System.Threading.ThreadAbortException
            ' throw a beep and close the form if the thread has been aborted
            Beep()
            Me.Invoke(Me.CloseFormOnUIThread)
        Catch ex As Exception
            ' The current entry gets image 2, and the form stays open until the user clicks Close.
            Me.Invoke(Me.ModifyLogItemStatusOnUIThread, 2)
            Me.Invoke(Me.AddLogItemOnUIThread, ex.Message, 3)
            Me.Invoke(Me.UpdateProgressBarOnUIThread, 100)
            Me.Invoke(Me.EnableCloseButtonOnUIThread)
        End Try

    End Sub

#End Region

#Region " Thread-safe Delegates and methods "

    Private Delegate Sub AddLogItemDelegate(ByVal Text As String, ByVal Status As Integer)
    ''' <summary>
    ''' Built once per form; Invoke runs it on the UI thread.
    ''' </summary>
    Private AddLogItemOnUIThread As New AddLogItemDelegate(AddressOf AddLogItem)
    Private Sub AddLogItem(ByVal Text As String, ByVal Status As Integer)
        ' this method may only be invoked on the UI thread
        Me.pCurrentLogItem = New System.Windows.Forms.ListViewItem(Text)
        ' The status is set before the item is added, and pCurrentLogItem keeps pointing at this
        ' newest entry for later status changes.
        Me.ModifyLogItemStatus(Status)
        Me.Log_Listview.Items.Add(Me.pCurrentLogItem)
        Me.pCurrentLogItem.EnsureVisible()
    End Sub

    Private Delegate Sub ModifyLogItemStatusDelegate(ByVal Status As Integer)
    Private ModifyLogItemStatusOnUIThread As New ModifyLogItemStatusDelegate(AddressOf ModifyLogItemStatus)
    Private Sub ModifyLogItemStatus(ByVal Status As Integer)
        ' this method may only be invoked on the UI thread
        If Not Me.pCurrentLogItem Is Nothing Then Me.pCurrentLogItem.ImageIndex = Status
    End Sub

    Private Delegate Sub UpdateProgressBarDelegate(ByVal Value As Integer)
    Private UpdateProgressBarOnUIThread As New UpdateProgressBarDelegate(AddressOf UpdateProgressBar)
    ''' <summary>
    ''' The bar keeps the default 0 to 100 range, and every caller passes a value from 10 to 100.
    ''' </summary>
    Private Sub UpdateProgressBar(ByVal Value As Integer)
        ' this method may only be invoked on the UI thread
        Me.DownloadProgress_ProgressBar.Value = Value
    End Sub

    Private Delegate Sub EnableCloseButtonDelegate()
    Private EnableCloseButtonOnUIThread As New EnableCloseButtonDelegate(AddressOf EnableCloseButton)

    Private Delegate Sub CloseFormDelegate()
    Private CloseFormOnUIThread As New CloseFormDelegate(AddressOf CloseForm)

#End Region

End Class
