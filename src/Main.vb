' Main window of the ebook library: a tree of nodes on the left drives what the list view on the
' right shows. Each tree event first calls ChangeView, which records the view kind in pView,
' removes the sorter, clears rows, columns and groups, and adds the columns for that kind. Rows
' are then filled, mostly from ObjectCache, through PopulateListviewItem, and a LibrarySorter is
' attached afterwards only for the sortable book views. pView then decides what double-click,
' Enter, Delete, right-click and drag do, while menu handlers edit, remove, group or rescan books
' and then refresh the top bar and list.
Imports MyEbookLibrary.Business
Imports System.Data.OleDb
Imports MyEbookLibrary.Common
Imports ExtendedListview

''' <summary>
''' Rows in the book views carry the book id in their Tag, and rows in the collections view carry
''' the collection id, so the handlers below can look records up without keeping a separate list.
''' </summary>
Public Class Main

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Form Events "

    ''' <summary>
    ''' The top bar and tree are prepared before the modal dialog, and All Books is selected only
    ''' after that dialog returns, so the list is filled once the dialog has closed.
    ''' </summary>
    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Refresh book count label, populate the treeview with custom db collections,
        ' then show the splash or loading form
        RefreshTopBar()
        TreeviewCover1.PopulateCollections()
        TreeviewCover1.MyCollectionsNode.Expand()

        Dim Frm As Form
        ' DisplaySplash True shows Splash; False shows LoadingLibrary.
        Select Case Business.Configuration.DisplaySplash
            Case False
                Frm = New LoadingLibrary
            Case True
                Frm = New Splash
        End Select
        ' UseFading is set through a LoadingLibrary cast, so whichever form was created above has
        ' to be usable as a LoadingLibrary at this point.
        CType(Frm, LoadingLibrary).UseFading = False
        Frm.ShowDialog(Me)
        TreeviewCover1.SelectNode(eNodeSelection.AllBooks)

        Frm = Nothing

    End Sub

#End Region

