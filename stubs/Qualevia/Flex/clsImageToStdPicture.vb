' Stand-in for the maker's helper clsImageToStdPicture, which turns a .NET image into an OLE picture
' (stdole.StdPicture) for the ActiveX grids: here the picture is an object that carries the image.
Public Class clsImageToStdPicture

    Public Shared Function ImageToStdPicture(ByVal parImage As Image) As Object
        Return If(parImage Is Nothing, Nothing, New Bild With {.Image = parImage})
    End Function

    Private Class Bild
        Implements stdole.StdPicture
        Public Property Image As Image
    End Class
End Class
