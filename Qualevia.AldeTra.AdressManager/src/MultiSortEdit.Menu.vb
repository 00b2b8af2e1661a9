Partial Public Class MultiSortEdit

    ''' <summary>The context menus of the sort tree by node kind: the root creates a sort in frmMultiSort, a created sort can be deleted.</summary>
    Private ReadOnly ctxMenus As New Dictionary(Of String, ContextMenuStrip)

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        If ctxMenus.Count > 0 Then Exit Sub
        ctxMenus.Add("ROOT_NODE_CUSTOM_SORT", New ContextMenuStrip)
        ctxMenus("ROOT_NODE_CUSTOM_SORT").Items.Add(Trt("Neue Sortierung") & "...", Nothing, AddressOf ctxMenuItem_ROOT_NODE_CUSTOM_SORT_CreateCustomSort)
        ctxMenus.Add("NODES_CUSTOM_SORT", New ContextMenuStrip)
        ctxMenus("NODES_CUSTOM_SORT").Items.Add(Trt("Sortierung löschen"), Nothing, AddressOf ctxMenuItem_NODES_CUSTOM_SORT_DeleteSort)
        AddHandler myTreeView.NodeMouseClick, AddressOf myTreeView_NodeRightClick
    End Sub

    Private Sub myTreeView_NodeRightClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs)
        If e.Button <> MouseButtons.Right Then Exit Sub
        ' The field nodes (image "Feld") have no menu.
        If e.Node.Parent Is Nothing Then
            ctxMenus("ROOT_NODE_CUSTOM_SORT").Show(myTreeView, e.Location)
        ElseIf e.Node.ImageKey <> "Feld" Then
            ctxMenus("NODES_CUSTOM_SORT").Show(myTreeView, e.Location)
        End If
    End Sub
End Class
