Partial Class EditBookInformation
    Inherits System.Windows.Forms.Form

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

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Save_Button As System.Windows.Forms.Button
    Friend WithEvents Previous_Button As System.Windows.Forms.Button
    Friend WithEvents Next_Button As System.Windows.Forms.Button
    Friend WithEvents Publisher_Textbox As System.Windows.Forms.TextBox
    Friend WithEvents Clear_Button As System.Windows.Forms.Button
    Friend WithEvents Browse_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Year_DateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents BrowseImage_Dialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Paste_Button As System.Windows.Forms.Button
    Friend WithEvents Authors_Listbox As System.Windows.Forms.ListBox
    Friend WithEvents Author_Textbox As System.Windows.Forms.TextBox
    Friend WithEvents AddAuthor_Button As System.Windows.Forms.Button
    Friend WithEvents DownloadBookInfo_Button As System.Windows.Forms.Button
    Friend WithEvents ISBN_IsbnTextbox As MyEbookLibrary.IsbnTextbox
    Friend WithEvents ISBNValid_Picturebox As System.Windows.Forms.PictureBox
    Friend WithEvents Filename_Textbox As System.Windows.Forms.TextBox
    Friend WithEvents CaptureISBN_Button As System.Windows.Forms.Button
    Friend WithEvents SearchAmazon_HoverButton As MyEbookLibrary.HoverButton
    Friend WithEvents Title_DefaultValueTextbox As MyEbookLibrary.DefaultValueTextbox
    Friend WithEvents CoverArt_ThumbnailControl As MyEbookLibrary.ThumbnailControl
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(EditBookInformation))
        Me.Save_Button = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Previous_Button = New System.Windows.Forms.Button
        Me.Next_Button = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Publisher_Textbox = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Filename_Textbox = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CoverArt_ThumbnailControl = New MyEbookLibrary.ThumbnailControl
        Me.Paste_Button = New System.Windows.Forms.Button
        Me.Browse_Button = New System.Windows.Forms.Button
        Me.Clear_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Year_DateTimePicker = New System.Windows.Forms.DateTimePicker
        Me.BrowseImage_Dialog = New System.Windows.Forms.OpenFileDialog
        Me.Authors_Listbox = New System.Windows.Forms.ListBox
        Me.Author_Textbox = New System.Windows.Forms.TextBox
        Me.AddAuthor_Button = New System.Windows.Forms.Button
        Me.DownloadBookInfo_Button = New System.Windows.Forms.Button
        Me.ISBNValid_Picturebox = New System.Windows.Forms.PictureBox
        Me.ISBN_IsbnTextbox = New MyEbookLibrary.IsbnTextbox
        Me.CaptureISBN_Button = New System.Windows.Forms.Button
        Me.SearchAmazon_HoverButton = New MyEbookLibrary.HoverButton
        Me.Title_DefaultValueTextbox = New MyEbookLibrary.DefaultValueTextbox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Save_Button
        '
        Me.Save_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Save_Button.Location = New System.Drawing.Point(552, 16)
        Me.Save_Button.Name = "Save_Button"
        Me.Save_Button.Size = New System.Drawing.Size(64, 23)
        Me.Save_Button.TabIndex = 11
        Me.Save_Button.Text = "Save"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(176, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "ISBN"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(176, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Title"
        '
        'Previous_Button
        '
        Me.Previous_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Previous_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Previous_Button.Location = New System.Drawing.Point(552, 304)
        Me.Previous_Button.Name = "Previous_Button"
        Me.Previous_Button.Size = New System.Drawing.Size(64, 24)
        Me.Previous_Button.TabIndex = 15
        Me.Previous_Button.Text = "Previous"
        '
        'Next_Button
        '
        Me.Next_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Next_Button.Location = New System.Drawing.Point(552, 336)
        Me.Next_Button.Name = "Next_Button"
        Me.Next_Button.Size = New System.Drawing.Size(64, 23)
        Me.Next_Button.TabIndex = 16
        Me.Next_Button.Text = "Next"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(176, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(252, 16)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Author(s) - Press DEL to remove selected author."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(464, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(28, 16)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Year"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Location = New System.Drawing.Point(176, 224)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 16)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Publisher"
        '
        'Publisher_Textbox
        '
        Me.Publisher_Textbox.Location = New System.Drawing.Point(176, 240)
        Me.Publisher_Textbox.MaxLength = 255
        Me.Publisher_Textbox.Name = "Publisher_Textbox"
        Me.Publisher_Textbox.Size = New System.Drawing.Size(360, 20)
        Me.Publisher_Textbox.TabIndex = 7
        Me.Publisher_Textbox.Text = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Location = New System.Drawing.Point(176, 272)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 16)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Filename"
        '
        'Filename_Textbox
        '
        Me.Filename_Textbox.Location = New System.Drawing.Point(176, 288)
        Me.Filename_Textbox.Multiline = True
        Me.Filename_Textbox.Name = "Filename_Textbox"
        Me.Filename_Textbox.ReadOnly = True
        Me.Filename_Textbox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Filename_Textbox.Size = New System.Drawing.Size(360, 72)
        Me.Filename_Textbox.TabIndex = 17
        Me.Filename_Textbox.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CoverArt_ThumbnailControl)
        Me.GroupBox1.Controls.Add(Me.Paste_Button)
        Me.GroupBox1.Controls.Add(Me.Browse_Button)
        Me.GroupBox1.Controls.Add(Me.Clear_Button)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(152, 224)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Cover Art"
        '
        'CoverArt_ThumbnailControl
        '
        Me.CoverArt_ThumbnailControl.BackColor = System.Drawing.Color.White
        Me.CoverArt_ThumbnailControl.Image = CType(resources.GetObject("CoverArt_ThumbnailControl.Image"), System.Drawing.Bitmap)
        Me.CoverArt_ThumbnailControl.Location = New System.Drawing.Point(8, 16)
        Me.CoverArt_ThumbnailControl.Name = "CoverArt_ThumbnailControl"
        Me.CoverArt_ThumbnailControl.Size = New System.Drawing.Size(136, 136)
        Me.CoverArt_ThumbnailControl.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.CoverArt_ThumbnailControl.TabIndex = 24
        Me.CoverArt_ThumbnailControl.TabStop = False
        '
        'Paste_Button
        '
        Me.Paste_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Paste_Button.Location = New System.Drawing.Point(80, 160)
        Me.Paste_Button.Name = "Paste_Button"
        Me.Paste_Button.Size = New System.Drawing.Size(64, 23)
        Me.Paste_Button.TabIndex = 9
        Me.Paste_Button.Text = "Paste"
        '
        'Browse_Button
        '
        Me.Browse_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Browse_Button.Location = New System.Drawing.Point(8, 160)
        Me.Browse_Button.Name = "Browse_Button"
        Me.Browse_Button.Size = New System.Drawing.Size(64, 23)
        Me.Browse_Button.TabIndex = 8
        Me.Browse_Button.Text = "Browse.."
        '
        'Clear_Button
        '
        Me.Clear_Button.Enabled = False
        Me.Clear_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Clear_Button.Location = New System.Drawing.Point(8, 192)
        Me.Clear_Button.Name = "Clear_Button"
        Me.Clear_Button.Size = New System.Drawing.Size(136, 23)
        Me.Clear_Button.TabIndex = 10
        Me.Clear_Button.Text = "Clear"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Cancel_Button.Location = New System.Drawing.Point(552, 48)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(64, 23)
        Me.Cancel_Button.TabIndex = 12
        Me.Cancel_Button.Text = "Cancel"
        '
        'Year_DateTimePicker
        '
        Me.Year_DateTimePicker.Checked = False
        Me.Year_DateTimePicker.CustomFormat = " yyyy"
        Me.Year_DateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Year_DateTimePicker.Location = New System.Drawing.Point(464, 32)
        Me.Year_DateTimePicker.Name = "Year_DateTimePicker"
        Me.Year_DateTimePicker.ShowCheckBox = True
        Me.Year_DateTimePicker.ShowUpDown = True
        Me.Year_DateTimePicker.Size = New System.Drawing.Size(72, 20)
        Me.Year_DateTimePicker.TabIndex = 2
        '
        'BrowseImage_Dialog
        '
        Me.BrowseImage_Dialog.Filter = "Bitmap files(*.bmp,*.gif,*.jpg,*.jpeg,*.png,*.ico)|*.bmp;*.gif;*.jpg;*.jpeg;*.png;" & _
            "*.ico|All Files|*.*"
        Me.BrowseImage_Dialog.Title = "Select an image to use as Cover Art"
        '
        'Authors_Listbox
        '
        Me.Authors_Listbox.ItemHeight = 14
        Me.Authors_Listbox.Location = New System.Drawing.Point(176, 128)
        Me.Authors_Listbox.Name = "Authors_Listbox"
        Me.Authors_Listbox.Size = New System.Drawing.Size(360, 60)
        Me.Authors_Listbox.TabIndex = 4
        '
        'Author_Textbox
        '
        Me.Author_Textbox.Location = New System.Drawing.Point(176, 192)
        Me.Author_Textbox.MaxLength = 255
        Me.Author_Textbox.Name = "Author_Textbox"
        Me.Author_Textbox.Size = New System.Drawing.Size(328, 20)
        Me.Author_Textbox.TabIndex = 5
        Me.Author_Textbox.Text = ""
        '
        'AddAuthor_Button
        '
        Me.AddAuthor_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.AddAuthor_Button.Location = New System.Drawing.Point(504, 192)
        Me.AddAuthor_Button.Name = "AddAuthor_Button"
        Me.AddAuthor_Button.Size = New System.Drawing.Size(32, 20)
        Me.AddAuthor_Button.TabIndex = 6
        Me.AddAuthor_Button.Text = "Add"
        '
        'DownloadBookInfo_Button
        '
        Me.DownloadBookInfo_Button.Enabled = False
        Me.DownloadBookInfo_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.DownloadBookInfo_Button.Location = New System.Drawing.Point(552, 192)
        Me.DownloadBookInfo_Button.Name = "DownloadBookInfo_Button"
        Me.DownloadBookInfo_Button.Size = New System.Drawing.Size(64, 40)
        Me.DownloadBookInfo_Button.TabIndex = 14
        Me.DownloadBookInfo_Button.Text = "&Download Book Info"
        '
        'ISBNValid_Picturebox
        '
        Me.ISBNValid_Picturebox.Image = CType(resources.GetObject("ISBNValid_Picturebox.Image"), System.Drawing.Image)
        Me.ISBNValid_Picturebox.Location = New System.Drawing.Point(280, 34)
        Me.ISBNValid_Picturebox.Name = "ISBNValid_Picturebox"
        Me.ISBNValid_Picturebox.Size = New System.Drawing.Size(16, 16)
        Me.ISBNValid_Picturebox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ISBNValid_Picturebox.TabIndex = 26
        Me.ISBNValid_Picturebox.TabStop = False
        Me.ISBNValid_Picturebox.Visible = False
        '
        'ISBN_IsbnTextbox
        '
        Me.ISBN_IsbnTextbox.ISBNValid = False
        Me.ISBN_IsbnTextbox.Location = New System.Drawing.Point(176, 32)
        Me.ISBN_IsbnTextbox.MaxLength = 13
        Me.ISBN_IsbnTextbox.Name = "ISBN_IsbnTextbox"
        Me.ISBN_IsbnTextbox.TabIndex = 1
        Me.ISBN_IsbnTextbox.Text = ""
        '
        'CaptureISBN_Button
        '
        Me.CaptureISBN_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CaptureISBN_Button.Location = New System.Drawing.Point(552, 152)
        Me.CaptureISBN_Button.Name = "CaptureISBN_Button"
        Me.CaptureISBN_Button.Size = New System.Drawing.Size(64, 32)
        Me.CaptureISBN_Button.TabIndex = 13
        Me.CaptureISBN_Button.Text = "Capture ISBN"
        '
        'SearchAmazon_HoverButton
        '
        Me.SearchAmazon_HoverButton.DisabledBitmap = CType(resources.GetObject("SearchAmazon_HoverButton.DisabledBitmap"), System.Drawing.Bitmap)
        Me.SearchAmazon_HoverButton.HoverBitmap = CType(resources.GetObject("SearchAmazon_HoverButton.HoverBitmap"), System.Drawing.Bitmap)
        Me.SearchAmazon_HoverButton.Image = CType(resources.GetObject("SearchAmazon_HoverButton.Image"), System.Drawing.Image)
        Me.SearchAmazon_HoverButton.Location = New System.Drawing.Point(488, 79)
        Me.SearchAmazon_HoverButton.Name = "SearchAmazon_HoverButton"
        Me.SearchAmazon_HoverButton.Size = New System.Drawing.Size(48, 21)
        Me.SearchAmazon_HoverButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.SearchAmazon_HoverButton.TabIndex = 30
        Me.SearchAmazon_HoverButton.TabStop = False
        '
        'Title_DefaultValueTextbox
        '
        Me.Title_DefaultValueTextbox.DefaultText = ""
        Me.Title_DefaultValueTextbox.ForeColor = System.Drawing.Color.Black
        Me.Title_DefaultValueTextbox.Location = New System.Drawing.Point(176, 80)
        Me.Title_DefaultValueTextbox.MaxLength = 255
        Me.Title_DefaultValueTextbox.Name = "Title_DefaultValueTextbox"
        Me.Title_DefaultValueTextbox.Size = New System.Drawing.Size(304, 20)
        Me.Title_DefaultValueTextbox.TabIndex = 3
        Me.Title_DefaultValueTextbox.Text = ""
        '
        'EditBookInformation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(626, 376)
        Me.ControlBox = False
        Me.Controls.Add(Me.Authors_Listbox)
        Me.Controls.Add(Me.Filename_Textbox)
        Me.Controls.Add(Me.Publisher_Textbox)
        Me.Controls.Add(Me.Title_DefaultValueTextbox)
        Me.Controls.Add(Me.ISBN_IsbnTextbox)
        Me.Controls.Add(Me.Author_Textbox)
        Me.Controls.Add(Me.Year_DateTimePicker)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SearchAmazon_HoverButton)
        Me.Controls.Add(Me.CaptureISBN_Button)
        Me.Controls.Add(Me.ISBNValid_Picturebox)
        Me.Controls.Add(Me.DownloadBookInfo_Button)
        Me.Controls.Add(Me.AddAuthor_Button)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Previous_Button)
        Me.Controls.Add(Me.Next_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.Save_Button)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditBookInformation"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Editing Book Information"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
