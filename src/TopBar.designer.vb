<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class TopBar
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents SearchBackground_PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Search_Button As System.Windows.Forms.Button
    Friend WithEvents Search_Textbox As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(TopBar))
        Me.SearchBackground_PictureBox = New System.Windows.Forms.PictureBox
        Me.Search_Button = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Search_Textbox = New System.Windows.Forms.TextBox
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SearchBackground_PictureBox
        '
        Me.SearchBackground_PictureBox.Image = CType(resources.GetObject("SearchBackground_PictureBox.Image"), System.Drawing.Image)
        Me.SearchBackground_PictureBox.Location = New System.Drawing.Point(0, 0)
        Me.SearchBackground_PictureBox.Name = "SearchBackground_PictureBox"
        Me.SearchBackground_PictureBox.Size = New System.Drawing.Size(242, 37)
        Me.SearchBackground_PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.SearchBackground_PictureBox.TabIndex = 1
        Me.SearchBackground_PictureBox.TabStop = False
        '
        'Search_Button
        '
        Me.Search_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Search_Button.Location = New System.Drawing.Point(176, 6)
        Me.Search_Button.Name = "Search_Button"
        Me.Search_Button.Size = New System.Drawing.Size(56, 24)
        Me.Search_Button.TabIndex = 2
        Me.Search_Button.Text = "Search"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Search_Textbox)
        Me.Panel1.Controls.Add(Me.Search_Button)
        Me.Panel1.Controls.Add(Me.SearchBackground_PictureBox)
        Me.Panel1.Location = New System.Drawing.Point(56, 64)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(242, 37)
        Me.Panel1.TabIndex = 3
        '
        'Search_Textbox
        '
        Me.Search_Textbox.Location = New System.Drawing.Point(24, 8)
        Me.Search_Textbox.Name = "Search_Textbox"
        Me.Search_Textbox.Size = New System.Drawing.Size(144, 20)
        Me.Search_Textbox.TabIndex = 3
        Me.Search_Textbox.Text = ""
        '
        'TopBar
        '
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "TopBar"
        Me.Size = New System.Drawing.Size(368, 144)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
