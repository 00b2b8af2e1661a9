' Fills two views of one project/LV hierarchy from a single joined query: the TreeAuswahl tree
' view and the C1FlexGrid1 outline grid. Both builders compose a SELECT over Projekt joined to
' LVHeader. The query is narrowed by a status filter chosen from the start-menu constant and by
' wHEREvonVars, and is ordered by project number and then LV number, so each project's LVs arrive
' consecutively. While walking the rows, the builders add a project node whenever the project
' number changes and the user may read it, then add each readable LV under that project in both
' views; getLVImage chooses each LV's grid icon. buildTree_ProjekteMitLVs also hangs projects
' under structure rows that fill_Struktur has put in the grid first, and calls
' DeleteEmptyStruktures afterwards.
Imports C1.Win.C1FlexGrid
Imports Qualevia.Allgemein

Partial Public Class frmProjTree
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds a flat two-level outline. Each readable project becomes a root tree node and a
    ''' level-0 grid row, and each readable LV of it becomes a child tree node and a level-1 grid
    ''' row. No structure rows are involved, because fill_Struktur is not called here.
    ''' </summary>
    Private Sub buildTree_ProjekteMitLVsOnly(ByVal parStartMenuKonst As Integer)
        ' Nothing in this method sets either flag to True, so every "If Not alreadyAdded" block
        ' below runs and each row goes into both the tree and the grid.
        Dim alreadyAddedPR As Boolean = False
        Dim alreadyAddedST1 As Boolean = False
        Dim lclBaseProjekt As New cBaseProjekt
        Dim allLVsForProjekt As List(Of Hashtable) = Nothing
        Dim SqlString As String = ""

        SqlString = "SELECT Projekt.ID AS PROJEKTID, " & _
                                "Projekt.ProNr AS PROJEKTNR, " & _
                                "Projekt.Probez AS PROJEKTBEZ, " & _
                                "Projekt.StrukturID AS PROJEKTSTRUKTURID, " & _
                                "Projekt.IsRVProj AS PROJEKTISRVPROJ, " & _
                                "LVHeader.ProKosTyp AS LVHEADERPROKOSTYP, " & _
                                "LVHeader.ProjektID AS LVHEADERPROJEKTID, " & _
                                "LVHeader.ID AS LVHEADERID, " & _
                                "LVHeader.LVNr AS LVHEADERLVNR, " & _
                                "LVHeader.LVBezeichnung AS LVHEADERLVBEZEICHNUNG, " & _
                                "LVHeader.LVStatus AS LVHEADERLVSTATUS, " & _
                                "LVHeader.RP_SZ AS LVHEADERRP_SZ FROM Projekt " & _
                                "INNER JOIN LVHeader ON LVHeader.ProjektID = Projekt.ID " & _
                                "WHERE (1 = 1) "

        ' Start-menu constants 3400 and 3500 keep only LVs with status above 1, and 3600 keeps
        ' only those above 2. Any other value adds no status condition; for example, 3600 drops
        ' LVs with status 1 and 2.
        If parStartMenuKonst = 3400 OrElse _
            parStartMenuKonst = 3500 Then

            SqlString &= "AND (LVHeader.LVStatus > 1) "
        End If
        If parStartMenuKonst = 3600 Then
            SqlString &= "AND (LVHeader.LVStatus > 2) "
        End If

        ' The result is inserted between the AND conditions that follow WHERE (1 = 1) and the
        ' ORDER BY clause, so it must be empty or a run of further AND conditions ending in a
        ' space for the SQL to stay valid.
        SqlString &= wHEREvonVars()

        ' The loop detects a new project only by comparing PROJEKTNR with the previous row, so
        ' this ordering is required: a project's rows must be contiguous, and its LVs then appear
        ' in LVNr order beneath it.
        SqlString &= "ORDER BY Projekt.ProNr, LVHeader.LVNr "

        Try
            ' Each result row is read as a Hashtable, looked up by the upper-case column aliases
            ' from the SELECT list.
            allLVsForProjekt = Allgemein.DB.BPDBEngine.SetUpSELECT(lclBaseProjekt.FullDatabaseName, SqlString)

            ' Holds the number of the last project added to the views. It changes only when a
            ' project passes the read check, so it also decides which LVs may be attached.
            Dim protNr As String = ""
            For Each hshLV As Hashtable In allLVsForProjekt
                ' This is entered on the first row of each project. If the user lacks read rights,
                ' protNr keeps its old value, so the check repeats for every row of that project,
                ' and all of that project's LVs fail the protNr comparison below.
                If protNr <> hshLV.Item("PROJEKTNR".ToUpper).ToString Then
                    Dim UserHatBerechtigung As Boolean = UserHatLeseBerechtigungFromDic("PR", hshLV.Item("PROJEKTNR".ToUpper).ToString, Nothing, False)
                    If UserHatBerechtigung Then
                        'Vorsicht! Die Property ist der eigentliche Schlüssel!
                        Dim lclProjektNr As Integer = hshLV.Item("PROJEKTID".ToUpper)
                        Dim lclProjekt As String = hshLV.Item("PROJEKTNR".ToUpper).ToString
                        Dim projBez As String = ""
                        If Not IsDBNull(hshLV.Item("PROJEKTBEZ".ToUpper)) AndAlso Not hshLV.Item("PROJEKTBEZ".ToUpper) Is Nothing Then
                            projBez = hshLV.Item("PROJEKTBEZ".ToUpper).ToString
                        End If
                        Dim lvNr As String = ""
                        If Not IsDBNull(hshLV.Item("LVHEADERLVNR".ToUpper)) AndAlso Not hshLV.Item("LVHEADERLVNR".ToUpper) Is Nothing Then
                            lvNr = hshLV.Item("LVHEADERLVNR".ToUpper).ToString
                        End If


                        If Not alreadyAddedPR Then
                            ' The key and Tag are PR plus the project ID (for example, PR42), with
                            ' image indices 4 and 3 for the normal and selected states. LV nodes
                            ' are later added under the last root node, so this must remain the
                            ' newest root node.
                            Me.TreeAuswahl.Nodes.Add("PR" & lclProjektNr, _
                                                     lclProjekt & "   " & projBez, _
                                                     4, 3).Tag = "PR" & lclProjektNr
                        End If

                        If Not alreadyAddedST1 Then
                            'Virtuelle Struktur ST-1
                            Me.C1FlexGrid1.Rows.AddNode(0)
                            Me.C1FlexGrid1.Item(Me.C1FlexGrid1.Rows.Count - 1, treeColumnInGrid) = lclProjekt & "   " & projBez
                            Me.C1FlexGrid1.Rows(Me.C1FlexGrid1.Rows.Count - 1).UserData = "PR" & lclProjektNr
                            Me.C1FlexGrid1.SetCellImage(Me.C1FlexGrid1.Rows.Count - 1, treeColumnInGrid, Me.ImageList1.Images.Item(4))
                        End If

                        protNr = lclProjekt
                    End If
                End If
                ' The LV read right is checked against the project number, two underscores, the LV
                ' number and the suffix .BP3LV; for example, project P1 with LV 02 gives
                ' P1__02.BP3LV. This check also runs for the row that has just created the
                ' project.
                Dim UserHatBerechtigung2 As Boolean = UserHatLeseBerechtigungFromDic("LV", hshLV.Item("PROJEKTNR".ToUpper).ToString & "__" & hshLV.Item("LVHEADERLVNR".ToUpper).ToString & ".BP3LV", Nothing, False)
                ' The protNr comparison lets an LV through only when its own project is the one
                ' most recently added to both views.
                If UserHatBerechtigung2 AndAlso protNr = hshLV.Item("PROJEKTNR".ToUpper).ToString Then
                    'Vorsicht! Die Property ist der eigentliche Schlüssel!
                    Dim intProjektID As Integer = hshLV.Item("PROJEKTID".ToUpper)
                    Dim lclProjekt As String = hshLV.Item("PROJEKTNR".ToUpper).ToString
                    Dim projBez As String = ""
                    If Not IsDBNull(hshLV.Item("PROJEKTBEZ".ToUpper)) AndAlso Not hshLV.Item("PROJEKTBEZ".ToUpper) Is Nothing Then
                        projBez = hshLV.Item("PROJEKTBEZ".ToUpper).ToString
                    End If
                    Dim lvNr As String = ""
                    If Not IsDBNull(hshLV.Item("LVHEADERLVNR".ToUpper)) AndAlso Not hshLV.Item("LVHEADERLVNR".ToUpper) Is Nothing Then
                        lvNr = hshLV.Item("LVHEADERLVNR".ToUpper).ToString
                    End If
                    Dim LVBezeichnung As String = ""
                    If Not IsDBNull(hshLV.Item("LVHEADERLVBEZEICHNUNG".ToUpper)) AndAlso Not hshLV.Item("LVHEADERLVBEZEICHNUNG".ToUpper) Is Nothing Then
                        LVBezeichnung = hshLV.Item("LVHEADERLVBEZEICHNUNG".ToUpper).ToString
                    End If
                    Dim idLVHeader As Integer = hshLV.Item("LVHEADERID".ToUpper)
                    ' A missing or non-positive status falls back to 1, while RP_SZ and ProKosTyp
                    ' fall back to 0. AndAlso keeps CShort and CInt from being applied to DBNull.
                    Dim LVStatus As Int16 = 1
                    If Not IsDBNull(hshLV.Item("LVHEADERLVSTATUS".ToUpper)) AndAlso CShort(hshLV.Item("LVHEADERLVSTATUS".ToUpper)) > 0 Then
                        LVStatus = hshLV.Item("LVHEADERLVSTATUS".ToUpper)
                    End If
                    Dim RP_SZ As Integer = 0
                    If Not IsDBNull(hshLV.Item("LVHEADERRP_SZ".ToUpper)) AndAlso CInt(hshLV.Item("LVHEADERRP_SZ".ToUpper)) > 0 Then
                        RP_SZ = hshLV.Item("LVHEADERRP_SZ".ToUpper)
                    End If
                    Dim proKosTyp As Int16 = 0
                    If Not IsDBNull(hshLV.Item("LVHEADERPROKOSTYP".ToUpper)) AndAlso CShort(hshLV.Item("LVHEADERPROKOSTYP".ToUpper)) > 0 Then
                        proKosTyp = hshLV.Item("LVHEADERPROKOSTYP".ToUpper)
                    End If

                    'neue Struktur anlegen
                    If Not alreadyAddedPR Then
                        ' Attaches the LV under the last root node, which is its project because
                        ' LV rows follow their project in the ordered result. The key and Tag are
                        ' LV plus the LVHeader ID.
                        Me.TreeAuswahl.Nodes.Item(Me.TreeAuswahl.Nodes.Count - 1).Nodes.Add("LV" & idLVHeader, lvNr & "   " & LVBezeichnung, 6, 5).Tag = "LV" & idLVHeader
                    End If

                    If Not alreadyAddedST1 Then
                        ' Level 1 makes the LV a child of the level-0 project row appended before
                        ' it; the new row is again at the bottom of the grid.
                        Me.C1FlexGrid1.Rows.AddNode(1)
                        Me.C1FlexGrid1.Item(Me.C1FlexGrid1.Rows.Count - 1, treeColumnInGrid) = lvNr & "   " & LVBezeichnung
                        Me.C1FlexGrid1.Rows(Me.C1FlexGrid1.Rows.Count - 1).UserData = "LV" & idLVHeader

                        Dim img As System.Drawing.Image = getLVImage(LVStatus, RP_SZ, proKosTyp)
                        Me.C1FlexGrid1.SetCellImage(Me.C1FlexGrid1.Rows.Count - 1, treeColumnInGrid, img)

                    End If

                    protNr = lclProjekt

                End If
            Next

        Catch ex As Exception
            ' Any exception, whether from the query or while filling, is shown to the user and
            ' ends the build, and any nodes already added stay in both views.
            MessageBox.Show(ex.Message)
        End Try


    End Sub
    ''' <summary>
    ''' Works like buildTree_ProjekteMitLVsOnly, except that the grid first receives the rows from
    ''' fill_Struktur(False). Each project is then inserted under the row tagged ST plus its
    ''' StrukturID, or else under the row tagged ST-1, or at top level if neither row exists. LVs
    ''' become last children of their project row.
    ''' </summary>
    Private Sub buildTree_ProjekteMitLVs(ByVal parStartMenuKonst As Integer)
        Dim alreadyAddedPR As Boolean = False
        Dim alreadyAddedST1 As Boolean = False
        Dim lclBaseProjekt As New cBaseProjekt
        Dim allLVsForProjekt As List(Of Hashtable) = Nothing
        Dim SqlString As String = ""
        ' Holds the grid index of the current project's row, under which its LVs are attached. It
        ' starts at 0 but is read only after a project has been placed in this run, because LVs
        ' require protNr to match such a project.
        Dim rowIndexPreviousLV As Integer = 0

        SqlString = "SELECT Projekt.ID AS PROJEKTID, " & _
                                "Projekt.ProNr AS PROJEKTNR, " & _
                                "Projekt.Probez AS PROJEKTBEZ, " & _
                                "Projekt.StrukturID AS PROJEKTSTRUKTURID, " & _
                                "Projekt.IsRVProj AS PROJEKTISRVPROJ, " & _
                                "LVHeader.ProKosTyp AS LVHEADERPROKOSTYP, " & _
                                "LVHeader.ProjektID AS LVHEADERPROJEKTID, " & _
                                "LVHeader.ID AS LVHEADERID, " & _
                                "LVHeader.LVNr AS LVHEADERLVNR, " & _
                                "LVHeader.LVBezeichnung AS LVHEADERLVBEZEICHNUNG, " & _
                                "LVHeader.LVStatus AS LVHEADERLVSTATUS, " & _
                                "LVHeader.RP_SZ AS LVHEADERRP_SZ FROM Projekt " & _
                                "INNER JOIN LVHeader ON LVHeader.ProjektID = Projekt.ID " & _
                                "WHERE (1 = 1) "

        If parStartMenuKonst = 3400 OrElse _
            parStartMenuKonst = 3500 Then

            SqlString &= "AND (LVHeader.LVStatus > 1) "
        End If
        If parStartMenuKonst = 3600 Then
            SqlString &= "AND (LVHeader.LVStatus > 2) "
        End If

        SqlString &= wHEREvonVars()

        SqlString &= "ORDER BY Projekt.ProNr, LVHeader.LVNr "

        Try
            ' The structure rows must exist before the loop, because projects are located by their
            ' ST UserData and inserted beneath them.
            fill_Struktur(False)
            allLVsForProjekt = Allgemein.DB.BPDBEngine.SetUpSELECT(lclBaseProjekt.FullDatabaseName, SqlString)

            Dim protNr As String = ""
            For Each hshLV As Hashtable In allLVsForProjekt
                If protNr <> hshLV.Item("PROJEKTNR".ToUpper).ToString Then
                    Dim UserHatBerechtigung As Boolean = UserHatLeseBerechtigungFromDic("PR", hshLV.Item("PROJEKTNR".ToUpper).ToString, Nothing, False)
                    If UserHatBerechtigung Then
                        'Vorsicht! Die Property ist der eigentliche Schlüssel!
                        Dim lclProjektNr As Integer = hshLV.Item("PROJEKTID".ToUpper)
                        Dim lclProjekt As String = hshLV.Item("PROJEKTNR".ToUpper).ToString
                        Dim projBez As String = ""
                        If Not IsDBNull(hshLV.Item("PROJEKTBEZ".ToUpper)) AndAlso Not hshLV.Item("PROJEKTBEZ".ToUpper) Is Nothing Then
                            projBez = hshLV.Item("PROJEKTBEZ".ToUpper).ToString
                        End If
                        Dim lvNr As String = ""
                        If Not IsDBNull(hshLV.Item("LVHEADERLVNR".ToUpper)) AndAlso Not hshLV.Item("LVHEADERLVNR".ToUpper) Is Nothing Then
                            lvNr = hshLV.Item("LVHEADERLVNR".ToUpper).ToString
                        End If

                        ' A missing or non-positive StrukturID stays 0, which skips the ST lookup
                        ' so the project goes under the ST-1 row.
                        Dim StrukturID As Integer = 0
                        If Not IsDBNull(hshLV.Item("PROJEKTSTRUKTURID".ToUpper)) AndAlso CInt(hshLV.Item("PROJEKTSTRUKTURID".ToUpper)) > 0 Then
                            StrukturID = hshLV.Item("PROJEKTSTRUKTURID".ToUpper)
                        End If

                        If Not alreadyAddedPR Then
                            Me.TreeAuswahl.Nodes.Add("PR" & lclProjektNr, _
                                                     lclProjekt & "   " & projBez, _
                                                     4, 3).Tag = "PR" & lclProjektNr
                        End If

                        If Not alreadyAddedST1 Then
                            'Project folder anlegen
                            'versuch dieser Struktur in der Strukturliste einen Platz zu geben
                            Dim myRowST1 As Row = Me.C1FlexGrid1.Rows.Item(FindRowInUserData(Me.C1FlexGrid1, "ST-1"))
                            'Neu per 04.03.2019
                            If StrukturID > 0 Then
                                Dim ixRowPrest As Integer = FindRowInUserData(Me.C1FlexGrid1, "ST" & StrukturID.ToString)
                                Dim myRowPrest As Row = Nothing
                                ' Only an index inside the data rows counts as a match. An index
                                ' in the fixed rows or past the end leaves myRowPrest as Nothing,
                                ' and the ST-1 row stays the parent. For example, StrukturID 7
                                ' with an existing ST7 row places the project under ST7.
                                If ixRowPrest >= Me.C1FlexGrid1.Rows.Fixed AndAlso ixRowPrest <= Me.C1FlexGrid1.Rows.Count - 1 Then
                                    myRowPrest = Me.C1FlexGrid1.Rows.Item(ixRowPrest)
                                End If
                                If Not myRowPrest Is Nothing Then
                                    myRowST1 = myRowPrest
                                End If
                            End If
                            ' When there is no parent row, the project becomes a level-0 row
                            ' appended at the bottom, as in the flat builder.
                            If myRowST1 Is Nothing Then
                                'Virtuelle Struktur ST-1
                                Me.C1FlexGrid1.Rows.AddNode(0)
                                Me.C1FlexGrid1.Item(Me.C1FlexGrid1.Rows.Count - 1, treeColumnInGrid) = lclProjekt & "   " & projBez
                                Me.C1FlexGrid1.Rows(Me.C1FlexGrid1.Rows.Count - 1).UserData = "PR" & lclProjektNr
                                Me.C1FlexGrid1.SetCellImage(Me.C1FlexGrid1.Rows.Count - 1, treeColumnInGrid, Me.ImageList1.Images.Item(4))
                                rowIndexPreviousLV = Me.C1FlexGrid1.Rows.Count - 1
                            Else
                                ' LastChild inserts the row after the parent's existing
                                ' descendants, which can be in the middle of the grid, so the
                                ' index must come from the new node's Row rather than from
                                ' Rows.Count - 1.
                                Dim NewNode1 As C1.Win.C1FlexGrid.Node = myRowST1.Node.AddNode(NodeTypeEnum.LastChild, lclProjekt & "   " & projBez)
                                NewNode1.Row.UserData = "PR" & lclProjektNr
                                Me.C1FlexGrid1.SetCellImage(NewNode1.Row.Index, treeColumnInGrid, Me.ImageList1.Images.Item(4))
                                ' Both branches record the parent row. LV rows are hung under
                                ' rowIndexPreviousLV.
                                rowIndexPreviousLV = NewNode1.Row.Index

                            End If

                        End If

                        protNr = lclProjekt
                    End If
                End If
                Dim UserHatBerechtigung2 As Boolean = UserHatLeseBerechtigungFromDic("LV", hshLV.Item("PROJEKTNR".ToUpper).ToString & "__" & hshLV.Item("LVHEADERLVNR".ToUpper).ToString & ".BP3LV", Nothing, False)
                ' As in the flat builder, this gate ensures rowIndexPreviousLV points at this LV's
                ' own project row.
                If UserHatBerechtigung2 AndAlso protNr = hshLV.Item("PROJEKTNR".ToUpper).ToString Then
                    'Vorsicht! Die Property ist der eigentliche Schlüssel!
                    Dim lclProjektNr As Integer = hshLV.Item("PROJEKTID".ToUpper)
                    Dim lclProjekt As String = hshLV.Item("PROJEKTNR".ToUpper).ToString
                    Dim projBez As String = ""
                    If Not IsDBNull(hshLV.Item("PROJEKTBEZ".ToUpper)) AndAlso Not hshLV.Item("PROJEKTBEZ".ToUpper) Is Nothing Then
                        projBez = hshLV.Item("PROJEKTBEZ".ToUpper).ToString
                    End If
                    Dim lvNr As String = ""
                    If Not IsDBNull(hshLV.Item("LVHEADERLVNR".ToUpper)) AndAlso Not hshLV.Item("LVHEADERLVNR".ToUpper) Is Nothing Then
                        lvNr = hshLV.Item("LVHEADERLVNR".ToUpper).ToString
                    End If
                    Dim LVBezeichnung As String = ""
                    If Not IsDBNull(hshLV.Item("LVHEADERLVBEZEICHNUNG".ToUpper)) AndAlso Not hshLV.Item("LVHEADERLVBEZEICHNUNG".ToUpper) Is Nothing Then
                        LVBezeichnung = hshLV.Item("LVHEADERLVBEZEICHNUNG".ToUpper).ToString
                    End If
                    Dim idLVHeader As Integer = hshLV.Item("LVHEADERID".ToUpper)
                    Dim LVStatus As Int16 = 1
                    If Not IsDBNull(hshLV.Item("LVHEADERLVSTATUS".ToUpper)) AndAlso CShort(hshLV.Item("LVHEADERLVSTATUS".ToUpper)) > 0 Then
                        LVStatus = hshLV.Item("LVHEADERLVSTATUS".ToUpper)
                    End If
                    Dim RP_SZ As Integer = 0
                    If Not IsDBNull(hshLV.Item("LVHEADERRP_SZ".ToUpper)) AndAlso CInt(hshLV.Item("LVHEADERRP_SZ".ToUpper)) > 0 Then
                        RP_SZ = hshLV.Item("LVHEADERRP_SZ".ToUpper)
                    End If
                    Dim proKosTyp As Int16 = 0
                    If Not IsDBNull(hshLV.Item("LVHEADERPROKOSTYP".ToUpper)) AndAlso CShort(hshLV.Item("LVHEADERPROKOSTYP".ToUpper)) > 0 Then
                        proKosTyp = hshLV.Item("LVHEADERPROKOSTYP".ToUpper)
                    End If

                    'neue Struktur anlegen
                    If Not alreadyAddedPR Then
                        Me.TreeAuswahl.Nodes.Item(Me.TreeAuswahl.Nodes.Count - 1).Nodes.Add("LV" & idLVHeader, lvNr & "   " & LVBezeichnung, 6, 5).Tag = "LV" & idLVHeader
                    End If

                    If Not alreadyAddedST1 Then
                        ' Each LV becomes the last child of the project row, which keeps the LVNr
                        ' order. Because these rows are inserted below the project row, its index
                        ' does not shift, and rowIndexPreviousLV stays valid for the project's
                        ' remaining LVs.
                        Dim NewNode2 As C1.Win.C1FlexGrid.Node = Me.C1FlexGrid1.Rows.Item(rowIndexPreviousLV).Node.AddNode(NodeTypeEnum.LastChild, lvNr & "   " & LVBezeichnung)
                        ' The index is taken from the node because the insertion point is
                        ' generally not the end of the grid.
                        Me.C1FlexGrid1.Rows.Item(NewNode2.Row.Index).UserData = "LV" & idLVHeader
                        Dim img As System.Drawing.Image = getLVImage(LVStatus, RP_SZ, proKosTyp)
                        Me.C1FlexGrid1.SetCellImage(NewNode2.Row.Index, treeColumnInGrid, img)

                    End If

                    protNr = lclProjekt

                End If
            Next

            ' Called once, after every project and LV row has been placed under the structure
            ' rows.
            DeleteEmptyStruktures()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Maps an LV's status, RP_SZ and ProKosTyp to an ImageList1 index. The default is 6; status 2
    ''' gives 8; status 3 gives 10, or 12 when RP_SZ is nonzero. ProKosTyp 1 overrides all of these
    ''' with 14, so status 3 with RP_SZ 5 and ProKosTyp 1 yields 14.
    ''' </summary>
    Private Function getLVImage(ByVal parLVStatus As Int16, ByVal parRP_SZ As Integer, ByVal parProKosTyp As Int16) As System.Drawing.Image
        ' Image 6 is fetched before the Try, so if looking up ixImage raises an exception, the
        ' method still returns image 6.
        Dim retImage As System.Drawing.Image = ImageList1.Images.Item(6)
        Dim ixImage As Integer = 6
        'zu 2.0
        If parLVStatus = 2 Then
            ixImage = 8
        End If
        If parLVStatus = 3 Then
            ixImage = 10
            If parRP_SZ <> 0 Then
                ixImage = 12
            End If
        End If
        'Regie hat eine andere Darstellung:
        If parProKosTyp = 1 Then
            ixImage = 14
        End If
        ' An exception from the index lookup is swallowed here, which leaves retImage at the
        ' default image.
        Try
            retImage = ImageList1.Images.Item(ixImage)
        Catch ex As Exception

        End Try

        Return retImage
    End Function

#Region "Tree Properties Only"

#End Region

#Region "Image List Component"

#End Region

#Region "Flex Grid Properties Only"

#End Region

End Class
