Partial Class TreeviewCover
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents HoverButton1 As HoverButton
    Friend WithEvents ThumbnailControl1 As MyEbookLibrary.ThumbnailControl
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents MyCollections_ContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents NewCollection_MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents Collection_ContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents Rename_MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents Delete_MenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(TreeviewCover))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.HoverButton1 = New MyEbookLibrary.HoverButton
        Me.ThumbnailControl1 = New MyEbookLibrary.ThumbnailControl
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.MyCollections_ContextMenu = New System.Windows.Forms.ContextMenu
        Me.NewCollection_MenuItem = New System.Windows.Forms.MenuItem
        Me.Collection_ContextMenu = New System.Windows.Forms.ContextMenu
        Me.Rename_MenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.Delete_MenuItem = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'HoverButton1
        '
        Me.HoverButton1.BackColor = System.Drawing.Color.White
        Me.HoverButton1.DisabledBitmap = Nothing
        Me.HoverButton1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.HoverButton1.HoverBitmap = CType(resources.GetObject("HoverButton1.HoverBitmap"), System.Drawing.Bitmap)
        Me.HoverButton1.Image = CType(resources.GetObject("HoverButton1.Image"), System.Drawing.Image)
        Me.HoverButton1.Location = New System.Drawing.Point(0, 260)
        Me.HoverButton1.Name = "HoverButton1"
        Me.HoverButton1.Size = New System.Drawing.Size(152, 40)
        Me.HoverButton1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.HoverButton1.TabIndex = 0
        Me.HoverButton1.TabStop = False
        Me.HoverButton1.Visible = False
        '
        'ThumbnailControl1
        '
        Me.ThumbnailControl1.BackColor = System.Drawing.Color.White
        Me.ThumbnailControl1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ThumbnailControl1.Image = CType(resources.GetObject("ThumbnailControl1.Image"), System.Drawing.Image)
        Me.ThumbnailControl1.Location = New System.Drawing.Point(0, 116)
        Me.ThumbnailControl1.Name = "ThumbnailControl1"
        Me.ThumbnailControl1.Size = New System.Drawing.Size(152, 144)
        Me.ThumbnailControl1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.ThumbnailControl1.TabIndex = 1
        Me.ThumbnailControl1.TabStop = False
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Splitter1.Cursor = System.Windows.Forms.Cursors.HSplit
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 113)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(152, 3)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'TreeView1
        '
        Me.TreeView1.AllowDrop = True
        Me.TreeView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.HideSelection = False
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.LabelEdit = True
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(152, 113)
        Me.TreeView1.TabIndex = 7
        '
        'MyCollections_ContextMenu
        '
        Me.MyCollections_ContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.NewCollection_MenuItem})
        '
        'NewCollection_MenuItem
        '
        Me.NewCollection_MenuItem.Index = 0
        Me.NewCollection_MenuItem.Text = "New Collection.."
        '
        'Collection_ContextMenu
        '
        Me.Collection_ContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Rename_MenuItem, Me.MenuItem3, Me.Delete_MenuItem})
        '
        'Rename_MenuItem
        '
        Me.Rename_MenuItem.Index = 0
        Me.Rename_MenuItem.Text = "Rename"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'Delete_MenuItem
        '
        Me.Delete_MenuItem.Index = 2
        Me.Delete_MenuItem.Text = "Delete.."
        '
        'TreeviewCover
        '
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.ThumbnailControl1)
        Me.Controls.Add(Me.HoverButton1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "TreeviewCover"
        Me.Size = New System.Drawing.Size(152, 300)
        Me.ResumeLayout(False)

    End Sub

End Class
