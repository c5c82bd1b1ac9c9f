Partial Class ISBNTool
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ISBN_ISBNTextBox As MyEbookLibrary.IsbnTextbox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ISBNValid_Picturebox As System.Windows.Forms.PictureBox
    Friend WithEvents Okay_Button As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ISBNTool))
        Me.ISBN_ISBNTextBox = New MyEbookLibrary.IsbnTextbox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ISBNValid_Picturebox = New System.Windows.Forms.PictureBox()
        Me.Okay_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ISBN_ISBNTextBox
        '
        Me.ISBN_ISBNTextBox.ISBNValid = False
        Me.ISBN_ISBNTextBox.Location = New System.Drawing.Point(8, 24)
        Me.ISBN_ISBNTextBox.MaxLength = 13
        Me.ISBN_ISBNTextBox.Name = "ISBN_ISBNTextBox"
        Me.ISBN_ISBNTextBox.Size = New System.Drawing.Size(136, 20)
        Me.ISBN_ISBNTextBox.TabIndex = 0
        Me.ISBN_ISBNTextBox.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "ISBN"
        '
        'ISBNValid_Picturebox
        '
        Me.ISBNValid_Picturebox.Image = CType(resources.GetObject("ISBNValid_Picturebox.Image"), System.Drawing.Image)
        Me.ISBNValid_Picturebox.Location = New System.Drawing.Point(40, 8)
        Me.ISBNValid_Picturebox.Name = "ISBNValid_Picturebox"
        Me.ISBNValid_Picturebox.Size = New System.Drawing.Size(16, 16)
        Me.ISBNValid_Picturebox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.ISBNValid_Picturebox.TabIndex = 27
        Me.ISBNValid_Picturebox.TabStop = False
        Me.ISBNValid_Picturebox.Visible = False
        '
        'Okay_Button
        '
        Me.Okay_Button.Enabled = False
        Me.Okay_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Okay_Button.Location = New System.Drawing.Point(152, 22)
        Me.Okay_Button.Name = "Okay_Button"
        Me.Okay_Button.Size = New System.Drawing.Size(40, 24)
        Me.Okay_Button.TabIndex = 1
        Me.Okay_Button.Text = "OK"
        '
        'ISBNTool
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(202, 56)
        Me.Controls.Add(Me.ISBN_ISBNTextBox)
        Me.Controls.Add(Me.Okay_Button)
        Me.Controls.Add(Me.ISBNValid_Picturebox)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ISBNTool"
        Me.Opacity = 0.95
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ISBN Capture Tool"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
