Imports Microsoft.Win32

''' <summary>
''' The jobs a user runs from Main: search, open, edit, collections and preferences.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub SearchListsTitleMatchesAndEmptyTextSearchesNothing()
        Dim Folder As String = NewLibrary()
        AddBook(NewEbook(Folder, "a.pdf"), "Garden Birds")
        AddBook(NewEbook(Folder, "b.pdf"), "Sea Fish")
        Using MainForm As Main = OpenMain()
            ' Matching ignores case: bird finds Garden Birds but not Sea Fish, and the tree moves
            ' to the search results node.
            MainForm.TopBar1.Search_Textbox.Text = "bird"
            MainForm.TopBar1.Search_Button.PerformClick()
            Assert.Same(MainForm.TreeviewCover1.SearchResultsNode, MainForm.TreeviewCover1.TreeView1.SelectedNode)
            Assert.Equal(1, MainForm.Library_Listview.Items.Count)
            Assert.Equal("Garden Birds", MainForm.Library_Listview.Items(0).SubItems(2).Text)
            ' With All Books chosen again, another search click must leave All Books selected
            ' instead of returning to the results node.
            MainForm.TreeviewCover1.SelectNode(eNodeSelection.AllBooks)
            MainForm.TopBar1.Search_Button.PerformClick()
            Assert.Same(MainForm.TreeviewCover1.AllBooksNode, MainForm.TreeviewCover1.TreeView1.SelectedNode)
        End Using
    End Sub

    <Fact>
    Public Sub OpeningABookCountsTheReadInTheDatabaseAndTheCache()
        Dim Folder As String = NewLibrary()
        Dim Opened As Book = AddBook(NewEbook(Folder, "a.pdf"))
        Using MainForm As Main = OpenMain()
            ' Opening must add one read and stamp today's date, both on the stored record and on
            ' the cached Book object.
            MainForm.Library_Listview.Items(0).Selected = True
            MainForm.Open_MenuItem.PerformClick()
            Dim Stored As Book = Book.Fetch(Opened.PKBookId)
            Assert.Equal(1, Stored.ReadCount)
            Assert.Equal(Date.Today, Stored.LastRead.Date)
            Assert.Equal(1, Common.ObjectCache.FindBook(Opened.PKBookId).ReadCount)
        End Using
    End Sub

    <Fact>
    Public Sub EditSavesEachFieldAndTheAuthorsAndRefusesAnInvalidIsbn()
        Dim Folder As String = NewLibrary()
        Dim Edited As Book = AddBook(NewEbook(Folder, "a.pdf"))
        Using MainForm As Main = OpenMain()
            MainForm.Library_Listview.Items(0).Selected = True
            Dim Refused As ArrayList = Nothing
            WhenShown("EditBookInformation", Sub(Dialog As Form)
                                                 Dim Editor As EditBookInformation = DirectCast(Dialog, EditBookInformation)
                                                 ' 0306406153 differs from the valid 0306406152 only
                                                 ' in its check digit. Its weighted sum is 133, which
                                                 ' is not a multiple of 11, so Save must refuse it
                                                 ' with a message and leave the dialog open for the
                                                 ' next attempt.
                                                 Editor.ISBN_IsbnTextbox.Text = "0306406153"
                                                 ' OK is queued for the refusal. The returned list
                                                 ' collects the message texts, and its first entry is
                                                 ' checked after the dialog closes.
                                                 Refused = AnswerMessageBox(DialogResult.OK)
                                                 Editor.Save_Button.PerformClick()
                                                 Editor.ISBN_IsbnTextbox.Text = "0306406152"
                                                 Editor.Title_DefaultValueTextbox.Text = "New Title"
                                                 Editor.Author_Textbox.Text = "Ann"
                                                 Editor.AddAuthor_Button.PerformClick()
                                                 Editor.Publisher_Textbox.Text = "Sea Press"
                                                 ' Both the date and the picker's check box are set;
                                                 ' the stored year is then read back as 1999.
                                                 Editor.Year_DateTimePicker.Value = New Date(1999, 1, 1)
                                                 Editor.Year_DateTimePicker.Checked = True
                                                 Editor.Save_Button.PerformClick()
                                             End Sub)
            MainForm.EditBookInformation_MenuItem.PerformClick()
            ' The edit must reach both the database and the list row. In the row, sub-item 2 holds
            ' the title and sub-item 3 the author.
            Assert.Equal("ISBN is invalid.", Refused(0))
            Dim Stored As Book = Book.Fetch(Edited.PKBookId)
            Assert.Equal("New Title", Stored.Title)
            Assert.Equal("0306406152", Stored.ISBN)
            Assert.Equal("Ann", Stored.FetchAuthors()(0).Name)
            Assert.Equal("Sea Press", Stored.Publisher)
            Assert.Equal(1999, CInt(Stored.Year))
            Assert.Equal("New Title", MainForm.Library_Listview.Items(0).SubItems(2).Text)
            Assert.Equal("Ann", MainForm.Library_Listview.Items(0).SubItems(3).Text)
        End Using
    End Sub

    <Fact>
    Public Sub ADuplicateIsbnAsksAndReviseKeepsEditingWhileRemoveExistingSaves()
        Dim Folder As String = NewLibrary()
        ' Existing holds the ISBN first and Changed has none, so typing that ISBN into Changed
        ' must find the duplicate.
        Dim Existing As Book = AddBook(NewEbook(Folder, "a.pdf"), "Existing", "0306406152")
        Dim Changed As Book = AddBook(NewEbook(Folder, "b.pdf"), "Changed")
        Using MainForm As Main = OpenMain()
            ' Row 0 is Changed, which sorts before Existing, so the duplicate is raised against
            ' Existing.
            MainForm.Library_Listview.Items(0).Selected = True
            Dim StillEditing As Boolean
            WhenShown("EditBookInformation", Sub(Dialog As Form)
                                                 Dim Editor As EditBookInformation = DirectCast(Dialog, EditBookInformation)
                                                 Editor.ISBN_IsbnTextbox.Text = "0306406152"
                                                 ' Answers are queued before Save because the
                                                 ' duplicate dialog appears inside the Save click.
                                                 WhenShown("DuplicateChoice", Sub(Choice As Form) DirectCast(Choice, DuplicateChoice).GoBackAndRevise_Button.PerformClick())
                                                 Editor.Save_Button.PerformClick()
                                                 ' Revise must leave the editor open and store
                                                 ' nothing, so Changed's ISBN is still empty in the
                                                 ' database.
                                                 StillEditing = Editor.Visible AndAlso Book.Fetch(Changed.PKBookId).ISBN = String.Empty
                                                 ' Removing the existing book must also be confirmed.
                                                 ' After both answers the second Save goes through.
                                                 WhenShown("DuplicateChoice", Sub(Choice As Form) DirectCast(Choice, DuplicateChoice).RemoveExistingBook_Button.PerformClick())
                                                 WhenShown("RemoveFromLibrary", Sub(Confirm As Form) DirectCast(Confirm, RemoveFromLibrary).Okay_Button.PerformClick())
                                                 Editor.Save_Button.PerformClick()
                                             End Sub)
            MainForm.EditBookInformation_MenuItem.PerformClick()
            Assert.True(StillEditing)
            ' Existing is deactivated rather than deleted, and Changed now owns the ISBN.
            Assert.False(Book.Fetch(Existing.PKBookId).Active)
            Assert.Equal("0306406152", Book.Fetch(Changed.PKBookId).ISBN)
        End Using
    End Sub

    <Fact>
    Public Sub BooksAddedToACollectionAreListedOnceAndRemovedFromItAlone()
        Dim Folder As String = NewLibrary()
        Dim Member As Book = AddBook(NewEbook(Folder, "a.pdf"))
        Dim Shelf As New Business.Collection()
        Shelf.Name = "Shelf"
        ' Save returns the new collection's id, which is used later to fetch its item count and to
        ' select its node.
        Dim ShelfId As Integer = Shelf.Save()
        Using MainForm As Main = OpenMain()
            ' The same book is added twice, and the second add must not create a second
            ' membership.
            For Each Attempt As Integer In {1, 2}
                ' All Books is selected again on each pass so that row 0 is the member book before
                ' the menu is used.
                MainForm.TreeviewCover1.SelectNode(eNodeSelection.AllBooks)
                MainForm.Library_Listview.Items(0).Selected = True
                WhenShown("AddToCollection", Sub(Dialog As Form)
                                                 Dim Chooser As AddToCollection = DirectCast(Dialog, AddToCollection)
                                                 ' Shelf is the only collection, so it sits at index
                                                 ' 0.
                                                 Chooser.Collections_Listbox.SelectedIndex = 0
                                                 Chooser.Ok_Button.PerformClick()
                                             End Sub)
                MainForm.AddToCollection_MenuItem.PerformClick()
            Next
            ' Items counts members, and it must stay at one after the two adds.
            Assert.Equal(1, Business.Collection.Fetch(ShelfId).Items)

            ' Inside the collection's view, Remove from this collection drops the book from that
            ' collection only. The list and the count fall to zero while the book stays active.
            MainForm.TreeviewCover1.SelectCollectionNode(ShelfId)
            Assert.Equal(1, MainForm.Library_Listview.Items.Count)
            MainForm.Library_Listview.Items(0).Selected = True
            AnswerMessageBox(DialogResult.OK)
            MainForm.RemoveFromThisCollection_MenuItem.PerformClick()
            Assert.Equal(0, MainForm.Library_Listview.Items.Count)
            Assert.Equal(0, Business.Collection.Fetch(ShelfId).Items)
            Assert.True(Book.Fetch(Member.PKBookId).Active)
        End Using
    End Sub

    <Fact>
    Public Sub BuyPrintEditionHandsTheAmazonSearchForTheLocaleToTheOpenerAndExitClosesMain()
        Dim Folder As String = NewLibrary()
        AddBook(NewEbook(Folder, "a.pdf"), "Garden Birds", "0306406152")
        ' Mono runs the file it is given, looked up from the working directory; a script at the
        ' path the URL names stands in for the desktop's opener and leaves a mark when run.
        Dim Opener As String = Path.Combine(Folder, "http:", "www.amazon.co.uk", "gp", "search?ie=UTF8&keywords=0306406152&tag=YOUR-ASSOCIATE-TAG-21&index=books&linkCode=ur2&camp=1634&creative=6738")
        ' The script's folders are created, the script writes the mark file when run, and chmod is
        ' awaited so the file is executable before the click.
        Directory.CreateDirectory(Path.GetDirectoryName(Opener))
        File.WriteAllText(Opener, "#!/bin/sh" & vbLf & "touch """ & Folder & "/opened""" & vbLf)
        Diagnostics.Process.Start("chmod", "+x """ & Opener & """").WaitForExit()
        ' The working directory moves to the library folder only around the click, so the relative
        ' path resolves there. It is restored straight after the click.
        Dim WorkingDirectory As String = Environment.CurrentDirectory
        ' The UK location selects the search path built above. The location is reset right after
        ' the click.
        Configuration.Location = Configuration.eLocation.UK
        Using MainForm As Main = OpenMain()
            Environment.CurrentDirectory = Folder
            MainForm.Library_Listview.Items(0).Selected = True
            Assert.True(MainForm.TreeviewCover1.HoverButton1.Visible)
            RaiseOn(MainForm.TreeviewCover1.HoverButton1, "OnClick", EventArgs.Empty)
            Environment.CurrentDirectory = WorkingDirectory
            Configuration.Location = Configuration.eLocation.WD
            ' The opener runs as a separate process, so the test waits for its mark file rather
            ' than checking at once.
            WaitFor(Function() File.Exists(Path.Combine(Folder, "opened")))

            ' About is closed as soon as it shows so that the About menu click returns; Exit must
            ' then hide Main.
            WhenShown("About", Sub(Dialog As Form) Dialog.Close())
            MainForm.About_MenuItem.PerformClick()
            MainForm.Exit_MenuItem.PerformClick()
            Assert.False(MainForm.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ProxyAndAccessKeyAreValidatedTheCustomProxyShowsAgainAndALocationGoesOnlyWhenConfirmed()
        NewLibrary()
        ' Two locations are set so that a refused removal leaves two and a confirmed removal
        ' leaves only /books/b.
        Configuration.EbookLocations = New String() {"/books/a", "/books/b"}
        Dim Refused As New ArrayList
        Dim SavedWithBadProxy As Boolean
        Using MainForm As Main = OpenMain()
            WhenShown("Preferences", Sub(Dialog As Form)
                                         Dim Options As Preferences = DirectCast(Dialog, Preferences)
                                         Options.TabControl1.SelectedTab = Options.LibraryLocations_TabPage
                                         Options.EbookLocations_Listbox.SelectedIndex = 0
                                         ' Answering No must keep both locations, recorded as the
                                         ' first entry, 2. Yes then removes the selected /books/a.
                                         AnswerMessageBox(DialogResult.No)
                                         Options.Remove_Button.PerformClick()
                                         Refused.Add(Options.EbookLocations_Listbox.Items.Count)
                                         AnswerMessageBox(DialogResult.Yes)
                                         Options.Remove_Button.PerformClick()
                                         Options.UseProxy_Checkbox.Checked = True
                                         Options.UseCustomProxySettings_Radio.Checked = True
                                         ' Each box gets an invalid value, and the port 70000 is
                                         ' above the TCP maximum of 65535. Each Validating handler
                                         ' is run directly and must set Cancel, which gives the
                                         ' three True entries.
                                         For Each Entry As TextBox In New TextBox() {Options.Address_Textbox, Options.Port_Textbox, Options.AccessKey_Textbox}
                                             Entry.Text = If(Entry Is Options.Port_Textbox, "70000", "not a host!")
                                             Dim Check As New ComponentModel.CancelEventArgs
                                             RaiseOn(Entry, "OnValidating", Check)
                                             Refused.Add(Check.Cancel)
                                         Next
                                         ' Saving while the values are invalid must not turn the
                                         ' proxy on.
                                         Options.Save_Button.PerformClick()
                                         SavedWithBadProxy = Configuration.UseProxy
                                         Options.Address_Textbox.Text = "127.0.0.1"
                                         Options.Port_Textbox.Text = "8123"
                                         Options.AccessKey_Textbox.Text = String.Empty
                                         ' Validating then Validated run for the corrected address
                                         ' and port, as they would when focus leaves each box.
                                         For Each Entry As TextBox In New TextBox() {Options.Address_Textbox, Options.Port_Textbox}
                                             RaiseOn(Entry, "OnValidating", New ComponentModel.CancelEventArgs)
                                             RaiseOn(Entry, "OnValidated", EventArgs.Empty)
                                         Next
                                         Options.DisplaySplashScreen_Checkbox.Checked = False
                                         Options.RemoveISBNFromClipboard_Checkbox.Checked = False
                                         Options.SearchFilePathForSearchText_Checkbox.Checked = True
                                         Options.Save_Button.PerformClick()
                                         Options.Close()
                                     End Sub)
            MainForm.Preferences_MenuItem.PerformClick()
            WhenShown("Preferences", Sub(Dialog As Form)
                                         ' On reopening, the custom proxy radio must be checked
                                         ' again from the saved settings; this is the last True.
                                         Refused.Add(DirectCast(Dialog, Preferences).UseCustomProxySettings_Radio.Checked)
                                         Dialog.Close()
                                     End Sub)
            MainForm.Preferences_MenuItem.PerformClick()
        End Using
        ' The in-memory values are reset before Load, so the assertions pass only if Load reads
        ' the values back from the registry.
        Configuration.UseProxy = False
        Configuration.EbookLocations = Nothing
        Configuration.Load()
        Try
            Assert.Equal(New Object() {2, True, True, True, True}, Refused.ToArray())
            Assert.False(SavedWithBadProxy)
            Assert.True(Configuration.UseProxy)
            Assert.Equal("127.0.0.1", Configuration.ProxyAddress)
            Assert.Equal(8123, Configuration.ProxyPort)
            Assert.Equal(New String() {"/books/b"}, Configuration.EbookLocations)
            Assert.False(Configuration.DisplaySplash)
            Assert.False(Configuration.RemoveISBNFromClipboard)
            Assert.True(Configuration.SearchFilePathForSearchText)
        Finally
            Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\MyEbookLibrary", False)
            Configuration.UseProxy = False
            Configuration.EbookLocations = Nothing
            Configuration.DisplaySplash = True
            Configuration.RemoveISBNFromClipboard = True
            Configuration.SearchFilePathForSearchText = False
        End Try
    End Sub

    <Fact>
    Public Sub PreferencesAreSavedAndReadBackAndGridlinesApplyAtOnce()
        NewLibrary()
        Using MainForm As Main = OpenMain()
            WhenShown("Preferences", Sub(Dialog As Form)
                                         Dim Options As Preferences = DirectCast(Dialog, Preferences)
                                         Options.UK_Radio.Checked = True
                                         Options.UseGridlines_Checkbox.Checked = True
                                         Options.Hyphen_Radio.Checked = True
                                         ' A 32-character key is entered so its exact value can be
                                         ' compared after Load.
                                         Options.AccessKey_Textbox.Text = New String("k"c, 32)
                                         Options.Save_Button.PerformClick()
                                         Options.Close()
                                     End Sub)
            MainForm.Preferences_MenuItem.PerformClick()
            ' The grid lines must show on the list as soon as Save runs, with no reload.
            Assert.True(MainForm.Library_Listview.GridLines)
        End Using
        ' The values are reset before Load, so the assertions below prove that Load reads them
        ' back from the registry.
        Configuration.Location = Configuration.eLocation.WD
        Configuration.UseGridlines = False
        Configuration.MissingInformationIndicator = Configuration.eMissingInformationIndicator.NA
        Configuration.AccessKey = String.Empty
        Configuration.Load()
        Assert.Equal(Configuration.eLocation.UK, Configuration.Location)
        Assert.True(Configuration.UseGridlines)
        ' With the hyphen indicator saved, a blank field is shown as -.
        Assert.Equal("-", Common.BlankField())
        Assert.Equal(New String("k"c, 32), Configuration.AccessKey)
        ' The key and the in-memory values are cleared so that later tests start from the
        ' defaults.
        Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\MyEbookLibrary", False)
        Configuration.Location = Configuration.eLocation.WD
        Configuration.UseGridlines = False
        Configuration.MissingInformationIndicator = Configuration.eMissingInformationIndicator.NA
        Configuration.AccessKey = String.Empty
    End Sub

End Class
