Partial Public Class RemovingFromLibrary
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
    Friend WithEvents PleaseWait_Label As System.Windows.Forms.Label
    Friend WithEvents Removing_ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents FadeOut_Timer As System.Windows.Forms.Timer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Removing_ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.PleaseWait_Label = New System.Windows.Forms.Label()
        Me.FadeOut_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Removing_ProgressBar
        '
        Me.Removing_ProgressBar.Location = New System.Drawing.Point(9, 25)
        Me.Removing_ProgressBar.Name = "Removing_ProgressBar"
        Me.Removing_ProgressBar.Size = New System.Drawing.Size(352, 24)
        Me.Removing_ProgressBar.TabIndex = 2
        '
        'PleaseWait_Label
        '
        Me.PleaseWait_Label.Location = New System.Drawing.Point(9, 7)
        Me.PleaseWait_Label.Name = "PleaseWait_Label"
        Me.PleaseWait_Label.Size = New System.Drawing.Size(352, 16)
        Me.PleaseWait_Label.TabIndex = 3
        Me.PleaseWait_Label.Text = "Please Wait.. Removing Ebooks"
        Me.PleaseWait_Label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FadeOut_Timer
        '
        Me.FadeOut_Timer.Interval = 4
        '
        'RemovingFromLibrary
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(370, 56)
        Me.ControlBox = False
        Me.Controls.Add(Me.Removing_ProgressBar)
        Me.Controls.Add(Me.PleaseWait_Label)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RemovingFromLibrary"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Removing Ebooks From Library"
        Me.ResumeLayout(False)

    End Sub

#End Region


End Class
