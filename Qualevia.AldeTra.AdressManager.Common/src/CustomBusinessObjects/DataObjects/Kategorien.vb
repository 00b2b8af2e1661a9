Namespace CustomBusinessObjects.DataObjects
    ''' <summary>A row of table KAT (a category of an address); the properties are its columns.</summary>
    Public Class Kategorien
        Public Property KAT_ID As Integer
        Public Property KAT_AdrID As Integer
        Public Property KAT_HauptKategorie As String
        Public Property KAT_UnterKategorie As String
    End Class
End Namespace
