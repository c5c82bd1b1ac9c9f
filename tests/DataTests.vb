Imports System.Data.OleDb

''' <summary>
''' The library database through the Business and DataAccess classes.
''' </summary>
Public Class DataTests

    ''' <summary>
    ''' A book added with no details reads back as empty strings, a year of 0, Date.MinValue as the
    ''' last read date, no cover, and active.
    ''' </summary>
    <Fact>
    Public Sub ABookReadsBackTheSameAnUpdateKeepsItsIdAndA979IsbnMatchesNoIsbn10()
        Dim Folder As String = NewLibrary()
        Dim Plain As Book = AddBook(NewEbook(Folder, "plain.pdf"))
        Assert.Equal(String.Empty, Plain.ISBN)
        Assert.Equal(String.Empty, Plain.Title)
        Assert.Equal(String.Empty, Plain.Publisher)
        Assert.Equal(CShort(0), Plain.Year)
        Assert.Equal(Date.MinValue, Plain.LastRead)
        Assert.Null(Plain.CoverArt)
        Assert.True(Plain.Active)

        ' The cover is 20 by 30 with one red pixel at (3, 4). The pixel is compared by ARGB
        ' because Color equality also compares names, and a colour read back from an image is not
        ' the named Color.Red.
        Dim Cover As New Bitmap(20, 30)
        Cover.SetPixel(3, 4, Color.Red)
        Plain.CoverArt = Cover
        Plain.Year = 1999
        Plain.Save()
        ' Reads the row straight through DataAccess, so the cover and year checked are the ones
        ' stored.
        Dim Stored As Book = DataAccess.Book.SelectByBookId(Plain.PKBookId)
        Assert.Equal(New Size(20, 30), Stored.CoverArt.Size)
        Assert.Equal(Color.Red.ToArgb(), Stored.CoverArt.GetPixel(3, 4).ToArgb())
        Assert.Equal(CShort(1999), Stored.Year)

        AddBook(NewEbook(Folder, "other.pdf"), "", "1000000001")
        ' Saving a book that already has an id updates it, and Save returns that same id.
        Assert.Equal(Stored.PKBookId, Stored.Save())
        ' Both 9791000000008 and the stored ISBN-10 1000000001 have the nine digits 100000000. A
        ' 979 ISBN-13 has no ISBN-10 form, though, so sharing those digits must not make a match.
        Assert.Null(Book.FetchByISBN("9791000000008"))
    End Sub

    <Fact>
    Public Sub SearchFindsTitlesAndUntitledPathsOnlyWithThePreference()
        Dim Folder As String = NewLibrary()
        AddBook(NewEbook(Folder, "a.pdf"), "The Gardening Year")
        AddBook(NewEbook(Folder, "gardening notes.pdf"))
        Try
            Configuration.SearchFilePathForSearchText = False
            ' "garden" matches one title. It matches the untitled book's file name "gardening
            ' notes.pdf" only with the preference on. A search with no hits gives Nothing.
            Assert.Equal(1, Book.Search("garden").Length)
            Configuration.SearchFilePathForSearchText = True
            Assert.Equal(2, Book.Search("garden").Length)
            Assert.Null(Book.Search("cookery"))
        Finally
            ' The preference is reset even when an assertion fails, so later tests start with it
            ' off.
            Configuration.SearchFilePathForSearchText = False
        End Try
    End Sub

    <Fact>
    Public Sub CountsSizeAndAuthorNamesCoverActiveBooksOnly()
        Dim Folder As String = NewLibrary()
        Dim Active As Book = AddBook(NewEbook(Folder, "a.pdf"))
        Dim Inactive As Book = AddBook(NewEbook(Folder, "b.pdf"))
        Inactive.Active = False
        Inactive.Save()
        ' Ann is linked to both books and Cy only to the inactive one. Counting active books only
        ' should therefore yield Ann once and Bob.
        For Each Pair As Object() In {New Object() {"Ann", Active}, New Object() {"Bob", Active}, New Object() {"Ann", Inactive}, New Object() {"Cy", Inactive}}
            Call New Author() With {.Name = CStr(Pair(0)), .BookId = CType(Pair(1), Book).PKBookId}.Save()
        Next
        Assert.Equal(1, LibraryEngine.GetBookCount())
        Assert.Equal(1L, LibraryEngine.GetLibrarySize())
        Dim Names As String() = Author.FetchDistinctAuthorNames()
        ' The order of the returned names is not asserted, so they are sorted before comparing.
        Array.Sort(Names)
        Assert.Equal(New String() {"Ann", "Bob"}, Names)
    End Sub

    <Fact>
    Public Sub CollectionsCountTheirBooksAndRefuseADuplicateWithState3022()
        Dim Folder As String = NewLibrary()
        Dim Filled As New Business.Collection()
        Filled.Name = "Filled"
        Dim FilledId As Integer = Filled.Save()
        Dim Empty As New Business.Collection()
        Empty.Name = "Empty"
        Empty.Save()
        Dim Renamed As New Business.Collection(FilledId)
        Renamed.Name = "Filled"
        ' A collection built with an existing id and saved keeps that id. It is not inserted
        ' again.
        Assert.Equal(FilledId, Renamed.Save())
        Dim Member As Book = AddBook(NewEbook(Folder, "a.pdf"))
        Call New CollectionBook() With {.CollectionId = FilledId, .BookId = Member.PKBookId}.Save()
        ' A second identical CollectionBook breaks the key. OleDbCommand.Run turns the SQLite
        ' constraint failure into an OleDbException with a single error, SQLState 3022.
        Dim Duplicate As OleDbException = Assert.Throws(Of OleDbException)(Sub() Call New CollectionBook() With {.CollectionId = FilledId, .BookId = Member.PKBookId}.Save())
        Assert.Equal(1, Duplicate.Errors.Count)
        Assert.Equal("3022", Duplicate.Errors(0).SQLState)

        ' Empty comes before Filled, and Items counts each collection's books: 0 and 1.
        Dim Collections As Business.Collection() = Business.Collection.FetchAll()
        Assert.Equal("Empty", Collections(0).Name)
        Assert.Equal(0, Collections(0).Items)
        Assert.Equal("Filled", Collections(1).Name)
        Assert.Equal(1, Collections(1).Items)
    End Sub

End Class
