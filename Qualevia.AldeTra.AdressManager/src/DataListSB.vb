' Holds ISachbearbeiter items in a bindable list that can sort by several properties at once.
Imports Qualevia.AldeTra.AdressManager.Common.CustomBusinessObjects

Friend Class DataListSB
    Inherits MultiSortEnhancedBindingList(Of ISachbearbeiter)

    Sub New()
        MyBase.new()
    End Sub

    Sub New(list As IList(Of ISachbearbeiter))
        MyBase.new(list)
    End Sub
End Class
