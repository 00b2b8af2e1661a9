''' <summary>One category of an address: a main category, and a sub category below it or "".</summary>
Public Class cKAT
    Public Property HauptKategorie As String
    Public Property UnterKategorie As String
End Class
