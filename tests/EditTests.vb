''' <summary>
''' The Edit Book Information dialog: ISBN input, moving between books, the duplicate dialog's
''' other answers and the ISBN tool.
''' </summary>
Public Class EditTests

    <Fact>
    Public Sub TypedAndPastedIsbnsAreFilteredAndPreviousAndNextSaveAsTheyMove()
        ' Each test here builds a new library, opens Main and drives the edit dialog from the
        ' callback given to WhenShown. Results are kept in locals and asserted only after the menu
        ' click that opens the dialog returns.
        Dim Folder As String = NewLibrary()
        Dim First As Book = AddBook(NewEbook(Folder, "a.pdf"), "A Book")
        Dim Second As Book = AddBook(NewEbook(Folder, "b.pdf"), "B Book")
        Using MainForm As Main = OpenMain()
            ' Row 1 is Second, since row 0 is later expected to show First's title. Starting on
            ' the last book is why the first Enabled entry expects Previous on and Next off.
            MainForm.Library_Listview.Items(1).Selected = True
            ' The event args are kept in a variable so that Handled can be checked after the
            ' dialog closes: the letter a must be swallowed by the ISBN box.
            Dim Letter As New KeyPressEventArgs("a"c)
            Dim Typed As String = Nothing, Pasted As String = Nothing, ClipboardAfter As String = Nothing
            Dim Enabled As New ArrayList
            WhenShown("EditBookInformation", Sub(Dialog As Form)
                                                 Dim Editor As EditBookInformation = DirectCast(Dialog, EditBookInformation)
                                                 Enabled.Add(Editor.Previous_Button.Enabled & "/" & Editor.Next_Button.Enabled)
                                                 RaiseOn(Editor.ISBN_IsbnTextbox, "OnKeyPress", Letter)
                                                 ' This sets nine digits with the caret at the end.
                                                 ' The typed x is expected to become the uppercase
                                                 ' check digit, giving 080442957X. Its weighted sum
                                                 ' 0·10+8·9+0·8+4·7+4·6+2·5+9·4+5·3+7·2 = 199, plus
                                                 ' 10 for X, is 209, a multiple of 11, so Download
                                                 ' Book Info is expected to turn on.
                                                 Editor.ISBN_IsbnTextbox.Text = "080442957"
                                                 Editor.ISBN_IsbnTextbox.SelectionStart = 9
                                                 RaiseOn(Editor.ISBN_IsbnTextbox, "OnKeyPress", New KeyPressEventArgs("x"c))
                                                 Typed = Editor.ISBN_IsbnTextbox.Text & "/" & Editor.DownloadBookInfo_Button.Enabled
                                                 ' The pasted text has words and hyphens around the
                                                 ' ISBN. Only the ten characters 0198526636 are
                                                 ' expected to reach the box, and the clipboard is
                                                 ' expected to be empty afterwards.
                                                 Clipboard.SetText("Paperback: ISBN 0-19-852663-6, 320 pages")
                                                 RaiseOn(Editor.ISBN_IsbnTextbox, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.V))
                                                 Pasted = Editor.ISBN_IsbnTextbox.Text
                                                 ClipboardAfter = Clipboard.GetText()
                                                 ' Moving back lands on the first book, so Previous
                                                 ' turns off and Next turns on. This move must save
                                                 ' the ISBN pasted for the second book, as the later
                                                 ' fetch of Second checks.
                                                 Editor.Previous_Button.PerformClick()
                                                 Enabled.Add(Editor.Previous_Button.Enabled & "/" & Editor.Next_Button.Enabled)
                                                 ' Next saves the title edited on the first book. The
                                                 ' new title must reach the database, the object
                                                 ' cache and the list row alike.
                                                 Editor.Title_DefaultValueTextbox.Text = "A Revised"
                                                 Editor.Next_Button.PerformClick()
                                                 ' Back on the second book, the box must show the
                                                 ' ISBN that the earlier move saved.
                                                 Enabled.Add(Editor.ISBN_IsbnTextbox.Text)
                                                 ' Cancel closes the dialog so that the menu click
                                                 ' can return; every change was already saved by the
                                                 ' moves.
                                                 Editor.Cancel_Button.PerformClick()
                                             End Sub)
            MainForm.EditBookInformation_MenuItem.PerformClick()
            Assert.True(Letter.Handled)
            Assert.Equal("080442957X/True", Typed)
            Assert.Equal("0198526636", Pasted)
            Assert.Equal(String.Empty, ClipboardAfter)
            ' There is one entry per stop: the button states on opening, the button states after
            ' Previous, then the ISBN read back after Next.
            Assert.Equal(New Object() {"True/False", "False/True", "0198526636"}, Enabled.ToArray())
            Assert.Equal("0198526636", Book.Fetch(Second.PKBookId).ISBN)
            Assert.Equal("A Revised", Book.Fetch(First.PKBookId).Title)
            Assert.Equal("A Revised", Common.ObjectCache.FindBook(First.PKBookId).Title)
            Assert.Equal("A Revised", MainForm.Library_Listview.Items(0).SubItems(2).Text)
        End Using
    End Sub

    <Fact>
    Public Sub ADuplicateIsbnClearedRestoresTheFormAndRemoveThisOneRemovesTheEditedBook()
        Dim Folder As String = NewLibrary()
        ' Existing already holds the ISBN that will be typed into the other book, so saving that
        ' book must raise the duplicate dialog.
        Dim Existing As Book = AddBook(NewEbook(Folder, "a.pdf"), "A Book", "0306406152")
        Dim Changed As Book = AddBook(NewEbook(Folder, "b.pdf"), "B Book")
        Using MainForm As Main = OpenMain()
            ' Row 1 is Changed, titled B Book, which is the book being edited.
            MainForm.Library_Listview.Items(1).Selected = True
            Dim Cleared As String = Nothing
            WhenShown("EditBookInformation", Sub(Dialog As Form)
                                                 Dim Editor As EditBookInformation = DirectCast(Dialog, EditBookInformation)
                                                 Editor.ISBN_IsbnTextbox.Text = "0306406152"
                                                 Editor.Title_DefaultValueTextbox.Text = "B Changed"
                                                 ' The answer is registered before Save because the
                                                 ' duplicate dialog opens inside the Save click and
                                                 ' must be answered there.
                                                 WhenShown("DuplicateChoice", Sub(Choice As Form) DirectCast(Choice, DuplicateChoice).GoBackAndClear_Button.PerformClick())
                                                 Editor.Save_Button.PerformClick()
                                                 ' Go back and clear must empty the ISBN and restore
                                                 ' the stored title, dropping the unsaved B Changed;
                                                 ' this gives /B Book.
                                                 Cleared = Editor.ISBN_IsbnTextbox.Text & "/" & Editor.Title_DefaultValueTextbox.Text
                                                 Editor.ISBN_IsbnTextbox.Text = "0306406152"
                                                 ' Removing the changed book needs a second
                                                 ' confirmation, so both answers are queued before
                                                 ' Save.
                                                 WhenShown("DuplicateChoice", Sub(Choice As Form) DirectCast(Choice, DuplicateChoice).RemoveChangedBook_Button.PerformClick())
                                                 WhenShown("RemoveFromLibrary", Sub(Confirm As Form) DirectCast(Confirm, RemoveFromLibrary).Okay_Button.PerformClick())
                                                 Editor.Save_Button.PerformClick()
                                             End Sub)
            MainForm.EditBookInformation_MenuItem.PerformClick()
            Assert.Equal("/B Book", Cleared)
            ' Removal keeps the record but marks it inactive. The list and the top bar's count
            ' then show only the remaining book.
            Assert.False(Book.Fetch(Changed.PKBookId).Active)
            Assert.True(Book.Fetch(Existing.PKBookId).Active)
            Assert.Equal(1, MainForm.Library_Listview.Items.Count)
            Assert.Equal("1 Books in Library - 0.0 gb", MainForm.TopBar1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AnAuthorAddedTwiceIsSavedOnceAndATitleTypedInTheFocusedBoxIsKept()
        Dim Folder As String = NewLibrary()
        Dim Edited As Book = AddBook(NewEbook(Folder, "a.pdf"))
        Using MainForm As Main = OpenMain()
            MainForm.Library_Listview.Items(0).Selected = True
            WhenShown("EditBookInformation", Sub(Dialog As Form)
                                                 Dim Editor As EditBookInformation = DirectCast(Dialog, EditBookInformation)
                                                 ' The second name differs only in case. The distinct
                                                 ' author names must come back as the single first
                                                 ' spelling.
                                                 For Each Name As String In {"Ann Lee", "ann lee"}
                                                     Editor.Author_Textbox.Text = Name
                                                     Editor.AddAuthor_Button.PerformClick()
                                                 Next
                                                 ' The title is typed into the focused box through
                                                 ' SelectedText rather than by setting Text, and Save
                                                 ' must still pick up what is in the box.
                                                 Editor.Title_DefaultValueTextbox.Focus()
                                                 Editor.Title_DefaultValueTextbox.SelectedText = "Typed Title"
                                                 Editor.Save_Button.PerformClick()
                                             End Sub)
            MainForm.EditBookInformation_MenuItem.PerformClick()
            Assert.Equal(New String() {"Ann Lee"}, Author.FetchDistinctAuthorNames())
            Assert.Equal("Typed Title", Book.Fetch(Edited.PKBookId).Title)
        End Using
    End Sub

    <Fact>
    Public Sub TheIsbnToolOpenedBySearchAmazonSendsAValidIsbnToTheEditDialog()
        Dim Folder As String = NewLibrary()
        AddBook(NewEbook(Folder, "a.pdf"), "Sea Fish")
        Using MainForm As Main = OpenMain()
            MainForm.Library_Listview.Items(0).Selected = True
            Dim Received As String = Nothing, OkayBefore As Boolean
            Dim ToolOpen As Boolean, ImageKept As Boolean
            WhenShown("EditBookInformation", Sub(Dialog As Form)
                                                 Dim Editor As EditBookInformation = DirectCast(Dialog, EditBookInformation)
                                                 ' The idle image is kept so the hover sequence can
                                                 ' be checked against it by reference.
                                                 Dim Normal As Image = Editor.SearchAmazon_HoverButton.Image
                                                 ' Entering, switching Enabled off and on, then
                                                 ' leaving must end with the very same Image object,
                                                 ' with no hover image left behind.
                                                 RaiseOn(Editor.SearchAmazon_HoverButton, "OnMouseEnter", EventArgs.Empty)
                                                 Editor.SearchAmazon_HoverButton.Enabled = False
                                                 Editor.SearchAmazon_HoverButton.Enabled = True
                                                 RaiseOn(Editor.SearchAmazon_HoverButton, "OnMouseLeave", EventArgs.Empty)
                                                 ImageKept = Editor.SearchAmazon_HoverButton.Image Is Normal
                                                 ' The click opens the ISBN tool and returns, so the
                                                 ' tool is found among the open forms rather than
                                                 ' through WhenShown.
                                                 RaiseOn(Editor.SearchAmazon_HoverButton, "OnClick", EventArgs.Empty)
                                                 Dim Tool As ISBNTool = DirectCast(FindForm("ISBNTool"), ISBNTool)
                                                 ' Nine digits are not a whole ISBN, so Okay must
                                                 ' stay disabled. The full 0306406152, whose weighted
                                                 ' sum 132 = 12·11, enables it.
                                                 Tool.ISBN_ISBNTextBox.Text = "030640615"
                                                 OkayBefore = Tool.Okay_Button.Enabled
                                                 Tool.ISBN_ISBNTextBox.Text = "0306406152"
                                                 ' Okay must copy the ISBN into the edit dialog's box
                                                 ' and close the tool.
                                                 Tool.Okay_Button.PerformClick()
                                                 Received = Editor.ISBN_IsbnTextbox.Text
                                                 ToolOpen = FindForm("ISBNTool") IsNot Nothing
                                                 Editor.Cancel_Button.PerformClick()
                                             End Sub)
            MainForm.EditBookInformation_MenuItem.PerformClick()
            Assert.False(OkayBefore)
            Assert.Equal("0306406152", Received)
            Assert.False(ToolOpen)
            Assert.True(ImageKept)
        End Using
    End Sub

End Class
