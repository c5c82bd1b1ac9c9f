Partial Class LoadingLibrary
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
    Friend WithEvents FadeOut_Timer As System.Windows.Forms.Timer
    Friend WithEvents Loading_ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents PleaseWait_Label As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Loading_ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.PleaseWait_Label = New System.Windows.Forms.Label()
        Me.FadeOut_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Loading_ProgressBar
        '
        Me.Loading_ProgressBar.Location = New System.Drawing.Point(8, 24)
        Me.Loading_ProgressBar.Name = "Loading_ProgressBar"
        Me.Loading_ProgressBar.Size = New System.Drawing.Size(352, 24)
        Me.Loading_ProgressBar.TabIndex = 0
        '
        'PleaseWait_Label
        '
        Me.PleaseWait_Label.Location = New System.Drawing.Point(8, 6)
        Me.PleaseWait_Label.Name = "PleaseWait_Label"
        Me.PleaseWait_Label.Size = New System.Drawing.Size(352, 16)
        Me.PleaseWait_Label.TabIndex = 1
        Me.PleaseWait_Label.Text = "Please Wait.. Loading The Library"
        Me.PleaseWait_Label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FadeOut_Timer
        '
        Me.FadeOut_Timer.Interval = 4
        '
        'LoadingLibrary
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(370, 56)
        Me.ControlBox = False
        Me.Controls.Add(Me.Loading_ProgressBar)
        Me.Controls.Add(Me.PleaseWait_Label)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LoadingLibrary"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "My Ebook Library"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
