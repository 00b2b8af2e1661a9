' Loads projects from the Projekt table joined to TBPROJOBJ and shows each one in two views: a
' node in the TreeAuswahl TreeView and a node in the tree of C1FlexGrid1. The three builders share
' the same query and the same row loop. Each row is skipped if it repeats the previous project
' number or if the user lacks read permission for it. The grid only receives a project when its
' .BP3OB file exists under the OBJEKT path. Two builders first fill structure rows with
' fill_Struktur and hang projects beneath them, then call DeleteEmptyStruktures, while the Only
' variant puts every project at the top level.
Imports Qualevia.Allgemein.DB

Partial Public Class frmProjTree
    Inherits System.Windows.Forms.Form

#Region "declarations"
#End Region


    ''' <summary>
    ''' Builds both trees with projects nested under structure rows. Its body is the same as
    ''' buildTree_ProjekteMitAuftraegeZahlungen, so a change to one likely belongs in the other.
    ''' </summary>
    Private Sub buildTree_ProjekteMitAuftraege()
        ' Both flags stay False for the whole loop, so the TreeView and file-check branches are
        ' reached for every permitted project.
        Dim v_ProjektIstDa As Boolean = False
        Dim v_ObjektIstDa As Boolean = False
        Dim v_BaseProjekt As New cBaseProjekt
        Dim v_SqlDicList As List(Of Hashtable) = Nothing
        Dim sSql As String
        ' The inner join returns one row per linked TBPROJOBJ record, so a project can appear
        ' several times. ORDER BY ProNr keeps those repeats next to each other, which the
        ' duplicate check in the loop relies on.
        sSql = "SELECT Projekt.ID AS PROJEKTID, Projekt.ProNr AS PROJEKTNR, Projekt.Probez AS PROJEKTBEZ, Projekt.StrukturID AS PROJEKTSTRUKTURID "
        sSql = sSql & "FROM Projekt INNER JOIN TBPROJOBJ ON TBPROJOBJ.LIDPROJ = Projekt.ID "
        ' "WHERE 1 = 1" keeps the statement valid even when wHEREvonVars adds no condition.
        sSql = sSql & "WHERE 1 = 1 "
        sSql = sSql & wHEREvonVars()
        sSql = sSql & "ORDER BY Projekt.ProNr "
        Try
            ' Structure rows must exist before the loop, because FindRowInUserData looks them up
            ' by their "ST…" UserData when placing each project.
            fill_Struktur(False)
            ' Each Hashtable is one result row keyed by the upper-case column aliases from the
            ' SELECT, so every lookup below uses ToUpper.
            v_SqlDicList = BPDBEngine.SetUpSELECT(v_BaseProjekt.FullDatabaseName, sSql)
            Dim aktProjekt As String = ""
            For Each dic As Hashtable In v_SqlDicList
                ' Skips a row whose number equals the last project processed; rows 4711, 4711,
                ' 4712 yield two projects. aktProjekt is only updated at the loop end, so a
                ' rejected project's repeats are checked for permission again.
                If aktProjekt = dic("PROJEKTNR".ToUpper).ToString Then Continue For
                ' Read permission is checked per project number with object type "PR"; denied
                ' projects appear in neither view.
                If Not modUserVerwLoginNET.UserHatLeseBerechtigungFromDic("PR", dic("PROJEKTNR".ToUpper).ToString, Nothing, False) Then
                    Continue For
                End If
                Dim v_Projekt_ID As Integer
                v_Projekt_ID = CInt(dic("PROJEKTID".ToUpper))
                Dim v_Projekt_Nr As String
                v_Projekt_Nr = dic("PROJEKTNR".ToUpper).ToString
                Dim v_Projekt_Bez As String = ""
                ' A DBNull or missing description leaves an empty string, so the display text
                ' becomes the number followed by three spaces.
                If Not IsDBNull(dic("PROJEKTBEZ".ToUpper)) AndAlso dic("PROJEKTBEZ".ToUpper) IsNot Nothing Then
                    v_Projekt_Bez = dic("PROJEKTBEZ".ToUpper).ToString
                End If
                Dim v_Projekt_StrukturID As Integer = 0
                ' A null, zero or negative StrukturID stays 0, so the project is placed under the
                ' "ST-1" row.
                If Not IsDBNull(dic("PROJEKTSTRUKTURID".ToUpper)) AndAlso CInt(dic("PROJEKTSTRUKTURID".ToUpper)) > 0 Then
                    v_Projekt_StrukturID = CInt(dic("PROJEKTSTRUKTURID".ToUpper))
                End If
                If v_ProjektIstDa = False Then
                    With Me.TreeAuswahl.Nodes
                        Dim newNode As Windows.Forms.TreeNode
                        ' Key and Tag both carry "PR" plus the ID, e.g. ID 17 gives "PR17". The
                        ' text is "number   description", with image index 4 and selected-image
                        ' index 3.
                        newNode = .Add("PR" & v_Projekt_ID, v_Projekt_Nr & "   " & v_Projekt_Bez, 4, 3)
                        newNode.Tag = "PR" & v_Projekt_ID
                        ' The placeholder child, keyed "DU" plus the ID, gives the node an expand
                        ' marker before any real children exist.
                        newNode.Nodes.Add("DU" & v_Projekt_ID, Chr(158) & "Dummyknoten Aufträge und Zahlungen", 4, 3)
                    End With
                End If
                If v_ObjektIstDa = False Then
                    ' Only projects whose "<number>.BP3OB" file exists in the OBJEKT path go into
                    ' the grid, while the TreeView above gets every permitted project.
                    If FunktionenNET.UexistNet(ModBpIniNET.WinPfad("OBJEKT", False) & v_Projekt_Nr & ".BP3OB", False, False) Then
                        ' The "ST-1" row is the default parent for projects without a usable
                        ' structure ID.
                        Dim v_Row_Index_1 As Integer = FindRowInUserData(C1FlexGrid1, "ST-1")
                        Dim beginRow As C1.Win.C1FlexGrid.Row = C1FlexGrid1.Rows(v_Row_Index_1)
                        If v_Projekt_StrukturID > 0 Then
                            Dim v As Integer = FindRowInUserData(C1FlexGrid1, "ST" & v_Projekt_StrukturID.ToString)
                            Dim r As C1.Win.C1FlexGrid.Row = Nothing
                            ' Only an index inside the non-fixed rows is accepted; otherwise
                            ' beginRow stays on the "ST-1" row.
                            If v >= C1FlexGrid1.Rows.Fixed AndAlso v <= C1FlexGrid1.Rows.Count - 1 Then
                                r = C1FlexGrid1.Rows(v)
                            End If
                            If r IsNot Nothing Then
                                beginRow = r
                            End If
                        End If
                        ' Fallback: the project is appended as a top-level node at the end of the
                        ' grid.
                        If beginRow Is Nothing Then
                            ' AddNode(0) appends the row at the bottom, so Rows.Count - 1
                            ' addresses the new project row here, and after AddNode(1) it
                            ' addresses its child.
                            Dim root As C1.Win.C1FlexGrid.Node = C1FlexGrid1.Rows.AddNode(0)
                            C1FlexGrid1(C1FlexGrid1.Rows.Count() - 1, treeColumnInGrid) = v_Projekt_Nr & "   " & v_Projekt_Bez
                            C1FlexGrid1.Rows(C1FlexGrid1.Rows.Count - 1).UserData = "PR" & v_Projekt_ID
                            C1FlexGrid1.SetCellImage(C1FlexGrid1.Rows.Count - 1, treeColumnInGrid, ImageList1.Images(4))

                            Dim child As C1.Win.C1FlexGrid.Node = C1FlexGrid1.Rows.AddNode(1)
                            C1FlexGrid1(C1FlexGrid1.Rows.Count() - 1, treeColumnInGrid) = Chr(158) & "Dummyknoten Aufträge und Zahlungen"
                            C1FlexGrid1.Rows(C1FlexGrid1.Rows.Count - 1).UserData = "DU" & v_Projekt_ID
                            C1FlexGrid1.SetCellImage(C1FlexGrid1.Rows.Count - 1, treeColumnInGrid, ImageList1.Images(4))
                            ' The BeforeCollapse handler is detached while the new node is
                            ' collapsed, so this programmatic collapse does not run
                            ' C1FlexGrid1_BeforeCollapse. It is reattached right after.
                            RemoveHandler C1FlexGrid1.BeforeCollapse, AddressOf C1FlexGrid1_BeforeCollapse
                            root.Expanded = False
                            AddHandler C1FlexGrid1.BeforeCollapse, AddressOf C1FlexGrid1_BeforeCollapse
                        Else
                            ' As LastChild of the structure node, the new row sits inside the grid
                            ' rather than at its end, so rows are addressed through root.Row.Index
                            ' and child.Row.Index instead of Rows.Count - 1.
                            Dim root As C1.Win.C1FlexGrid.Node = beginRow.Node.AddNode(C1.Win.C1FlexGrid.NodeTypeEnum.LastChild, v_Projekt_Nr & "   " & v_Projekt_Bez)
                            root.Row.UserData = "PR" & v_Projekt_ID
                            C1FlexGrid1.SetCellImage(root.Row.Index, treeColumnInGrid, ImageList1.Images(4))
                            Dim MerkeRowIndex_PRJ As Integer = root.Row.Index
                            ' Same "DU" placeholder as in the TreeView, so the grid node also
                            ' shows as expandable.
                            Dim child As C1.Win.C1FlexGrid.Node = root.AddNode(C1.Win.C1FlexGrid.NodeTypeEnum.LastChild, Chr(158) & "Dummyknoten Aufträge und Zahlungen")
                            C1FlexGrid1.Rows(child.Row.Index).UserData = "DU" & v_Projekt_ID
                            C1FlexGrid1.SetCellImage(child.Row.Index, treeColumnInGrid, ImageList1.Images(4))
                            RemoveHandler C1FlexGrid1.BeforeCollapse, AddressOf C1FlexGrid1_BeforeCollapse
                            root.Expanded = False
                            AddHandler C1FlexGrid1.BeforeCollapse, AddressOf C1FlexGrid1_BeforeCollapse
                        End If
                    End If
                End If

                ' Remembered only for projects that passed the permission check, for the duplicate
                ' test at the top of the loop.
                aktProjekt = v_Projekt_Nr
            Next
            ' Runs once after every project has been placed; an exception in the loop skips it.
            DeleteEmptyStruktures()
        Catch ex As System.Exception
            ' Any failure in the structure fill, query or loop ends the build and shows only the
            ' message, leaving both trees with whatever was added so far.
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Variant without structure rows: it does not call fill_Struktur, read StrukturID or call
    ''' DeleteEmptyStruktures, and adds every grid project at level 0.
    ''' </summary>
    Private Sub buildTree_ProjekteMitAuftraegeOnly()
        Dim v_ProjektIstDa As Boolean = False
        Dim v_ObjektIstDa As Boolean = False
        Dim v_BaseProjekt As New cBaseProjekt
        Dim v_SqlDicList As List(Of Hashtable) = Nothing
        Dim sSql As String
        sSql = "SELECT Projekt.ID AS PROJEKTID, Projekt.ProNr AS PROJEKTNR, Projekt.Probez AS PROJEKTBEZ, Projekt.StrukturID AS PROJEKTSTRUKTURID "
        sSql = sSql & "FROM Projekt INNER JOIN TBPROJOBJ ON TBPROJOBJ.LIDPROJ = Projekt.ID "
        sSql = sSql & "WHERE 1 = 1 "
        sSql = sSql & wHEREvonVars()
        sSql = sSql & "ORDER BY Projekt.ProNr "
        Try
            v_SqlDicList = BPDBEngine.SetUpSELECT(v_BaseProjekt.FullDatabaseName, sSql)
            Dim aktProjekt As String = ""
            For Each dic As Hashtable In v_SqlDicList
                ' Same adjacency-based duplicate skip as above, relying on ORDER BY ProNr.
                If aktProjekt = dic("PROJEKTNR".ToUpper).ToString Then Continue For
                If Not modUserVerwLoginNET.UserHatLeseBerechtigungFromDic("PR", dic("PROJEKTNR".ToUpper).ToString, Nothing, False) Then
                    Continue For
                End If
                Dim v_Projekt_ID As Integer
                v_Projekt_ID = CInt(dic("PROJEKTID".ToUpper))
                Dim v_Projekt_Nr As String
                v_Projekt_Nr = dic("PROJEKTNR".ToUpper).ToString
                Dim v_Projekt_Bez As String = ""
                If Not IsDBNull(dic("PROJEKTBEZ".ToUpper)) AndAlso dic("PROJEKTBEZ".ToUpper) IsNot Nothing Then
                    v_Projekt_Bez = dic("PROJEKTBEZ".ToUpper).ToString
                End If

                ' Always reached, since v_ProjektIstDa never changes.
                If v_ProjektIstDa = False Then
                    With Me.TreeAuswahl.Nodes
                        Dim newNode As Windows.Forms.TreeNode
                        newNode = .Add("PR" & v_Projekt_ID, v_Projekt_Nr & "   " & v_Projekt_Bez, 4, 3)
                        newNode.Tag = "PR" & v_Projekt_ID
                        newNode.Nodes.Add("DU" & v_Projekt_ID, Chr(158) & "Dummyknoten Aufträge und Zahlungen", 4, 3)
                    End With
                End If
                If v_ObjektIstDa = False Then
                    ' Projects without a .BP3OB file are left out of the grid only.
                    If FunktionenNET.UexistNet(ModBpIniNET.WinPfad("OBJEKT", False) & v_Projekt_Nr & ".BP3OB", False, False) Then
                        ' Appended at the grid end, so Rows.Count - 1 is the new project row and,
                        ' after AddNode(1), its placeholder child.
                        Dim root As C1.Win.C1FlexGrid.Node = C1FlexGrid1.Rows.AddNode(0)
                        C1FlexGrid1(C1FlexGrid1.Rows.Count() - 1, treeColumnInGrid) = v_Projekt_Nr & "   " & v_Projekt_Bez
                        C1FlexGrid1.Rows(C1FlexGrid1.Rows.Count - 1).UserData = "PR" & v_Projekt_ID
                        C1FlexGrid1.SetCellImage(C1FlexGrid1.Rows.Count - 1, treeColumnInGrid, ImageList1.Images(4))

                        Dim child As C1.Win.C1FlexGrid.Node = C1FlexGrid1.Rows.AddNode(1)
                        C1FlexGrid1(C1FlexGrid1.Rows.Count() - 1, treeColumnInGrid) = Chr(158) & "Dummyknoten Aufträge und Zahlungen"
                        C1FlexGrid1.Rows(C1FlexGrid1.Rows.Count - 1).UserData = "DU" & v_Projekt_ID
                        C1FlexGrid1.SetCellImage(C1FlexGrid1.Rows.Count - 1, treeColumnInGrid, ImageList1.Images(4))
                        ' The handler is detached so collapsing the fresh node does not trigger
                        ' C1FlexGrid1_BeforeCollapse.
                        RemoveHandler C1FlexGrid1.BeforeCollapse, AddressOf C1FlexGrid1_BeforeCollapse
                        root.Expanded = False
                        AddHandler C1FlexGrid1.BeforeCollapse, AddressOf C1FlexGrid1_BeforeCollapse
                    End If
                End If
                ' Updated only after a project passed permission, so the duplicate skip compares
                ' against the last accepted project.
                aktProjekt = v_Projekt_Nr
            Next
        Catch ex As System.Exception
            ' Errors end the loop and show the message, with the trees partly filled.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Has the same steps as buildTree_ProjekteMitAuftraege: structure fill, placement under "ST-1"
    ''' or the project's structure row, then DeleteEmptyStruktures.
    ''' </summary>
    Private Sub buildTree_ProjekteMitAuftraegeZahlungen()
        Dim v_ProjektIstDa As Boolean = False
        Dim v_ObjektIstDa As Boolean = False
        Dim v_BaseProjekt As New cBaseProjekt
        Dim v_SqlDicList As List(Of Hashtable) = Nothing
        Dim sSql As String
        sSql = "SELECT Projekt.ID AS PROJEKTID, Projekt.ProNr AS PROJEKTNR, Projekt.Probez AS PROJEKTBEZ, Projekt.StrukturID AS PROJEKTSTRUKTURID "
        sSql = sSql & "FROM Projekt INNER JOIN TBPROJOBJ ON TBPROJOBJ.LIDPROJ = Projekt.ID "
        sSql = sSql & "WHERE 1 = 1 "
        sSql = sSql & wHEREvonVars()
        sSql = sSql & "ORDER BY Projekt.ProNr "
        Try
            ' Must run before the query loop so the "ST" rows can be found for placement.
            fill_Struktur(False)
            v_SqlDicList = BPDBEngine.SetUpSELECT(v_BaseProjekt.FullDatabaseName, sSql)
            Dim aktProjekt As String = ""
            For Each dic As Hashtable In v_SqlDicList
                If aktProjekt = dic("PROJEKTNR".ToUpper).ToString Then Continue For
                If Not modUserVerwLoginNET.UserHatLeseBerechtigungFromDic("PR", dic("PROJEKTNR".ToUpper).ToString, Nothing, False) Then
                    Continue For
                End If
                Dim v_Projekt_ID As Integer
                v_Projekt_ID = CInt(dic("PROJEKTID".ToUpper))
                Dim v_Projekt_Nr As String
                v_Projekt_Nr = dic("PROJEKTNR".ToUpper).ToString
                Dim v_Projekt_Bez As String = ""
                If Not IsDBNull(dic("PROJEKTBEZ".ToUpper)) AndAlso dic("PROJEKTBEZ".ToUpper) IsNot Nothing Then
                    v_Projekt_Bez = dic("PROJEKTBEZ".ToUpper).ToString
                End If
                Dim v_Projekt_StrukturID As Integer = 0
                If Not IsDBNull(dic("PROJEKTSTRUKTURID".ToUpper)) AndAlso CInt(dic("PROJEKTSTRUKTURID".ToUpper)) > 0 Then
                    v_Projekt_StrukturID = CInt(dic("PROJEKTSTRUKTURID".ToUpper))
                End If
                If v_ProjektIstDa = False Then
                    With Me.TreeAuswahl.Nodes
                        Dim newNode As Windows.Forms.TreeNode
                        newNode = .Add("PR" & v_Projekt_ID, v_Projekt_Nr & "   " & v_Projekt_Bez, 4, 3)
                        newNode.Tag = "PR" & v_Projekt_ID
                        newNode.Nodes.Add("DU" & v_Projekt_ID, Chr(158) & "Dummyknoten Aufträge und Zahlungen", 4, 3)
                    End With
                End If
                If v_ObjektIstDa = False Then
                    If FunktionenNET.UexistNet(ModBpIniNET.WinPfad("OBJEKT", False) & v_Projekt_Nr & ".BP3OB", False, False) Then
                        ' Default parent row; a valid structure row found below replaces it.
                        Dim v_Row_Index_1 As Integer = FindRowInUserData(C1FlexGrid1, "ST-1")
                        Dim beginRow As C1.Win.C1FlexGrid.Row = C1FlexGrid1.Rows(v_Row_Index_1)
                        If v_Projekt_StrukturID > 0 Then
                            Dim v As Integer = FindRowInUserData(C1FlexGrid1, "ST" & v_Projekt_StrukturID.ToString)
                            Dim r As C1.Win.C1FlexGrid.Row = Nothing
                            ' An index outside the data rows keeps the "ST-1" parent.
                            If v >= C1FlexGrid1.Rows.Fixed AndAlso v <= C1FlexGrid1.Rows.Count - 1 Then
                                r = C1FlexGrid1.Rows(v)
                            End If
                            If r IsNot Nothing Then
                                beginRow = r
                            End If
                        End If
                        ' Without a parent row, the project is appended at the top level of the
                        ' grid.
                        If beginRow Is Nothing Then
                            Dim root As C1.Win.C1FlexGrid.Node = C1FlexGrid1.Rows.AddNode(0)
                            C1FlexGrid1(C1FlexGrid1.Rows.Count() - 1, treeColumnInGrid) = v_Projekt_Nr & "   " & v_Projekt_Bez
                            C1FlexGrid1.Rows(C1FlexGrid1.Rows.Count - 1).UserData = "PR" & v_Projekt_ID
                            C1FlexGrid1.SetCellImage(C1FlexGrid1.Rows.Count - 1, treeColumnInGrid, ImageList1.Images(4))

                            Dim child As C1.Win.C1FlexGrid.Node = C1FlexGrid1.Rows.AddNode(1)
                            C1FlexGrid1(C1FlexGrid1.Rows.Count() - 1, treeColumnInGrid) = Chr(158) & "Dummyknoten Aufträge und Zahlungen"
                            C1FlexGrid1.Rows(C1FlexGrid1.Rows.Count - 1).UserData = "DU" & v_Projekt_ID
                            C1FlexGrid1.SetCellImage(C1FlexGrid1.Rows.Count - 1, treeColumnInGrid, ImageList1.Images(4))
                            RemoveHandler C1FlexGrid1.BeforeCollapse, AddressOf C1FlexGrid1_BeforeCollapse
                            root.Expanded = False
                            AddHandler C1FlexGrid1.BeforeCollapse, AddressOf C1FlexGrid1_BeforeCollapse
                        Else
                            ' The project is nested as the last child of its structure row, and
                            ' its placeholder becomes the last child of the project.
                            Dim root As C1.Win.C1FlexGrid.Node = beginRow.Node.AddNode(C1.Win.C1FlexGrid.NodeTypeEnum.LastChild, v_Projekt_Nr & "   " & v_Projekt_Bez)
                            root.Row.UserData = "PR" & v_Projekt_ID
                            C1FlexGrid1.SetCellImage(root.Row.Index, treeColumnInGrid, ImageList1.Images(4))
                            Dim MerkeRowIndex_PRJ As Integer = root.Row.Index
                            Dim child As C1.Win.C1FlexGrid.Node = root.AddNode(C1.Win.C1FlexGrid.NodeTypeEnum.LastChild, Chr(158) & "Dummyknoten Aufträge und Zahlungen")
                            C1FlexGrid1.Rows(child.Row.Index).UserData = "DU" & v_Projekt_ID
                            C1FlexGrid1.SetCellImage(child.Row.Index, treeColumnInGrid, ImageList1.Images(4))
                            ' The handler is detached around the programmatic collapse so
                            ' C1FlexGrid1_BeforeCollapse is not run by it.
                            RemoveHandler C1FlexGrid1.BeforeCollapse, AddressOf C1FlexGrid1_BeforeCollapse
                            root.Expanded = False
                            AddHandler C1FlexGrid1.BeforeCollapse, AddressOf C1FlexGrid1_BeforeCollapse
                        End If
                    End If
                End If

                aktProjekt = v_Projekt_Nr
            Next
            ' Runs only after the loop finishes without an exception.
            DeleteEmptyStruktures()
        Catch ex As System.Exception
            ' The message is shown and building stops where the error occurred.
            MessageBox.Show(ex.Message)
        End Try
    End Sub


End Class
