''' <summary>
''' Draws an image of an ImageList through managed GDI+ calls, greyed out against a background
''' colour when disabled.
''' </summary>
Public NotInheritable Class ManagedImageRenderer

    ''' <summary>
    ''' Private, so the class only offers its shared drawing methods.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Shared Sub DrawImageFromList(ByVal imageList As ImageList, ByVal index As Integer, ByVal graphics As Graphics, ByVal location As Point)
        ' Draws enabled; the empty background colour is used only by the disabled path.
        DrawImageFromList(imageList, index, graphics, location, False, Color.Empty)
    End Sub

    Public Shared Sub DrawImageFromList(ByVal imageList As ImageList, ByVal index As Integer, ByVal graphics As Graphics, ByVal location As Point, ByVal disabled As Boolean, ByVal backColor As Color)
        If imageList Is Nothing OrElse graphics Is Nothing Then Return
        ' A missing list or graphics, or an out-of-range index, draws nothing instead of throwing.
        If index < 0 OrElse index >= imageList.Images.Count Then Return

        Dim image As Image = imageList.Images(index)
        If disabled Then
            ControlPaint.DrawImageDisabled(graphics, image, location.X, location.Y, backColor)
        Else
            ' Drawn at the image's own width and height.
            graphics.DrawImage(image, location.X, location.Y, image.Width, image.Height)
        End If
    End Sub

End Class
