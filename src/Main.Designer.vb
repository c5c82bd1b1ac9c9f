Partial Class Main
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents Exit_MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents Preferences_MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents UpdateLibrary_MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents ISBN_Header As System.Windows.Forms.ColumnHeader
    Friend WithEvents Year_Header As System.Windows.Forms.ColumnHeader
    Friend WithEvents Title_Header As System.Windows.Forms.ColumnHeader
    Friend WithEvents Author_Header As System.Windows.Forms.ColumnHeader
    Friend WithEvents Year_ColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents Publisher_Header As System.Windows.Forms.ColumnHeader
    Friend WithEvents Type_Header As System.Windows.Forms.ColumnHeader
    Friend WithEvents Filename_Header As System.Windows.Forms.ColumnHeader
    Friend WithEvents Book_ContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents EditBookInformation_MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents RemoveFromLibrary_MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents AddToCollection_MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Status_Column As System.Windows.Forms.ColumnHeader
    Friend WithEvents SortImageList As System.Windows.Forms.ImageList
    Friend WithEvents Open_MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents ListviewBanner_Label As System.Windows.Forms.Label
    Friend WithEvents RemoveFromThisCollection_MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents About_MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents TreeviewCover1 As MyEbookLibrary.TreeviewCover
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents TopBar1 As MyEbookLibrary.TopBar
    Friend WithEvents Library_Listview As ExtendedListview.ExtendedListview
    Friend WithEvents CoverArt_ColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents ISBN_ColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents Title_ColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents Author_ColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents Publisher_ColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents Type_ColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents Filename_ColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents Splitter1_MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents Splitter2_MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents Help_MenuItem As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Main))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.Exit_MenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.UpdateLibrary_MenuItem = New System.Windows.Forms.MenuItem
        Me.Splitter1_MenuItem = New System.Windows.Forms.MenuItem
        Me.Preferences_MenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.Help_MenuItem = New System.Windows.Forms.MenuItem
        Me.Splitter2_MenuItem = New System.Windows.Forms.MenuItem
        Me.About_MenuItem = New System.Windows.Forms.MenuItem
        Me.Status_Column = New System.Windows.Forms.ColumnHeader
        Me.ISBN_Header = New System.Windows.Forms.ColumnHeader
        Me.Title_Header = New System.Windows.Forms.ColumnHeader
        Me.Author_Header = New System.Windows.Forms.ColumnHeader
        Me.Year_Header = New System.Windows.Forms.ColumnHeader
        Me.Publisher_Header = New System.Windows.Forms.ColumnHeader
        Me.Type_Header = New System.Windows.Forms.ColumnHeader
        Me.Filename_Header = New System.Windows.Forms.ColumnHeader
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Book_ContextMenu = New System.Windows.Forms.ContextMenu
        Me.Open_MenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.EditBookInformation_MenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.AddToCollection_MenuItem = New System.Windows.Forms.MenuItem
        Me.RemoveFromThisCollection_MenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.RemoveFromLibrary_MenuItem = New System.Windows.Forms.MenuItem
        Me.SortImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ListviewBanner_Label = New System.Windows.Forms.Label
        Me.TreeviewCover1 = New MyEbookLibrary.TreeviewCover
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.TopBar1 = New MyEbookLibrary.TopBar
        Me.Library_Listview = New ExtendedListview.ExtendedListview
        Me.CoverArt_ColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.ISBN_ColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.Title_ColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.Author_ColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.Year_ColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.Publisher_ColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.Type_ColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.Filename_ColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem7, Me.MenuItem2})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Exit_MenuItem})
        Me.MenuItem1.Text = "File"
        '
        'Exit_MenuItem
        '
        Me.Exit_MenuItem.Index = 0
        Me.Exit_MenuItem.Text = "Exit"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 1
        Me.MenuItem7.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.UpdateLibrary_MenuItem, Me.Splitter1_MenuItem, Me.Preferences_MenuItem})
        Me.MenuItem7.Text = "Tools"
        '
        'UpdateLibrary_MenuItem
        '
        Me.UpdateLibrary_MenuItem.Index = 0
        Me.UpdateLibrary_MenuItem.Text = "Update Library.."
        '
        'Splitter1_MenuItem
        '
        Me.Splitter1_MenuItem.Index = 1
        Me.Splitter1_MenuItem.Text = "-"
        '
        'Preferences_MenuItem
        '
        Me.Preferences_MenuItem.Index = 2
        Me.Preferences_MenuItem.Text = "Preferences.."
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Help_MenuItem, Me.Splitter2_MenuItem, Me.About_MenuItem})
        Me.MenuItem2.Text = "Help"
        '
        'Help_MenuItem
        '
        Me.Help_MenuItem.Index = 0
        Me.Help_MenuItem.Text = "Help.."
        '
        'Splitter2_MenuItem
        '
        Me.Splitter2_MenuItem.Index = 1
        Me.Splitter2_MenuItem.Text = "-"
        '
        'About_MenuItem
        '
        Me.About_MenuItem.Index = 2
        Me.About_MenuItem.Text = "About.."
        '
        'Status_Column
        '
        Me.Status_Column.Text = ""
        Me.Status_Column.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Status_Column.Width = 22
        '
        'ISBN_Header
        '
        Me.ISBN_Header.Text = "ISBN"
        Me.ISBN_Header.Width = 104
        '
        'Title_Header
        '
        Me.Title_Header.Text = "Title"
        Me.Title_Header.Width = 345
        '
        'Author_Header
        '
        Me.Author_Header.Text = "Author"
        Me.Author_Header.Width = 143
        '
        'Year_Header
        '
        Me.Year_Header.Text = "Year"
        Me.Year_Header.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Year_Header.Width = 82
        '
        'Publisher_Header
        '
        Me.Publisher_Header.Text = "Publisher"
        Me.Publisher_Header.Width = 125
        '
        'Type_Header
        '
        Me.Type_Header.Text = "Type"
        Me.Type_Header.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Type_Header.Width = 79
        '
        'Filename_Header
        '
        Me.Filename_Header.Text = "Filename"
        Me.Filename_Header.Width = 600
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Book_ContextMenu
        '
        Me.Book_ContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Open_MenuItem, Me.MenuItem14, Me.EditBookInformation_MenuItem, Me.MenuItem10, Me.AddToCollection_MenuItem, Me.RemoveFromThisCollection_MenuItem, Me.MenuItem15, Me.RemoveFromLibrary_MenuItem})
        '
        'Open_MenuItem
        '
        Me.Open_MenuItem.Index = 0
        Me.Open_MenuItem.Text = "Open"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 1
        Me.MenuItem14.Text = "-"
        '
        'EditBookInformation_MenuItem
        '
        Me.EditBookInformation_MenuItem.Index = 2
        Me.EditBookInformation_MenuItem.Text = "Edit Book Information.."
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 3
        Me.MenuItem10.Text = "-"
        '
        'AddToCollection_MenuItem
        '
        Me.AddToCollection_MenuItem.Index = 4
        Me.AddToCollection_MenuItem.Text = "Add To Collection.."
        '
        'RemoveFromThisCollection_MenuItem
        '
        Me.RemoveFromThisCollection_MenuItem.Index = 5
        Me.RemoveFromThisCollection_MenuItem.Text = "Remove From This Collection"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 6
        Me.MenuItem15.Text = "-"
        '
        'RemoveFromLibrary_MenuItem
        '
        Me.RemoveFromLibrary_MenuItem.Index = 7
        Me.RemoveFromLibrary_MenuItem.Text = "Remove From Library"
        '
        'SortImageList
        '
        Me.SortImageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.SortImageList.ImageStream = CType(resources.GetObject("SortImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.SortImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'ListviewBanner_Label
        '
        Me.ListviewBanner_Label.BackColor = System.Drawing.Color.Transparent
        Me.ListviewBanner_Label.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ListviewBanner_Label.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListviewBanner_Label.Location = New System.Drawing.Point(200, 80)
        Me.ListviewBanner_Label.Name = "ListviewBanner_Label"
        Me.ListviewBanner_Label.Size = New System.Drawing.Size(432, 200)
        Me.ListviewBanner_Label.TabIndex = 23
        Me.ListviewBanner_Label.Text = "ListviewBannerLabel"
        Me.ListviewBanner_Label.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ListviewBanner_Label.Visible = False
        '
        'TreeviewCover1
        '
        Me.TreeviewCover1.Dock = System.Windows.Forms.DockStyle.Left
        Me.TreeviewCover1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeviewCover1.Location = New System.Drawing.Point(0, 0)
        Me.TreeviewCover1.Name = "TreeviewCover1"
        Me.TreeviewCover1.Size = New System.Drawing.Size(152, 425)
        Me.TreeviewCover1.TabIndex = 24
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.Color.DarkGray
        Me.Splitter1.Location = New System.Drawing.Point(152, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(2, 425)
        Me.Splitter1.TabIndex = 25
        Me.Splitter1.TabStop = False
        '
        'TopBar1
        '
        Me.TopBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopBar1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TopBar1.Location = New System.Drawing.Point(154, 0)
        Me.TopBar1.Name = "TopBar1"
        Me.TopBar1.Size = New System.Drawing.Size(478, 37)
        Me.TopBar1.TabIndex = 26
        '
        'Library_Listview
        '
        Me.Library_Listview.AlternateRowColor = System.Drawing.Color.WhiteSmoke
        Me.Library_Listview.BackColor = System.Drawing.Color.White
        Me.Library_Listview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Library_Listview.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CoverArt_ColumnHeader, Me.ISBN_ColumnHeader, Me.Title_ColumnHeader, Me.Author_ColumnHeader, Me.Year_ColumnHeader, Me.Publisher_ColumnHeader, Me.Type_ColumnHeader, Me.Filename_ColumnHeader})
        Me.Library_Listview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Library_Listview.FullRowSelect = True
        Me.Library_Listview.HideSelection = False
        Me.Library_Listview.Location = New System.Drawing.Point(154, 37)
        Me.Library_Listview.Name = "Library_Listview"
        Me.Library_Listview.PermanentHighlightBackColor = System.Drawing.Color.SlateGray
        Me.Library_Listview.PermanentHighlightForeColor = System.Drawing.Color.White
        Me.Library_Listview.ShowGroups = False
        Me.Library_Listview.Size = New System.Drawing.Size(478, 388)
        Me.Library_Listview.SmallImageList = Me.ImageList1
        Me.Library_Listview.TabIndex = 29
        Me.Library_Listview.UseAlternateRowColors = True
        Me.Library_Listview.UsePermanentHighlight = True
        Me.Library_Listview.View = System.Windows.Forms.View.Details
        '
        'CoverArt_ColumnHeader
        '
        Me.CoverArt_ColumnHeader.Text = ""
        Me.CoverArt_ColumnHeader.Width = 21
        '
        'ISBN_ColumnHeader
        '
        Me.ISBN_ColumnHeader.Text = "ISBN"
        Me.ISBN_ColumnHeader.Width = 105
        '
        'Title_ColumnHeader
        '
        Me.Title_ColumnHeader.Text = "Title"
        Me.Title_ColumnHeader.Width = 525
        '
        'Author_ColumnHeader
        '
        Me.Author_ColumnHeader.Text = "Author(s)"
        Me.Author_ColumnHeader.Width = 120
        '
        'Year_ColumnHeader
        '
        Me.Year_ColumnHeader.Text = "Year"
        Me.Year_ColumnHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Year_ColumnHeader.Width = 80
        '
        'Publisher_ColumnHeader
        '
        Me.Publisher_ColumnHeader.Text = "Publisher"
        Me.Publisher_ColumnHeader.Width = 150
        '
        'Type_ColumnHeader
        '
        Me.Type_ColumnHeader.Text = "Type"
        Me.Type_ColumnHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Filename_ColumnHeader
        '
        Me.Filename_ColumnHeader.Text = "Filename"
        Me.Filename_ColumnHeader.Width = 1000
        '
        'Main
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(632, 425)
        Me.Controls.Add(Me.Library_Listview)
        Me.Controls.Add(Me.TopBar1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.TreeviewCover1)
        Me.Controls.Add(Me.ListviewBanner_Label)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "My Ebook Library"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
