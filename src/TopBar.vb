' A header strip 37 pixels high and at least 242 wide. It tiles an embedded background image in
' 45-pixel steps, draws its Text in white at the left, and keeps Panel1 pinned to the right edge.
' A click on the search button or Enter in the search box raises Search with the box's text, and
' the box is then cleared.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Reflection
Imports System.IO
Public Class TopBar
    Inherits UserControl

#Region " Properties "
    Private pText As String = String.Empty
    ''' <summary>
    ''' The caption is kept in pText and drawn by the Paint handler, and Invalidate makes a new
    ''' value show at once.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return pText
        End Get
        Set(ByVal Value As String)
            pText = Value
            Me.Invalidate()
        End Set
    End Property
#End Region

#Region " Constructor "
    Private Background_Image As Bitmap

    Public Event Search(ByVal SearchText As String)

    Private Sub TopBar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim s As Stream = Assembly.GetExecutingAssembly.GetManifestResourceStream("MyEbookLibrary.thin_bg.jpg")
        ' A bitmap needs its stream for its whole life, so it is copied before the stream closes.
        Using tBitmap As New Bitmap(s)
            Background_Image = New Bitmap(tBitmap)
        End Using
        s.Close()
    End Sub

#End Region

#Region " Control Maintenance Logic "
    Private Sub TopBar_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        'reset the size to be safe:
        Me.Height = 37
        ' The minimum width keeps Panel1's left edge at 0 or more.
        If Me.Width < 242 Then
            Me.Width = 242
        End If
        With Me.Panel1
            ' Right-aligns the panel: at width 600 its left edge is 358.
            .Left = Me.Width - 242
            .Top = 0
        End With
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        Dim g As Graphics = pevent.Graphics

        If Not Background_Image Is Nothing Then
            Dim i As Short
            ' The tile count rounds up. At width 100 that is Ceiling(100/45) = 3 tiles at 0, 45
            ' and 90, and the last is clipped. The base background is never painted, so nothing is
            ' drawn before Load sets the image.
            For i = 0 To CShort(Math.Ceiling(Me.Width / 45)) - 1
                g.DrawImage(Background_Image, i * 45, 0, 45, 37)
            Next
        End If
    End Sub

    'Paint Event Handler
    Private Sub TopBar_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' The text is centered on y = 16. With a font 13 pixels high it is drawn at y = 9.5.
        e.Graphics.DrawString( _
            pText, _
            Me.Font, _
            System.Drawing.Brushes.White, _
            5, _
            16 - (Me.Font.Height / 2))
    End Sub

#End Region

#Region " Search Button Logic "
    Private Sub Search_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Search_Button.Click
        ' Empty text raises no event, but the box is cleared either way.
        If Search_Textbox.Text <> String.Empty Then
            RaiseEvent Search(Search_Textbox.Text)
        End If
        Search_Textbox.Text = String.Empty
    End Sub

    Private Sub Search_Textbox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Search_Textbox.KeyPress
        ' Handled suppresses the Enter character. The click handler ignores its arguments, so
        ' passing Nothing is enough.
        If e.KeyChar = Chr(13) Then
            'the ENTER key has been pressed
            'handle it
            e.Handled = True
            Search_Button_Click(Nothing, Nothing)
        End If
    End Sub
#End Region
End Class
