' Holds AdrSbJoin rows in a bindable list that can sort by several properties at once.
Imports Qualevia.AldeTra.AdressManager.Common.CustomBusinessObjects

Friend Class DataListAdrSB
    Inherits MultiSortEnhancedBindingList(Of AdrSbJoin)

    Sub New()
        MyBase.new()
    End Sub

    Sub New(list As IList(Of AdrSbJoin))
        MyBase.new(list)
    End Sub
End Class
