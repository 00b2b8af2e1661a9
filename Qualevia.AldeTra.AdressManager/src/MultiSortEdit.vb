' A docked control that stacks a read-only tool strip above a tree of sort choices, and raises
' ApplySort with a node's key when that node is left-clicked. FillTreeViewSort fills the tree
' once. It adds a root node and, under it, one child per IADDRESS property outside an excluded
' set; each child is keyed by the property name and shown with its translated name. The
' custom-sort handler opens the nested frmMultiSort dialog and adds the returned sort expression
' as another child of the same root, keyed by that expression. A later click on it therefore
' reports the whole expression as the sort string. Callers must call FillTreeViewSort after
' construction and handle ApplySort.
Partial Public Class MultiSortEdit
    Inherits Windows.Forms.Control

    ''' <summary>
    ''' The argument carries the clicked node's Name: a property name for field nodes, the full
    ''' expression for custom nodes, or the root key when the root itself is clicked.
    ''' </summary>
    Public Event ApplySort As EventHandler(Of MultiSortEventArgs)
    Dim split As System.Windows.Forms.SplitContainer
    Dim myToolStrip As ToolStrip
    Dim myTextBox As ToolStripTextBox
    Public myTreeView As TreeView
    Dim dictCtxMenuItems As Dictionary(Of String, ToolStripItem())


    Public Sub New()

        ' create array of 2 ToolStripItems
        Dim ctxArray(1) As ToolStripItem
        Dim ctxArray2(1) As ToolStripItem

        split = New System.Windows.Forms.SplitContainer
        split.Dock = System.Windows.Forms.DockStyle.Fill
        split.Orientation = Orientation.Horizontal
        myToolStrip = New ToolStrip
        myToolStrip.Dock = System.Windows.Forms.DockStyle.Fill

        ' With equal minimum size and splitter distance, a fixed splitter and FixedPanel.Panel1,
        ' the tool strip row stays 25 pixels high while Panel2 and the tree take all extra height
        ' on resize.
        split.Panel1MinSize = 25
        split.SplitterDistance = 25
        split.FixedPanel = FixedPanel.Panel1
        split.SplitterWidth = 1
        split.IsSplitterFixed = True

        myTextBox = New ToolStripTextBox
        myTextBox.Size = New System.Drawing.Size(200, myTextBox.Size.Height)
        ' Mono sizes a tool-strip text box by its text and gives none that does not fit the strip any width (the
        ' 200 pixels don't fit beside the label in the 285-pixel panel): the box keeps 100 pixels.
        myTextBox.Control.MinimumSize = New System.Drawing.Size(100, 0)
        ' The box only displays the text of the last clicked child node, which the click handler
        ' writes.
        myTextBox.ReadOnly = True
        myTextBox.BorderStyle = BorderStyle.Fixed3D
        myToolStrip.Items.Add(New ToolStripLabel("Aktuelle Sortierung:"))
        myToolStrip.Items.Add(New ToolStripSeparator)
        myToolStrip.Items.Add(myTextBox)

        myTreeView = New TreeView
        myTreeView.Dock = DockStyle.Fill
        ' The fields are declared with Dim rather than WithEvents, so the handler is wired here
        ' instead of with Handles.
        AddHandler myTreeView.NodeMouseClick, AddressOf myTreeView_NodeMouseClick


        split.Panel1.Controls.Add(myToolStrip)
        split.Panel2.Controls.Add(myTreeView)

        Controls.Add(split)
        Me.Dock = DockStyle.Fill

    End Sub

    Public Sub FillTreeViewSort()
        ' GetNodeCount(True) counts nodes at all levels, so any existing node ends the call; only
        ' the first call builds the image list and nodes, and repeated calls add no duplicates.
        If myTreeView.GetNodeCount(True) > 0 Then
            Exit Sub
        Else
            myTreeView.BeginUpdate()
            myTreeView.ImageList = New System.Windows.Forms.ImageList

            ' These keys are what nodes reference through ImageKey and SelectedImageKey.
            myTreeView.ImageList.Images.Add("ICO_SORT", My.Resources.SortHS)
            myTreeView.ImageList.Images.Add("BUCH_GELB", My.Resources.Buch)
            myTreeView.ImageList.Images.Add("Archiv", My.Resources.Archiv)
            myTreeView.ImageList.Images.Add("Feld", My.Resources.Feld)

            myTreeView.ItemHeight = 18
            myTreeView.ShowLines = False

            ' The other handlers look this node up by the key "ROOT_NODE_CUSTOM_SORT", so the key
            ' must stay in step with them.
            myTreeView.Nodes.Add("ROOT_NODE_CUSTOM_SORT",
                                 Trt("Benutzerdefinierte-Sortierung"),
                                 "ICO_SORT")

            Dim propNames() As String
            Dim adrProperties() As System.Reflection.PropertyInfo = GetType(Common.CustomBusinessObjects.IADDRESS).GetProperties
            ReDim propNames(adrProperties.Count - 1)
            For i As Integer = 0 To adrProperties.Count - 1
                propNames(i) = adrProperties(i).Name
            Next
            For Each prop As String In propNames
                ' Properties named in the first Case are skipped. Every other property becomes a
                ' child whose key is the raw property name, which ApplySort reports, and whose
                ' visible text is the Trt translation.
                Select Case prop
                    Case "ID", "Edit", "Code", "Akt_SB_ID", _
                         "ASID", "TypAdrID", "dosbem", "TypBezeichnung", "Postfach", "Land"
                        Continue For
                    Case Else
                        Dim propNode As TreeNode = myTreeView.Nodes("ROOT_NODE_CUSTOM_SORT").Nodes.Add(prop, _
                                                                                                        ModAllgTranNet.Trt(prop))
                        propNode.ImageKey = "Feld"
                        propNode.SelectedImageKey = "Feld"
                        Continue For
                End Select
            Next

            myTreeView.ExpandAll()
            myTreeView.EndUpdate()
        End If
    End Sub

    Private Sub OnApplySort(ByVal SortString As String)
        RaiseEvent ApplySort(Me, New MultiSortEventArgs(SortString))
    End Sub

    Private Sub myTreeView_NodeMouseClick(ByVal sender As Object, _
                                          ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs)
        If e.Node IsNot Nothing Then
            ' The clicked node is selected on every click, so later handlers can act on
            ' SelectedNode.
            myTreeView.SelectedNode = e.Node

            If e.Button = Windows.Forms.MouseButtons.Left Then
                If e.Node IsNot Nothing Then
                    ' The event is raised before the text box changes. Clicking the root raises it
                    ' with the root key and leaves the text unchanged, because the root has no
                    ' Parent.
                    OnApplySort(e.Node.Name)
                    If e.Node.Parent IsNot Nothing Then myTextBox.Text = e.Node.Text
                End If
            ElseIf e.Button = Windows.Forms.MouseButtons.Right _
                    AndAlso e.Node IsNot myTreeView.Nodes("ROOT_NODE_CUSTOM_SORT") Then

                If e.Node.Parent IsNot Nothing Then
                    Dim parentNode As TreeNode = e.Node.Parent
                    Dim rootNode As TreeNode = myTreeView.Nodes("ROOT_NODE_CUSTOM_SORT")
                End If
            End If
        End If
    End Sub


    Private Sub ctxMenuItem_ROOT_NODE_CUSTOM_SORT_CreateCustomSort(ByVal sender As Object, _
                                                               ByVal e As EventArgs)
        ' Both exits call EndUpdate, so the cancel path must end the update before Exit Sub or the
        ' tree would stay suspended from painting.
        myTreeView.BeginUpdate()
        Dim nd As TreeNode
        Using frm As New frmMultiSort
            ' The dialog offers the columns of AdrSbJoin, not the IADDRESS properties used for the
            ' field nodes.
            frm.DataType = GetType(Common.CustomBusinessObjects.AdrSbJoin)
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The custom sort node gets the sort expression as its text and key (the click reports the key).
                nd = myTreeView.Nodes("ROOT_NODE_CUSTOM_SORT").Nodes.Add(frm.SortDescriptionString, frm.SortDescriptionString)
                frm.Tag = frm.SortDescriptionString
            Else
                myTreeView.EndUpdate()
                Exit Sub
            End If
        End Using

        ' Only the OK branch reaches this point, so nd always holds the new node here.
        myTreeView.SelectedNode = nd
        myTreeView.Nodes("ROOT_NODE_CUSTOM_SORT").Expand()
        myTreeView.EndUpdate()
    End Sub

    Private Sub ctxMenuItem_ROOT_NODE_CUSTOM_SORT_DeleteAllCustomSorts(ByVal sender As Object, _
                                                                       ByVal e As EventArgs)
    End Sub

    Private Sub ctxMenuItem_NODES_CUSTOM_SORT_EditSort(ByVal sender As Object, _
                                                       ByVal e As EventArgs)
    End Sub

    Private Sub ctxMenuItem_NODES_CUSTOM_SORT_DeleteSort(ByVal sender As Object, _
                                                         ByVal e As EventArgs)
        myTreeView.BeginUpdate()
        ' Because the click handler selects every clicked node, this removes the node clicked
        ' last.
        myTreeView.SelectedNode.Remove()

        myTreeView.EndUpdate()
    End Sub
End Class
