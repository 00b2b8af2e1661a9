' Fills the TreeView TreeAuswahl and the outline grid C1FlexGrid1 with the same content, either as
' a hierarchy of structures with their projects or as a flat project list. Structure records from
' Projektverwaltung are nested recursively by ParentKey, then project records, filtered by a WHERE
' clause built from the form's settings, are placed under the structure given by their StrukturID.
' Each tree node's Tag and the matching grid row's UserData carry the same key, "ST" or "PR" plus
' the record ID, and the project pass uses it to find the grid row for a tree node. So the
' structures must be built before the projects, and the "ST-1" group for unassigned projects is
' added last. The file also fills the project-filter combo box and sets its white or yellow
' marking.
Imports System.Data.OleDb
Imports Qualevia.AldeTra.cBaseStructure
Imports C1.Win
Imports Qualevia.AldeTra.bp_ProjTreeNet.frmProjTree
Imports System.Collections.Generic
Partial Public Class frmProjTree
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Compared with whatKindOfTree in wHEREvonVars; in this mode the structure-ID filter is left
    ''' out of the project query.
    ''' </summary>
    Private Const TREE_STRUKTUREN_MIT_PROJEKTEN As Integer = 100

    ''' <summary>
    ''' Builds the structure tree with projects: sets up the toolbar, then builds the structure
    ''' nodes and hangs the projects under them.
    ''' </summary>
    Private Sub buildTree_StrukturenMitProjekten()

        NeuToolStripButton.Enabled = True

        'Wenn die festgelegte MaxAnzProjs erreicht ist...
        Dim lLongVal As Integer
        ' The project count is fetched even without a limit. A limit of 0 or less means no limit;
        ' with a limit of 50 and 50 projects, the New button is disabled.
        lLongVal = FunktionenNET.lGetProjektAnzahl()
        If mvarInMaxAnzProjs > 0 Then
            If lLongVal >= mvarInMaxAnzProjs Then
                NeuToolStripButton.Enabled = False
            End If
        End If

        ' The structure-editing buttons are enabled and shown only in this mode;
        ' buildTree_ProjekteOnly does not touch them.
        ToolStripButtonNeueHierarchie.Enabled = True
        ToolStripButtonNeueUnterhierarchie.Enabled = True
        ToolStripButtonLoescheHierarchie.Enabled = True
        ToolStripSeparator3.Enabled = True
        ToolStripSeparator2.Enabled = True

        'Wenn die Tools zur Verfügung stehen sollen
        NeuToolStripButton.Visible = True
        ToolStripButtonNeueHierarchie.Visible = True
        ToolStripButtonNeueUnterhierarchie.Visible = True
        ToolStripButtonLoescheHierarchie.Visible = True
        ToolStripSeparator3.Visible = True
        ToolStripSeparator2.Visible = True

        'parameter  sortierung nach hierarchie false  ,  also sortierung nach lfd nr 
        fill_Struktur(False)
        ' Must follow fill_Struktur, because it walks the structure nodes created there and finds
        ' their grid rows by tag.
        fill_ProjsUnderStruk()

    End Sub

    ''' <summary>
    ''' Loads all structure records in one query, builds the nested nodes and rows recursively, then
    ''' appends the "ST-1" group. Returns False if the query throws.
    ''' </summary>
    Private Function fill_Struktur(ByVal bSortNachHier As Boolean) As Boolean
        Dim lCollOfStrukRecs As List(Of System.Collections.Hashtable)
        Dim lNodeStrukturText As String
        Dim lStrukturID As Integer
        Dim lNodeStruktur As New TreeNode
        Dim baseProjekt As New cBaseProjekt
        Dim lSql As String
        lCollOfStrukRecs = Nothing
        modUserVerwLoginNET.LoginOkNET("")

        lSql = "SELECT ID, StrukturBez, ParentKey FROM Projektverwaltung "
        ' The record order sets the sibling order in both controls, because fill_StrukturRek keeps
        ' the list order when it filters by parent.
        If bSortNachHier = True Then
            lSql = lSql & "ORDER BY StrukturBez "
        Else
            lSql = lSql & "ORDER BY LfdNr "
        End If

        Try

            ' Each row comes back as a Hashtable, and fields are read below by their upper-case
            ' column names.
            lCollOfStrukRecs = Qualevia.Allgemein.DB.BPDBEngine.SetUpSELECT(baseProjekt.FullDatabaseName, lSql)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            ' On failure the archive ID is not read and no "ST-1" group is added.
            Return False
        End Try

        ' archivID must be set before the recursion, which skips that structure, and with it its
        ' whole subtree, below the top level.
        archivID = read_Archiv_Id()
        ' Parent Nothing and parent ID 0 select the records with ParentKey 0 as top-level entries;
        ' the level -1 is not used on that path, because top-level rows are added at level 0.
        fill_StrukturRek(lCollOfStrukRecs, Nothing, 0, -1)

        'Nicht zugeordnete Projekte sichtbar machen
        TreeAuswahl.Nodes.Add("ST-1", ModAllgTranNet.Trt("Nicht zugeordnete Projekte"), 1, 0).Tag = "ST-1"
        ' The "ST-1" row is the last grid row when the project pass reaches it. Unassigned
        ' projects are appended after it without moving, and fill_ProjsUnderStruk removes it if it
        ' is still the last row.
        C1FlexGrid1.Rows.AddNode(0)
        C1FlexGrid1(C1FlexGrid1.Rows.Count - 1, treeColumnInGrid) = ModAllgTranNet.Trt("Nicht zugeordnete Projekte")
        ' "ST-1" parses to structure ID -1 in fill_ProjsUnderOneNodesStruk, which sends this group
        ' to the unassigned-projects branch.
        C1FlexGrid1.Rows(C1FlexGrid1.Rows.Count - 1).UserData = "ST-1"
        C1FlexGrid1.SetCellImage(C1FlexGrid1.Rows.Count - 1, treeColumnInGrid, ImageList1.Images(1))

        Return True


    End Function

    ''' <summary>
    ''' Returns Vers_ArchivID from the first ProVers record, or 0 if there is no record or the value
    ''' is NULL.
    ''' </summary>
    Private Function read_Archiv_Id() As Integer
        Dim lBaseProj As New cBaseProjekt
        Dim intResult As Integer

        Dim lCollOfRecs As List(Of System.Collections.Hashtable)
        Dim lSql As String
        lSql = "SELECT Vers_ArchivID FROM ProVers"

        lCollOfRecs = Qualevia.Allgemein.DB.BPDBEngine.SetUpSELECT(lBaseProj.FullDatabaseName, lSql)

        For Each lRecord In lCollOfRecs
            If IsDBNull(lRecord.Item("Vers_ArchivID".ToUpper)) Then
                intResult = 0
            Else
                intResult = CInt(lRecord.Item("Vers_ArchivID".ToUpper))
            End If
            ' Only the first record counts; later records are ignored.
            Exit For
        Next

        Return intResult
    End Function

    ''' <summary>
    ''' Adds one tree node and one grid row for each record whose ParentKey equals parParentID, then
    ''' recurses with that record's ID. Example with records (1,A,0), (2,B,1), (3,C,1), (4,D,0) and
    ''' archivID 3: A becomes a root at grid level 0, B is added under it at level 1, C is skipped,
    ''' and D becomes a second root. The grid rows then read A, B, D.
    ''' </summary>
    Private Function fill_StrukturRek(ByVal parCollectionOfStruk As List(Of System.Collections.Hashtable), ByVal parParentNode As TreeNode, ByVal parParentID As Integer, ByVal parParentRowLevel As Integer) As Boolean
        Dim lCollOfStrukRecsNext As New List(Of System.Collections.Hashtable)
        Dim lNodeStruktur As TreeNode = parParentNode
        Dim lStrukturID As Integer = 0
        Dim lNodeStrukturText As String = ""

        lCollOfStrukRecsNext.Clear()
        For Each lRec In parCollectionOfStruk
            ' The recursion ends where no record names the current ID as its ParentKey.
            If CInt(lRec.Item("ParentKey".ToUpper)) = parParentID Then
                lCollOfStrukRecsNext.Add(lRec)
            End If
        Next

        ' A parent of Nothing means the top level: nodes go straight into TreeAuswahl and rows go
        ' in at level 0, with no archive check. The nested branch adds under the parent node at
        ' parParentRowLevel + 1.
        If lNodeStruktur Is Nothing Then
            For Each lRecord In lCollOfStrukRecsNext
                lNodeStrukturText = IIf(IsDBNull(lRecord.Item("StrukturBez".ToUpper)) = True, "", lRecord.Item("StrukturBez".ToUpper).ToString).ToString
                lStrukturID = lRecord.Item("ID".ToUpper)
                lNodeStruktur = TreeAuswahl.Nodes.Add("ST" & lStrukturID, lNodeStrukturText)
                ' Rows are appended depth-first in the same order as the tree, so a row added at
                ' the end falls under the right outline parent.
                C1FlexGrid1.Rows.AddNode(0)
                C1FlexGrid1(C1FlexGrid1.Rows.Count - 1, treeColumnInGrid) = lNodeStrukturText
                C1FlexGrid1.Rows(C1FlexGrid1.Rows.Count - 1).UserData = "ST" & lStrukturID
                C1FlexGrid1.SetCellImage(C1FlexGrid1.Rows.Count - 1, treeColumnInGrid, ImageList1.Images(1))
                Dim blnHasOnlyReadAccessOnStructure As Boolean = False
                ' A structure without read permission is still shown, but with image 2 in the
                ' tree; its grid image stays image 1.
                If modUserVerwLoginNET.UserHatLeseBerechtigungFromDic("ST", lStrukturID.ToString, Nothing, blnHasOnlyReadAccessOnStructure) Then
                    lNodeStruktur.SelectedImageIndex = 0  '0
                    lNodeStruktur.ImageIndex = 1
                    lNodeStruktur.Tag = "ST" & lStrukturID.ToString
                Else
                    lNodeStruktur.SelectedImageIndex = 2
                    lNodeStruktur.ImageIndex = 2      ' 2   
                    lNodeStruktur.Tag = "ST" & lStrukturID.ToString
                End If

                lNodeStruktur.Expand()

                ' Passes the outline level of the row just added, so its children go one level
                ' deeper.
                fill_StrukturRek(parCollectionOfStruk, lNodeStruktur, lStrukturID, C1FlexGrid1.Rows(C1FlexGrid1.Rows.Count - 1).Node.Level)
            Next
        Else
            For Each lRecord In lCollOfStrukRecsNext
                ' The archive structure and everything under it are left out of both controls.
                If CInt(lRecord.Item("ID".ToUpper)) <> archivID Then
                    lNodeStrukturText = IIf(IsDBNull(lRecord.Item("StrukturBez".ToUpper)) = True, "", lRecord.Item("StrukturBez".ToUpper).ToString).ToString
                    lStrukturID = lRecord.Item("ID".ToUpper)
                    Dim nodeStruk As TreeNode = Nothing
                    nodeStruk = lNodeStruktur.Nodes.Add("ST" & lStrukturID, lNodeStrukturText)
                    C1FlexGrid1.Rows.AddNode(parParentRowLevel + 1)
                    C1FlexGrid1(C1FlexGrid1.Rows.Count - 1, treeColumnInGrid) = lNodeStrukturText
                    C1FlexGrid1.Rows(C1FlexGrid1.Rows.Count - 1).UserData = "ST" & lStrukturID
                    C1FlexGrid1.SetCellImage(C1FlexGrid1.Rows.Count - 1, treeColumnInGrid, ImageList1.Images(1))
                    Dim blnHasOnlyReadAccessOnStructure As Boolean = False
                    If modUserVerwLoginNET.UserHatLeseBerechtigungFromDic("ST", lStrukturID.ToString, Nothing, blnHasOnlyReadAccessOnStructure) Then
                        nodeStruk.SelectedImageIndex = 0  '0
                        nodeStruk.ImageIndex = 1      ' 1

                        nodeStruk.Tag = "ST" & lStrukturID.ToString
                    Else
                        nodeStruk.SelectedImageIndex = 2
                        nodeStruk.ImageIndex = 2      ' 2               
                        nodeStruk.Tag = "ST" & lStrukturID.ToString
                    End If

                    nodeStruk.Expand()

                    fill_StrukturRek(parCollectionOfStruk, nodeStruk, lStrukturID, C1FlexGrid1.Rows(C1FlexGrid1.Rows.Count - 1).Node.Level)
                End If
            Next
        End If
        Return True

    End Function


    ''' <summary>
    ''' Queries the filtered projects once and hands them, with the top-level structure nodes, to
    ''' the recursive placement. Afterwards it removes the "Nicht zugeordnete Projekte" group from
    ''' both controls if it received no projects.
    ''' </summary>
    Private Sub fill_ProjsUnderStruk()
        Dim lCollProRecs As List(Of System.Collections.Hashtable)
        Dim lSqlPro As String
        Dim lSqlProWhere As String
        Dim lSqlProOrder As String
        Dim baseProjekt As New cBaseProjekt
        lCollProRecs = Nothing
        ' "WHERE (1 = 1)" lets every clause from wHEREvonVars begin with AND.
        lSqlPro = "SELECT ID, ProNr, Probez, StrukturID FROM Projekt WHERE (1 = 1) "
        lSqlProWhere = wHEREvonVars()
        lSqlProOrder = "ORDER BY ProNr"
        lSqlPro = lSqlPro & lSqlProWhere & lSqlProOrder

        Try
            lCollProRecs = Qualevia.Allgemein.DB.BPDBEngine.SetUpSELECT(baseProjekt.FullDatabaseName, lSqlPro)

            fill_ProjsUnderOneNodesStruk(TreeAuswahl.Nodes, lCollProRecs, C1FlexGrid1.Nodes)
            ' Find returns an array; "ST-1" exists because fill_Struktur added it as a root node.
            Dim nodeStrukNichtZugeordnetesProject As TreeNode = TreeAuswahl.Nodes.Find("ST-1", False)(0)
            If Not nodeStrukNichtZugeordnetesProject Is Nothing Then
                If nodeStrukNichtZugeordnetesProject.Nodes.Count = 0 Then
                    TreeAuswahl.Nodes.RemoveByKey("ST-1")
                End If
            End If
            ' Unassigned projects are appended after the "ST-1" row, so if that row is still the
            ' last one it has no children, and cutting Rows.Count to its index removes it.
            Dim row As Integer = FindRowInUserData(C1FlexGrid1, "ST-1")
            If row = C1FlexGrid1.Rows.Count - 1 Then
                'Knoten "Nicht zugeordnete Projekte" löschen, weil alle Projekte zugeordnet sind
                C1FlexGrid1.Rows.Count = row
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the structure nodes at one tree level and adds each project belonging to a structure,
    ''' both as a child node and as a grid row under that structure's row. It then recurses into
    ''' each structure's children.
    ''' </summary>
    Private Sub fill_ProjsUnderOneNodesStruk(ByVal parNodeStrukturCollection As TreeNodeCollection,
                                             ByVal parProjsRecords As List(Of System.Collections.Hashtable),
                                             ByVal parNodeStrukturArrayGrid As C1.Win.C1FlexGrid.Node())
        For Each lNodeStruk As TreeNode In parNodeStrukturCollection
            ' Project nodes ("PR" tags) in the collection are skipped; only structures take
            ' projects.
            If lNodeStruk.Tag.ToString.Substring(0, 2) = "ST" Then
                Dim rowStruk As Integer = FindRowInUserData(C1FlexGrid1, lNodeStruk.Tag.ToString)
                Dim nodeStrukGrid As C1.Win.C1FlexGrid.Node = C1FlexGrid1.Rows(rowStruk).Node
                ' "ST12" gives 12, and "ST-1" gives -1, which takes the else branch for unassigned
                ' projects.
                Dim lStrukID As Integer = CInt(lNodeStruk.Tag.ToString.Substring(2))
                If lStrukID > 0 Then
                    'normale strukturen projekte hinzufuegen
                    For Each lRecord In parProjsRecords
                        ' Projects with a NULL StrukturID never match a real structure here; they
                        ' are handled only in the unassigned branch.
                        If IsDBNull(lRecord.Item("StrukturID".ToUpper)) = False AndAlso lRecord.Item("StrukturID".ToUpper) IsNot Nothing Then
                            Dim lProStrukID As Integer = CInt(lRecord.Item("StrukturID".ToUpper))
                            If lStrukID = lProStrukID Then
                                Dim blnHasOnlyReadAccessOnPro As Boolean = False
                                ' A project without read permission is left out entirely, unlike a
                                ' structure, which is shown with a different image.
                                If modUserVerwLoginNET.UserHatLeseBerechtigungFromDic("PR", lRecord.Item("ProNr".ToUpper).ToString, Nothing, blnHasOnlyReadAccessOnPro) Then
                                    Dim lNodeKey As Integer = lRecord.Item("ID".ToUpper)
                                    Dim lNodeProNr As String = lRecord.Item("ProNr".ToUpper).ToString
                                    Dim lProBez As String = ""
                                    If IsDBNull(lRecord.Item("ProBez".ToUpper)) = False Then
                                        lProBez = lRecord.Item("ProBez".ToUpper).ToString
                                    End If
                                    lNodeStruk.Nodes.Add("PR" & lNodeKey, lNodeProNr & "   " & lProBez,
                                                      4, 3).Tag = "PR" & lNodeKey
                                    ' AddNode puts the row at the end of the grid, where its
                                    ' outline parent would be whatever group ends the grid, so it
                                    ' is moved below.
                                    Dim node As C1.Win.C1FlexGrid.Node = C1FlexGrid1.Rows.AddNode(nodeStrukGrid.Level + 1)
                                    C1FlexGrid1(C1FlexGrid1.Rows.Count - 1, treeColumnInGrid) = lNodeProNr & "   " & lProBez
                                    C1FlexGrid1.Rows(C1FlexGrid1.Rows.Count - 1).UserData = "PR" & lNodeKey
                                    C1FlexGrid1.SetCellImage(C1FlexGrid1.Rows.Count - 1, treeColumnInGrid, ImageList1.Images(4))
                                    Dim numberOfChildren As Integer = getAllChildrenCountOfNode(C1FlexGrid1, nodeStrukGrid)
                                    ' The target index is just after the structure row's current
                                    ' descendants, so the project becomes its last child. For
                                    ' example, a structure at row 2 with 3 descendant rows sends
                                    ' the new row to index 6.
                                    node.Row.Move(CInt(nodeStrukGrid.Row.Index + numberOfChildren + 1))
                                End If
                            End If
                        End If
                    Next
                Else
                    'nicht zugeordnete projekte hinzufuegen
                    For Each lRecord In parProjsRecords
                        ' Unassigned means a StrukturID that is NULL, missing or 0.
                        If IsDBNull(lRecord.Item("StrukturID".ToUpper)) = True OrElse lRecord.Item("StrukturID".ToUpper) Is Nothing OrElse CInt(lRecord.Item("StrukturID".ToUpper)) = 0 Then
                            Dim blnHasOnlyReadAccessOnPro As Boolean = False
                            If modUserVerwLoginNET.UserHatLeseBerechtigungFromDic("PR", lRecord.Item("ProNr".ToUpper).ToString, Nothing, blnHasOnlyReadAccessOnPro) Then
                                Dim lNodeKey As Integer = lRecord.Item("ID".ToUpper)
                                Dim lNodeProNr As String = lRecord.Item("ProNr".ToUpper).ToString
                                Dim lProBez As String = ""
                                If IsDBNull(lRecord.Item("ProBez".ToUpper)) = False Then
                                    lProBez = lRecord.Item("ProBez".ToUpper).ToString
                                End If
                                lNodeStruk.Nodes.Add("PR" & lNodeKey, lNodeProNr & "   " & lProBez,
                                                  4, 3).Tag = "PR" & lNodeKey
                                ' No move is needed, because the "ST-1" row and its children form
                                ' the end of the grid.
                                C1FlexGrid1.Rows.AddNode(nodeStrukGrid.Level + 1)
                                C1FlexGrid1(C1FlexGrid1.Rows.Count - 1, treeColumnInGrid) = lNodeProNr & "   " & lProBez
                                C1FlexGrid1.Rows(C1FlexGrid1.Rows.Count - 1).UserData = "PR" & lNodeKey
                                C1FlexGrid1.SetCellImage(C1FlexGrid1.Rows.Count - 1, treeColumnInGrid, ImageList1.Images(4))
                            End If
                        End If
                    Next
                End If
                ' The child collection now also holds the project nodes just added, which the tag
                ' check skips.
                fill_ProjsUnderOneNodesStruk(lNodeStruk.Nodes, parProjsRecords, nodeStrukGrid.Nodes)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Counts all descendants of an outline node, not only its direct children. For a node with 2
    ''' children, one of which has 3 children, it returns 2 + 3 = 5. The grid argument is only
    ''' passed along.
    ''' </summary>
    Private Function getAllChildrenCountOfNode(ByVal parC1FlexGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal parParentNode As C1.Win.C1FlexGrid.Node) As Integer
        Dim intResultCount As Integer = 0
        If parParentNode.Children > 0 Then
            intResultCount = intResultCount + parParentNode.Children
            For Each childNode As C1.Win.C1FlexGrid.Node In parParentNode.Nodes
                intResultCount = intResultCount + getAllChildrenCountOfNode(parC1FlexGrid, childNode)
            Next
        End If
        Return intResultCount
    End Function

    ''' <summary>
    ''' Scans rows from the top and returns the index of the first row whose UserData string equals
    ''' parString, or -1 if there is none.
    ''' </summary>
    Private Function FindRowInUserData(ByVal parC1FlexGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal parString As String) As Integer
        Dim intResult As Integer = -1
        For lRow As Integer = 0 To parC1FlexGrid.Rows.Count - 1
            If parC1FlexGrid.Rows(lRow).UserData.ToString = parString Then
                intResult = lRow
                Exit For
            End If
        Next
        Return intResult
    End Function

    ''' <summary>
    ''' Builds a flat list with every readable project as a root node and a level-0 grid row, in
    ''' ProNr order, using the same filters as the structure view.
    ''' </summary>
    Private Sub buildTree_ProjekteOnly()
        Dim bCont As Boolean


        NeuToolStripButton.Enabled = True

        'Wenn die festgelegte MaxAnzProjs erreicht ist...
        If mvarInMaxAnzProjs > 0 Then
            Dim lLongVal As Integer
            ' Unlike buildTree_StrukturenMitProjekten, the project count is queried only when a
            ' limit is set.
            lLongVal = FunktionenNET.lGetProjektAnzahl()
            If lLongVal >= mvarInMaxAnzProjs Then NeuToolStripButton.Enabled = False
        End If


        ' Only the New button and its separator are enabled and shown here; the structure buttons
        ' keep their current state.
        ToolStripSeparator3.Enabled = True


        'Wenn die Tools zur Verfügung stehen sollen
        NeuToolStripButton.Visible = True


        ToolStripSeparator3.Visible = True

        Dim lCollProRecs As List(Of System.Collections.Hashtable)
        Dim lSql As String
        Dim lWHERE As String

        'Recordset Projekt Select 
        Dim baseProjekt As New cBaseProjekt
        lCollProRecs = Nothing
        lSql = "SELECT ID, ProNr, Probez, StrukturID FROM Projekt WHERE (1 = 1) "

        lWHERE = wHEREvonVars()
        lSql = lSql & lWHERE & "ORDER BY ProNr"

        Try

            lCollProRecs = Qualevia.Allgemein.DB.BPDBEngine.SetUpSELECT(baseProjekt.FullDatabaseName, lSql)

            For Each lRecord In lCollProRecs
                Dim blnHasOnlyReadAccessOnPro As Boolean = False
                ' The check runs on ProNr; projects that fail it get no node and no row.
                If modUserVerwLoginNET.UserHatLeseBerechtigungFromDic("PR", lRecord.Item("ProNr".ToUpper).ToString, Nothing, blnHasOnlyReadAccessOnPro) Then
                    Dim lNodeKey As Integer = lRecord.Item("ID".ToUpper)
                    Dim lNodeProNr As String = lRecord.Item("ProNr".ToUpper).ToString
                    Dim lProBez As String = ""
                    If IsDBNull(lRecord.Item("ProBez".ToUpper)) = False Then
                        lProBez = lRecord.Item("ProBez".ToUpper).ToString
                    End If
                    TreeAuswahl.Nodes.Add("PR" & lNodeKey, lNodeProNr & "   " & lProBez,
                                          4, 3).Tag = "PR" & lNodeKey

                    C1FlexGrid1.Rows.AddNode(0)
                    C1FlexGrid1(C1FlexGrid1.Rows.Count - 1, treeColumnInGrid) = lNodeProNr & "   " & lProBez
                    C1FlexGrid1.Rows(C1FlexGrid1.Rows.Count - 1).UserData = "PR" & lNodeKey
                    C1FlexGrid1.SetCellImage(C1FlexGrid1.Rows.Count - 1, treeColumnInGrid, ImageList1.Images(4))
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Builds the WHERE tail for the project queries from the form's settings. Every clause starts
    ''' with AND, to follow "WHERE (1 = 1) ". With closed projects hidden, no student mode and a
    ''' filter of P12, it yields the status clause, the Gesichert = 0 OR NULL clause and
    ''' "[Projekt].[ProNr] LIKE 'P12%'".
    ''' </summary>
    Private Function wHEREvonVars() As String
        Dim lWHERE As String
        lWHERE = ""


        ' Projects with Projektstatus 0 are excluded unless closed projects are to be shown.
        If mvarInShowGeschlosseneProjekte = False Then
            lWHERE = lWHERE & "AND NOT (Projektstatus = 0) "
        End If

        ' Student mode shows only projects with Gesichert = -1; otherwise only those with 0 or
        ' NULL are shown.
        If mvarInIsStudent = True Then
            'bei studenten wird ein feld unterlegt
            lWHERE = lWHERE & " AND ([Projekt].[Gesichert] = -1) "
        Else
            lWHERE = lWHERE & " AND ([Projekt].[Gesichert] = 0 OR [Projekt].[Gesichert] IS NULL) "
        End If

        If InProNrFilter <> "" And InProNrFilter.StartsWith("---") = False Then
            ' A prefix match; single quotes are doubled so that the filter text stays inside the
            ' SQL literal.
            lWHERE = lWHERE & "AND [Projekt].[ProNr] LIKE '" & InProNrFilter.Replace("'", "''") & "%' "
        Else
            ' An empty filter, or the "--- ... ---" no-filter entry, resets the combo box to index
            ' 0, which can raise its SelectedIndexChanged handler.
            cmbProFilter.SelectedIndex = 0
        End If

        ' The structure filter applies only when the tree is not the structure-with-projects view.
        If whatKindOfTree <> TREE_STRUKTUREN_MIT_PROJEKTEN Then
            If InStrukturIDFilter > -1 Then
                Dim ShowUnassProjs As Boolean
                ShowUnassProjs = mvarInShowUnassignedProjekts
                lWHERE = lWHERE & "AND " & GetProHutWhereClause(InStrukturIDFilter, ShowUnassProjs)
                ' Keeps a space before the next clause, whether or not GetProHutWhereClause ended
                ' with one.
                If lWHERE.EndsWith(" ") = False Then lWHERE = lWHERE & " "
                ' Without the option to show unassigned projects, projects with StrukturID NULL or
                ' 0 are dropped.
                If ShowUnassProjs = False Then lWHERE = lWHERE & "AND (NOT (StrukturID IS NULL) AND (StrukturID <> 0)) "
            End If
        End If
        Return lWHERE
    End Function


    ''' <summary>
    ''' Rebuilds the filter list from the stored entries and selects parPositionToStr, adding it if
    ''' it is missing. The button image and a yellow background mark an active filter; white means
    ''' none.
    ''' </summary>
    Private Sub fill_cmbProFilter(ByVal parPositionToStr As String, ByVal parNoSelectIndexChanged As Boolean)
        Dim Auswahl As String
        Dim ii As Integer
        cmbProFilter.Items.Clear()
        ' Index 0 is always the no-filter entry, and the "---" prefix is how wHEREvonVars and this
        ' method recognise it.
        cmbProFilter.Items.Add("--- " & ModAllgTranNet.Trt("Kein Projektfilter") & " ---")
        Auswahl = ModBpIniNET.Bechwin_Eintrag("Projektfilter", "ALLGEMEIN", "")
        ' Stored filters are separated by Chr(158); blank pieces are skipped.
        Dim projFilter() As String = Auswahl.Split(Chr(158))
        For Each zeile In projFilter
            If zeile.Trim <> "" Then
                cmbProFilter.Items.Add(zeile.Trim)
            End If
        Next
        'Anfangsfarbe comboColor
        btnProFilter.ImageKey = "btnprofilter_weiss"
        cmbProFilter.BackColor = Color.White


        '** Wir aktivieren den Index "--- Kein Projektfilter---".

        If parNoSelectIndexChanged = True Then
            ' Only this reset to index 0 is shielded from the handler; the selections made further
            ' down do raise SelectedIndexChanged.
            RemoveHandler cmbProFilter.SelectedIndexChanged, AddressOf cmbProFilter_SelectedIndexChanged
        End If
        cmbProFilter.SelectedIndex = 0
        If parNoSelectIndexChanged = True Then
            AddHandler cmbProFilter.SelectedIndexChanged, AddressOf cmbProFilter_SelectedIndexChanged
        End If


        '** Farbe gelb bleibt nur, wenn ein Pro-Filter nicht in der Liste vorhanden ist...
        cmbProFilter.BackColor = Color.White
        ' If parPositionToStr equals the no-filter text, the loop matches index 0 and sets yellow,
        ' and the check below turns it white again.
        If parPositionToStr <> "" Then
            For ii = 0 To cmbProFilter.Items.Count - 1 Step 1
                If cmbProFilter.Items(ii).ToString = parPositionToStr Then
                    cmbProFilter.SelectedIndex = ii
                    btnProFilter.ImageKey = "btnprofilter_gelb"
                    cmbProFilter.BackColor = Color.FromArgb(255, 255, 168)
                    Exit For
                End If
            Next
            ' A filter that is not in the stored list is appended and selected, so it still shows
            ' as active.
            If parPositionToStr.StartsWith("---") = False And cmbProFilter.SelectedIndex = 0 Then
                cmbProFilter.Items.Add(parPositionToStr)
                cmbProFilter.SelectedIndex = cmbProFilter.Items.Count - 1
                btnProFilter.ImageKey = "btnprofilter_gelb"
                cmbProFilter.BackColor = Color.FromArgb(255, 255, 168)
            End If
            '** Besondere Bedingung!
            '* Wir starten die Ausgabe mit einem Grund-Projektfilter.
            '* Wird dieser gelöscht (durch die Wahl des Listen Index == 0 etc.) muss die
            '* Hintergrundfarbe wieder weiss sein, auch wenn der Navigationline-Start-Wert
            '* "parPositionToStr" bestehen bleibt (weil zu einem geöffneten Projekt gesprungen
            '* wurde und die Rücknavigierung zur allerersten Quelle läuft).
            '*21.02.2019
            If cmbProFilter.SelectedIndex = 0 Then
                ' Index 0 means no project filter, whatever parPositionToStr was.
                btnProFilter.ImageKey = "btnprofilter_weiss"
                cmbProFilter.BackColor = Color.White
            End If

        End If

        ' A stored NurAktivStatus other than "0" marks the filter as active, even when index 0 is
        ' selected.
        Dim strWert As String = ModBpIniNET.Bechwin_Eintrag("Projektfilter", "NurAktivStatus", 0)
        If strWert <> "0" Then
            btnProFilter.ImageKey = "btnprofilter_gelb"
            cmbProFilter.BackColor = Color.FromArgb(255, 255, 168)
        End If

    End Sub

    ''' <summary>
    ''' Loads the three images under the keys that fill_cmbProFilter assigns as ImageKey; clearing
    ''' first keeps repeated calls from adding the keys twice.
    ''' </summary>
    Private Sub fill_imlBtnProFilter()

        imlBtnProFilter.Images.Clear()
        imlBtnProFilter.Images.Add("btnprofilter_weiss", My.Resources.btnprofilter_weiss)
        imlBtnProFilter.Images.Add("btnprofilter_gelb", My.Resources.btnprofilter_gelb)
        imlBtnProFilter.Images.Add("btnclearstrukturfilter", My.Resources.btnclearstrukturfilter)

    End Sub

    ''' <summary>
    ''' Returns a parenthesised condition matching projects in the given structure or in any
    ''' structure below it, or "" if GetAllSubStrukIds gives no IDs. If that call gives "5, 7" and
    ''' parMitStruIdIst_0 is True, the result is "([Projekt].[StrukturId] IN (5, 7, 0) OR
    ''' [Projekt].[StrukturId] IS NULL) ".
    ''' </summary>
    Public Function GetProHutWhereClause(ByVal parStrukId As Integer, ByVal parMitStruIdIst_0 As Boolean) As String
        Dim strResult As String = ""
        Dim strSubstrukIdsParent As String = ""

        ' The string returned here is placed directly inside the IN list.
        strSubstrukIdsParent = GetAllSubStrukIds(parStrukId, False, Nothing)

        If parMitStruIdIst_0 = True Then
            ' Adding 0 to the IN list takes in projects with StrukturID 0. NULL never matches an
            ' IN list, so those rows are taken in with IS NULL below.
            strSubstrukIdsParent = strSubstrukIdsParent & ", 0"
        End If

        ' A blank list gives an empty string, so no IN clause is built.
        If strSubstrukIdsParent.Trim <> "" Then
            strResult = "([Projekt].[StrukturId] IN (" & strSubstrukIdsParent & ")" & If(parMitStruIdIst_0, " OR [Projekt].[StrukturId] IS NULL", "") & ") "
        Else
            strResult = ""
        End If

        Return strResult
    End Function



End Class
