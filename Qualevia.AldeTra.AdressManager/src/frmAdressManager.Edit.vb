Partial Public Class frmAdressManager

    ''' <summary>
    ''' Joins the editors' LostF to the long-text savers that are named for it (briteRo_LostFocus,
    ''' briteRo_ZusAdr_LostFocus): a text typed into an editor is saved for its address when the editor is left,
    ''' before a click elsewhere makes another address current. The editors exist once Load has run.
    ''' </summary>
    Private Sub frmAdressManager_Shown_Edit(sender As Object, e As EventArgs) Handles Me.Shown
        AddHandler briteRo_LangTXT.LostF, AddressOf briteRo_LostFocus
        AddHandler briteRo_ZusAdr.LostF, AddressOf briteRo_ZusAdr_LostFocus
    End Sub

    ''' <summary>
    ''' "Vorgaben aktualisieren (SKZ, Kategorien)": the default lists (SKZ1-4, titles, departments, salutations,
    ''' designations), the category tree of the current address and the filter tree are read again from the
    ''' databases, e.g. after another window or program changed them.
    ''' </summary>
    Private Sub RibbonButton_VorgabenAktual_Click(sender As Object, e As EventArgs) Handles RibbonButton_VorgabenAktual.Click
        ReadComboBoxes()
        KatView1.AddressID = KatView1.AddressID
        FilterTree1.TreeNeuaufbauFilter()
    End Sub
End Class
