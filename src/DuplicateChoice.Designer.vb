<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DuplicateChoice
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents RemoveExistingBook_Button As System.Windows.Forms.Button
    Friend WithEvents RemoveChangedBook_Button As System.Windows.Forms.Button
    Friend WithEvents GoBackAndRevise_Button As System.Windows.Forms.Button
    Friend WithEvents GoBackAndClear_Button As System.Windows.Forms.Button
    Friend WithEvents ExistingISBN_Textbox As System.Windows.Forms.TextBox
    Friend WithEvents ExistingSize_Textbox As System.Windows.Forms.TextBox
    Friend WithEvents ExistingTitle_Textbox As System.Windows.Forms.TextBox
    Friend WithEvents OpenExistingBook_Button As System.Windows.Forms.Button
    Friend WithEvents ExistingYear_Textbox As System.Windows.Forms.TextBox
    Friend WithEvents ChangedYear_Textbox As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents OpenChangedBook_Button As System.Windows.Forms.Button
    Friend WithEvents ChangedTitle_Textbox As System.Windows.Forms.TextBox
    Friend WithEvents ChangedSize_Textbox As System.Windows.Forms.TextBox
    Friend WithEvents ChangedISBN_Textbox As System.Windows.Forms.TextBox
    Friend WithEvents ChangedCoverArt_ThumbnailControl As MyEbookLibrary.ThumbnailControl
    Friend WithEvents ExistingCoverArt_ThumbnailControl As MyEbookLibrary.ThumbnailControl

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DuplicateChoice))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ExistingCoverArt_ThumbnailControl = New MyEbookLibrary.ThumbnailControl
        Me.ExistingYear_Textbox = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.OpenExistingBook_Button = New System.Windows.Forms.Button
        Me.ExistingTitle_Textbox = New System.Windows.Forms.TextBox
        Me.ExistingSize_Textbox = New System.Windows.Forms.TextBox
        Me.ExistingISBN_Textbox = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ChangedCoverArt_ThumbnailControl = New MyEbookLibrary.ThumbnailControl
        Me.ChangedYear_Textbox = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.OpenChangedBook_Button = New System.Windows.Forms.Button
        Me.ChangedTitle_Textbox = New System.Windows.Forms.TextBox
        Me.ChangedSize_Textbox = New System.Windows.Forms.TextBox
        Me.ChangedISBN_Textbox = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.RemoveExistingBook_Button = New System.Windows.Forms.Button
        Me.RemoveChangedBook_Button = New System.Windows.Forms.Button
        Me.GoBackAndRevise_Button = New System.Windows.Forms.Button
        Me.GoBackAndClear_Button = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.ExistingCoverArt_ThumbnailControl)
        Me.GroupBox1.Controls.Add(Me.ExistingYear_Textbox)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.OpenExistingBook_Button)
        Me.GroupBox1.Controls.Add(Me.ExistingTitle_Textbox)
        Me.GroupBox1.Controls.Add(Me.ExistingSize_Textbox)
        Me.GroupBox1.Controls.Add(Me.ExistingISBN_Textbox)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(16, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(528, 128)
        Me.GroupBox1.TabIndex = 50
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Details of book already in library"
        '
        'ExistingCoverArt_ThumbnailControl
        '
        Me.ExistingCoverArt_ThumbnailControl.BackColor = System.Drawing.Color.White
        Me.ExistingCoverArt_ThumbnailControl.Image = CType(resources.GetObject("ExistingCoverArt_ThumbnailControl.Image"), System.Drawing.Image)
        Me.ExistingCoverArt_ThumbnailControl.Location = New System.Drawing.Point(8, 16)
        Me.ExistingCoverArt_ThumbnailControl.Name = "ExistingCoverArt_ThumbnailControl"
        Me.ExistingCoverArt_ThumbnailControl.Size = New System.Drawing.Size(104, 104)
        Me.ExistingCoverArt_ThumbnailControl.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.ExistingCoverArt_ThumbnailControl.TabIndex = 10
        Me.ExistingCoverArt_ThumbnailControl.TabStop = False
        '
        'ExistingYear_Textbox
        '
        Me.ExistingYear_Textbox.Location = New System.Drawing.Point(248, 40)
        Me.ExistingYear_Textbox.Name = "ExistingYear_Textbox"
        Me.ExistingYear_Textbox.ReadOnly = True
        Me.ExistingYear_Textbox.Size = New System.Drawing.Size(64, 20)
        Me.ExistingYear_Textbox.TabIndex = 4
        Me.ExistingYear_Textbox.Text = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(248, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(28, 16)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Year"
        '
        'OpenExistingBook_Button
        '
        Me.OpenExistingBook_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OpenExistingBook_Button.Location = New System.Drawing.Point(440, 24)
        Me.OpenExistingBook_Button.Name = "OpenExistingBook_Button"
        Me.OpenExistingBook_Button.Size = New System.Drawing.Size(75, 40)
        Me.OpenExistingBook_Button.TabIndex = 2
        Me.OpenExistingBook_Button.Text = "Open Book"
        '
        'ExistingTitle_Textbox
        '
        Me.ExistingTitle_Textbox.Location = New System.Drawing.Point(128, 88)
        Me.ExistingTitle_Textbox.Name = "ExistingTitle_Textbox"
        Me.ExistingTitle_Textbox.ReadOnly = True
        Me.ExistingTitle_Textbox.Size = New System.Drawing.Size(384, 20)
        Me.ExistingTitle_Textbox.TabIndex = 6
        Me.ExistingTitle_Textbox.Text = ""
        '
        'ExistingSize_Textbox
        '
        Me.ExistingSize_Textbox.Location = New System.Drawing.Point(336, 40)
        Me.ExistingSize_Textbox.Name = "ExistingSize_Textbox"
        Me.ExistingSize_Textbox.ReadOnly = True
        Me.ExistingSize_Textbox.Size = New System.Drawing.Size(64, 20)
        Me.ExistingSize_Textbox.TabIndex = 5
        Me.ExistingSize_Textbox.Text = ""
        '
        'ExistingISBN_Textbox
        '
        Me.ExistingISBN_Textbox.Location = New System.Drawing.Point(128, 40)
        Me.ExistingISBN_Textbox.Name = "ExistingISBN_Textbox"
        Me.ExistingISBN_Textbox.ReadOnly = True
        Me.ExistingISBN_Textbox.TabIndex = 3
        Me.ExistingISBN_Textbox.Text = ""
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Location = New System.Drawing.Point(336, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 16)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Size (KB)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(128, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 16)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Title"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(128, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "ISBN"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ChangedCoverArt_ThumbnailControl)
        Me.GroupBox2.Controls.Add(Me.ChangedYear_Textbox)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.OpenChangedBook_Button)
        Me.GroupBox2.Controls.Add(Me.ChangedTitle_Textbox)
        Me.GroupBox2.Controls.Add(Me.ChangedSize_Textbox)
        Me.GroupBox2.Controls.Add(Me.ChangedISBN_Textbox)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(16, 184)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(528, 128)
        Me.GroupBox2.TabIndex = 51
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Proposed changes of book you are editing"
        '
        'ChangedCoverArt_ThumbnailControl
        '
        Me.ChangedCoverArt_ThumbnailControl.BackColor = System.Drawing.Color.White
        Me.ChangedCoverArt_ThumbnailControl.Image = CType(resources.GetObject("ChangedCoverArt_ThumbnailControl.Image"), System.Drawing.Image)
        Me.ChangedCoverArt_ThumbnailControl.Location = New System.Drawing.Point(8, 16)
        Me.ChangedCoverArt_ThumbnailControl.Name = "ChangedCoverArt_ThumbnailControl"
        Me.ChangedCoverArt_ThumbnailControl.Size = New System.Drawing.Size(104, 104)
        Me.ChangedCoverArt_ThumbnailControl.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.ChangedCoverArt_ThumbnailControl.TabIndex = 19
        Me.ChangedCoverArt_ThumbnailControl.TabStop = False
        '
        'ChangedYear_Textbox
        '
        Me.ChangedYear_Textbox.Location = New System.Drawing.Point(248, 40)
        Me.ChangedYear_Textbox.Name = "ChangedYear_Textbox"
        Me.ChangedYear_Textbox.ReadOnly = True
        Me.ChangedYear_Textbox.Size = New System.Drawing.Size(64, 20)
        Me.ChangedYear_Textbox.TabIndex = 9
        Me.ChangedYear_Textbox.Text = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Location = New System.Drawing.Point(248, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(28, 16)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Year"
        '
        'OpenChangedBook_Button
        '
        Me.OpenChangedBook_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OpenChangedBook_Button.Location = New System.Drawing.Point(440, 24)
        Me.OpenChangedBook_Button.Name = "OpenChangedBook_Button"
        Me.OpenChangedBook_Button.Size = New System.Drawing.Size(75, 40)
        Me.OpenChangedBook_Button.TabIndex = 7
        Me.OpenChangedBook_Button.Text = "Open Book"
        '
        'ChangedTitle_Textbox
        '
        Me.ChangedTitle_Textbox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ChangedTitle_Textbox.Location = New System.Drawing.Point(128, 88)
        Me.ChangedTitle_Textbox.Name = "ChangedTitle_Textbox"
        Me.ChangedTitle_Textbox.ReadOnly = True
        Me.ChangedTitle_Textbox.Size = New System.Drawing.Size(384, 20)
        Me.ChangedTitle_Textbox.TabIndex = 11
        Me.ChangedTitle_Textbox.Text = ""
        '
        'ChangedSize_Textbox
        '
        Me.ChangedSize_Textbox.Location = New System.Drawing.Point(336, 40)
        Me.ChangedSize_Textbox.Name = "ChangedSize_Textbox"
        Me.ChangedSize_Textbox.ReadOnly = True
        Me.ChangedSize_Textbox.Size = New System.Drawing.Size(64, 20)
        Me.ChangedSize_Textbox.TabIndex = 10
        Me.ChangedSize_Textbox.Text = ""
        '
        'ChangedISBN_Textbox
        '
        Me.ChangedISBN_Textbox.Location = New System.Drawing.Point(128, 40)
        Me.ChangedISBN_Textbox.Name = "ChangedISBN_Textbox"
        Me.ChangedISBN_Textbox.ReadOnly = True
        Me.ChangedISBN_Textbox.TabIndex = 8
        Me.ChangedISBN_Textbox.Text = ""
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label8.Location = New System.Drawing.Point(336, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(52, 16)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Size (KB)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Location = New System.Drawing.Point(128, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(26, 16)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Title"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label10.Location = New System.Drawing.Point(128, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(31, 16)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "ISBN"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(403, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "The ISBN that you have entered is already associated with a book in the library."
        '
        'RemoveExistingBook_Button
        '
        Me.RemoveExistingBook_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RemoveExistingBook_Button.Location = New System.Drawing.Point(16, 328)
        Me.RemoveExistingBook_Button.Name = "RemoveExistingBook_Button"
        Me.RemoveExistingBook_Button.Size = New System.Drawing.Size(128, 48)
        Me.RemoveExistingBook_Button.TabIndex = 12
        Me.RemoveExistingBook_Button.Text = "Remove Existing Book && Save Changes to This Book"
        '
        'RemoveChangedBook_Button
        '
        Me.RemoveChangedBook_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RemoveChangedBook_Button.Location = New System.Drawing.Point(152, 328)
        Me.RemoveChangedBook_Button.Name = "RemoveChangedBook_Button"
        Me.RemoveChangedBook_Button.Size = New System.Drawing.Size(128, 48)
        Me.RemoveChangedBook_Button.TabIndex = 13
        Me.RemoveChangedBook_Button.Text = "Remove This Book"
        '
        'GoBackAndRevise_Button
        '
        Me.GoBackAndRevise_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GoBackAndRevise_Button.Location = New System.Drawing.Point(288, 328)
        Me.GoBackAndRevise_Button.Name = "GoBackAndRevise_Button"
        Me.GoBackAndRevise_Button.Size = New System.Drawing.Size(120, 48)
        Me.GoBackAndRevise_Button.TabIndex = 0
        Me.GoBackAndRevise_Button.Text = "Go Back && Revise Changes to This Book"
        '
        'GoBackAndClear_Button
        '
        Me.GoBackAndClear_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GoBackAndClear_Button.Location = New System.Drawing.Point(416, 328)
        Me.GoBackAndClear_Button.Name = "GoBackAndClear_Button"
        Me.GoBackAndClear_Button.Size = New System.Drawing.Size(128, 48)
        Me.GoBackAndClear_Button.TabIndex = 1
        Me.GoBackAndClear_Button.Text = "Go Back && Clear Changes to This Book"
        '
        'DuplicateChoice
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(554, 392)
        Me.ControlBox = False
        Me.Controls.Add(Me.GoBackAndClear_Button)
        Me.Controls.Add(Me.GoBackAndRevise_Button)
        Me.Controls.Add(Me.RemoveChangedBook_Button)
        Me.Controls.Add(Me.RemoveExistingBook_Button)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DuplicateChoice"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Duplicate Book Found"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
