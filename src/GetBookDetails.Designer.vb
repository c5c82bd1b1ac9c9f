Partial Class GetBookDetails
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
    Friend WithEvents Status_Label As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents WhiteHeader_PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Close_Button As System.Windows.Forms.Button
    Friend WithEvents Status_Imagelist As System.Windows.Forms.ImageList
    Friend WithEvents Log_Listview As System.Windows.Forms.ListView
    Friend WithEvents Event_ColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents DownloadProgress_ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(GetBookDetails))
        Me.Log_Listview = New System.Windows.Forms.ListView
        Me.Event_ColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.Status_Imagelist = New System.Windows.Forms.ImageList(Me.components)
        Me.Close_Button = New System.Windows.Forms.Button
        Me.Status_Label = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.DownloadProgress_ProgressBar = New System.Windows.Forms.ProgressBar
        Me.WhiteHeader_PictureBox = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Log_Listview
        '
        Me.Log_Listview.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Event_ColumnHeader})
        Me.Log_Listview.FullRowSelect = True
        Me.Log_Listview.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.Log_Listview.HideSelection = False
        Me.Log_Listview.LabelWrap = False
        Me.Log_Listview.Location = New System.Drawing.Point(16, 104)
        Me.Log_Listview.MultiSelect = False
        Me.Log_Listview.Name = "Log_Listview"
        Me.Log_Listview.Size = New System.Drawing.Size(344, 112)
        Me.Log_Listview.SmallImageList = Me.Status_Imagelist
        Me.Log_Listview.TabIndex = 1
        Me.Log_Listview.View = System.Windows.Forms.View.Details
        '
        'Event_ColumnHeader
        '
        Me.Event_ColumnHeader.Text = "Event"
        Me.Event_ColumnHeader.Width = 321
        '
        'Status_Imagelist
        '
        Me.Status_Imagelist.ImageSize = New System.Drawing.Size(16, 16)
        Me.Status_Imagelist.ImageStream = CType(resources.GetObject("Status_Imagelist.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Status_Imagelist.TransparentColor = System.Drawing.Color.Transparent
        '
        'Close_Button
        '
        Me.Close_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close_Button.Enabled = False
        Me.Close_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Close_Button.Location = New System.Drawing.Point(144, 232)
        Me.Close_Button.Name = "Close_Button"
        Me.Close_Button.Size = New System.Drawing.Size(80, 23)
        Me.Close_Button.TabIndex = 0
        Me.Close_Button.Text = "Close"
        Me.Close_Button.Visible = False
        '
        'Status_Label
        '
        Me.Status_Label.AutoSize = True
        Me.Status_Label.BackColor = System.Drawing.Color.Transparent
        Me.Status_Label.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Status_Label.Location = New System.Drawing.Point(88, 16)
        Me.Status_Label.Name = "Status_Label"
        Me.Status_Label.Size = New System.Drawing.Size(8, 16)
        Me.Status_Label.TabIndex = 8
        Me.Status_Label.Text = "-"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(69, 69)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 7
        Me.PictureBox2.TabStop = False
        '
        'DownloadProgress_ProgressBar
        '
        Me.DownloadProgress_ProgressBar.Location = New System.Drawing.Point(88, 40)
        Me.DownloadProgress_ProgressBar.Name = "DownloadProgress_ProgressBar"
        Me.DownloadProgress_ProgressBar.Size = New System.Drawing.Size(280, 24)
        Me.DownloadProgress_ProgressBar.TabIndex = 5
        '
        'WhiteHeader_PictureBox
        '
        Me.WhiteHeader_PictureBox.BackColor = System.Drawing.Color.White
        Me.WhiteHeader_PictureBox.Location = New System.Drawing.Point(0, 0)
        Me.WhiteHeader_PictureBox.Name = "WhiteHeader_PictureBox"
        Me.WhiteHeader_PictureBox.Size = New System.Drawing.Size(378, 80)
        Me.WhiteHeader_PictureBox.TabIndex = 6
        Me.WhiteHeader_PictureBox.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(16, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(23, 16)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Log"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(144, 232)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 23)
        Me.Cancel_Button.TabIndex = 10
        Me.Cancel_Button.Text = "Cancel"
        '
        'GetBookDetails
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.Close_Button
        Me.ClientSize = New System.Drawing.Size(378, 264)
        Me.ControlBox = False
        Me.Controls.Add(Me.Log_Listview)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Status_Label)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.DownloadProgress_ProgressBar)
        Me.Controls.Add(Me.WhiteHeader_PictureBox)
        Me.Controls.Add(Me.Close_Button)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GetBookDetails"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Retrieving Book Data"
        Me.ResumeLayout(False)

    End Sub

End Class
