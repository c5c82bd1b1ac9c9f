''' <summary>
''' Updating the library through Main's Update Library menu, and removing books through
''' RemovingFromLibrary.
''' </summary>
Public Class UpdateTests

    ''' <summary>
    ''' Clicks Tools, Update Library, ticks the given types in the UpdateLibrary dialog, scans, and
    ''' closes the progress form when the update ends; returns the status it showed.
    ''' </summary>
    Private Function UpdateLibrary(ByVal MainForm As Main, ByVal AddPreviouslyDeleted As Boolean, ByVal ParamArray Types As String()) As String
        ' Both handlers are armed before the menu click, because the dialog and the progress form
        ' run their own message loops inside PerformClick; Status is set from within those loops
        ' and read once the click returns.
        Dim Status As String = Nothing
        WhenShown("UpdateLibrary", Sub(Dialog As Form)
                                       Dim Options As UpdateLibrary = DirectCast(Dialog, UpdateLibrary)
                                       For Each Box As CheckBox In {Options.PDF_Checkbox, Options.CHM_Checkbox, Options.LIT_Checkbox, Options.DOC_Checkbox, Options.HTML_Checkbox, Options.RTF_Checkbox, Options.TXT_Checkbox, Options.DJVU_Checkbox, Options.PDB_Checkbox, Options.PRC_Checkbox, Options.LRF_Checkbox}
                                           ' A box is ticked only when its name before the first
                                           ' underscore is in Types, so "PDF_Checkbox" splits to
                                           ' "PDF"; every other box is cleared, so nothing ticked
                                           ' earlier carries over.
                                           Box.Checked = Array.IndexOf(Types, Box.Name.Split("_"c)(0)) >= 0
                                       Next
                                       Options.AddPreviouslyDeleted_Checkbox.Checked = AddPreviouslyDeleted
                                       Options.ExtractISBNFromFilename_Checkbox.Checked = True
                                       Options.Scan_Button.PerformClick()
                                   End Sub)
        ' The Close button showing is taken as the sign that the update has finished.
        WhenTrue(Function() FindForm("UpdateProgress") IsNot Nothing AndAlso DirectCast(FindForm("UpdateProgress"), UpdateProgress).Close_Button.Visible,
                 Sub()
                     Dim Progress As UpdateProgress = DirectCast(FindForm("UpdateProgress"), UpdateProgress)
                     Status = Progress.Status_Label.Text
                     Progress.Close_Button.PerformClick()
                 End Sub)
        MainForm.UpdateLibrary_MenuItem.PerformClick()
        Return Status
    End Function

    Private Function ListedFiles(ByVal MainForm As Main) As String()
        Dim Files As New ArrayList
        For Each Item As ListViewItem In MainForm.Library_Listview.Items
            ' Column 7 holds the full path. Only the file name is kept, and the list is sorted, so
            ' the result does not depend on display order.
            Files.Add(Path.GetFileName(Item.SubItems(7).Text))
        Next
        ' ArrayList.Sort uses the culture's comparer, which ignores case first, which is why
        ' "d.lrf" comes before "Some Title 0306406152.pdf" in the expected arrays.
        Files.Sort()
        Return CType(Files.ToArray(GetType(String)), String())
    End Function

    <Fact>
    Public Sub WithNoLocationsUpdateLibraryOnlySaysSo()
        NewLibrary()
        Using MainForm As Main = OpenMain()
            ' The answer is armed before the click, because the message box blocks inside
            ' PerformClick.
            Dim Shown As ArrayList = AnswerMessageBox(DialogResult.OK)
            MainForm.UpdateLibrary_MenuItem.PerformClick()
            Assert.StartsWith("No Ebook locations are defined.", CStr(Shown(0)))
            ' With no locations, the options dialog is never opened.
            Assert.Null(FindForm("UpdateLibrary"))
        End Using
    End Sub

    <Fact>
    Public Sub AnUpdateAddsTheTickedTypesTakesTheIsbnFromTheNameAndDropsMissingFilesWithTheirLinks()
        Dim Folder As String = NewLibrary()
        Dim Books As String = Directory.CreateDirectory(Path.Combine(Folder, "books")).FullName
        NewEbook(Books, "a.pdf")
        ' The book in a subfolder shows that the scan goes below the location, and its name
        ' carries the ISBN to be extracted.
        NewEbook(Directory.CreateDirectory(Path.Combine(Books, "sub")).FullName, "Some Title 0306406152.pdf")
        NewEbook(Books, "c.txt")
        NewEbook(Books, "d.lrf")
        Configuration.EbookLocations = New String() {Books}
        Using MainForm As Main = OpenMain()
            ' Only PDF is ticked, so c.txt and d.lrf stay out of the library.
            Assert.Equal("Update Complete!", UpdateLibrary(MainForm, False, "PDF"))
            Assert.Same(MainForm.TreeviewCover1.NewestNode, MainForm.TreeviewCover1.TreeView1.SelectedNode)
            Assert.Equal(New String() {"a.pdf", "Some Title 0306406152.pdf"}, ListedFiles(MainForm))
            Assert.Equal("0306406152", Book.Fetch(Path.Combine(Books, "sub", "Some Title 0306406152.pdf")).ISBN)

            Dim Gone As Book = Book.Fetch(Path.Combine(Books, "a.pdf"))
            ' An author and a collection entry are tied to the book, and its file is then deleted,
            ' so the next update must drop the book together with those links.
            Call New Author() With {.Name = "Ann", .BookId = Gone.PKBookId}.Save()
            Dim Shelf As New Business.Collection()
            Shelf.Name = "Shelf"
            Call New CollectionBook() With {.CollectionId = Shelf.Save(), .BookId = Gone.PKBookId}.Save()
            File.Delete(Gone.Filename)
            ' Ticking TXT and LRF adds two books while the missing PDF goes, so the count is 2 - 1
            ' + 2 = 3.
            UpdateLibrary(MainForm, False, "PDF", "TXT", "LRF")
            Assert.Equal(New String() {"c.txt", "d.lrf", "Some Title 0306406152.pdf"}, ListedFiles(MainForm))
            Assert.StartsWith("3 Books in Library", MainForm.TopBar1.Text)
            Assert.Null(Author.Fetch("Ann", Gone.PKBookId))
            ' The collection itself survives, but its count of items falls to zero.
            Assert.Equal(0, Business.Collection.FetchAll()(0).Items)
        End Using
        ' Clears the locations so they do not reach later tests.
        Configuration.EbookLocations = Nothing
    End Sub

    <Fact>
    Public Sub RemovingFromTheLibraryKeepsTheBookInactiveUntilAnUpdateAddsPreviouslyDeleted()
        Dim Folder As String = NewLibrary()
        Dim Removed As Book = AddBook(NewEbook(Folder, "a.pdf"))
        ' Cover art is saved, so the test can show it survives a removal from the library alone.
        Removed.CoverArt = New Bitmap(10, 10)
        Removed.Save()
        Dim Shelf As New Business.Collection()
        Shelf.Name = "Shelf"
        Call New CollectionBook() With {.CollectionId = Shelf.Save(), .BookId = Removed.PKBookId}.Save()
        Configuration.EbookLocations = New String() {Folder}
        Using MainForm As Main = OpenMain()
            MainForm.Library_Listview.Items(0).Selected = True
            ' The dialog's default choice is confirmed, which removes the book from the library
            ' but not from the disk.
            WhenShown("RemoveFromLibrary", Sub(Dialog As Form) DirectCast(Dialog, RemoveFromLibrary).Okay_Button.PerformClick())
            MainForm.RemoveFromLibrary_MenuItem.PerformClick()
            Assert.Equal(0, MainForm.Library_Listview.Items.Count)
            Assert.Equal(0, Common.ObjectCache.Books.Count)
            Assert.StartsWith("0 Books in Library", MainForm.TopBar1.Text)
            Dim Stored As Book = Book.Fetch(Removed.PKBookId)
            ' The row is kept but inactive, still with its cover, while its collection link is
            ' gone.
            Assert.False(Stored.Active)
            Assert.Equal(New Size(10, 10), Stored.CoverArt.Size)
            Assert.Equal(0, Business.Collection.FetchAll()(0).Items)

            ' A plain update leaves the inactive book inactive. Only the AddPreviouslyDeleted
            ' option brings it back.
            UpdateLibrary(MainForm, False, "PDF")
            Assert.False(Book.Fetch(Removed.PKBookId).Active)
            UpdateLibrary(MainForm, True, "PDF")
            Assert.True(Book.Fetch(Removed.PKBookId).Active)
        End Using
        Configuration.EbookLocations = Nothing
    End Sub

    <Fact>
    Public Sub RemovingFromTheLibraryAndDiskDeletesTheFileAndTheRows()
        Dim Folder As String = NewLibrary()
        Dim Filename As String = NewEbook(Folder, "a.pdf")
        Dim Removed As Book = AddBook(Filename)
        Call New Author() With {.Name = "Ann", .BookId = Removed.PKBookId}.Save()
        Using MainForm As Main = OpenMain()
            MainForm.Library_Listview.Items(0).Selected = True
            WhenShown("RemoveFromLibrary", Sub(Dialog As Form)
                                               ' The disk option is chosen, so the file is deleted
                                               ' as well as the rows.
                                               DirectCast(Dialog, RemoveFromLibrary).RemoveFromLibraryAndDisk_Radio.Checked = True
                                               DirectCast(Dialog, RemoveFromLibrary).Okay_Button.PerformClick()
                                           End Sub)
            MainForm.RemoveFromLibrary_MenuItem.PerformClick()
            Assert.False(File.Exists(Filename))
            Assert.Null(Book.Fetch(Removed.PKBookId))
            Assert.Null(Author.Fetch("Ann", Removed.PKBookId))
            ' The author that was saved also leaves the cache.
            Assert.Equal(0, Common.ObjectCache.Authors.Count)
        End Using
    End Sub

End Class