#Region " Routines and Functions "

    ''' <summary>
    ''' Current view kind, written only by ChangeView and read by the item action, key, mouse and
    ''' drag handlers to decide what a row stands for.
    ''' </summary>
    Dim pView As eView

    Public Sub RefreshTopBar()

        ' The size is divided by 1024 twice and shown with one decimal, so a GetLibrarySize of
        ' 2,621,440 shows as 2.5.
        TopBar1.Text = String.Format("{0} Books in Library - {1:N1} gb", _
            LibraryEngine.GetBookCount, LibraryEngine.GetLibrarySize / 1024 / 1024)

    End Sub

    ''' <summary>
    ''' Subitems are added in the same order as the BookDetails columns (ISBN, Title, Author(s),
    ''' Year, Publisher, Type, Filename), because the graying below and Open_MenuItem_Click, which
    ''' reads index 7, address them by position.
    ''' </summary>
    Public Sub PopulateListviewItem(ByRef ListviewObject As ListViewItem, ByRef BookObject As Book)

        'Based on the fields present in the listviewitem and subitems,
        'populate from the given book object

        'Remove subitems to re-populate
        ListviewObject.SubItems.Clear()
        ' Without this the item's own style overrides the subitems, and the gray ForeColor set on
        ' empty fields would not show.
        ListviewObject.UseItemStyleForSubItems = False

        ' Index 1 of the form's image list marks a book without cover art and index 0 one with it;
        ' this list is the one ChangeView sets for the BookDetails view.
        ListviewObject.ImageIndex = IIf(BookObject.CoverArt Is Nothing, 1, 0)
        ' An empty ISBN shows the BlankField placeholder in gray instead of leaving the cell
        ' empty.
        ListviewObject.SubItems.Add(IIf(BookObject.ISBN = String.Empty, Common.BlankField, BookObject.ISBN))
        If BookObject.ISBN = String.Empty Then
            ListviewObject.SubItems(1).ForeColor = Color.Gray
        End If

        ' A book without a title is listed under its file name, grayed so it reads as a fallback.
        If Not BookObject.Title = String.Empty Then
            ListviewObject.SubItems.Add(BookObject.Title)
        Else
            ListviewObject.SubItems.Add(LibraryEngine.ExtractFileName(BookObject.Filename))
            ListviewObject.SubItems(2).ForeColor = Color.Gray
        End If

        'Add authors
        Dim Subitem As New ListViewItem.ListViewSubItem
        ' The author cell is built as its own subitem so its back colour can match the list's
        ' before it is added.
        Subitem.BackColor = Me.Library_Listview.BackColor
        ' Every entry in the cached author list is scanned, and each one whose BookId matches adds
        ' its name and a separator, so two matching authors give "A, B, " before the trim below
        ' turns it into "A, B".
        For Each Auth As Author In ObjectCache.Authors
            If Auth.BookId = BookObject.PKBookId Then
                Subitem.Text &= Auth.Name & ", "
            End If
        Next
        ' When no author matched, the cell gets the gray placeholder like the other empty fields.
        If Not Subitem.Text.Trim = String.Empty Then
            Subitem.Text = Subitem.Text.TrimEnd(", ".ToCharArray)
        Else
            Subitem.Text = BlankField()
            Subitem.ForeColor = Color.Gray
        End If
        ListviewObject.SubItems.Add(Subitem)

        ' A year of 0 is treated as unknown and shown as the gray placeholder.
        ListviewObject.SubItems.Add(IIf(BookObject.Year = 0, BlankField, BookObject.Year))
        If BookObject.Year = 0 Then ListviewObject.SubItems(4).ForeColor = Color.Gray

        ListviewObject.SubItems.Add(IIf(BookObject.Publisher = String.Empty, Common.BlankField, BookObject.Publisher))
        If BookObject.Publisher = String.Empty Then ListviewObject.SubItems(5).ForeColor = Color.Gray

        ' The Type column is derived from the file name through FindFileType, not from a stored
        ' book field.
        ListviewObject.SubItems.Add(LibraryEngine.FindFileType(BookObject.Filename).ToString)
        ListviewObject.SubItems.Add(BookObject.Filename)

        ' The Tag holds the book id, which removal, selection, collection and drag handling all
        ' read back with CInt.
        ListviewObject.Tag = BookObject.PKBookId

    End Sub

    ''' <summary>
    ''' The search goes through the list on Common.MainFormHandle and stops at the first row with a
    ''' matching id, so at most one row is removed per call.
    ''' </summary>
    Public Sub RemoveBookFromListview(ByVal BookId As Integer)

        'Find and remove specified book from listview
        For Each item As ListViewItem In Common.MainFormHandle.Library_Listview.Items
            If CInt(item.Tag) = BookId Then
                item.Remove()
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' While the sorter is Nothing, rows added by a later fill keep their insertion order, which is
    ''' how the Last Read, Most Popular and Newest views show the cache in its sorted order.
    ''' </summary>
    Friend Sub DetachListviewSorter()

        'Detach sorter from listview
        Library_Listview.ClearSortIcon()
        Common.MainFormHandle.Library_Listview.ListViewItemSorter = Nothing

    End Sub

    ''' <summary>
    ''' A new sorter is created each time and takes its column and order from the saved
    ''' configuration, so the user's last chosen sort carries over between views and sessions.
    ''' </summary>
    Friend Sub AttachListviewSorter()

        'Attach sorter and refresh icon
        Dim Sorter As New LibrarySorter
        Library_Listview.ListViewItemSorter = Sorter
        With Sorter
            .Column = Business.Configuration.ColumnSort
            .Order = Business.Configuration.ColumnSortOrder
        End With
        ' The header icon is updated before sorting so it matches the column and order the rows
        ' are sorted by.
        RefreshColumnSortIcon()
        Library_Listview.Sort()

    End Sub

    ''' <summary>
    ''' Header clicks reach here only in views with a clickable header, and each of those attaches a
    ''' LibrarySorter, which the casts below rely on.
    ''' </summary>
    Private Sub Library_Listview_ColumnClick( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.ColumnClickEventArgs _
        ) Handles Library_Listview.ColumnClick

        ' Clicking the current sort column flips the order (None or Descending becomes Ascending,
        ' Ascending becomes Descending); clicking another column keeps the current order, so
        ' moving from Title ascending to Year sorts Year ascending.
        If e.Column = CType(Library_Listview.ListViewItemSorter, LibrarySorter).Column Then
            'Toggle current sort order
            Select Case CType(Library_Listview.ListViewItemSorter, LibrarySorter).Order
                Case SortOrder.None, SortOrder.Descending : CType(Library_Listview.ListViewItemSorter, LibrarySorter).Order = SortOrder.Ascending
                Case SortOrder.Ascending : CType(Library_Listview.ListViewItemSorter, LibrarySorter).Order = SortOrder.Descending
            End Select
        Else
            CType(Library_Listview.ListViewItemSorter, LibrarySorter).Column = e.Column
        End If
        RefreshColumnSortIcon()

        ' The new column and order are saved so AttachListviewSorter restores them the next time a
        ' sortable view is shown.
        Business.Configuration.ColumnSort = CByte(e.Column)
        Business.Configuration.ColumnSortOrder = CType(Library_Listview.ListViewItemSorter, LibrarySorter).Order

        Library_Listview.Sort()

    End Sub

    ''' <summary>
    ''' The list view does not draw sort arrows itself here, so the icon is placed from the sorter's
    ''' current column and order.
    ''' </summary>
    Private Sub RefreshColumnSortIcon()

        'Mimic listview.sorting by setting the image of the listview
        Library_Listview.DisplaySortIcon( _
            CType(Library_Listview.ListViewItemSorter, LibrarySorter).Column, _
            CType(Library_Listview.ListViewItemSorter, LibrarySorter).Order)

    End Sub

    Private Sub Library_Listview_Resize( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs _
        ) Handles Library_Listview.Resize

        ' Keeps the banner label covering the list below its top 35 pixels whenever the list is
        ' resized, the same geometry DisplayListviewBanner sets.
        With ListviewBanner_Label
            .Left = 0
            .Top = 35
            .Width = Library_Listview.Width
            .Height = Library_Listview.Height - 35
        End With

    End Sub

    Private Sub DisplayListviewBanner(ByVal Text As String)

        'Set up the listview banner text, position and dimensions
        With ListviewBanner_Label
            ' Making the list view the label's parent lets the label's Left and Top be measured
            ' from the list's own corner.
            .Parent = Library_Listview
            .Text = Text
            .Visible = True
            .Left = 0
            .Top = 35
            .Width = Library_Listview.Width
            .Height = Library_Listview.Height - 35
        End With

    End Sub

    Private Sub HideListviewBanner()

        'Refresh visible attribute of the listviewbanner
        ListviewBanner_Label.Visible = False

    End Sub

    ''' <summary>
    ''' Also called directly with Nothing arguments after editing a book, to reload the shown book
    ''' from the store.
    ''' </summary>
    Public Sub Library_Listview_SelectedIndexChanged( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs _
        ) Handles Library_Listview.SelectedIndexChanged

        'Display thumbnail image if single selection
        If Library_Listview.SelectedItems.Count = 1 Then
            ' The book is fetched again by the id in the row's Tag; if it cannot be found the
            ' handler leaves the thumbnail and button as they were.
            Dim Book As Book = Business.Book.Fetch(CInt(Library_Listview.SelectedItems(0).Tag))
            If Book Is Nothing Then Exit Sub
            TreeviewCover1.ThumbnailControl1.DisplayThumbnail(Book.CoverArt)

            'Add tag for storing info button data
            TreeviewCover1.HoverButton1.Tag = Book.ISBN
            TreeviewCover1.HoverButton1.Visible = Not Book.ISBN = String.Empty

        ElseIf Library_Listview.SelectedItems.Count > 1 Then
            TreeviewCover1.ThumbnailControl1.DisplayThumbnail(Nothing)
            TreeviewCover1.HoverButton1.Visible = False

        End If

    End Sub

    Private Sub Library_Listview_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Library_Listview.DoubleClick

        ' The cursor position is converted to list coordinates to find the row under it; a
        ' double-click on empty space yields Nothing, which InvokeListviewItemAction ignores.
        InvokeListviewItemAction(Library_Listview.GetItemAt(Library_Listview.PointToClient(System.Windows.Forms.Cursor.Position).X, _
        Library_Listview.PointToClient(System.Windows.Forms.Cursor.Position).Y))

    End Sub

    ''' <summary>
    ''' The meaning of activating a row depends on pView: in Children it navigates to the tree node
    ''' for that row, in BookDetails it opens the book, and in Collections it selects the collection
    ''' whose id is in the Tag. Exactly one row must be selected.
    ''' </summary>
    Private Sub InvokeListviewItemAction(ByVal SelectedItem As ExtendedListviewItem)

        'Only respond to action if valid item selected
        If Not SelectedItem Is Nothing Then
            If Library_Listview.SelectedItems.Count <> 1 Then Exit Sub
            Select Case pView

                Case eView.Children
                    'Select the relevant node based on which view currently
                    Select Case SelectedItem.ImageIndex

                        Case TreeviewCover.ImageIndexes.Auto_LastRead : TreeviewCover1.SelectNode(eNodeSelection.LastRead)
                        Case TreeviewCover.ImageIndexes.Auto_MostPopular : TreeviewCover1.SelectNode(eNodeSelection.MostPopular)
                        Case TreeviewCover.ImageIndexes.Auto_Newest : TreeviewCover1.SelectNode(eNodeSelection.Newest)
                        Case TreeviewCover.ImageIndexes.Library_AllBooks : TreeviewCover1.SelectNode(eNodeSelection.AllBooks)
                        Case TreeviewCover.ImageIndexes.Library_Authors : TreeviewCover1.SelectNode(eNodeSelection.Authors)

                    End Select

                ' Opening reads the selected row, so it relies on the single selection checked
                ' above.
                Case eView.BookDetails : Open_MenuItem_Click(Nothing, Nothing)
                Case eView.Collections : TreeviewCover1.SelectCollectionNode(CInt(Library_Listview.SelectedItems(0).Tag))

            End Select
        End If

    End Sub

    Private Sub Library_Listview_KeyDown( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyEventArgs _
        ) Handles Library_Listview.KeyDown

        ' Enter acts only on a single selection; Delete acts only in the book view, where a
        ' SelectedCollectionId of -1 means no custom collection is selected, so the books are
        ' removed from the library instead of from a collection.
        If e.KeyCode = Keys.Enter And Library_Listview.SelectedItems.Count = 1 Then
            InvokeListviewItemAction(Library_Listview.SelectedItems(0))
        ElseIf e.KeyCode = Keys.Delete And Library_Listview.SelectedItems.Count > 0 _
        And pView = eView.BookDetails Then
            If TreeviewCover1.SelectedCollectionId = -1 Then
                RemoveFromLibrary_MenuItem_Click(Nothing, Nothing)
            Else
                RemoveFromThisCollection_MenuItem_Click(Nothing, Nothing)
            End If
        End If

    End Sub

    Private Sub Library_Listview_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Library_Listview.MouseDown

        'Show the book context menu on right click over a book item
        Dim MenuHover As ListViewItem = Library_Listview.GetItemAt(e.X, e.Y)
        ' The context menu appears only for a right-click over a row in the book view.
        If e.Button = Windows.Forms.MouseButtons.Right And Not MenuHover Is Nothing And pView = eView.BookDetails Then

            'Don't change selection if more than one item is selected and 
            'the hoveritem is already among them
            If Library_Listview.SelectedItems.Count <= 1 Or Not MenuHover.Selected Then
                Library_Listview.SelectedItems.Clear()
                MenuHover.Selected = True
                MenuHover.Focused = True
            End If
            ' Open and Edit work on one book, so they are disabled for multi-selections.
            Open_MenuItem.Enabled = Library_Listview.SelectedItems.Count = 1
            EditBookInformation_MenuItem.Enabled = Library_Listview.SelectedItems.Count = 1
            ' Removing from a collection only makes sense while a custom collection is shown.
            RemoveFromThisCollection_MenuItem.Visible = Not TreeviewCover1.SelectedCollectionId = -1
            Book_ContextMenu.Show(Library_Listview, New Point(e.X, e.Y))

        End If

    End Sub

    Private Sub Open_MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Open_MenuItem.Click

        ' Index 7 is the Filename subitem added last by PopulateListviewItem.
        OpenBook(Library_Listview.SelectedItems(0).SubItems(7).Text, True)

    End Sub

    ''' <summary>
    ''' After the edit dialog the rows are re-sorted, the selected row is scrolled back into view
    ''' and the selection handler is re-run so the thumbnail and info button reflect the edited
    ''' data.
    ''' </summary>
    Private Sub EditBookInformation_MenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditBookInformation_MenuItem.Click

        With New EditBookInformation
            .ShowDialog(Me)
        End With

        'Refresh display
        Library_Listview.Sort()
        If Not Library_Listview.SelectedItems.Count = 0 Then
            Library_Listview.SelectedItems(0).EnsureVisible()
        End If
        Library_Listview_SelectedIndexChanged(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Ids come from the Tag of every selected row and are passed together to RemoveBooks with this
    ''' form as owner.
    ''' </summary>
    Private Sub RemoveFromLibrary_MenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoveFromLibrary_MenuItem.Click

        'Get bookid of each selected listview item and remove those books
        Dim alBookIds As New ArrayList
        If Library_Listview.SelectedItems.Count < 1 Then Exit Sub
        For Each Item As ListViewItem In Library_Listview.SelectedItems
            alBookIds.Add(CInt(Item.Tag))
        Next
        If alBookIds.Count > 0 Then RemoveBooks(CType(alBookIds.ToArray(GetType(Int32)), Int32()), Me)

    End Sub

#End Region

    Private Sub TreeviewCover1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeviewCover1.Resize

        'Remember width of treeview
        If Me.Visible Then
            Business.Configuration.TreeWidth = TreeviewCover1.Width
        End If

    End Sub

    ''' <summary>
    ''' Rescanning needs at least one configured ebook location; otherwise the user is told where to
    ''' set them and nothing else happens.
    ''' </summary>
    Private Sub UpdateLibrary_MenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpdateLibrary_MenuItem.Click

        'Exit sub if no ebook locations defined
        If Business.Configuration.EbookLocations Is Nothing OrElse _
            Business.Configuration.EbookLocations.Length = 0 Then
            MsgBox(String.Format("No Ebook locations are defined.{0}{0}Use the ""Tools/Preferences"" menu to define them.", vbCrLf), vbOKOnly Or vbExclamation, "No Ebook Locations Defined")
            Exit Sub
        End If

        'Confirm if user wants to update library
        Dim UpdateLibraryForm As New UpdateLibrary
        UpdateLibraryForm.ShowDialog(Me)
        ' Only an OK from the confirmation dialog starts the scan.
        If UpdateLibraryForm.DialogResult = Windows.Forms.DialogResult.OK Then
            Dim ProgressForm As New UpdateProgress
            ' Each checkbox of the confirmation dialog is copied onto the progress form's engine
            ' before that form is shown, since the scan runs while it is open.
            With ProgressForm._LibraryEngine
                .AddPreviouslyDeleted = UpdateLibraryForm.AddPreviouslyDeleted_Checkbox.Checked
                .ExtractISBNFromFilename = UpdateLibraryForm.ExtractISBNFromFilename_Checkbox.Checked
                .ExtractISBNFromContent = UpdateLibraryForm.ExtractISBNFromContent_Checkbox.Checked
                .AutoDownloadBookInformation = UpdateLibraryForm.AutoDownloadBookInformation_Checkbox.Checked
                .ScanPDF = UpdateLibraryForm.PDF_Checkbox.Checked
                .ScanCHM = UpdateLibraryForm.CHM_Checkbox.Checked
                .ScanLIT = UpdateLibraryForm.LIT_Checkbox.Checked
                .ScanHTML = UpdateLibraryForm.HTML_Checkbox.Checked
                .ScanDOC = UpdateLibraryForm.DOC_Checkbox.Checked
                .ScanRTF = UpdateLibraryForm.RTF_Checkbox.Checked
                .ScanTXT = UpdateLibraryForm.TXT_Checkbox.Checked
                .ScanDJVU = UpdateLibraryForm.DJVU_Checkbox.Checked
                .ScanPDB = UpdateLibraryForm.PDB_Checkbox.Checked
                .ScanPRC = UpdateLibraryForm.PRC_Checkbox.Checked
                .ScanLRF = UpdateLibraryForm.LRF_Checkbox.Checked
            End With
            ProgressForm.ShowDialog(Me)

            'Refresh visible book records
            RefreshTopBar()
            With New LoadingLibrary
                .UseFading = False
                .ShowDialog(Me)
            End With
            ' Automatic Collections is selected before Newest, so the list ends on the Newest
            ' view.
            TreeviewCover1.SelectNode(eNodeSelection.AutoCollections)
            TreeviewCover1.SelectNode(eNodeSelection.Newest)
        End If

    End Sub

    Private Sub Preferences_MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Preferences_MenuItem.Click

        'Set gridlines on listview depending on preferences
        With New Preferences
            .ShowDialog(Me)
        End With

        ' The grid-line setting is read back after the Preferences dialog closes so a change takes
        ' effect at once.
        If Business.Configuration.UseGridlines Then
            Library_Listview.GridLines = True
        Else
            Library_Listview.GridLines = False
        End If

    End Sub

    ''' <summary>
    ''' Search results replace the list: the SearchResults node is selected first, whose case in
    ''' TreeviewCover1_FixedNodeSelected sets the book view and attaches the sorter, then rows come
    ''' from Book.Search; a result of Nothing leaves the list empty.
    ''' </summary>
    Private Sub TopBar1_Search(ByVal SearchText As String) Handles TopBar1.Search

        'Search library for text
        TreeviewCover1.SelectNode(eNodeSelection.SearchResults)

        Library_Listview.Items.Clear()

        Dim aBooks As Book() = Book.Search(SearchText)
        If Not aBooks Is Nothing Then
            Library_Listview.BeginUpdate()
            For Each Book As Book In aBooks
                Dim LvItem As New ExtendedListviewItem
                Me.PopulateListviewItem(LvItem, Book)
                Library_Listview.Items.Add(LvItem)
            Next
            Library_Listview.EndUpdate()
        End If

    End Sub

    ''' <summary>
    ''' Each fixed tree node starts with ChangeView, then fills rows; only All Books and Search
    ''' Results attach the sorter, while the Last Read, Most Popular, Newest and Authors views make
    ''' their header non-clickable to keep their own order.
    ''' </summary>
    Private Sub TreeviewCover1_FixedNodeSelected(ByVal NodeSelection As eNodeSelection) Handles TreeviewCover1.FixedNodeSelected

        Dim aCollections As Business.Collection()
        Dim BookObject As Book
        Dim Author As Author
        Dim ListviewObject As ExtendedListviewItem
        Dim LvObject As ExtendedListviewItem
        Dim LvGroup As ExtendedListviewGroup

        Select Case NodeSelection

            ' The three automatic collections are listed as child rows whose image index tells
            ' InvokeListviewItemAction which node to select.
            Case eNodeSelection.AutoCollections

                'Show the automatic collections as child items
                ChangeView(eView.Children)

                ListviewObject = New ExtendedListviewItem
                With ListviewObject
                    .Text = "Last Read"
                    .SubItems.Add("The 100 Ebooks last opened.")
                    .ImageIndex = TreeviewCover.ImageIndexes.Auto_LastRead
                End With
                Library_Listview.Items.Add(ListviewObject)
                ListviewObject = New ExtendedListviewItem
                With ListviewObject
                    .Text = "Most Popular"
                    .SubItems.Add("The 100 Ebooks that have been read the most.")
                    .ImageIndex = TreeviewCover.ImageIndexes.Auto_MostPopular
                End With
                Library_Listview.Items.Add(ListviewObject)
                ListviewObject = New ExtendedListviewItem
                With ListviewObject
                    .Text = "Newest"
                    .SubItems.Add("The 100 Ebooks  most recently added to the library.")
                    .ImageIndex = TreeviewCover.ImageIndexes.Auto_Newest
                End With
                Library_Listview.Items.Add(ListviewObject)

            ' ObjectCache.Sort reorders the shared cache itself, and only its first 100 books are
            ' shown in that order.
            Case eNodeSelection.LastRead
                ChangeView(eView.BookDetails)
                Library_Listview.HeaderStyle = ColumnHeaderStyle.Nonclickable

                'Get books
                ObjectCache.Sort(eBookSort.LastRead)
                OutputCachedBooksToListview(100)

            Case eNodeSelection.MostPopular
                ChangeView(eView.BookDetails)
                Library_Listview.HeaderStyle = ColumnHeaderStyle.Nonclickable

                'Get books
                ObjectCache.Sort(eBookSort.MostPopular)
                OutputCachedBooksToListview(100)

            Case eNodeSelection.Newest
                ChangeView(eView.BookDetails)
                Library_Listview.HeaderStyle = ColumnHeaderStyle.Nonclickable

                'Get books
                ObjectCache.Sort(eBookSort.Newest)
                OutputCachedBooksToListview(100)

            ' The Library node lists its two children, All Books and Authors, the same way as the
            ' automatic collections.
            Case eNodeSelection.Library
                ChangeView(eView.Children)

                ListviewObject = New ExtendedListviewItem
                With ListviewObject
                    .Text = "All Books"
                    .SubItems.Add("All Ebooks that exist in the library.")
                    .ImageIndex = TreeviewCover.ImageIndexes.Library_AllBooks
                End With
                Library_Listview.Items.Add(ListviewObject)
                ListviewObject = New ExtendedListviewItem
                With ListviewObject
                    .Text = "Authors"
                    .SubItems.Add("All Ebooks that exist in the library, grouped by Author.")
                    .ImageIndex = TreeviewCover.ImageIndexes.Library_Authors
                End With
                Library_Listview.Items.Add(ListviewObject)

            ' All cached books are added first and the saved sort is applied afterwards by
            ' attaching the sorter.
            Case eNodeSelection.AllBooks
                ChangeView(eView.BookDetails)
                OutputCachedBooksToListview()
                AttachListviewSorter()

            ' One group is made for each distinct author name, and every cached author entry with
            ' that name adds its book to the group just created (index Count - 1); alternate row
            ' colours are turned off for the grouped layout.
            Case eNodeSelection.Authors 'if node selected adds groups that include the author's books
                ChangeView(eView.BookDetails)
                Library_Listview.HeaderStyle = ColumnHeaderStyle.Nonclickable
                Library_Listview.ShowGroups = True
                Library_Listview.UseAlternateRowColors = False

                Dim ColAuthors As String() = Business.Author.FetchDistinctAuthorNames
                If Not ColAuthors Is Nothing Then
                    Library_Listview.BeginUpdate()
                    For Each AuthorName As String In ColAuthors
                        LvGroup = New ExtendedListviewGroup
                        LvGroup.Text = AuthorName
                        Library_Listview.Groups.Add(LvGroup)

                        For Each Author In ObjectCache.Authors
                            If Author.Name = AuthorName Then
                                ' FindBookByAuthor is checked for Nothing, so author entries whose
                                ' book is not in the cache add no row.
                                BookObject = ObjectCache.FindBookByAuthor(Author)
                                If Not BookObject Is Nothing Then
                                    LvObject = New ExtendedListviewItem
                                    PopulateListviewItem(LvObject, BookObject)
                                    LvObject.Group = Library_Listview.Groups.Count - 1
                                    Library_Listview.Items.Add(LvObject)
                                End If
                            End If
                        Next
                    Next
                    Library_Listview.EndUpdate()
                End If

            ' Each collection becomes a row whose Tag holds the collection id, used later to
            ' select the collection node, with its item count in the second column.
            Case eNodeSelection.MyCollections
                ChangeView(eView.Collections)

                'Get collections and add listview item for each
                aCollections = Business.Collection.FetchAll
                If Not aCollections Is Nothing Then
                    For Each c As Business.Collection In aCollections
                        LvObject = New ExtendedListviewItem
                        With LvObject
                            .Text = c.Name
                            .ImageIndex = TreeviewCover.ImageIndexes.CollectionsLeaf
                            .Tag = c.PKCollectionId
                            .SubItems.Add(CStr(c.Items))
                        End With
                        Library_Listview.Items.Add(LvObject)
                    Next
                End If

            ' Only the view and sorter are set here; TopBar1_Search adds the rows.
            Case eNodeSelection.SearchResults
                ChangeView(eView.BookDetails)
                AttachListviewSorter()

        End Select
    End Sub

    ''' <summary>
    ''' Resets the list for a new view kind: pView is stored first, the sorter is removed before
    ''' rows and columns are cleared so later fills are not sorted on insertion, and groups, banner
    ''' and thumbnail are cleared.
    ''' </summary>
    Private Sub ChangeView(ByVal View As eView)

        'Store current view, detach listview sorter, clear lv items and column headers
        pView = View
        DetachListviewSorter()
        Library_Listview.Items.Clear()
        Library_Listview.Columns.Clear()
        Library_Listview.Groups.Clear()
        Library_Listview.ShowGroups = False
        HideListviewBanner()
        TreeviewCover1.ThumbnailControl1.DisplayThumbnail(Nothing)

        'Apply settings for specific view
        Select Case View
            ' Child rows use the tree's icons and allow one selection at a time, which
            ' InvokeListviewItemAction needs.
            Case eView.Children
                Library_Listview.HeaderStyle = ColumnHeaderStyle.Nonclickable
                Library_Listview.UseAlternateRowColors = False
                Library_Listview.SmallImageList = TreeviewCover1.ImageList1
                Library_Listview.MultiSelect = False

                Library_Listview.Columns.Add("Name", 200, HorizontalAlignment.Left)
                Library_Listview.Columns.Add("Description", 500, HorizontalAlignment.Left)

            ' The eight book columns match the order in which PopulateListviewItem adds subitems;
            ' the narrow first column holds only the cover icon.
            Case eView.BookDetails
                Library_Listview.HeaderStyle = ColumnHeaderStyle.Clickable
                Library_Listview.UseAlternateRowColors = True
                Library_Listview.SmallImageList = Me.ImageList1
                Library_Listview.MultiSelect = True

                'Add columns to listview
                Library_Listview.Columns.Add("", 21, HorizontalAlignment.Left)
                Library_Listview.Columns.Add("ISBN", 105, HorizontalAlignment.Left)
                Library_Listview.Columns.Add("Title", 525, HorizontalAlignment.Left)
                Library_Listview.Columns.Add("Author(s)", 120, HorizontalAlignment.Left)
                Library_Listview.Columns.Add("Year", 80, HorizontalAlignment.Center)
                Library_Listview.Columns.Add("Publisher", 150, HorizontalAlignment.Left)
                Library_Listview.Columns.Add("Type", 60, HorizontalAlignment.Center)
                Library_Listview.Columns.Add("Filename", 1000, HorizontalAlignment.Left)

            Case eView.Collections
                Library_Listview.HeaderStyle = ColumnHeaderStyle.Nonclickable
                Library_Listview.UseAlternateRowColors = False
                ' MultiSelect is not set for this view, so it keeps whatever the previous view
                ' set.
                Library_Listview.SmallImageList = TreeviewCover1.ImageList1

                Library_Listview.Columns.Add("Name", 200, HorizontalAlignment.Left)
                Library_Listview.Columns.Add("Number of Items", 150, HorizontalAlignment.Center)
        End Select

    End Sub

    ''' <summary>
    ''' A Limit of -1 shows the whole cache and anything below -1 throws. With 250 cached books and
    ''' a Limit of 100 the Is &gt; Limit case gives 100; with 40 books the 1 To Limit case gives 40;
    ''' with an empty cache neither case runs and 0 books are shown.
    ''' </summary>
    Private Sub OutputCachedBooksToListview(Optional ByVal Limit As Integer = -1)

        'Exit sub if invalid limit was specified
        If Limit < -1 Then Throw New MyLibraryException("Limit must be at least -1.")

        'Render books from the cache. if specified limit of -1, 
        'that means render entire cache object, otherwise just the first x books
        Dim BooksToOutput As Integer
        If Not Limit = -1 Then
            'Render number of books user specified, if available
            Select Case ObjectCache.Books.Count
                Case 1 To Limit : BooksToOutput = ObjectCache.Books.Count
                Case Is > Limit : BooksToOutput = Limit
            End Select
        Else
            BooksToOutput = ObjectCache.Books.Count
        End If

        ' Books are taken from the start of the cache in its current order, so callers sort the
        ' cache before calling when order matters.
        OutputBookObjectsToListview( _
        CType(ObjectCache.Books.GetRange(0, BooksToOutput).ToArray(GetType(Book)), Book()))

    End Sub

    Private Sub OutputBookObjectsToListview(ByVal BookObjects As Book())

        ' BeginUpdate and EndUpdate keep the list from repainting after each added row.
        Library_Listview.BeginUpdate()
        For Each Book As Book In BookObjects
            Dim LvItem As New ExtendedListviewItem
            Me.PopulateListviewItem(LvItem, Book)
            Library_Listview.Items.Add(LvItem)
        Next
        Library_Listview.EndUpdate()

    End Sub

    ''' <summary>
    ''' Collection membership rows are looked up in the cache by book id; ids without a cached book
    ''' are skipped, and the saved sort is applied after the rows are added.
    ''' </summary>
    Private Sub TreeviewCover1_CollectionSelected(ByVal CollectionId As Integer) Handles TreeviewCover1.CollectionSelected

        Dim BookObject As Book
        Dim alBooks As New ArrayList
        ChangeView(eView.BookDetails)
        Dim aCollBooks As CollectionBook() = CollectionBook.Fetch(CollectionId)
        If Not aCollBooks Is Nothing Then
            For Each cb As CollectionBook In aCollBooks
                BookObject = ObjectCache.FindBook(cb.PKBookId)
                If Not BookObject Is Nothing Then alBooks.Add(BookObject)
            Next
            OutputBookObjectsToListview(CType(alBooks.ToArray(GetType(Book)), Book()))
        End If
        AttachListviewSorter()

    End Sub

    ''' <summary>
    ''' Lists the books of every cached author entry whose name matches the selected text exactly,
    ''' then applies the saved sort.
    ''' </summary>
    Private Sub TreeviewCover1_AuthorSelected(ByVal Text As String) Handles TreeviewCover1.AuthorSelected

        ChangeView(eView.BookDetails)
        Library_Listview.BeginUpdate()
        For Each Aut As Author In ObjectCache.Authors
            If Aut.Name = Text Then
                Dim Book As Book = ObjectCache.FindBookByAuthor(Aut)
                If Not Book Is Nothing Then
                    Dim lvi As New ExtendedListviewItem
                    PopulateListviewItem(lvi, Book)
                    Library_Listview.Items.Add(lvi)
                End If
            End If
        Next
        Library_Listview.EndUpdate()
        AttachListviewSorter()

    End Sub

    Private Sub Library_Listview_ItemDrag( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.ItemDragEventArgs _
        ) Handles Library_Listview.ItemDrag

        ' Only book rows can be dragged, and the drop target receives the whole selection with the
        ' Copy effect that a collection node accepts in TreeviewCover's DragOver.
        If pView <> eView.BookDetails Then Exit Sub
        Library_Listview.DoDragDrop(Library_Listview.SelectedItems, DragDropEffects.Copy)

    End Sub

    Private Sub AddToCollection_MenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddToCollection_MenuItem.Click

        'Allow user to choose which existing collection to add books to
        '(excluding current collection, if any)
        Dim CollectionForm As New AddToCollection
        ' The collection currently shown, if any, is passed so the chooser leaves it out;
        ' SelectedCollectionId is -1 when none is shown.
        CollectionForm.OmitCollectionId = TreeviewCover1.SelectedCollectionId
        If CollectionForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Dim CollBook As CollectionBook
            ' Each selected row is saved as a separate membership record, using the book id from
            ' its Tag and the chosen collection id.
            For Each lvItem As ExtendedListviewItem In Me.Library_Listview.SelectedItems
                CollBook = New CollectionBook
                With CollBook
                    .BookId = CInt(lvItem.Tag)
                    .CollectionId = CInt(CollectionForm.CollectionId)
                End With
                Try
                    CollBook.Save()
                Catch ex As System.Data.OleDb.OleDbException
                    'Handle PK constraint exception if book already exists in 
                    ' this collection - otherwise raise it
                    If ex.Errors.Count > 0 AndAlso ex.Errors(0).SQLState = 3022 Then
                        ' A duplicate only skips this book, and the loop continues with the
                        ' remaining selected rows.
                        Exit Try
                    Else
                        Throw
                    End If
                End Try
            Next
        End If

    End Sub

    Private Sub RemoveFromThisCollection_MenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoveFromThisCollection_MenuItem.Click

        'Confirm removal of selected ebooks, remove from collection and listview if currently
        ' selected collection is a custom one (thereby excluding fixed automatic collections)
        If MsgBox("Do you really want to remove these Ebooks from this collection?" & _
           vbCrLf & vbCrLf & "The selected Ebooks will NOT be removed from your library.", _
           vbOKCancel Or vbExclamation, "Confirm Removal") = vbOK Then
            Library_Listview.BeginUpdate()
            For Each Item As ExtendedListviewItem In Library_Listview.SelectedItems
                ' The membership record is deleted first, then the matching row is taken out of
                ' the list.
                CollectionBook.Delete(TreeviewCover1.SelectedCollectionId, CInt(Item.Tag))
                RemoveBookFromListview(CInt(Item.Tag))
            Next
            Library_Listview.EndUpdate()
            ' Reselecting the focused row re-runs the selection handler to refresh the thumbnail;
            ' with no focused row the thumbnail and info button are cleared by hand.
            If Not Library_Listview.FocusedItem Is Nothing Then
                Library_Listview.FocusedItem.Selected = True
            Else
                TreeviewCover1.ThumbnailControl1.DisplayThumbnail(Nothing)
                TreeviewCover1.HoverButton1.Visible = False
            End If
        End If

    End Sub

    Private Sub About_MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles About_MenuItem.Click

        With New About
            .ShowDialog(Me)
        End With

    End Sub

    Private Sub TreeviewCover1_BuyPrintEditionClicked(ByVal ISBN As String) Handles TreeviewCover1.BuyPrintEditionClicked

        ' The ISBN comes from the tree control's event and is handed to AmazonSearch as it is.
        AmazonSearch(ISBN)

    End Sub

    Private Sub Exit_MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Exit_MenuItem.Click

        Me.Close()

    End Sub

    Private Sub Help_MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Help_MenuItem.Click

        'Open manual pdf
        OpenBook(String.Format("{0}\Manual\MyEbookLibraryManual.pdf", System.Windows.Forms.Application.StartupPath.TrimEnd("\".ToCharArray)), False)

    End Sub

End Class
