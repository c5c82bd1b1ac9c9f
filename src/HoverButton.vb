' A picture box that acts as an image button. Image holds the normal picture, HoverBitmap replaces
' it while the mouse is over the control, and DisabledBitmap replaces it while the control is
' disabled. pNormalBitmap saves the normal picture while either of the other two is showing, and
' the three handlers pass it between them so it can be restored. ButtonClicked is raised only
' while the control is enabled.
Imports System.Windows.Forms
Imports System.Drawing

<System.Drawing.ToolboxBitmapAttribute(GetType(HoverButton), "HoverButtonToolbox.bmp")> Public Class HoverButton
    Inherits PictureBox

    Public Event ButtonClicked()

    ''' <summary>
    ''' Set only while the hover or disabled picture is showing, and Nothing otherwise.
    ''' </summary>
    Private pNormalBitmap As Bitmap
    Private pDisabledBitmap As Bitmap
    Private pHoverBitmap As Bitmap

    Private Sub HoverButton_MouseEnter( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) _
        Handles Me.MouseEnter

        If Me.Enabled Then
            ' Whatever is showing is saved as the normal picture. If HoverBitmap was never set,
            ' the control shows no image while hovered.
            pNormalBitmap = CType(Me.Image, Bitmap)
            Me.Image = pHoverBitmap
            Me.Cursor = Cursors.Hand
        End If

    End Sub

    Private Sub HoverButton_MouseLeave( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) _
        Handles Me.MouseLeave

        ' Nothing is saved when the button was enabled again while hovered, and the picture it
        ' shows is then already the normal one.
        If Me.Enabled AndAlso pNormalBitmap IsNot Nothing Then
            Me.Image = pNormalBitmap
            pNormalBitmap = Nothing
        End If

    End Sub

    Private Sub HoverButton_EnabledChanged( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) _
        Handles Me.EnabledChanged

        If Not Me.Enabled Then
            ' While hovered the normal picture is already saved and the hover one is showing.
            If pNormalBitmap Is Nothing Then pNormalBitmap = CType(Me.Image, Bitmap)
            Me.Image = pDisabledBitmap
            Me.Cursor = Cursors.Default
        Else
            ' Trace: hover saves A and shows H, disabling keeps A and shows D, and enabling shows
            ' A and clears it. A later MouseLeave then finds nothing saved and changes nothing.
            Me.Image = pNormalBitmap
            pNormalBitmap = Nothing
        End If

    End Sub

    Private Sub HoverButton_Click( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) _
        Handles MyBase.Click
        If Me.Enabled Then
            RaiseEvent ButtonClicked()
        End If

    End Sub

    Public Property DisabledBitmap() As Bitmap
        Get
            Return pDisabledBitmap
        End Get
        Set(ByVal Value As Bitmap)
            pDisabledBitmap = Value
        End Set
    End Property

    Public Property HoverBitmap() As Bitmap
        Get
            Return pHoverBitmap
        End Get
        Set(ByVal Value As Bitmap)
            pHoverBitmap = Value
        End Set
    End Property

End Class
