''' <summary>
''' Browsing: the automatic collections, the folder views and the missing-information indicator.
''' </summary>
Public Class BrowseTests

    ''' <summary>
    ''' The 101 books get read counts 1 to 101, so the list must drop exactly one of them and put
    ''' the book read 101 times first.
    ''' </summary>
    <Fact>
    Public Sub MostPopularListsTheFirstHundredMostReadWithTheIndicatorForMissingFields()
        Dim Folder As String = NewLibrary()
        For Index As Integer = 1 To 101
            Dim Listed As Book = AddBook(NewEbook(Folder, Index & ".pdf"))
            Listed.ReadCount = Index
            Listed.Save()
            ' The copy held in Common.ObjectCache is given the same count as the saved row, so the
            ' cached book and the database agree before the form opens.
            Common.ObjectCache.FindBook(Listed.PKBookId).ReadCount = Index
        Next
        Using MainForm As Main = OpenMain()
            MainForm.TreeviewCover1.SelectNode(eNodeSelection.MostPopular)
            Assert.Equal(100, MainForm.Library_Listview.Items.Count)
            Assert.Equal("101", MainForm.Library_Listview.Items(0).SubItems(2).Text)
            ' The books carry no title, so column 1 shows "N/A" in gray. That column is the
            ' missing-information indicator.
            Assert.Equal("N/A", MainForm.Library_Listview.Items(0).SubItems(1).Text)
            Assert.Equal(Color.Gray, MainForm.Library_Listview.Items(0).SubItems(1).ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub EnterOnAnAutoCollectionChildOpensThatView()
        NewLibrary()
        Using MainForm As Main = OpenMain()
            MainForm.TreeviewCover1.SelectNode(eNodeSelection.AutoCollections)
            ' Auto Collections lists three entries. Pressing Enter on the third must select the
            ' tree's Newest node.
            Assert.Equal(3, MainForm.Library_Listview.Items.Count)
            MainForm.Library_Listview.Items(2).Selected = True
            RaiseOn(MainForm.Library_Listview, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Same(MainForm.TreeviewCover1.NewestNode, MainForm.TreeviewCover1.TreeView1.SelectedNode)
        End Using
    End Sub

End Class
