''' <summary>
''' The start: the integrity check, and opening the library behind it.
''' </summary>
Public Class StartTests

    ''' <summary>
    ''' CheckHash must accept the stored URL with its matching hash and refuse the associate tag
    ''' paired with a string that is not its hash, so both outcomes of the check are covered.
    ''' </summary>
    <Fact>
    Public Sub CheckHashAcceptsTheStoredUrlHashAndRefusesThePlaceholderTag()
        Assert.True(Common.CheckHash(Common.AmazonComUrl, "zSsAlGzbS5NGo/JAS5dOVA=="))
        Assert.False(Common.CheckHash(Common.AmazonComAffId, "YOUR-ASSOCIATE-TAG-20-HASH"))
    End Sub

    <Fact>
    Public Sub OpeningANewLibraryShowsAnEmptyTopBarAndTheFixedTree()
        NewLibrary()
        Using MainForm As Main = OpenMain()
            ' A new library holds no books, so both the count and the size, which rounds to one
            ' decimal, read zero.
            Assert.Equal("0 Books in Library - 0.0 gb", MainForm.TopBar1.Text)
            Dim Roots As New ArrayList
            For Each Node As TreeNode In MainForm.TreeviewCover1.TreeView1.Nodes
                Roots.Add(Node.Text)
            Next
            Assert.Equal(New Object() {"Auto Collections", "Library", "My Collections", "Search Results"}, Roots.ToArray())
            ' Opening Main leaves the All Books node selected.
            Assert.Same(MainForm.TreeviewCover1.AllBooksNode, MainForm.TreeviewCover1.TreeView1.SelectedNode)
        End Using
    End Sub

    <Fact>
    Public Sub LoadingGoesOnWhenItsWindowHasNoHandleLeftAsAfterTheUserClosesIt()
        Dim Folder As String = NewLibrary()
        ' The author row is saved against the new book's key, so the load has an author to cache
        ' as well as a book.
        Call New Author() With {.Name = "Ann", .BookId = AddBook(NewEbook(Folder, "a.pdf")).PKBookId}.Save()
        ' A fresh cache means the counts below come only from what LoadLibrary reads, not from
        ' what AddBook cached.
        Common.ObjectCache = New Cache()
        ' LoadLibrary is private, so reflection calls it on a LoadingLibrary that was never shown
        ' and so has no window handle.
        GetType(LoadingLibrary).GetMethod("LoadLibrary", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(New LoadingLibrary(), Nothing)
        Assert.Equal(1, Common.ObjectCache.Books.Count)
        Assert.Equal(1, Common.ObjectCache.Authors.Count)
    End Sub

    <Fact>
    Public Sub WithTheSplashOffLoadingLibraryFillsTheCacheBeforeAllBooksShows()
        Dim Folder As String = NewLibrary()
        AddBook(NewEbook(Folder, "a.pdf"), "Garden Birds")
        Common.ObjectCache = New Cache()
        ' The saved preference is off while the value in memory is turned back on, so the
        ' assertion below proves OpenMain reloaded it from storage.
        Configuration.DisplaySplash = False
        Configuration.Save()
        Configuration.DisplaySplash = True
        Using MainForm As Main = OpenMain()
            Assert.False(Configuration.DisplaySplash)
            Assert.Equal(1, Common.ObjectCache.Books.Count)
            Assert.Equal("1 Books in Library - 0.0 gb", MainForm.TopBar1.Text)
            Assert.Equal("Garden Birds", MainForm.Library_Listview.Items(0).SubItems(2).Text)
        End Using
        ' The value in memory outlives this test, so it is set back for the tests that follow.
        Configuration.DisplaySplash = True
    End Sub

End Class
