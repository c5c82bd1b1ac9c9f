Imports MyEbookLibrary.Business

Public Class EditBookInformation

#Region "Class-Level Variables"
    ''' <summary>
    ''' Index into MainFormHandle.Library_Listview.Items. Previous and Next are enabled from its
    ''' bounds.
    ''' </summary>
    Private pListviewIndex As Integer
    Private pCurrentBook As Book
    Private pCurrentBookAuthors() As Author
    ''' <summary>
    ''' The cover art the next save stores. Nothing means no cover.
    ''' </summary>
    Private pCoverArt As Bitmap
    ''' <summary>
    ''' At most one tool is open at a time. Every opener closes the previous one before creating
    ''' another, and WithEvents moves SendISBN and Closed to the new instance.
    ''' </summary>
    Private WithEvents _ISBNTool As ISBNTool
    ''' <summary>
    ''' One Process object is reused for every capture. It is killed when the ISBN tool closes.
    ''' </summary>
    Private WithEvents EbookProcess As New Process
#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region "Form Event Handlers"

    ''' <summary>
    ''' Requires a selected listview item; SelectedIndices(0) throws otherwise.
    ''' </summary>
    Private Sub EditBookInformation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load Current Selected Listview Item Index
        pListviewIndex = MainFormHandle.Library_Listview.SelectedIndices(0)

        ' It stays disabled until the title has non-blank text. Setting an empty title on load
        ' raises no TextChanged event to reset it.
        SearchAmazon_HoverButton.Enabled = False

        ' Retrieve Book and Author Objects from Database
        RetrieveBookAndAuthorObjects()

        ' Populate Interface from Book and Author Objects
        PopulateInterface()
    End Sub

    Private Sub EditBookInformation_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' ChrW(27) is Escape. With KeyPreview set, Escape cancels from any control.
        If e.KeyChar = ChrW(27) Then
            Cancel_Button_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' KeyPreview makes this fire whatever has focus. The focus checks leave normal pasting to the
    ''' entry controls, and any other focused control sends Ctrl+V to the ISBN box.
    ''' </summary>
    Private Sub EditBookInformation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' Check if Ctrl+V is pressed
        If e.Control And (e.KeyCode = Keys.V) And _
           Not ISBN_IsbnTextbox.Focused And _
           Not Title_DefaultValueTextbox.Focused And _
               Not Author_Textbox.Focused And _
               Not Publisher_Textbox.Focused And _
               Not Year_DateTimePicker.Focused Then
            ISBN_IsbnTextbox.Paste()
        End If

    End Sub

    Private Sub Title_DefaultValueTextbox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Title_DefaultValueTextbox.TextChanged
        ' Trim keeps a title of spaces from enabling the search.
        SearchAmazon_HoverButton.Enabled = Title_DefaultValueTextbox.Text.Trim.Length > 0
    End Sub

    Private Sub SearchAmazon_HoverButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchAmazon_HoverButton.Click
        ' Only one tool is kept open. Closing it also runs _ISBNTool_Closed, which ends any ebook
        ' started by Capture ISBN.
        If Not _ISBNTool Is Nothing Then
            _ISBNTool.Close()
        End If
        ' Create New Instance of ISBN Tool
        _ISBNTool = New ISBNTool

        AmazonSearch(Title_DefaultValueTextbox.Text)

        ' Show Form
        _ISBNTool.Show()
    End Sub

#End Region

#Region "MyMethods"

    ''' <summary>
    ''' The listview item's Tag holds the book id. A missing book throws out of Load or the move
    ''' handlers. pCurrentBookAuthors may be Nothing.
    ''' </summary>
    Private Sub RetrieveBookAndAuthorObjects()
        ' Retrieve Book and Author Objects from Database
        pCurrentBook = Book.Fetch(MainFormHandle.Library_Listview.Items(pListviewIndex).Tag)

        ' Throw Exception if BookInfo is missing
        If pCurrentBook Is Nothing Then Throw New Exception("Ebook Data Could Not Be Retrieved From Database.")

        ' Retrieve Authors of book
        pCurrentBookAuthors = ObjectCache.GetAuthors(pCurrentBook.PKBookId)
    End Sub

    ''' <summary>
    ''' Resets every control from pCurrentBook and pCurrentBookAuthors. It is also used to discard
    ''' edits.
    ''' </summary>
    Private Sub PopulateInterface()
        ' Disable Move to Previous listview item button if selected item is the first one
        If pListviewIndex = 0 Then
            Previous_Button.Enabled = False
        Else
            Previous_Button.Enabled = True
        End If
        ' Disable Move to Next listview item button if selected item is the last one
        If pListviewIndex = MainFormHandle.Library_Listview.Items.Count - 1 Then
            Next_Button.Enabled = False
        Else
            Next_Button.Enabled = True
        End If

        ' Display ISBN from Database
        ISBN_IsbnTextbox.Text = pCurrentBook.ISBN

        ' Display Year from Database
        If pCurrentBook.Year <> Nothing Then
            ' Year 0 (Nothing for an Integer) means no year. The date must lie within the picker's
            ' MinDate and MaxDate, or the assignment throws.
            Year_DateTimePicker.Value = New Date(pCurrentBook.Year, 1, 1)

            ' Set Check Property of DateTimePicker to True in order to display the selected date
            Year_DateTimePicker.Checked = True                   ' True-False-True - Correct
            Year_DateTimePicker.Checked = False
            ' Only the last assignment matters for saving. SaveObjectChangesToDatasource stores
            ' the picker's year when Checked is True and 0 otherwise.
            Year_DateTimePicker.Checked = True

        Else
            ' Today is only a starting point for when the user ticks the box. While unchecked it
            ' is not saved.
            Year_DateTimePicker.Value = Date.Now

            Year_DateTimePicker.Checked = False                  ' Start from False-True-False so that the end result does not return false
            Year_DateTimePicker.Checked = True
            ' Ends unchecked, so a book without a year is saved with Year 0 unless the user ticks
            ' the box.
            Year_DateTimePicker.Checked = False
        End If

        ' Display Title from Database
        Title_DefaultValueTextbox.DefaultText = LibraryEngine.ExtractFileName(pCurrentBook.Filename)
        ' When the title is empty the control falls back to DefaultText (the file name). Saving
        ' checks DefaultShown so that this file name is stored as an empty title.
        Title_DefaultValueTextbox.Text = pCurrentBook.Title

        ' Display Publisher from Database
        Publisher_Textbox.Text = pCurrentBook.Publisher

        Filename_Textbox.Text = pCurrentBook.Filename

        ' Display CoverArt from Database
        If pCurrentBook.CoverArt IsNot Nothing Then
            DisplayThumbnail(pCurrentBook.CoverArt)
            ' pCoverArt is reset for every book, so art never carries over when moving.
            pCoverArt = pCurrentBook.CoverArt
        Else
            CoverArt_ThumbnailControl.DisplayThumbnail(Nothing)
            pCoverArt = Nothing
            ' Disabled explicitly because the previous book's cover may have enabled it.
            Clear_Button.Enabled = False
        End If

        ' Populate Authors Listbox
        Authors_Listbox.Items.Clear()
        If Not pCurrentBookAuthors Is Nothing Then
            For Each CurrentBookAuthor As Author In pCurrentBookAuthors
                Authors_Listbox.Items.Add(CurrentBookAuthor.Name)
            Next
        End If
    End Sub

    Private Sub DisplayThumbnail(ByVal Picture As Bitmap)
        ' Display Picture in thumbnailControl and enable ClearImage_Button
        CoverArt_ThumbnailControl.DisplayThumbnail(Picture)
        Clear_Button.Enabled = True
    End Sub

    ''' <summary>
    ''' An 800x600 image goes through RenderThumbnail with a 400x400 bound, while a 400x300 image is
    ''' stored as is. Nothing leaves pCoverArt unchanged.
    ''' </summary>
    Private Sub ResizeAndStoreBitmap(ByVal Picture As Bitmap)
        ' Resize bitmap if one of its dimensions exceeds 400px
        If Not Picture Is Nothing Then
            If Picture.Width > 400 Or Picture.Height > 400 Then
                pCoverArt = ImageEngine.RenderThumbnail(Picture, 400, 400)
            Else
                pCoverArt = Picture
            End If
        End If
    End Sub

    Private Sub _ISBNTool_SendISBN(ByVal ISBN As String) Handles _ISBNTool.SendISBN
        ' Receive ISBN from ISBNTool and display it in the TextBox
        ISBN_IsbnTextbox.Text = ISBN

        ' Close ISBN Tool form
        If Not _ISBNTool Is Nothing Then
            _ISBNTool.Close()
        End If

    End Sub

#End Region

#Region "Control Event Handlers"

#Region "Menu Button Handlers"

    ''' <summary>
    ''' The dialog closes only on True. An invalid ISBN, a revised or cancelled duplicate choice, or
    ''' a failed removal keeps it open with the edits.
    ''' </summary>
    Private Sub Save_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save_Button.Click

        ' Save changes and close form if successful
        If SaveChanges() Then
            ' If an instance of the ISBN capture class is running then close it
            ' as it won't be needed any longer
            If Not _ISBNTool Is Nothing Then
                _ISBNTool.Close()
            End If

            Me.Close()
        End If

    End Sub

    Private Sub Previous_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Previous_Button.Click
        ' The book is saved before moving, so navigation never drops edits.
        If SaveChanges() Then
            ' If an instance of the ISBN capture class is running then close it
            ' as it won't be needed any longer
            If Not _ISBNTool Is Nothing Then
                _ISBNTool.Close()
            End If
            MovePrevious()
        End If
    End Sub

    Private Sub MovePrevious()
        '  Select previous listview item
        pListviewIndex = pListviewIndex - 1
        ' Stepping before the first row closes the dialog.
        If pListviewIndex >= 0 Then
            With MainFormHandle.Library_Listview
                ' The selection is reset so that SelectedItems(0) is the row being edited.
                ' SaveObjectChangesToDatasource refreshes that row, so the listview selection must
                ' always track pCurrentBook.
                .SelectedItems.Clear()
                .Items(pListviewIndex).Selected = True
                .Items(pListviewIndex).Focused = True
                .Items(pListviewIndex).EnsureVisible()
            End With


            ' Retrieve Book and Author Objects
            RetrieveBookAndAuthorObjects()

            ' Populate interface with values from object
            PopulateInterface()
        Else
            ' Close Edit Book Information Dialog
            Me.Close()
        End If
    End Sub

    Private Sub Next_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Next_Button.Click
        If SaveChanges() Then
            ' If an instance of the ISBN capture class is running then close it
            ' as it won't be needed any longer
            If Not _ISBNTool Is Nothing Then
                _ISBNTool.Close()
            End If
            MoveNext()
        End If
    End Sub

    Private Sub MoveNext()
        ' If the row at pListviewIndex no longer holds the current book (for example after
        ' RemoveChangedBook took it out of the list), the following book has moved up into this
        ' index, so the index is kept. The Tag must convert to Integer.
        If pCurrentBook.PKBookId = CInt(MainFormHandle.Library_Listview.Items(pListviewIndex).Tag) Then
            pListviewIndex = pListviewIndex + 1
        End If
        ' Stepping past the last row closes the dialog.
        If pListviewIndex <= MainFormHandle.Library_Listview.Items.Count - 1 Then
            With MainFormHandle.Library_Listview
                .SelectedItems.Clear()
                .Items(pListviewIndex).Selected = True
                .Items(pListviewIndex).Focused = True
                .Items(pListviewIndex).EnsureVisible()
            End With


            RetrieveBookAndAuthorObjects() ' Retrieve Book and Author Objects
            PopulateInterface() ' Populate interface with values from object
        Else
            Me.Close()
        End If
    End Sub

#End Region

#Region "CoverArt Handlers"

    Private Sub Browse_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Browse_Button.Click
        ' Show Open Image Dialog
        If BrowseImage_Dialog.ShowDialog(Me) = DialogResult.OK Then

            ' Try to Load Picture and display it in thumbnailControl
            Try

                ' Unreadable or unsupported files throw here. The thumbnail is only updated after
                ' a successful load, so the old art stays.
                Dim tPicture As Bitmap = Image.FromFile(BrowseImage_Dialog.FileName)
                ResizeAndStoreBitmap(tPicture)
                ' A resized copy leaves the file's own image unused, and it holds the file open.
                If pCoverArt IsNot tPicture Then tPicture.Dispose()
                DisplayThumbnail(pCoverArt)

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
        End If
    End Sub

    Private Sub Clear_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clear_Button.Click
        ' Clear images from thumbnailcontrol and disable ClearImage_Button
        CoverArt_ThumbnailControl.DisplayThumbnail(Nothing)
        ' The stored cover is only removed at the next save.
        pCoverArt = Nothing
        Clear_Button.Enabled = False
    End Sub

    Private Sub Paste_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Paste_Button.Click
        ' Capture Data from Clipboard
        Dim ClipboardData As System.Windows.Forms.IDataObject
        ClipboardData = Clipboard.GetDataObject()

        ' If there is data in the clipboard proceed
        Try
            If Not ClipboardData Is Nothing Then
                ' If there is a bitmap in the clipboard proceed
                If ClipboardData.GetDataPresent(DataFormats.Bitmap, True) Then
                    ' GetData returns an Object. A value that is not a Bitmap fails the conversion
                    ' and is reported by the Catch.
                    ResizeAndStoreBitmap(ClipboardData.GetData(DataFormats.Bitmap, True))
                    DisplayThumbnail(pCoverArt)

                Else
                    ' If the clipboard does not contain bitmap data display an error
                    MsgBox("No suitable bitmap data is stored in the clipboard.", MsgBoxStyle.Information)
                End If
            Else
                ' If the clipboard is empty display an error
                MsgBox("Clipboard is empty.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            MsgBox("Error retrieving bitmap data from clipboard:" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

#End Region

#Region "Author Handlers"

    Private Sub AddAuthor_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddAuthor_Button.Click
        ' Add a NEW author to the Authors listbox if the author text is not empty

        If Author_Textbox.Text.Trim <> String.Empty Then
            ' A name already listed, in any letter case, is not added again: each entry is saved as
            ' an author of this book, keyed by name and book.
            If Authors_Listbox.FindStringExact(Author_Textbox.Text) = ListBox.NoMatches Then Authors_Listbox.Items.Add(Author_Textbox.Text)
            Authors_Listbox.SelectedItem = Nothing
            Author_Textbox.Text = String.Empty
        Else
            Author_Textbox.Select()
        End If

    End Sub

    Private Sub Author_Textbox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Author_Textbox.KeyPress
        ' Check for Enter key
        If e.KeyChar = ControlChars.Cr Then
            ' Add a NEW author to the Authors listbox
            AddAuthor_Button_Click(Nothing, Nothing)

            ' Stops the Enter key being processed further by the textbox.
            e.Handled = True
        End If
    End Sub

    Private Sub Author_Textbox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Author_Textbox.KeyDown
        ' Check for Up Arrow
        If e.KeyCode = Keys.Up And _
        Authors_Listbox.Items.Count > 0 Then

            ' Focus on Authors listbox
            Authors_Listbox.Focus()

            ' Select last item in ListBox
            Authors_Listbox.SelectedIndex = Authors_Listbox.Items.Count - 1
        End If
    End Sub

    ''' <summary>
    ''' Items.Remove removes the first item equal to the selection, so with two identical names the
    ''' earlier one goes. After removing the first item nothing is selected.
    ''' </summary>
    Private Sub Authors_Listbox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Authors_Listbox.KeyDown
        ' Remove selected Author from Listbox

        If e.KeyCode = Keys.Delete And _
        Not Authors_Listbox.SelectedItem Is Nothing Then
            ' Set a reference to the Selected Item Index
            Dim intSelectedIndex As Int16 = Authors_Listbox.SelectedIndex

            ' Remove Selected Item from listbox
            Authors_Listbox.Items.Remove(Authors_Listbox.SelectedItem)

            ' Select previous item if index is greater than 0
            If intSelectedIndex > 0 Then
                Authors_Listbox.SelectedIndex = intSelectedIndex - 1
            End If

            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Enabled only while the ISBN is valid. Downloaded year, title, publisher and authors replace
    ''' the current values, while the cover is replaced only when one is returned.
    ''' </summary>
    Private Sub DownloadBookInfo_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownloadBookInfo_Button.Click
        ' Create New Instance of GetBookDetails Form
        Dim frmGetBookDetails As New GetBookDetails

        ' Set ISBN
        frmGetBookDetails.ISBN = ISBN_IsbnTextbox.Text

        ' Show GetBookDetails Form
        frmGetBookDetails.ShowDialog(Me)

        ' Populate textboxes with online information returned from GetBookDetails Form
        If Not frmGetBookDetails.BookDetails Is Nothing Then
            ' YearNull marks a missing year, and the picker is then left unchecked.
            If frmGetBookDetails.BookDetails.YearNull = False Then

                Year_DateTimePicker.Value = New Date(frmGetBookDetails.BookDetails.Year, 1, 1)

                ' Set Check Property of DateTimePicker to True in order to display the selected date
                Year_DateTimePicker.Checked = True               ' True-False-True - Correct
                Year_DateTimePicker.Checked = False
                Year_DateTimePicker.Checked = True

            Else

                Year_DateTimePicker.Value = Date.Now

                Year_DateTimePicker.Checked = False               ' Start from False-True-False so that the end result does not return false
                Year_DateTimePicker.Checked = True
                Year_DateTimePicker.Checked = False
            End If

            Try
                Title_DefaultValueTextbox.Text = frmGetBookDetails.BookDetails.Title
                Publisher_Textbox.Text = frmGetBookDetails.BookDetails.Publisher
            Catch
            End Try
            ' Populate Authors Listbox with the downloaded Authors
            Authors_Listbox.Items.Clear()
            If Not frmGetBookDetails.BookDetails.Authors Is Nothing Then
                For Each Author As String In frmGetBookDetails.BookDetails.Authors
                    If Authors_Listbox.FindStringExact(Author) = ListBox.NoMatches Then Authors_Listbox.Items.Add(Author)
                Next
            End If

            ' Resize Image if it is too big and display it
            If Not frmGetBookDetails.CoverArt Is Nothing Then
                ResizeAndStoreBitmap(frmGetBookDetails.CoverArt)
                DisplayThumbnail(pCoverArt)
            End If
        End If
        frmGetBookDetails.Dispose()
    End Sub

#End Region

    ''' <summary>
    ''' Opens the ebook file through Process.Start, then shows the ISBN tool. Closing the tool later
    ''' kills that process. Exceptions are swallowed, and if Start fails the tool is not opened.
    ''' </summary>
    Private Sub CaptureISBN_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CaptureISBN_Button.Click
        Try
            ' Close the ISBN form if it is already open
            If Not _ISBNTool Is Nothing Then
                ' Close the previous tool before StartInfo is set and the process is started. Its
                ' Closed handler kills EbookProcess, so closing it after Start would kill the
                ' ebook that was just opened.
                _ISBNTool.Close()
            End If

            With EbookProcess
                .EnableRaisingEvents = True
                .StartInfo.FileName = pCurrentBook.Filename
                ' If the file cannot be opened, the system error dialog is shown over this form.
                .StartInfo.ErrorDialog = True
                .StartInfo.ErrorDialogParentHandle = Me.Handle
            End With

            EbookProcess.Start()

            ' Create New Instance of ISBN Tool
            _ISBNTool = New ISBNTool

            ' Show Form
            _ISBNTool.Show()
        Catch ex As Exception
            ' Handle Exceptions
        End Try

    End Sub

    ''' <summary>
    ''' HasExited throws when EbookProcess was never started, for example when the tool was opened
    ''' by the title search, and Kill can throw if the process exits in between. Both cases land in
    ''' the Catch.
    ''' </summary>
    Private Sub _ISBNTool_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _ISBNTool.Closed
        Try
            ' If Ebook Process is still running then close it when the ISBNTool form is closed
            If EbookProcess.HasExited = False Then
                EbookProcess.Kill()
            End If
        Catch ex As Exception
            ' Trap Closing Errors
        End Try
    End Sub

    Private Sub ISBN_IsbnTextbox_IsbnChecked(ByVal Value As Boolean) Handles ISBN_IsbnTextbox.IsbnChecked
        ' The valid icon and the download button both follow the textbox's own ISBN check.
        ISBNValid_Picturebox.Visible = Value
        DownloadBookInfo_Button.Enabled = Value
    End Sub

    ''' <summary>
    ''' Only the current book's unsaved edits are dropped. Books saved by Next or Previous stay
    ''' saved.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' If an instance of the ISBN capture class is running then close it
        ' as it won't be needed any longer
        If Not _ISBNTool Is Nothing Then
            _ISBNTool.Close()
        End If
        Me.Close()
    End Sub

#End Region

#Region "Save Changes"

    ''' <summary>
    ''' Returns True when the book was saved or removed, and False when the dialog must stay open.
    ''' An empty ISBN is allowed. An unchanged ISBN skips the duplicate lookup. The lookup runs only
    ''' when a non-empty ISBN differs from the stored one.
    ''' </summary>
    Private Function SaveChanges() As Boolean
        ' Check if ISBN is Valid
        Dim DuplicateForm As New DuplicateChoice

        If ISBN_IsbnTextbox.ISBNValid = False And ISBN_IsbnTextbox.Text.TrimEnd <> String.Empty Then
            MsgBox("ISBN is invalid.", MsgBoxStyle.Exclamation)
            ' If ISBN is changed but the new one already exists prompt user to remove it
        ElseIf pCurrentBook.ISBN <> ISBN_IsbnTextbox.Text And ISBN_IsbnTextbox.Text <> String.Empty Then

            Dim ObjectDuplicate As Book = Book.FetchByISBN(ISBN_IsbnTextbox.Text)

            ' Remove book from current library if it is a duplicate
            If Not ObjectDuplicate Is Nothing Then
                With DuplicateForm
                    ' Setup Duplicates Form's Values
                    ' Assign object existing values to form's Existing values
                    With .ExistingCoverArt_ThumbnailControl
                        .DisplayThumbnail(ObjectDuplicate.CoverArt)
                    End With
                    .ExistingISBN_Textbox.Text = ObjectDuplicate.ISBN
                    ' 0 shows as N/A.
                    .ExistingYear_Textbox.Text = IIf(ObjectDuplicate.Year = Nothing, "N/A", ObjectDuplicate.Year)
                    .ExistingSize_Textbox.Text = String.Format("{0}kb", ObjectDuplicate.Size)
                    ' An empty title shows the file name in gray, like the edit form's fallback.
                    If ObjectDuplicate.Title = String.Empty Then
                        .ExistingTitle_Textbox.Text = LibraryEngine.ExtractFileName(ObjectDuplicate.Filename)
                        .ExistingTitle_Textbox.ForeColor = Color.Gray
                    Else
                        .ExistingTitle_Textbox.Text = ObjectDuplicate.Title
                    End If
                    .OpenExistingBook_Button.Tag = ObjectDuplicate.Filename


                    ' Assign object changed values to form's Changed Values
                    With .ChangedCoverArt_ThumbnailControl
                        .DisplayThumbnail(pCoverArt)
                    End With
                    .ChangedISBN_Textbox.Text = ISBN_IsbnTextbox.Text
                    .ChangedYear_Textbox.Text = IIf(Year_DateTimePicker.Checked = True, Year_DateTimePicker.Value.Year, "N/A")
                    .ChangedSize_Textbox.Text = String.Format("{0}kb", pCurrentBook.Size)
                    .ChangedTitle_Textbox.Text = Title_DefaultValueTextbox.Text
                    .OpenChangedBook_Button.Tag = pCurrentBook.Filename
                End With

                ' Show Duplicates Found Form
                DuplicateForm.ShowDialog(Me)

                ' Process the response and remove the book with the FK_BOOKID accordingly depending on what the
                ' User chooses.
                ' NOTE: If they decide to clear changes then remove all changes back to their original values
                Select Case DuplicateForm.Response
                    ' If they chose RemoveExistingBook then remove the current existing book
                    ' first and save the changed one and let the EditBookInfo form close normally
                    Case eDuplicateResponse.RemoveExistingBook
                        ' The existing duplicate is removed before the changed book is saved, so
                        ' the new ISBN is held by one book only. If RemoveBooks returns False,
                        ' control reaches End Function, which returns False (the Boolean default)
                        ' and keeps the dialog open.
                        Dim BookIds(0) As Integer
                        BookIds(0) = ObjectDuplicate.PKBookId
                        If RemoveBooks(BookIds, Me) = True Then
                            ' Rows below the removed one move up, so the index follows the
                            ' current book's selected row.
                            pListviewIndex = MainFormHandle.Library_Listview.SelectedIndices(0)

                            ' Store values from controls to object
                            SaveObjectChangesToDatasource()
                            Return True
                        End If

                    ' The current book is deleted without saving, and True lets the caller close
                    ' or move on. MoveNext then finds that the row at the index has changed.
                    Case eDuplicateResponse.RemoveChangedBook
                        Dim BookIds(0) As Integer
                        BookIds(0) = pCurrentBook.PKBookId
                        If RemoveBooks(BookIds, Me) = True Then
                            ' We wouldn't need to save the changed object to the datasource first
                            ' as it would be immediately deleted right after. So we just return True.
                            Return True
                        End If

                    ' This case, ClearChanges and Case Else all reach End Function and return
                    ' False. ClearChanges reloads the controls from pCurrentBook as held in
                    ' memory, not from the database.
                    Case eDuplicateResponse.ReviseChanges
                        ' Do nothing. The Duplicates found form 
                        ' should return the focus to the edit book info form

                    Case eDuplicateResponse.ClearChanges
                        ' Restore values in EditBookInfo form to original values
                        ' causing the isbn textbox to turn red again
                        PopulateInterface()

                    Case Else
                        ' This section is for if the user clicks the little X
                        ' in the corner instead of the other three buttons
                        ' Do nothing. The Duplicates found form 
                        ' should return the focus to the edit book info form
                End Select

                ' ISBN isn't already in database
            Else
                ' Store values from controls to object
                SaveObjectChangesToDatasource()
                Return True
            End If
        Else
            ' Store values from controls to object
            SaveObjectChangesToDatasource()
            Return True
        End If
    End Function

    ''' <summary>
    ''' The order is: book fields, Book.Save, the cache entry, authors, then the selected listview
    ''' row. Authors are matched by name ignoring case, so changing only the letter case of a name
    ''' keeps the stored record and its old spelling.
    ''' </summary>
    Private Sub SaveObjectChangesToDatasource()
        ' Store values from controls to object
        With pCurrentBook
            ' Stored uppercase, so an ISBN-10 check character typed as x is saved as X.
            .ISBN = ISBN_IsbnTextbox.Text.ToUpper
            ' A title showing only the file name fallback is stored as empty.
            .Title = IIf(Title_DefaultValueTextbox.DefaultShown = True, String.Empty, Title_DefaultValueTextbox.Text)
            ' 0 is the "no year" value tested by PopulateInterface and by the duplicate form.
            .Year = IIf(Year_DateTimePicker.Checked = True, Year_DateTimePicker.Value.Year, 0)
            .Publisher = Publisher_Textbox.Text
            ' Nothing removes the cover art from the book.
            .CoverArt = pCoverArt
        End With

        ' Update object in datasource with new values
        pCurrentBook.Save()

        ' Update Book in Object Cache
        ObjectCache.Books(ObjectCache.FindBookIndex(pCurrentBook.PKBookId)) = pCurrentBook

        ' Check if there is an existing Authors object
        If Not pCurrentBookAuthors Is Nothing Then
            ' Loop through each author of the existing Authors object
            For Each Author As Author In pCurrentBookAuthors
                ' Loop through each item in the Authors listbox
                Dim blnAuthorExists As Boolean = False
                For Each strAuthor As String In Authors_Listbox.Items
                    ' Check if Author in the Authors objects exists in the Authors Listbox
                    If strAuthor.ToUpper = Author.Name.ToUpper Then
                        blnAuthorExists = True
                        Exit For
                    End If
                Next

                ' Delete Author from Author & AuthorData object and the Datasource
                ' if it has been removed from the listbox
                If blnAuthorExists = False Then
                    ' Deleted from the datasource and from the author cache, keyed by name and
                    ' book id.
                    Author.Delete()

                    ' Remove Author from Author collection
                    ObjectCache.RemoveAuthor(Author.PKName, Author.PKBookId)
                End If
            Next

            ' Loop through each item in the Authors listbox
            For Each strAuthor As String In Authors_Listbox.Items
                ' Loop through each author of the existing Authors object
                Dim blnAuthorExists As Boolean = False
                For Each Author As Author In pCurrentBookAuthors
                    ' Check if Author in the Authors objects exists in the Authors Listbox
                    If Author.Name.ToUpper = strAuthor.ToUpper Then
                        blnAuthorExists = True
                        Exit For
                    End If
                Next

                ' Add Author to Author object and datasource if it is new to the Authors listbox
                If blnAuthorExists = False Then
                    Dim NewAuthor As New Author
                    With NewAuthor
                        .Name = strAuthor
                        .BookId = pCurrentBook.PKBookId
                    End With
                    NewAuthor.Save()

                    ' Add new Author to Author collection

                    ' IMPORTANT NOTE: We cannot simply add the NewAuthor object to Collection as Author.Save saves only the 
                    '                 properties stored in the Private Data object, but the Author object still retains its
                    '                 pCreationMode property as New resulting in problems such as the updating of the Datasource
                    '                 object twice as the Author.Save child object of a Book.Save object already updates
                    '                 the Datasource. To go around this problem we just declare another Author object and fetch
                    '                 it from the Datasource and store it in the Cache.
                    NewAuthor = New Author(NewAuthor.Name, NewAuthor.BookId)
                    ObjectCache.Authors.Add(NewAuthor)
                End If
            Next

        Else
            ' Create Author object for each item in the Authors listbox
            For i As Int16 = 0 To Authors_Listbox.Items.Count - 1 Step 1
                Dim NewAuthor As New Author
                With NewAuthor
                    .Name = Authors_Listbox.Items(i)
                    .BookId = pCurrentBook.PKBookId
                End With
                NewAuthor.Save()

                ' Add new Author to Author collection

                ' IMPORTANT NOTE: We cannot simply add the NewAuthor object to Collection as Author.Save saves only the 
                '                 properties stored in the Private Data object, but the Author object still retains its
                '                 pCreationMode property as New resulting in problems such as the updating of the Datasource
                '                 object twice as the Author.Save child object of a Book.Save object already updates
                '                 the Datasource. To go around this problem we just declare another Author object and fetch
                '                 it from the Datasource and store it in the Cache.
                NewAuthor = New Author(NewAuthor.Name, NewAuthor.BookId)
                ObjectCache.Authors.Add(NewAuthor)
            Next
        End If

        ' Update Content row in listview
        MainFormHandle.PopulateListviewItem(MainFormHandle.Library_Listview.SelectedItems(0), pCurrentBook)
    End Sub

#End Region

End Class
