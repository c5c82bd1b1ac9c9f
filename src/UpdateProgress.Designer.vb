<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdateProgress
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ScanProgress_ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Status_Label As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Progress_TabPage As System.Windows.Forms.TabPage
    Friend WithEvents Errors_TabPage As System.Windows.Forms.TabPage
    Friend WithEvents BooksScanned_Label As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NewBooksAdded_Label As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents BooksFoundOnDisk_Label As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents RemovedFromLibrary_Label As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BooksInLibrary_Label As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Errors_Listbox As System.Windows.Forms.ListBox
    Friend WithEvents WhiteHeader_PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents Close_Button As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(UpdateProgress))
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.ScanProgress_ProgressBar = New System.Windows.Forms.ProgressBar
        Me.WhiteHeader_PictureBox = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Status_Label = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.Progress_TabPage = New System.Windows.Forms.TabPage
        Me.BooksScanned_Label = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.NewBooksAdded_Label = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.BooksFoundOnDisk_Label = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.RemovedFromLibrary_Label = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.BooksInLibrary_Label = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Errors_TabPage = New System.Windows.Forms.TabPage
        Me.Errors_Listbox = New System.Windows.Forms.ListBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Close_Button = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.Progress_TabPage.SuspendLayout()
        Me.Errors_TabPage.SuspendLayout()
        Me.SuspendLayout()
        '
        'Cancel_Button
        '
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(152, 288)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(72, 24)
        Me.Cancel_Button.TabIndex = 0
        Me.Cancel_Button.Text = "Cancel"
        '
        'ScanProgress_ProgressBar
        '
        Me.ScanProgress_ProgressBar.Location = New System.Drawing.Point(88, 40)
        Me.ScanProgress_ProgressBar.Name = "ScanProgress_ProgressBar"
        Me.ScanProgress_ProgressBar.Size = New System.Drawing.Size(280, 24)
        Me.ScanProgress_ProgressBar.TabIndex = 0
        '
        'WhiteHeader_PictureBox
        '
        Me.WhiteHeader_PictureBox.BackColor = System.Drawing.Color.White
        Me.WhiteHeader_PictureBox.Location = New System.Drawing.Point(0, 0)
        Me.WhiteHeader_PictureBox.Name = "WhiteHeader_PictureBox"
        Me.WhiteHeader_PictureBox.Size = New System.Drawing.Size(378, 80)
        Me.WhiteHeader_PictureBox.TabIndex = 2
        Me.WhiteHeader_PictureBox.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(69, 69)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 3
        Me.PictureBox2.TabStop = False
        '
        'Status_Label
        '
        Me.Status_Label.AutoSize = True
        Me.Status_Label.BackColor = System.Drawing.Color.Transparent
        Me.Status_Label.Location = New System.Drawing.Point(88, 16)
        Me.Status_Label.Name = "Status_Label"
        Me.Status_Label.Size = New System.Drawing.Size(8, 16)
        Me.Status_Label.TabIndex = 4
        Me.Status_Label.Text = "-"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Progress_TabPage)
        Me.TabControl1.Controls.Add(Me.Errors_TabPage)
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.Location = New System.Drawing.Point(8, 88)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(360, 184)
        Me.TabControl1.TabIndex = 5
        '
        'Progress_TabPage
        '
        Me.Progress_TabPage.Controls.Add(Me.BooksScanned_Label)
        Me.Progress_TabPage.Controls.Add(Me.Label3)
        Me.Progress_TabPage.Controls.Add(Me.NewBooksAdded_Label)
        Me.Progress_TabPage.Controls.Add(Me.Label7)
        Me.Progress_TabPage.Controls.Add(Me.BooksFoundOnDisk_Label)
        Me.Progress_TabPage.Controls.Add(Me.Label6)
        Me.Progress_TabPage.Controls.Add(Me.RemovedFromLibrary_Label)
        Me.Progress_TabPage.Controls.Add(Me.Label4)
        Me.Progress_TabPage.Controls.Add(Me.BooksInLibrary_Label)
        Me.Progress_TabPage.Controls.Add(Me.Label1)
        Me.Progress_TabPage.ImageIndex = 0
        Me.Progress_TabPage.Location = New System.Drawing.Point(4, 23)
        Me.Progress_TabPage.Name = "Progress_TabPage"
        Me.Progress_TabPage.Size = New System.Drawing.Size(352, 157)
        Me.Progress_TabPage.TabIndex = 0
        Me.Progress_TabPage.Text = "Progress"
        '
        'BooksScanned_Label
        '
        Me.BooksScanned_Label.AutoSize = True
        Me.BooksScanned_Label.Location = New System.Drawing.Point(206, 80)
        Me.BooksScanned_Label.Name = "BooksScanned_Label"
        Me.BooksScanned_Label.Size = New System.Drawing.Size(8, 16)
        Me.BooksScanned_Label.TabIndex = 19
        Me.BooksScanned_Label.Text = "-"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(206, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 16)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Books Scanned"
        '
        'NewBooksAdded_Label
        '
        Me.NewBooksAdded_Label.AutoSize = True
        Me.NewBooksAdded_Label.Location = New System.Drawing.Point(22, 128)
        Me.NewBooksAdded_Label.Name = "NewBooksAdded_Label"
        Me.NewBooksAdded_Label.Size = New System.Drawing.Size(10, 16)
        Me.NewBooksAdded_Label.TabIndex = 17
        Me.NewBooksAdded_Label.Text = "0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(22, 112)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(104, 16)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "New Books Added"
        '
        'BooksFoundOnDisk_Label
        '
        Me.BooksFoundOnDisk_Label.AutoSize = True
        Me.BooksFoundOnDisk_Label.Location = New System.Drawing.Point(22, 78)
        Me.BooksFoundOnDisk_Label.Name = "BooksFoundOnDisk_Label"
        Me.BooksFoundOnDisk_Label.Size = New System.Drawing.Size(8, 16)
        Me.BooksFoundOnDisk_Label.TabIndex = 15
        Me.BooksFoundOnDisk_Label.Text = "-"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(22, 64)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(117, 16)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Books found on Disk"
        '
        'RemovedFromLibrary_Label
        '
        Me.RemovedFromLibrary_Label.AutoSize = True
        Me.RemovedFromLibrary_Label.Location = New System.Drawing.Point(206, 32)
        Me.RemovedFromLibrary_Label.Name = "RemovedFromLibrary_Label"
        Me.RemovedFromLibrary_Label.Size = New System.Drawing.Size(10, 16)
        Me.RemovedFromLibrary_Label.TabIndex = 13
        Me.RemovedFromLibrary_Label.Text = "0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(206, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(125, 16)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Removed from Library"
        '
        'BooksInLibrary_Label
        '
        Me.BooksInLibrary_Label.AutoSize = True
        Me.BooksInLibrary_Label.Location = New System.Drawing.Point(22, 30)
        Me.BooksInLibrary_Label.Name = "BooksInLibrary_Label"
        Me.BooksInLibrary_Label.Size = New System.Drawing.Size(8, 16)
        Me.BooksInLibrary_Label.TabIndex = 11
        Me.BooksInLibrary_Label.Text = "-"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(22, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 16)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Books in Library"
        '
        'Errors_TabPage
        '
        Me.Errors_TabPage.Controls.Add(Me.Errors_Listbox)
        Me.Errors_TabPage.ImageIndex = 1
        Me.Errors_TabPage.Location = New System.Drawing.Point(4, 23)
        Me.Errors_TabPage.Name = "Errors_TabPage"
        Me.Errors_TabPage.Size = New System.Drawing.Size(352, 157)
        Me.Errors_TabPage.TabIndex = 1
        Me.Errors_TabPage.Text = "Errors (0)"
        '
        'Errors_Listbox
        '
        Me.Errors_Listbox.HorizontalScrollbar = True
        Me.Errors_Listbox.ItemHeight = 14
        Me.Errors_Listbox.Location = New System.Drawing.Point(14, 15)
        Me.Errors_Listbox.Name = "Errors_Listbox"
        Me.Errors_Listbox.Size = New System.Drawing.Size(325, 130)
        Me.Errors_Listbox.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Close_Button
        '
        Me.Close_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Close_Button.Location = New System.Drawing.Point(152, 288)
        Me.Close_Button.Name = "Close_Button"
        Me.Close_Button.Size = New System.Drawing.Size(72, 24)
        Me.Close_Button.TabIndex = 6
        Me.Close_Button.Text = "Close"
        Me.Close_Button.Visible = False
        '
        'UpdateProgress
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(378, 320)
        Me.ControlBox = False
        Me.Controls.Add(Me.Close_Button)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Status_Label)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.ScanProgress_ProgressBar)
        Me.Controls.Add(Me.WhiteHeader_PictureBox)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UpdateProgress"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Updating Library.."
        Me.TabControl1.ResumeLayout(False)
        Me.Progress_TabPage.ResumeLayout(False)
        Me.Errors_TabPage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
