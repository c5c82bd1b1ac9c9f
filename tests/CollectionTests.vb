''' <summary>
''' My Collections in the tree: creating, renaming and deleting a collection, and dragging books
''' onto one.
''' </summary>
Public Class CollectionTests

    <Fact>
    Public Sub ACollectionIsNamedInPlaceRefusingABlankNameThenRenamedAndDeleted()
        NewLibrary()
        Using MainForm As Main = OpenMain()
            Dim Tree As TreeviewCover = MainForm.TreeviewCover1
            ' The list returned here gathers the text of each message box answered, so Refused(0)
            ' is the message shown for the blank name.
            Dim Refused As ArrayList = AnswerMessageBox(DialogResult.OK)
            Tree.NewCollection_MenuItem.PerformClick()
            Dim Created As TreeNode = Tree.TreeView1.SelectedNode
            ' The blank name is refused and the same node stays in edit, so the next call names
            ' that node rather than a new one.
            FinishLabelEdit(Tree.TreeView1, Created, "")
            FinishLabelEdit(Tree.TreeView1, Created, "Novels")
            Assert.Equal("Novels", Created.Text)
            Assert.Equal("Collection name cannot be blank.", Refused(0))
            ' The node's Tag holds the id of the collection row. That id is used to check each
            ' name change in the database.
            Dim CollectionId As Integer = CInt(Created.Tag)
            Assert.Equal("Novels", Business.Collection.Fetch(CollectionId).Name)

            Tree.Rename_MenuItem.PerformClick()
            FinishLabelEdit(Tree.TreeView1, Created, "Fiction")
            Assert.Equal("Fiction", Business.Collection.Fetch(CollectionId).Name)

            ' Deleting a collection asks for confirmation first, and that prompt is answered Yes.
            AnswerMessageBox(DialogResult.Yes)
            Tree.Delete_MenuItem.PerformClick()
            Assert.Equal(0, Tree.MyCollectionsNode.Nodes.Count)
            ' FetchAll gives Nothing, not an empty array, once no collection is left.
            Assert.Null(Business.Collection.FetchAll())
        End Using
    End Sub

    ''' <summary>
    ''' Types Label into the tree's in-place editor (Mono's edit_text_box) and ends the edit as
    ''' Enter does.
    ''' </summary>
    Private Sub FinishLabelEdit(ByVal Tree As TreeView, ByVal Node As TreeNode, ByVal Label As String)
        ' Reads the private edit_text_box field of the TreeView by reflection. This works only
        ' while the runtime's TreeView keeps a field of that name and type. EndEdit(False) then
        ' commits the text rather than cancelling it.
        Dim Editor As TextBox = DirectCast(GetType(TreeView).GetField("edit_text_box", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Tree), TextBox)
        Editor.Text = Label
        Node.EndEdit(False)
    End Sub

    <Fact>
    Public Sub ABookDraggedOntoACollectionIsAddedAndMyCollectionsCountsIt()
        Dim Folder As String = NewLibrary()
        AddBook(NewEbook(Folder, "a.pdf"), "A Book")
        AddBook(NewEbook(Folder, "b.pdf"), "B Book")
        Dim Shelf As New Business.Collection()
        Shelf.Name = "Shelf"
        Dim ShelfId As Integer = Shelf.Save()
        Using MainForm As Main = OpenMain()
            Dim Tree As TreeView = MainForm.TreeviewCover1.TreeView1
            Dim Target As TreeNode = MainForm.TreeviewCover1.MyCollectionsNode.Nodes(0)
            ' The drag starts 5 pixels inside the label of the second row, half-way down. It ends
            ' just inside the Shelf node. Both points are turned into screen coordinates for the
            ' external mouse tool.
            Dim Row As Rectangle = MainForm.Library_Listview.Items(1).GetBounds(ItemBoundsPortion.Label)
            Dim From As Point = MainForm.Library_Listview.PointToScreen(New Point(Row.Left + 5, Row.Top + Row.Height \ 2))
            Dim Over As Point = Tree.PointToScreen(New Point(Target.Bounds.Left + 5, Target.Bounds.Top + Target.Bounds.Height \ 2))
            ' The mouse drags the second row onto the collection as a user does.
            Diagnostics.Process.Start("xdotool", String.Format("mousemove {0} {1} mousedown 1 sleep 0.3 mousemove {2} {3} sleep 0.3 mousemove {4} {5} sleep 0.3 mousemove {6} {5} sleep 0.5 mouseup 1", From.X, From.Y, From.X - 10, From.Y + 10, Over.X, Over.Y, Over.X + 2))
            ' Process.Start returns while xdotool is still moving the mouse, so the test waits
            ' until the drop has stored one book in Shelf.
            WaitFor(Function() Business.Collection.Fetch(ShelfId).Items = 1)

            MainForm.TreeviewCover1.SelectNode(eNodeSelection.MyCollections)
            Assert.Equal("Shelf", MainForm.Library_Listview.Items(0).Text)
            ' The My Collections view lists each collection with its book count in column 1.
            Assert.Equal("1", MainForm.Library_Listview.Items(0).SubItems(1).Text)
            MainForm.Library_Listview.Items(0).Selected = True
            RaiseOn(MainForm.Library_Listview, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            ' Enter on a collection row selects that collection's tree node. The listed title "B
            ' Book" shows that the second row was the one dropped.
            Assert.Same(Target, Tree.SelectedNode)
            Assert.Equal("B Book", MainForm.Library_Listview.Items(0).SubItems(2).Text)
        End Using
    End Sub

End Class
