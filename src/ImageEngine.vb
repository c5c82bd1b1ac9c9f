Public Class ImageEngine

    Public Shared Function RenderThumbnail(ByVal Picture As System.Drawing.Bitmap, _
    ByVal ContainerWidth As Integer, ByVal ContainerHeight As Integer) As System.Drawing.Bitmap
        ' resizes the supplied bitmap to fit in the supplied container

        Dim NewBitmap As System.Drawing.Bitmap
        Dim NewWidth As Integer = Picture.Width
        Dim NewHeight As Integer = Picture.Height
        ' Long side over short side, for example 300x200 gives 1.5.
        Dim ProportionFactor As Single = Math.Max(Picture.Width, Picture.Height) / Math.Min(Picture.Width, Picture.Height)

        ' Keeps a 10-pixel margin. A picture that already fits is returned as the same instance.
        If Picture.Width > ContainerWidth - 10 Or Picture.Height > ContainerHeight - 10 Then
            ' requires resizing

            If Picture.Width > Picture.Height Then
                ' landscape picture

                ' The width limits it when the height that fits that width also fits the container.
                If (ContainerWidth - 10) / ProportionFactor <= ContainerHeight - 10 Then
                    ' -10 to leave some space
                    NewWidth = ContainerWidth - 10
                    ' For example 300x200 in a 150x200 container gives 140 wide and 93 high, since
                    ' 140 / 1.5 = 93.3 rounds to 93 when stored as an Integer.
                    NewHeight = NewWidth / ProportionFactor
                Else
                    NewHeight = ContainerHeight - 10
                    NewWidth = NewHeight * ProportionFactor
                End If

            ElseIf Picture.Width < Picture.Height Then
                ' portrait picture

                If (ContainerHeight - 10) / ProportionFactor <= ContainerWidth - 10 Then
                    NewHeight = ContainerHeight - 10
                    ' For example 200x300 in a container 160 high gives 150 high and 100 wide.
                    NewWidth = NewHeight / ProportionFactor
                Else
                    ' The width limits a picture in a narrower container.
                    NewWidth = ContainerWidth - 10
                    NewHeight = NewWidth * ProportionFactor
                End If

            Else
                ' square picture
                NewWidth = Math.Min(ContainerWidth, ContainerHeight)
                NewHeight = Math.Min(ContainerWidth, ContainerHeight)
            End If

            ' issue the resize
            NewBitmap = Picture.GetThumbnailImage(NewWidth, NewHeight, Nothing, System.IntPtr.Zero)

        Else
            ' picture does not need resizing
            NewBitmap = Picture
        End If

        ' return the ultimate bitmap
        Return NewBitmap

    End Function

End Class
