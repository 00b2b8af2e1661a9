''' <summary>The colour markers of the address list (grid column 0, menus): a filled dot per colour.</summary>
Public NotInheritable Class ColorBitmap
    ''' <summary>
    ''' Each marker is built once, when the class's shared members are first initialized, and every
    ''' caller gets that same bitmap. Disposing a marker or drawing on it therefore changes it for
    ''' every menu and grid that uses it.
    ''' </summary>
    Public Shared ReadOnly Property Red As Bitmap = Marker(Color.Red)
    Public Shared ReadOnly Property Green As Bitmap = Marker(Color.LimeGreen)
    Public Shared ReadOnly Property Blue As Bitmap = Marker(Color.RoyalBlue)
    Public Shared ReadOnly Property Yellow As Bitmap = Marker(Color.Gold)
    Public Shared ReadOnly Property Orange As Bitmap = Marker(Color.DarkOrange)

    Private Sub New()
    End Sub

    Private Shared Function Marker(parFarbe As Color) As Bitmap
        Dim bmp As New Bitmap(16, 16)
        ' The dot is an 11-pixel circle at offset 2, so it covers pixels 2 to 13 of the 16x16
        ' bitmap and leaves the rest transparent. Its outline uses a darker shade of the fill
        ' colour.
        Using g As Graphics = Graphics.FromImage(bmp), b As New SolidBrush(parFarbe), p As New Pen(ControlPaint.Dark(parFarbe))
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.FillEllipse(b, 2, 2, 11, 11)
            g.DrawEllipse(p, 2, 2, 11, 11)
        End Using
        ' The Using block has already disposed the graphics, brush and pen. The bitmap itself
        ' stays alive and is kept by the shared property.
        Return bmp
    End Function
End Class
