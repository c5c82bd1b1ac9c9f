' A picture box that shows a cover picture scaled by ImageEngine.RenderThumbnail to the control's
' current size, or an embedded "no cover" image when given Nothing. The placeholder is read from
' the assembly's resources once per control, in the constructor, and pPicture keeps the last
' picture passed in.
Imports System.Reflection
Imports System.IO
Imports System.Drawing
Imports System.Windows.Forms

Public Class ThumbnailControl
    Inherits PictureBox

#Region " Initialisation "
    Private NoCoverArt As Bitmap

    Public Sub New()
        NoCoverArt = LoadBitmap()
    End Sub

    Private Function LoadBitmap() As Bitmap
        Dim s As Stream = Assembly.GetExecutingAssembly.GetManifestResourceStream("MyEbookLibrary.NoCoverArt.png")
        ' A bitmap needs its stream for its whole life, so it is copied before the stream closes.
        Dim bmp As Bitmap
        Using tBitmap As New Bitmap(s)
            bmp = New Bitmap(tBitmap)
        End Using
        s.Close()
        Return bmp
    End Function
#End Region

#Region " Maintenance "
    Private pPicture As Bitmap
    ''' <summary>
    ''' Rendering uses Width and Height at call time, so later size changes leave the shown
    ''' thumbnail at its old size.
    ''' </summary>
    Public Sub DisplayThumbnail(ByVal Picture As Bitmap)
        If Picture Is Nothing Then
            pPicture = Nothing
            Me.Image = ImageEngine.RenderThumbnail(NoCoverArt, Me.Width, Me.Height)
        Else
            pPicture = Picture
            Me.Image = ImageEngine.RenderThumbnail(Picture, Me.Width, Me.Height)
        End If

    End Sub

    Private Sub ThumbnailControl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

    End Sub
#End Region

End Class
