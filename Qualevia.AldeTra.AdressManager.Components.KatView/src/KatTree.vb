' A TreeView that shows the categories assigned to one address as a three-level tree: a root node,
' main categories below it, and subcategories below those. Setting AddressID loads the category
' list through dbLogic and rebuilds the tree. A right click picks a context menu by the clicked
' node's level. Menu handlers either open frmKatSelect to choose an existing category, or add an
' empty node and start label editing. AfterLabelEdit checks the typed name, hands it to dbLogic
' and raises SavedNewCategory, while removals go to dbLogic and raise DeletedCategory. The
' handlers share rootNode, nodeLB and two flags, and Escape sets one of these flags so that the
' following AfterLabelEdit is skipped.
Imports System.Windows.Forms
Imports Qualevia.AldeTra.AdressManager.Common

Public Class KatTree
    Inherits System.Windows.Forms.TreeView

    ''' <summary>
    ''' Both events carry the main and sub category names. DeletedCategory passes "$ALL" for both
    ''' after everything is removed, and empty strings after a single removal.
    ''' </summary>
    Public Event DeletedCategory(ByVal HauptKat As String, ByVal UnterKat As String)
    Public Event SavedNewCategory(ByVal HauptKat As String, ByVal UnterKat As String)

    ''' <summary>
    ''' Root node "Kategorien", created by BuildTree, with the main categories as its children. It
    ''' stays Nothing until BuildTree runs, so the menu handlers that use it need an address to have
    ''' been loaded first.
    ''' </summary>
    Private rootNode As TreeNode

    ''' <summary>
    ''' Main-category node named "LB". It gets its own context menu, and RemoveKAT skips the
    ''' exclusive-use check for it. It is assigned in BuildTree or InsertUnterKAT.
    ''' </summary>
    Private nodeLB As TreeNode


    ''' <summary>
    ''' One ContextMenuStrip is shared by all levels. Each Create...ContextMenu method clears it and
    ''' re-adds the items that suit the clicked level.
    ''' </summary>
    Private ctxMenu As ContextMenuStrip
    ''' <summary>
    ''' Each menu item is created once, keyed by a string, and reused every time a menu is rebuilt.
    ''' </summary>
    Private menuItems As Dictionary(Of String, ToolStripItem)

    ''' <summary>
    ''' Escape sets this flag so that the AfterLabelEdit caused by EndEdit(True) returns without
    ''' checking or saving. That handler then resets the flag.
    ''' </summary>
    Private bCancelCreateKAT As Boolean = False
    ''' <summary>
    ''' True while no address or no category list is loaded. It suppresses the right-click menu.
    ''' </summary>
    Private bNoCtxMenu As Boolean = False

    Private _AddressID As Integer

    Public Property AddressID() As Integer
        Get
            Return Me._AddressID
        End Get
        Set(ByVal value As Integer)
            Me._AddressID = value
            ' The tree is reloaded on every assignment, even when the value is unchanged.
            Me.SetAddressID(value)
        End Set
    End Property

    ''' <summary>
    ''' Menu items are built once here, and the three image keys that nodes refer to by name are
    ''' registered.
    ''' </summary>
    Public Sub New()
        ctxMenu = New ContextMenuStrip
        menuItems = Me.CreateMenuItems

        ImageList = New ImageList()
        ' Magenta pixels in the resource bitmaps are drawn as transparent.
        ImageList.TransparentColor = Color.Magenta
        ImageList.Images.Add("ROOT", My.Resources.FilterGrau)
        ImageList.Images.Add("HauptKategorie", My.Resources.BlitzOrange)
        ImageList.Images.Add("UnterKategorie", My.Resources.Blitz)
    End Sub

    ''' <summary>
    ''' An ID of 0 clears the tree and disables the menu, and a Nothing list is handled the same
    ''' way. Any non-Nothing list, even an empty one, builds a tree with a root node so the menu can
    ''' add categories.
    ''' </summary>
    Private Sub SetAddressID(ByVal ID As Integer)
        If ID = 0 Then
            Nodes.Clear()
            bNoCtxMenu = True
        Else
            Dim KatList As IList(Of cKAT) = dbLogic.GetKategorienForAdrID(ID)
            If Not KatList Is Nothing Then
                Call BuildTree(KatList)
                bNoCtxMenu = False
            Else
                Nodes.Clear()
                bNoCtxMenu = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each cKAT row has one main category and optionally a subcategory. dictNodes maps
    ''' main-category names to their nodes, so rows that share a main category are grouped under one
    ''' node. Example: rows (A, x), (A, y), (B, "") give root → A → {x, y} and root → B. Node order
    ''' follows list order, with no sorting here.
    ''' </summary>
    Private Sub BuildTree(ByVal KatList As IList(Of cKAT))
        Dim dictNodes As New Dictionary(Of String, TreeNode)
        Dim tn As TreeNode

        ' BeginUpdate and EndUpdate suppress repainting while all nodes are rebuilt.
        BeginUpdate()
        Nodes.Clear()

        rootNode = Nodes.Add("Kategorien")
        rootNode.ImageKey = "ROOT"
        rootNode.SelectedImageKey = "ROOT"

        For Each k As cKAT In KatList
            If dictNodes.ContainsKey(k.HauptKategorie) Then
                tn = dictNodes(k.HauptKategorie)
            Else
                ' neue Hauptkategorie zuweisen
                tn = rootNode.Nodes.Add(k.HauptKategorie)
                If k.HauptKategorie = "LB" Then
                    nodeLB = tn
                End If
                ' Name is set equal to the text so that Nodes.Find and ContainsKey in
                ' CategoryExists and InsertUnterKAT can locate the node.
                tn.Name = k.HauptKategorie
                tn.ImageKey = "HauptKategorie"
                tn.SelectedImageKey = "HauptKategorie"

                dictNodes.Add(k.HauptKategorie, tn)
            End If

            ' neue Unterkategorie zuweisen
            If Not String.IsNullOrEmpty(k.UnterKategorie) Then
                ' tn is reused for the child node. The next row reads its parent from dictNodes
                ' again, so overwriting tn here does not affect grouping.
                tn = tn.Nodes.Add(k.UnterKategorie)
                tn.Name = k.UnterKategorie
                tn.ImageKey = "UnterKategorie"
                tn.SelectedImageKey = "UnterKategorie"
            End If
        Next

        dictNodes.Clear()
        ExpandAll()

        SelectedNode = rootNode

        EndUpdate()
    End Sub


    Private Sub TreeView_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp

        ' The menu appears only while a tree is loaded, and an open label edit blocks it.
        If e.Button = MouseButtons.Right And Not bNoCtxMenu Then
            If SelectedNode.IsEditing Then
                Exit Sub
            End If

            ' A right click does not change a TreeView's selection, so the clicked node is found
            ' by hit-testing and then selected explicitly.
            Dim clickedNode As TreeNode = GetNodeAt(e.Location)

            If Not (clickedNode Is Nothing) Then
                SelectedNode = clickedNode

                ' Level 0 is the root, level 1 a main category and level 2 a subcategory. Each
                ' level gets its own menu.
                If SelectedNode.Level = 0 Then
                    CreateRootContextMenu()
                ElseIf SelectedNode.Level = 1 Then
                    If SelectedNode Is nodeLB Then
                        CreateHauptKat_LB_ContextMenu()
                    Else
                        CreateHauptKatContextMenu()
                    End If
                ElseIf SelectedNode.Level = 2 Then
                    CreateUnterKatContextMenu()
                End If
            Else
                ' Click fand außerhalb der sichtbaren Datengrenzen des Baums statt
                CreateRootContextMenu()
            End If

            ' The menu is shown at the mouse position relative to this control.
            ctxMenu.Show(Me, e.Location)
        End If
    End Sub

    Public Sub CreateRootContextMenu()
        ctxMenu.Items.Clear()
        ctxMenu.Items.Add(menuItems("NewHauptKAT"))
        ctxMenu.Items.Add(menuItems("AssignHauptKAT"))
        ctxMenu.Items.Add(menuItems("AssignLB"))
        ctxMenu.Items.Add(menuItems("ROOT_RemoveKAT"))
    End Sub

    Private Sub CreateHauptKatContextMenu()
        ctxMenu.Items.Clear()
        ctxMenu.Items.Add(menuItems("NewUnterKAT"))
        ctxMenu.Items.Add(menuItems("AssignUnterKAT"))
        ctxMenu.Items.Add(menuItems("RemoveKAT"))
    End Sub

    ''' <summary>
    ''' Same as the ordinary main-category menu, except that the LB node offers AssignLB instead of
    ''' AssignUnterKAT.
    ''' </summary>
    Private Sub CreateHauptKat_LB_ContextMenu()
        ctxMenu.Items.Clear()
        ctxMenu.Items.Add(menuItems("NewUnterKAT"))
        ctxMenu.Items.Add(menuItems("AssignLB"))
        ctxMenu.Items.Add(menuItems("RemoveKAT"))
    End Sub

    Private Sub CreateUnterKatContextMenu()
        ctxMenu.Items.Clear()
        ctxMenu.Items.Add(menuItems("RemoveKAT"))
    End Sub

    ''' <summary>
    ''' The keys here must match those read by the Create...ContextMenu methods, or the dictionary
    ''' lookup throws KeyNotFoundException. Each item's click handler is wired at creation.
    ''' </summary>
    Private Function CreateMenuItems() As Dictionary(Of String, ToolStripItem)
        Dim dict As New Dictionary(Of String, ToolStripItem)

        dict.Add("NewHauptKAT", New ToolStripMenuItem(Trt("Neue Hauptkategorie"), Nothing, AddressOf MenuItem_NewHauptKAT_Click))
        dict.Add("AssignHauptKAT", New ToolStripMenuItem(Trt("Vorhandene Hauptkategorie"), Nothing, AddressOf MenuItem_AssignHauptKAT_Click))
        dict.Add("AssignLB", New ToolStripMenuItem(Trt("LB") & "-" & Trt("Kategorie"), Nothing, AddressOf MenuItem_AssignLB_Click))
        dict.Add("ROOT_RemoveKAT", New ToolStripMenuItem(Trt("Alle zugeordneten Kategorien entfernen"), Nothing, AddressOf MenuItem_ROOT_RemoveKAT_Click))

        dict.Add("NewUnterKAT", New ToolStripMenuItem(Trt("Neue Unterkategorie"), Nothing, AddressOf MenuItem_NewUnterKAT_Click))
        dict.Add("AssignUnterKAT", New ToolStripMenuItem(Trt("Vorhandene Unterkategorie"), Nothing, AddressOf MenuItem_AssignUnterKAT_Click))
        dict.Add("RemoveKAT", New ToolStripMenuItem(Trt("Kategorie löschen"), Nothing, AddressOf MenuItem_RemoveKAT_Click))

        Return dict
    End Function

    ''' <summary>
    ''' Adds an unnamed main-category node and opens it for editing. The name is then checked and
    ''' saved in AfterLabelEdit, or the node is dropped if Escape is pressed.
    ''' </summary>
    Public Sub MenuItem_NewHauptKAT_Click(ByVal sender As Object, ByVal e As EventArgs)
        If Not rootNode.IsExpanded Then
            rootNode.Expand()
        End If
        Dim tn As TreeNode = rootNode.Nodes.Add(String.Empty)
        tn.ImageKey = "HauptKategorie"
        tn.SelectedImageKey = "HauptKategorie"

        ' Selection has to change before BeginEdit, because once a node is editing,
        ' KatView_BeforeAction cancels further selection changes.
        SelectedNode = tn
        LabelEdit = True
        tn.BeginEdit()
    End Sub

    ''' <summary>
    ''' On OK, the chosen name is passed to dbLogic and then inserted into the tree in sorted
    ''' position.
    ''' </summary>
    Public Sub MenuItem_AssignHauptKAT_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using frmKAT As New frmKatSelect
            frmKAT.AddressID = AddressID
            frmKAT.KatSelectionMode = frmKatSelect.KatSelectionModeEnum.HAUPTKAT_SELECTION
            If frmKAT.ShowDialog = DialogResult.OK Then
                dbLogic.SetHauptKatForAdrID(AddressID, frmKAT.SelectedKAT)
                Call InsertHauptKAT(frmKAT.SelectedKAT)
            End If
        End Using
    End Sub


    ''' <summary>
    ''' The chosen name is treated as a subcategory of the fixed main category "LB". InsertUnterKAT
    ''' creates the LB node if it is missing.
    ''' </summary>
    Public Sub MenuItem_AssignLB_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using frmKAT As New frmKatSelect
            frmKAT.AddressID = AddressID
            frmKAT.KatSelectionMode = frmKatSelect.KatSelectionModeEnum.LB_SELECTION
            If frmKAT.ShowDialog = DialogResult.OK Then
                dbLogic.SetUnterKatForAdrID(AddressID, "LB", frmKAT.SelectedKAT)
                Call InsertUnterKAT("LB", frmKAT.SelectedKAT)
                RaiseEvent SavedNewCategory("LB", frmKAT.SelectedKAT)
            End If
        End Using
    End Sub

    Public Sub MenuItem_ROOT_RemoveKAT_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The prompt appears only when main categories exist. On Yes, only the root's children are
        ' cleared, so the root and its menu remain usable.
        If rootNode.Nodes.Count > 0 Then
            If MsgBox(Trt("Alle zugeordneten Kategorien zu dieser Adresse wirklich entfernen?"), CType(MsgBoxStyle.YesNo + MsgBoxStyle.Question, MsgBoxStyle), Trt("Kategorien entfernen")) = MsgBoxResult.Yes Then
                Call dbLogic.DeleteAllCategoriesForAdrID(AddressID)
                rootNode.Nodes.Clear()
                RaiseEvent DeletedCategory("$ALL", "$ALL")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds under SelectedNode, which MouseUp set to the clicked main category.
    ''' </summary>
    Public Sub MenuItem_NewUnterKAT_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim tn As TreeNode = SelectedNode.Nodes.Add(String.Empty)
        tn.ImageKey = "UnterKategorie"
        tn.SelectedImageKey = "UnterKategorie"

        SelectedNode = tn
        LabelEdit = True
        tn.BeginEdit()
    End Sub

    Public Sub MenuItem_AssignUnterKAT_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using frmKAT As New frmKatSelect
            frmKAT.AddressID = AddressID
            frmKAT.KatSelectionMode = frmKatSelect.KatSelectionModeEnum.UNTERKAT_SELECTION
            ' The parent comes from the selected node's text, and the same ParentKAT is then used
            ' for both saving and insertion.
            frmKAT.ParentKAT = SelectedNode.Text
            If frmKAT.ShowDialog = DialogResult.OK Then
                dbLogic.SetUnterKatForAdrID(AddressID, frmKAT.ParentKAT, frmKAT.SelectedKAT)
                Call InsertUnterKAT(frmKAT.ParentKAT, frmKAT.SelectedKAT)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The root (level 0) exits without any change. A main category is removed by its name alone,
    ''' and a subcategory by its parent's name plus its own.
    ''' </summary>
    Public Sub MenuItem_RemoveKAT_Click(ByVal sender As Object, ByVal e As EventArgs)
        If SelectedNode Is Nothing Then Exit Sub
        If SelectedNode.Level = 1 Then
            ' remove Haupt KAT
            If Not (SelectedNode Is nodeLB) Then
                ' For main categories other than LB: when dbLogic reports that this address is the
                ' only user, the user may also delete the category from the template database.
                If dbLogic.HauptKatIsExclusivelyUsedByAdrID(AddressID, SelectedNode.Text) Then
                    If MsgBox(Trt("Diese Hauptkategorie wird nicht weiter verwendet!") + vbNewLine & vbNewLine & Trt("Soll sie auch aus der Vorlagen-Datenbank gelöscht werden?"), CType(MsgBoxStyle.YesNo + MsgBoxStyle.Question, MsgBoxStyle)) = CType(MsgBoxResult.Yes, MsgBoxResult) Then
                        dbLogic.DeleteHauptKatFromAdrVorgabe(SelectedNode.Text)
                    End If
                End If
            End If
            dbLogic.RemoveHauptKatForAdrID(AddressID, SelectedNode.Text)
        ElseIf SelectedNode.Level = 2 Then
            dbLogic.RemoveUnterKatForAdrID(AddressID, SelectedNode.Parent.Text, SelectedNode.Text)
        Else
            Exit Sub
        End If

        ' The node leaves the tree only after the dbLogic calls return.
        SelectedNode.Remove()
        RaiseEvent DeletedCategory("", "")
    End Sub

    ''' <summary>
    ''' The checks run in order: the Escape flag, then an empty label, then a name that already
    ''' exists, and only then the save. An empty or unchanged label reopens the editor, so a new
    ''' node cannot keep a blank name. Escape is the way to abandon it.
    ''' </summary>
    Private Sub KatView_AfterLabelEdit(ByVal sender As Object, ByVal e As NodeLabelEditEventArgs) Handles Me.AfterLabelEdit
        If bCancelCreateKAT Then
            bCancelCreateKAT = False
            Exit Sub
        End If

        Dim isHauptKAT As Boolean
        Dim bKATexistiert As Boolean

        If e.Node.Parent Is rootNode Then
            isHauptKAT = True

            bKATexistiert = dbLogic.HauptKatExistiertForAdrID(AddressID, e.Label)
        Else
            isHauptKAT = False

            bKATexistiert = dbLogic.UnterKatExistiertForAdrID(AddressID, e.Node.Parent.Text, e.Label)
        End If

        If String.IsNullOrEmpty(e.Label) Then
            e.Node.BeginEdit()
            Exit Sub
        ElseIf bKATexistiert Then
            ' The edit is cancelled, but the text is then set to the typed label so the user can
            ' correct it in the restarted edit.
            e.CancelEdit = True
            MsgBox(Trt("Kategorie bereits zugeordnet!"), MsgBoxStyle.Information, Trt("Kategorie-Zuordnung"))
            e.Node.Text = e.Label
            e.Node.BeginEdit()
            Exit Sub
        Else
            e.Node.Name = e.Label
            ' LabelEdit is switched off again after a successful save, so existing nodes cannot be
            ' renamed by clicking.
            LabelEdit = False

            If isHauptKAT Then
                dbLogic.SetHauptKatForAdrID(AddressID, e.Label)
            Else
                dbLogic.SetUnterKatForAdrID(AddressID, e.Node.Parent.Text, e.Label)
            End If
        End If

        Dim HauptKat As String
        Dim UnterKat As String
        ' Saves of a main category report an empty subcategory.
        If isHauptKAT Then
            HauptKat = e.Label
            UnterKat = ""
        Else
            HauptKat = e.Node.Parent.Text
            UnterKat = e.Label
        End If

        RaiseEvent SavedNewCategory(HauptKat, UnterKat)
    End Sub

    ''' <summary>
    ''' Selection, expand and collapse are blocked while a node is editing, so that SelectedNode
    ''' stays the node that AfterLabelEdit and Escape rely on.
    ''' </summary>
    Private Sub KatView_BeforeAction(ByVal sender As Object, ByVal e As TreeViewCancelEventArgs) Handles Me.BeforeSelect, Me.BeforeExpand, Me.BeforeCollapse
        ' KatView soll, während eine Kategorie editiert wird, nicht anders manipuliert werden können
        If SelectedNode IsNot Nothing Then
            If SelectedNode.IsEditing Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks nodes up by Name. An empty ParentKAT, or the root text "Kategorien", searches the main
    ''' categories. Otherwise the first main category named ParentKAT is searched, one level only.
    ''' Example: after rows (A, x) are loaded, CategoryExists("x", "A") is True, and
    ''' CategoryExists("x", "B") is False when B is absent.
    ''' </summary>
    Public Function CategoryExists(ByVal KatName As String, ByVal ParentKAT As String) As Boolean
        If String.IsNullOrEmpty(ParentKAT) Then
            Return rootNode.Nodes.ContainsKey(KatName)
        ElseIf ParentKAT.Equals("Kategorien") Then
            Return rootNode.Nodes.ContainsKey(KatName)
        Else
            Dim tnA() As TreeNode = rootNode.Nodes.Find(ParentKAT, False)
            If tnA.Count = 0 Then
                Return False
            End If
            Return tnA(0).Nodes.ContainsKey(KatName)
        End If
    End Function

    ''' <summary>
    ''' Delete on the root goes to the remove-all path, which has its own prompt. Other levels
    ''' confirm here and then call the RemoveKAT handler directly.
    ''' </summary>
    Private Sub KatView_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Delete Then
            If Not SelectedNode Is Nothing Then
                If SelectedNode.Level = 0 Then
                    MenuItem_ROOT_RemoveKAT_Click(Nothing, Nothing)
                Else
                    If MsgBox(Trt("Ausgewählte Kategorie wirklich entfernen?"), CType(MsgBoxStyle.YesNo + MsgBoxStyle.Question, MsgBoxStyle), Trt("Kategorie entfernen")) = MsgBoxResult.Yes Then
                        MenuItem_RemoveKAT_Click(Nothing, Nothing)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub KatView_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs) Handles Me.PreviewKeyDown
        ' The flag is set before EndEdit(True) so that the AfterLabelEdit it raises is skipped.
        ' The node is then removed and the selection returns to the root.
        If e.KeyCode = Keys.Escape Then
            If SelectedNode IsNot Nothing AndAlso SelectedNode.IsEditing Then
                bCancelCreateKAT = True
                LabelEdit = False
                SelectedNode.EndEdit(True)

                Nodes.Remove(SelectedNode)
                SelectedNode = rootNode
            End If
        End If
    End Sub


    ''' <summary>
    ''' An empty name only expands the root. Nodes(0) is the root, so its main categories are
    ''' re-sorted after the insert.
    ''' </summary>
    Public Sub InsertHauptKAT(ByVal HauptKAT As String)
        If Not rootNode.IsExpanded Then
            rootNode.Expand()
        End If

        If Not String.IsNullOrEmpty(HauptKAT) Then
            Dim tn As TreeNode = rootNode.Nodes.Add(HauptKAT)
            tn.Name = HauptKAT
            tn.ImageKey = "HauptKategorie"
            tn.SelectedImageKey = "HauptKategorie"

            SortNodes(Nodes(0))
            SelectedNode = tn
        End If
    End Sub

    ''' <summary>
    ''' Both names are required. The main category is found by Name among the root's children. A
    ''' missing one is created only for "LB", and for any other name nothing is added.
    ''' </summary>
    Public Sub InsertUnterKAT(ByVal HauptKAT As String, ByVal UnterKAT As String)
        If String.IsNullOrEmpty(HauptKAT) Or String.IsNullOrEmpty(UnterKAT) Then
            Exit Sub
        End If

        Dim tnHaupt As TreeNode
        Dim arrHaupt() As TreeNode = rootNode.Nodes.Find(HauptKAT, False)

        If arrHaupt.Count = 0 Then
            If HauptKAT = "LB" Then
                ' This overload sets key, text, image key and selected image key in one call.
                arrHaupt = {rootNode.Nodes.Add("LB", "LB", "HauptKategorie", "HauptKategorie")}
                nodeLB = arrHaupt(0)
            Else
                Exit Sub
            End If
        End If

        tnHaupt = arrHaupt(0)
        If Not tnHaupt.IsExpanded Then
            tnHaupt.Expand()
        End If

        Dim tn As TreeNode = tnHaupt.Nodes.Add(UnterKAT)
        tn.Name = UnterKAT
        tn.ImageKey = "UnterKategorie"
        tn.SelectedImageKey = "UnterKategorie"

        SortNodes(tnHaupt)
        SelectedNode = tn
    End Sub

    ''' <summary>
    ''' Re-orders only the direct children by their uppercase text, re-adding the same node objects.
    ''' Example: "b", "A", "c" becomes "A", "b", "c".
    ''' </summary>
    Public Sub SortNodes(ByVal parentNode As TreeNode)
        If parentNode IsNot Nothing Then
            ' ToList collects the nodes before Clear, because a deferred query would otherwise
            ' read the emptied collection.
            Dim tnL As List(Of TreeNode) = (From n As TreeNode In parentNode.Nodes Order By n.Text.ToUpper).ToList

            BeginUpdate()
            parentNode.Nodes.Clear()
            For Each t As TreeNode In tnL
                parentNode.Nodes.Add(t)
            Next
            EndUpdate()
        End If
    End Sub
End Class
