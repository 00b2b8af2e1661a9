' Stand-in for the maker's shared tree-grid helper that the parts call unqualified (Flex_MakeRowVisibleNewGrid).
' This assembly does not reference the grid stand-in (stubs/C1), so the C1FlexGrid is used late-bound.
Public Module ModC1FlexTreeNET

    ''' <summary>Expands every ancestor node of the row so that it can be seen; rows outside the grid are ignored.</summary>
    Public Sub Flex_MakeRowVisibleNewGrid(ByVal parFlex As Control, ByVal parRow As Integer)
        Dim g As Object = parFlex
        If parRow < g.Rows.Fixed OrElse parRow > g.Rows.Count - 1 Then Exit Sub
        Dim node As Object = g.Rows(parRow).Node.Parent
        While node IsNot Nothing
            node.Expanded = True
            node = node.Parent
        End While
    End Sub
End Module
