Partial Public Class RemoveFromLibrary
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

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
    Friend WithEvents Title_Label As System.Windows.Forms.Label
    Friend WithEvents RemoveFromLibrary_Radio As System.Windows.Forms.RadioButton
    Friend WithEvents RemoveFromLibraryAndDisk_Radio As System.Windows.Forms.RadioButton
    Friend WithEvents DoNotShowAgain_Checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents Okay_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(RemoveFromLibrary))
        Me.Title_Label = New System.Windows.Forms.Label()
        Me.RemoveFromLibrary_Radio = New System.Windows.Forms.RadioButton()
        Me.RemoveFromLibraryAndDisk_Radio = New System.Windows.Forms.RadioButton()
        Me.DoNotShowAgain_Checkbox = New System.Windows.Forms.CheckBox()
        Me.Okay_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.SuspendLayout()
        '
        'Title_Label
        '
        Me.Title_Label.AutoSize = True
        Me.Title_Label.Location = New System.Drawing.Point(72, 16)
        Me.Title_Label.Name = "Title_Label"
        Me.Title_Label.Size = New System.Drawing.Size(290, 16)
        Me.Title_Label.TabIndex = 0
        Me.Title_Label.Text = "Are you sure you want to remove the 13 selected books?"
        '
        'RemoveFromLibrary_Radio
        '
        Me.RemoveFromLibrary_Radio.Checked = True
        Me.RemoveFromLibrary_Radio.Location = New System.Drawing.Point(72, 48)
        Me.RemoveFromLibrary_Radio.Name = "RemoveFromLibrary_Radio"
        Me.RemoveFromLibrary_Radio.Size = New System.Drawing.Size(272, 24)
        Me.RemoveFromLibrary_Radio.TabIndex = 1
        Me.RemoveFromLibrary_Radio.TabStop = True
        Me.RemoveFromLibrary_Radio.Text = "Remove the files from the library only."
        '
        'RemoveFromLibraryAndDisk_Radio
        '
        Me.RemoveFromLibraryAndDisk_Radio.Location = New System.Drawing.Point(72, 72)
        Me.RemoveFromLibraryAndDisk_Radio.Name = "RemoveFromLibraryAndDisk_Radio"
        Me.RemoveFromLibraryAndDisk_Radio.Size = New System.Drawing.Size(296, 32)
        Me.RemoveFromLibraryAndDisk_Radio.TabIndex = 2
        Me.RemoveFromLibraryAndDisk_Radio.Text = "Remove the files from the library and delete them from disk too."
        '
        'DoNotShowAgain_Checkbox
        '
        Me.DoNotShowAgain_Checkbox.Location = New System.Drawing.Point(72, 120)
        Me.DoNotShowAgain_Checkbox.Name = "DoNotShowAgain_Checkbox"
        Me.DoNotShowAgain_Checkbox.Size = New System.Drawing.Size(192, 24)
        Me.DoNotShowAgain_Checkbox.TabIndex = 3
        Me.DoNotShowAgain_Checkbox.Text = "Do not show this message again."
        Me.DoNotShowAgain_Checkbox.Visible = False
        '
        'Okay_Button
        '
        Me.Okay_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Okay_Button.Location = New System.Drawing.Point(104, 120)
        Me.Okay_Button.Name = "Okay_Button"
        Me.Okay_Button.TabIndex = 4
        Me.Okay_Button.Text = "Okay"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(200, 120)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.TabIndex = 0
        Me.Cancel_Button.Text = "Cancel"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(20, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 34)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        '
        'RemoveFromLibrary
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(378, 160)
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.Okay_Button)
        Me.Controls.Add(Me.DoNotShowAgain_Checkbox)
        Me.Controls.Add(Me.RemoveFromLibraryAndDisk_Radio)
        Me.Controls.Add(Me.RemoveFromLibrary_Radio)
        Me.Controls.Add(Me.Title_Label)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RemoveFromLibrary"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Removal Confirmation"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
