' Stand-in for the maker's type-ahead helper clsSearchInFlexC of the classic grid: the search of clsSearchInFlex
' (the typed characters looked for at the start of the cells of the current column) on a C1FlexGridClassic.
Imports C1.Win.C1FlexGrid.Classic

Public Class clsSearchInFlexC
    Inherits clsSearchInFlex

    Public Shared Property FlexGridClassic As C1FlexGridClassic
        Get
            Return TryCast(FlexGrid, C1FlexGridClassic)
        End Get
        Set(value As C1FlexGridClassic)
            FlexGrid = value
        End Set
    End Property
End Class
