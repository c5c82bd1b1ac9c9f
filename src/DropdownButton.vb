' A fixed 34 by 26 pixel control that draws one of two images from the assembly's embedded
' resources, a plain one and a highlighted one, and opens DropdownMenu below itself when clicked.
' Load reads both bitmaps and sets the size. MouseEnter and MouseLeave switch pState and
' invalidate the control, so the Paint handler redraws the matching image. Paint needs Load to
' have run, since both bitmaps are Nothing until then.
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Reflection
Imports System.IO

Public Class DropdownButton
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Both bitmaps are filled in Load and only read in Paint.
    ''' </summary>
    Private UnselectedBitmap As Bitmap
    Private HoverBitmap As Bitmap
    Private Enum DropdownState
        Hover
        NoHighlight
    End Enum

    ''' <summary>
    ''' The control starts unhighlighted until the mouse first enters it.
    ''' </summary>
    Private pState As DropdownState = DropdownState.NoHighlight

    Private Sub DropdownButton_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Resource names are the root namespace plus the file name. A missing resource returns no
        ' stream, and the Bitmap constructor then fails. A bitmap needs its stream for its whole
        ' life, so each is copied into one of its own before the stream closes.
        Dim s As Stream = Assembly.GetExecutingAssembly.GetManifestResourceStream("MyEbookLibrary.dropdown_unselected.jpg")
        Using tBitmap As New Bitmap(s)
            UnselectedBitmap = New Bitmap(tBitmap)
        End Using
        s.Close()
        s = Assembly.GetExecutingAssembly.GetManifestResourceStream("MyEbookLibrary.dropdown_hover.jpg")
        Using tBitmap As New Bitmap(s)
            HoverBitmap = New Bitmap(tBitmap)
        End Using
        s.Close()
        Me.Width = 34
        Me.Height = 26
    End Sub

    Private Sub DropdownButton_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Any resize snaps back to 34 by 26, the size both images are drawn at. The nested Resize
        ' this raises sets the same values, so it stops there.
        Me.Width = 34
        Me.Height = 26
    End Sub

    Private Sub DropdownButton_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Select Case pState
            Case DropdownState.NoHighlight
                ' Each image is scaled into the full 34 by 26 area whatever its stored size.
                e.Graphics.DrawImage(UnselectedBitmap, 0, 0, 34, 26)
            Case DropdownState.Hover
                e.Graphics.DrawImage(HoverBitmap, 0, 0, 34, 26)
        End Select
    End Sub

    Private Sub DropdownButton_MouseEnter( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) _
        Handles Me.MouseEnter
        pState = DropdownState.Hover
        ' Invalidate only queues a repaint, and Paint then reads the new pState.
        Me.Invalidate()
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub DropdownButton_MouseLeave( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) _
        Handles Me.MouseLeave
        pState = DropdownState.NoHighlight
        Me.Invalidate()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub DropdownButton_Click( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) _
        Handles Me.Click
        ' The menu opens at (5, Height), which is (5, 26) at the fixed size: just under the bottom
        ' edge and 5 pixels in from the left.
        DropdownMenu.Show(Me, New Drawing.Point(5, Me.Height))
    End Sub

    Private Sub DropdownButton_LostFocus( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) _
        Handles MyBase.LostFocus

    End Sub
End Class
