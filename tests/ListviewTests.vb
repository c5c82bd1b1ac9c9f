''' <summary>
''' The book list through Main: the Authors groups and the column sort.
''' </summary>
Public Class ListviewTests

    <Fact>
    Public Sub TheAuthorsViewShowsEachBookUnderEachOfItsAuthors()
        Dim Folder As String = NewLibrary()
        Dim Shared1 As Book = AddBook(NewEbook(Folder, "a.pdf"), "Written Together")
        Dim Alone As Book = AddBook(NewEbook(Folder, "b.pdf"), "Written Alone")
        ' Written Together gets two authors and Written Alone gets one. Bob's group must therefore
        ' hold two books, and the shared book must appear in both groups.
        Call New Author() With {.Name = "Ann", .BookId = Shared1.PKBookId}.Save()
        Call New Author() With {.Name = "Bob", .BookId = Shared1.PKBookId}.Save()
        Call New Author() With {.Name = "Bob", .BookId = Alone.PKBookId}.Save()
        Using MainForm As Main = OpenMain()
            MainForm.TreeviewCover1.SelectNode(eNodeSelection.Authors)
            ' The list is keyed by group header. Add throws on a repeated header, so an author who
            ' appears in two groups fails the test.
            Dim Groups As New SortedList
            For Each Group As ListViewGroup In DirectCast(MainForm.Library_Listview, ListView).Groups
                Dim Titles As New ArrayList
                For Each Item As ListViewItem In Group.Items
                    Titles.Add(Item.SubItems(2).Text)
                Next
                ' Sorting before joining makes the comparison independent of row order within a
                ' group.
                Titles.Sort()
                Groups.Add(Group.Header, String.Join("|", CType(Titles.ToArray(GetType(String)), String())))
            Next
            Assert.True(MainForm.Library_Listview.ShowGroups)
            Assert.Equal("Written Together", Groups("Ann"))
            Assert.Equal("Written Alone|Written Together", Groups("Bob"))
        End Using
    End Sub

    <Fact>
    Public Sub AHeaderClickSortsByThatColumnASecondReversesItAndAFixedHeaderTakesNone()
        Dim Folder As String = NewLibrary()
        AddBook(NewEbook(Folder, "1.pdf"), "Beta", "0306406152")
        AddBook(NewEbook(Folder, "2.pdf"), "Alpha", "9780306406157")
        Using MainForm As Main = OpenMain()
            ' Column 1 holds the ISBN. Compared as strings, 0306406152 sorts before 9780306406157,
            ' so ascending order puts the ten-digit ISBN first.
            ClickHeader(MainForm, 1)
            Assert.Equal("0306406152", MainForm.Library_Listview.Items(0).SubItems(1).Text)
            ' The chosen column and order are stored in Configuration, and the header gains an up
            ' arrow.
            Assert.Equal(CByte(1), Configuration.ColumnSort)
            Assert.Equal(SortOrder.Ascending, Configuration.ColumnSortOrder)
            Assert.EndsWith("▲", MainForm.Library_Listview.Columns(1).Text)
            ' A second click on the same column reverses the order and swaps the arrow.
            ClickHeader(MainForm, 1)
            Assert.Equal("9780306406157", MainForm.Library_Listview.Items(0).SubItems(1).Text)
            Assert.Equal(SortOrder.Descending, Configuration.ColumnSortOrder)
            Assert.EndsWith("▼", MainForm.Library_Listview.Columns(1).Text)
            ' Newest lists in its own order under a header that takes no clicks.
            MainForm.TreeviewCover1.SelectNode(eNodeSelection.Newest)
            ' This click on column 2 must be ignored, leaving the stored column at 1.
            ClickHeader(MainForm, 2)
            Assert.Equal(CByte(1), Configuration.ColumnSort)
        End Using
        ' Column 2 in ascending order is put back as the stored sort for later tests.
        Configuration.ColumnSort = 2
        Configuration.ColumnSortOrder = SortOrder.Ascending
    End Sub

    Private Sub ClickHeader(ByVal MainForm As Main, ByVal Column As Integer)
        ' ListView's protected OnColumnClick is found by reflection and invoked on Main's list,
        ' raising ColumnClick as a real header click would.
        GetType(ListView).GetMethod("OnColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(MainForm.Library_Listview, New Object() {New ColumnClickEventArgs(Column)})
    End Sub

End Class
