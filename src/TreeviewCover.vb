' Builds a navigation tree of fixed nodes, user collections and authors, and reports the user's
' choices to its host through events. The Load handler creates the fixed nodes and stores them in
' public fields, and PopulateCollections and PopulateAuthors later refill the collection and
' author branches from the Business layer. Each node's ImageIndex doubles as its role, so
' selection, context menus, label editing and drag-and-drop all branch on it, while a collection
' leaf's Tag carries its database id. Creating, renaming and deleting collections, and dropping
' list view items onto a collection, are saved through the Business layer from here.
Imports MyEbookLibrary.Business

Partial Public Class TreeviewCover

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Index of each node's image in ImageList1, which also marks the node's role. Main's Children
    ''' and Collections views reuse the list and these indexes.
    ''' </summary>
    Public Enum ImageIndexes
        AutosFolder = 0
        Library_AllBooks = 1
        Library_Authors = 2
        LibraryFolder = 3
        AuthorsLeaf = 4
        CollectionsFolder = 5
        SearchResults = 6
        Auto_LastRead = 7
        Auto_MostPopular = 8
        Auto_Newest = 9
        ''' <summary>
        ''' Assigned only to nodes built at runtime from collection records, whose Tag holds the
        ''' collection id; DragOver, DragDrop and AfterSelect rely on this index to find those
        ''' nodes.
        ''' </summary>
        CollectionsLeaf = 10
    End Enum

    Private EditedNode As System.Windows.Forms.TreeNode

    ''' <summary>
    ''' Scans only the direct children of MyCollectionsNode and reads the id from the Tag, so the
    ''' result is also -1 when the selection is a fixed node or an author.
    ''' </summary>
    Public ReadOnly Property SelectedCollectionId() As Integer
        Get
            For Each NodeIn As TreeNode In MyCollectionsNode.Nodes
                If NodeIn.IsSelected Then
                    Return CInt(NodeIn.Tag)
                End If
            Next

            'return -1 is failure
            Return -1
        End Get
    End Property

    'Set a specific node to be selected
    Public Sub SelectNode(ByVal NodeToSelect As eNodeSelection)
        ' Assigning SelectedNode lets the TreeView raise AfterSelect, which maps the node's image
        ' index back to FixedNodeSelected. A host can therefore drive navigation the same way a
        ' click does. Values not listed leave the selection unchanged.
        Select Case NodeToSelect
            Case eNodeSelection.AutoCollections
                TreeView1.SelectedNode = Me.AutoCollectionsNode
            Case eNodeSelection.LastRead
                TreeView1.SelectedNode = Me.LastReadNode
            Case eNodeSelection.MostPopular
                TreeView1.SelectedNode = Me.MostPopularNode
            Case eNodeSelection.Newest
                TreeView1.SelectedNode = Me.NewestNode
            Case eNodeSelection.Library
                TreeView1.SelectedNode = Me.LibraryNode
            Case eNodeSelection.AllBooks
                TreeView1.SelectedNode = Me.AllBooksNode
            Case eNodeSelection.Authors
                TreeView1.SelectedNode = Me.AuthorsNode
            Case eNodeSelection.MyCollections
                TreeView1.SelectedNode = Me.MyCollectionsNode
            Case eNodeSelection.SearchResults
                TreeView1.SelectedNode = Me.SearchResultsNode
        End Select
    End Sub

    ''' <summary>
    ''' These public fields stay Nothing until the Load handler has run. SelectNode,
    ''' PopulateCollections, PopulateAuthors and SelectedCollectionId all dereference them, so they
    ''' must not be called before the control is loaded.
    ''' </summary>
    Public AutoCollectionsNode As System.Windows.Forms.TreeNode
    Public LastReadNode As System.Windows.Forms.TreeNode
    Public MostPopularNode As System.Windows.Forms.TreeNode
    Public NewestNode As System.Windows.Forms.TreeNode

    Public LibraryNode As System.Windows.Forms.TreeNode
    Public AllBooksNode As System.Windows.Forms.TreeNode
    Public AuthorsNode As System.Windows.Forms.TreeNode

    Public MyCollectionsNode As System.Windows.Forms.TreeNode
    Public SearchResultsNode As System.Windows.Forms.TreeNode


    Private Sub TreeviewCover_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Fixed AutoCollection Nodes
        PopulateFixedTreeviewNodes()
    End Sub

    Private Sub PopulateFixedTreeviewNodes()
        'Add Autos node
        AutoCollectionsNode = Me.TreeView1.Nodes.Add("Auto Collections")
        ' SelectedImageIndex is set to the same value on every node so that the icon, which also
        ' encodes the node's role, does not switch to the TreeView's default selected image.
        AutoCollectionsNode.ImageIndex = ImageIndexes.AutosFolder
        AutoCollectionsNode.SelectedImageIndex = ImageIndexes.AutosFolder

        'Add Auto leafs
        LastReadNode = AutoCollectionsNode.Nodes.Add("Last Read")
        LastReadNode.ImageIndex = ImageIndexes.Auto_LastRead
        LastReadNode.SelectedImageIndex = ImageIndexes.Auto_LastRead

        MostPopularNode = AutoCollectionsNode.Nodes.Add("Most Popular")
        MostPopularNode.ImageIndex = ImageIndexes.Auto_MostPopular
        MostPopularNode.SelectedImageIndex = ImageIndexes.Auto_MostPopular

        NewestNode = AutoCollectionsNode.Nodes.Add("Newest")
        NewestNode.ImageIndex = ImageIndexes.Auto_Newest
        NewestNode.SelectedImageIndex = ImageIndexes.Auto_Newest

        AutoCollectionsNode.Expand()

        'Add Library Node
        LibraryNode = TreeView1.Nodes.Add("Library")
        LibraryNode.ImageIndex = ImageIndexes.LibraryFolder
        LibraryNode.SelectedImageIndex = ImageIndexes.LibraryFolder

        'Add Library Leafs
        AllBooksNode = LibraryNode.Nodes.Add("All Books")
        AllBooksNode.ImageIndex = ImageIndexes.Library_AllBooks
        AllBooksNode.SelectedImageIndex = ImageIndexes.Library_AllBooks

        AuthorsNode = LibraryNode.Nodes.Add("Authors")
        AuthorsNode.ImageIndex = ImageIndexes.Library_Authors
        AuthorsNode.SelectedImageIndex = ImageIndexes.Library_Authors

        LibraryNode.Expand()

        'Collection Folder Node
        MyCollectionsNode = TreeView1.Nodes.Add("My Collections")
        MyCollectionsNode.ImageIndex = ImageIndexes.CollectionsFolder
        MyCollectionsNode.SelectedImageIndex = ImageIndexes.CollectionsFolder
        ' Expanding while My Collections is still empty has no visible effect; its children arrive
        ' later, when PopulateCollections is called.
        MyCollectionsNode.Expand()

        'Search Results Node
        SearchResultsNode = TreeView1.Nodes.Add("Search Results")
        SearchResultsNode.ImageIndex = ImageIndexes.SearchResults
        SearchResultsNode.SelectedImageIndex = ImageIndexes.SearchResults
    End Sub

    ''' <summary>
    ''' Clearing first means repeated calls rebuild the list instead of appending duplicates. If
    ''' FetchAll returns Nothing, the folder is left empty.
    ''' </summary>
    Public Sub PopulateCollections()
        'Populate List of user collections (refresh only)
        MyCollectionsNode.Nodes.Clear()

        Dim Collections() As Collection = Business.Collection.FetchAll
        Dim Node As TreeNode

        If Not Collections Is Nothing Then
            For Each Collection As Collection In Collections
                Node = New TreeNode(Collection.Name)
                ' The primary key stored here is what SelectedCollectionId, AfterSelect, Delete,
                ' rename and drag-drop read back with CInt.
                Node.Tag = Collection.PKCollectionId
                Node.ImageIndex = ImageIndexes.CollectionsLeaf
                Node.SelectedImageIndex = ImageIndexes.CollectionsLeaf

                MyCollectionsNode.Nodes.Add(Node)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Author leaves carry no Tag; AfterSelect passes the node's text as the author name, so the
    ''' display text is also the lookup key.
    ''' </summary>
    Public Sub PopulateAuthors()
        'Populate List of authors (refresh only)
        AuthorsNode.Nodes.Clear()

        Dim Authors() As String = Business.Author.FetchDistinctAuthorNames
        Dim Node As TreeNode

        If Not Authors Is Nothing Then
            For Each Author As String In Authors
                Node = New TreeNode(Author)
                Node.ImageIndex = ImageIndexes.AuthorsLeaf
                Node.SelectedImageIndex = ImageIndexes.AuthorsLeaf

                AuthorsNode.Nodes.Add(Node)
            Next
        End If
    End Sub

    Private Sub HoverButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HoverButton1.Click
        ' Forwards whatever is stored in the button's Tag, converted to a string, as the ISBN
        ' argument.
        RaiseEvent BuyPrintEditionClicked(CStr(HoverButton1.Tag))
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' The dispatch relies on image indexes alone, so giving a node a different image also
        ' changes which event it raises. For example, a leaf with index 10 raises
        ' CollectionSelected with its Tag, and an author leaf (index 4) raises AuthorSelected with
        ' its text.
        Select Case e.Node.ImageIndex
            Case ImageIndexes.AutosFolder
                RaiseEvent FixedNodeSelected(eNodeSelection.AutoCollections)
            Case ImageIndexes.Auto_LastRead
                RaiseEvent FixedNodeSelected(eNodeSelection.LastRead)
            Case ImageIndexes.Auto_MostPopular
                RaiseEvent FixedNodeSelected(eNodeSelection.MostPopular)
            Case ImageIndexes.Auto_Newest
                RaiseEvent FixedNodeSelected(eNodeSelection.Newest)
            Case ImageIndexes.LibraryFolder
                RaiseEvent FixedNodeSelected(eNodeSelection.Library)
            Case ImageIndexes.Library_AllBooks
                RaiseEvent FixedNodeSelected(eNodeSelection.AllBooks)
            Case ImageIndexes.Library_Authors
                RaiseEvent FixedNodeSelected(eNodeSelection.Authors)
            Case ImageIndexes.AuthorsLeaf
                RaiseEvent AuthorSelected(e.Node.Text)
            Case ImageIndexes.CollectionsFolder
                RaiseEvent FixedNodeSelected(eNodeSelection.MyCollections)
            Case ImageIndexes.CollectionsLeaf
                RaiseEvent CollectionSelected(CInt(e.Node.Tag))
            Case ImageIndexes.SearchResults
                RaiseEvent FixedNodeSelected(eNodeSelection.SearchResults)
        End Select
    End Sub

    Private Sub TreeView1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseUp
        'Check for right click on the collections folder
        Dim NodeIn As TreeNode = Me.TreeView1.GetNodeAt(e.X, e.Y)

        ' A TreeView does not select a node on right-click, so the clicked node is selected
        ' explicitly. The Delete and Rename handlers act on SelectedNode and would otherwise hit
        ' whichever node was selected before.
        If e.Button = MouseButtons.Right And Not NodeIn Is Nothing Then
            If NodeIn.ImageIndex = ImageIndexes.CollectionsFolder Then
                Me.TreeView1.SelectedNode = NodeIn

                'Show the rclick popup for My Collections
                Me.MyCollections_ContextMenu.Show(Me.TreeView1, New Point(e.X, e.Y))

            ElseIf Not NodeIn.Parent Is Nothing Then
                If NodeIn.Parent.ImageIndex = ImageIndexes.CollectionsFolder Then
                    Me.TreeView1.SelectedNode = NodeIn

                    'Show the rclick popup for My Collections children
                    Me.Collection_ContextMenu.Show(Me.TreeView1, New Point(e.X, e.Y))
                End If
            End If
        End If
    End Sub

    Private Sub TreeView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeView1.KeyUp
        'Check for menu keys on the collections folder and its children
        Dim SelectedNode As TreeNode = Me.TreeView1.SelectedNode

        If Not SelectedNode Is Nothing Then
            ' Unlike MouseUp, which checks image indexes, this handler recognises the folder and
            ' its children by the caption text, so renaming the folder's label would stop these
            ' shortcuts from working.
            If SelectedNode.Text = "My Collections" Then
                If e.KeyCode = Keys.Apps Then

                    'Show the rclick popup for My Collections
                    Me.MyCollections_ContextMenu.Show(Me.TreeView1, New Point(SelectedNode.Bounds.Left, SelectedNode.Bounds.Bottom))
                End If

            ElseIf Not SelectedNode.Parent Is Nothing Then
                If SelectedNode.Parent.Text = "My Collections" Then
                    Select Case e.KeyCode
                        Case Keys.Apps
                            'Show the rclick popup for My Collections children
                            Me.Collection_ContextMenu.Show(Me.TreeView1, New Point(SelectedNode.Bounds.Left, SelectedNode.Bounds.Bottom))
                        Case Keys.F2
                            ' The menu handlers ignore their arguments, so passing Nothing runs
                            ' the same rename and delete paths that the context menu uses on the
                            ' selected collection leaf.
                            Rename_MenuItem_Click(Nothing, Nothing)
                        Case Keys.Delete
                            Delete_MenuItem_Click(Nothing, Nothing)
                    End Select
                End If
            End If
        End If

    End Sub



    Private Sub NewCollection_MenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewCollection_MenuItem.Click
        'Add new collection
        Dim NewCollection As New Business.Collection
        NewCollection.Name = "New Collection"

        ' Save returns the new record's id, which becomes the node's Tag so that later renames,
        ' deletes and drops address this row.
        Dim NewCollectionId As Integer = NewCollection.Save

        Dim NewNode As TreeNode = MyCollectionsNode.Nodes.Add("New Collection")
        NewNode.Tag = NewCollectionId
        NewNode.ImageIndex = ImageIndexes.CollectionsLeaf
        NewNode.SelectedImageIndex = ImageIndexes.CollectionsLeaf

        MyCollectionsNode.Expand()
        ' Selecting before raising CollectionCreated means handlers that read SelectedCollectionId
        ' already see the new id. BeginEdit comes last so that the user can replace the
        ' placeholder name, which AfterLabelEdit then saves.
        TreeView1.SelectedNode = NewNode
        RaiseEvent CollectionCreated(NewCollectionId)
        NewNode.BeginEdit()
    End Sub

    Private Sub TreeView1_BeforeLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TreeView1.BeforeLabelEdit
        'Only allow editing for leaf nodes under Collections
        If e.Node.Parent Is Nothing OrElse e.Node.Parent.ImageIndex <> ImageIndexes.CollectionsFolder Then
            ' This blocks label editing on fixed nodes and author leaves, so only a collection
            ' leaf can be renamed, whether editing starts from F2, the menu or a click.
            e.CancelEdit = True
        End If
    End Sub

    Private Sub TreeView1_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TreeView1.AfterLabelEdit
        Dim tmpCollection As Collection = Nothing
        ' An edit that is cancelled without typing arrives with a Nothing Label, so only a
        ' non-null label that trims to empty is rejected. The edit is then cancelled and the
        ' editor reopened until a name is given.
        If Not e.Label Is Nothing AndAlso e.Label.Trim = String.Empty Then
            e.CancelEdit = True
            MsgBox("Collection name cannot be blank.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
            e.Node.BeginEdit()
        ElseIf Not (e.Node Is Nothing Or e.Label Is Nothing) Then
            If Not e.Node.Tag Is Nothing Then
                ' An unchanged label skips the database write and the CollectionEdited event.
                If e.Label = e.Node.Text Then
                    'no change
                    Return
                End If

                ' The collection is constructed from its stored id before the new name is applied,
                ' so Save writes the rename to the existing row.
                tmpCollection = New Business.Collection(CInt(e.Node.Tag))
                tmpCollection.Name = e.Label
            End If
            tmpCollection.Save()

            RaiseEvent CollectionEdited(tmpCollection.PKCollectionId)

        End If
    End Sub

    Private Sub Delete_MenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Delete_MenuItem.Click
        ' The With block captures the selected node once; the database row is deleted before the
        ' tree node is removed, and nothing happens if the user answers No.
        With TreeView1.SelectedNode
            If MsgBox("Really delete this collection?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, "Confirm Delete") = MsgBoxResult.Yes Then
                Business.Collection.Delete(CInt(.Tag))
                .Remove()
            End If
        End With
    End Sub

    Private Sub Rename_MenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rename_MenuItem.Click
        TreeView1.SelectedNode.BeginEdit()
    End Sub

    Private Sub TreeView1_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeView1.DragOver
        'Only allow drops on collection leaf nodes
        Dim NodeOver As TreeNode = TreeView1.GetNodeAt(TreeView1.PointToClient(New Point(e.X, e.Y)))

        ' The drop is accepted only over a collection leaf, only when the data is a ListView
        ' selection, and only when the leaf is not the selected one. This refuses dropping books
        ' onto the collection currently shown. Anywhere else, Effect stays None, so no drop is
        ' delivered there.
        If Not NodeOver Is Nothing AndAlso NodeOver.ImageIndex = ImageIndexes.CollectionsLeaf AndAlso e.Data.GetDataPresent("System.Windows.Forms.ListView+SelectedListViewItemCollection") AndAlso Not NodeOver.IsSelected Then
            e.Effect = DragDropEffects.Copy

            'Highlight the target node
            If pHoveredNode IsNot NodeOver Then ClearHover()
            pHoveredNode = NodeOver

            NodeOver.BackColor = Color.SlateGray
            NodeOver.ForeColor = Color.White

        Else
            ClearHover()
            e.Effect = DragDropEffects.None

        End If
    End Sub

    Private Sub TreeView1_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.DragLeave
        ClearHover()
    End Sub

    ''' <summary>
    ''' The colours are reset but pHoveredNode keeps its reference, so a later call repaints that
    ''' same node again, which is harmless.
    ''' </summary>
    Private Sub ClearHover()
        'Clear any hovered-over nodes
        If Not pHoveredNode Is Nothing Then
            pHoveredNode.BackColor = Color.White
            pHoveredNode.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Holds the node last highlighted by DragOver, so that ClearHover can restore its colours.
    ''' </summary>
    Private pHoveredNode As TreeNode

    Private Sub TreeView1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeView1.DragDrop
        'Handles dragging of a thumbnail onto a collection
        Dim TargetNode As TreeNode = TreeView1.GetNodeAt(TreeView1.PointToClient(New Point(e.X, e.Y)))
        Dim BooksToAdd As ListView.SelectedListViewItemCollection
        ' Zero means no collection leaf was selected when the drop began. Record ids are assumed
        ' to be non-zero, so zero can serve as this marker.
        Dim tmpSelectedCollectionId As Integer = 0

        ClearHover()

        If Not TreeView1.SelectedNode Is Nothing AndAlso TreeView1.SelectedNode.ImageIndex = ImageIndexes.CollectionsLeaf Then
            tmpSelectedCollectionId = CInt(TreeView1.SelectedNode.Tag)
        End If

        If Not TargetNode Is Nothing AndAlso e.Data.GetDataPresent("System.Windows.Forms.ListView+SelectedListViewItemCollection") Then
            BooksToAdd = CType(e.Data.GetData("System.Windows.Forms.ListView+SelectedListViewItemCollection"), ListView.SelectedListViewItemCollection)
            If Not BooksToAdd Is Nothing AndAlso BooksToAdd.Count > 0 Then
                ' Each item's Tag holds a book id. For example, dropping books tagged 12 and 15
                ' onto a leaf tagged 3 saves rows (3,12) and (3,15); if (3,12) already exists,
                ' that error is swallowed and the loop still saves (3,15).
                For Each Book As ExtendedListview.ExtendedListviewItem In BooksToAdd
                    Try
                        With New CollectionBook
                            .CollectionId = CInt(TargetNode.Tag)
                            .BookId = CInt(Book.Tag)
                            .Save()
                        End With
                    Catch Ex As OleDb.OleDbException
                        ' Only the first error's SQLState is inspected; any other OleDb error is
                        ' rethrown and stops the loop, leaving earlier rows saved.
                        If Ex.Errors.Count > 0 AndAlso Ex.Errors.Item(0).SQLState = 3022 Then
                            'Ignore 'Already in collection' error coming from the database (state 3022), as we explicitly want to add all selected books
                        Else
                            Throw
                        End If
                    End Try
                Next

                'Deselect/reselect selected collection (otherwise new books are not added to display!)
                If tmpSelectedCollectionId <> 0 Then SelectCollectionNode(tmpSelectedCollectionId)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The Tag-to-Integer comparison relies on late binding, since Tag is an Object. The first
    ''' match wins, and an unknown id leaves the selection unchanged.
    ''' </summary>
    Public Sub SelectCollectionNode(ByVal Id As Integer)
        For Each NodeIn As TreeNode In MyCollectionsNode.Nodes
            If NodeIn.Tag = Id Then
                TreeView1.SelectedNode = NodeIn
                Exit For
            End If
        Next
    End Sub

    Private Sub TreeView1_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterExpand
        Select Case e.Node.ImageIndex
            ' Author names are reloaded every time Library is expanded, so the Authors branch
            ' reflects the data as it is at that moment rather than when the control loaded.
            Case ImageIndexes.LibraryFolder
                'Rebind Author values
                PopulateAuthors()
        End Select
    End Sub

    Private Sub TreeView1_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterCollapse
        Select Case e.Node.ImageIndex
            ' Reloading on collapse rebuilds the children while they are hidden, so the next
            ' expand shows the current list of collections.
            Case ImageIndexes.CollectionsFolder
                'Rebind Collection values
                PopulateCollections()
        End Select
    End Sub

    'Event definitions
    Public Event CollectionCreated(ByVal CollectionId As Integer)
    Public Event BuyPrintEditionClicked(ByVal ISBN As String)
    Public Event BooksAddedToCollection(ByVal Node As TreeNode, ByVal AlreadySelected As Boolean)
    Public Event AuthorsExpanded()
    Public Event CollectionSelected(ByVal CollectionId As Integer)
    Public Event CollectionEdited(ByVal CollectionId As Integer)
    Public Event AuthorSelected(ByVal Text As String)
    Public Event FixedNodeSelected(ByVal NodeSelection As eNodeSelection)

End Class
