' Fills the C1FlexGrid project tree with three levels under the structure rows: projects, their
' cost-planning method groups (NachLBoderDIN) and the single BKBNet cost estimates.
' buildTree_ProjekteMitKPLs loads the structure rows through fill_Struktur and runs one joined
' Projekt/BKBNet query. The sort order makes each project and each method group arrive as one
' contiguous run, so a single pass adds a node whenever the project key or the project-plus-method
' key changes. The grid row indexes of the last project node and the last group node are carried
' between iterations, so later rows know their parent. Read permissions from
' UserHatLeseBerechtigungFromDic gate every level, and DeleteEmptyStruktures then drops structure
' rows left without children.
Option Strict Off
Option Explicit On 

Partial Public Class frmProjTree
    Inherits System.Windows.Forms.Form

    Private Sub buildTree_ProjekteMitKPLs()
        Dim DbEntries As List(Of Hashtable)
        Dim anDBEntry As Hashtable
        Dim sqlZeile As String
        Dim nodeInGridRow As Integer
        Dim kgNodeInGridRow As Integer

        ' When true, estimates flagged as comparisons (bVergl) are added as well; by default they
        ' are skipped in the estimate block below.
        Dim show_Kostenplanungsprojekte_too As Boolean = False

        ' The setting is read with a default of 0, which CBool turns into False; any nonzero
        ' stored value switches comparison estimates on.
        show_Kostenplanungsprojekte_too = CBool(Calletra_Eintrag("Kostenplanung", "ShowVergleichsprojekte", 0))

        Dim showProjectTree As Boolean = True
        ' showGridTree is always the inverse of showProjectTree, so each "= False" branch below
        ' fills exactly one target. The TreeView is filled when showProjectTree is False, and the
        ' FlexGrid is filled when showGridTree is False.
        Dim showGridTree As Boolean = Not showProjectTree

        Dim aBPProjekt As New cBaseProjekt

        DbEntries = Nothing

        ' The column aliases are upper case, matching the upper-case keys used in every Item
        ' lookup below. The INNER JOIN means a project without any BKBNet row produces no rows and
        ' so gets no node.
        sqlZeile =
            "SELECT Projekt.ID AS PROJEKTID, Projekt.ProNr AS PROJEKTNR, Projekt.Probez AS PROJEKTBEZ, " +
            "Projekt.StrukturID, " +
            "BKBNet.ID AS BKBNETID, BKBNet.NachLBoderDIN AS BKBNETNACHLBODERDIN, BKBNet.LfdNr AS BKBNETLFDNR, " +
            "BKBNet.Bezeichnung AS BKBNETBEZEICHNUNG, BKBNet.AktiveSchaetzung AS BKBNETAKTIVESCHAETZUNG, " +
            "BKBNet.Phase AS BKBNETPHASE, BKBNet.bVergl AS BKBNETBVERGL " +
            "FROM Projekt INNER JOIN BKBNet ON BKBNet.ProjektID = Projekt.ID " +
            "WHERE (1 = 1) "

        ' Because the clause already holds (1 = 1), it stays valid even when wHEREvonVars
        ' contributes nothing.
        sqlZeile = sqlZeile & wHEREvonVars()

        ' This order is what the single-pass loop depends on. All rows of a project are adjacent,
        ' and inside a project all rows of one method are adjacent, then sorted by comparison flag
        ' and sequence number. Otherwise a project or group node would be added more than once.
        sqlZeile = sqlZeile & "ORDER BY Projekt.ProNr, BKBNet.NachLBoderDIN, BKBNet.bVergl, BKBNet.LfdNr "

        ' These hold the grid row index of the most recently added project node and method-group
        ' node. Group and estimate rows are attached under them, so a parent must always be added
        ' before its children.
        nodeInGridRow = 0
        kgNodeInGridRow = 0

        Try

            '** flexgrid mit struktur/projekttree füllen
            fill_Struktur(False)

            ' Each row comes back as a Hashtable keyed by column name.
            DbEntries = Qualevia.Allgemein.DB.BPDBEngine.SetUpSELECT( _
                aBPProjekt.FullDatabaseName, sqlZeile)

            Dim currProj As String
            currProj = ""
            Dim currProjKG As String
            currProjKG = ""

            '** hier kommt jetzt eine Schleife zum hinzufügen der Projekte und der Kostengruppen (DINxxx)
            For Each anDBEntry In DbEntries

                ' Because rows are sorted by project number, a change here marks the first row of
                ' a new project.
                If currProj <> anDBEntry.Item("PROJEKTNR".ToUpper).ToString Then

                    ' currProj is only advanced when the project passes this check. For a denied
                    ' project, the group block's currProj test fails for all of its rows.
                    If UserHatLeseBerechtigungFromDic( _
                        "PR", _
                        anDBEntry.Item("PROJEKTNR".ToUpper).ToString, _
                        Nothing, _
                        False) = True Then

                        '** Projekt in den TreeView eintragen
                        Dim aKey As Integer
                        aKey = CType(anDBEntry.Item("PROJEKTID".ToUpper), Integer)
                        Dim aCaption As String
                        aCaption = anDBEntry.Item("PROJEKTNR".ToUpper).ToString
                        Dim aKurzBez As String
                        aKurzBez = ""
                        If IsDBNull(anDBEntry.Item("PROJEKTBEZ".ToUpper)) = False Then
                            If Not anDBEntry.Item("PROJEKTBEZ".ToUpper) Is Nothing Then
                                aKurzBez = anDBEntry.Item("PROJEKTBEZ".ToUpper).ToString
                            End If
                        End If
                        Dim aStruktId As Integer
                        aStruktId = 0
                        ' A null, zero or negative StrukturID leaves aStruktId at 0, which keeps
                        ' the project under the "ST-1" row.
                        If IsDBNull(anDBEntry.Item("STRUKTURID".ToUpper)) = False Then
                            If (CType(anDBEntry.Item("STRUKTURID".ToUpper), Integer) > 0) Then
                                aStruktId = CType(anDBEntry.Item("STRUKTURID".ToUpper), Integer)
                            End If
                        End If

                        Dim nachDIN As String
                        nachDIN = ""
                        If IsDBNull(anDBEntry.Item("BKBNETNACHLBODERDIN".ToUpper)) = False Then
                            If Not anDBEntry.Item("BKBNETNACHLBODERDIN".ToUpper) Is Nothing Then
                                nachDIN = anDBEntry.Item("BKBNETNACHLBODERDIN".ToUpper).ToString
                            End If
                        End If
                        If showProjectTree = False Then
                            Dim oNode As System.Windows.Forms.TreeNode
                            oNode = TreeAuswahl.Nodes.Add("PR" & aKey, aCaption & "   " & aKurzBez, 4, 3)
                            oNode.Tag = "PR" & aKey
                        End If
                        If showGridTree = False Then
                            Dim gridRowNumber As Integer
                            Dim currentGridRow As C1.Win.C1FlexGrid.Row
                            ' "ST-1" is the default parent. For example, StrukturID 7 looks up
                            ' "ST7"; if no row carries that user data, the project stays under
                            ' "ST-1".
                            gridRowNumber = FindRowInUserData(C1FlexGrid1, "ST-1")
                            currentGridRow = C1FlexGrid1.Rows(gridRowNumber)
                            If (aStruktId > 0) Then
                                Dim anotherGridRowNumber As Integer
                                anotherGridRowNumber = FindRowInUserData(C1FlexGrid1, "ST" & aStruktId.ToString)
                                If anotherGridRowNumber > -1 Then
                                    Dim anotherGridRow As C1.Win.C1FlexGrid.Row
                                    anotherGridRow = C1FlexGrid1.Rows(anotherGridRowNumber)
                                    If Not anotherGridRow Is Nothing Then
                                        currentGridRow = anotherGridRow
                                    End If
                                End If
                            End If
                            ' With no parent row, the project becomes a top-level node at level 0,
                            ' and its caption, user data and image are set on the newly appended
                            ' last row.
                            If currentGridRow Is Nothing Then
                                C1FlexGrid1.Rows.AddNode(0)
                                C1FlexGrid1.Item(C1FlexGrid1.Rows.Count - 1, treeColumnInGrid) = aCaption & "   " & aKurzBez
                                C1FlexGrid1.Rows(C1FlexGrid1.Rows.Count - 1).UserData = "PR" & aKey
                                C1FlexGrid1.SetCellImage(C1FlexGrid1.Rows.Count - 1, treeColumnInGrid, ImageList1.Images.Item(4))
                            Else
                                Dim aNewNode As C1.Win.C1FlexGrid.Node
                                ' The user data "PR" plus the project ID identifies the row as a
                                ' project. nodeInGridRow then points at this row for the method
                                ' groups that follow.
                                aNewNode = currentGridRow.Node.AddNode(C1.Win.C1FlexGrid.NodeTypeEnum.LastChild, aCaption & "   " & aKurzBez)
                                aNewNode.Row.UserData = "PR" & aKey
                                C1FlexGrid1.SetCellImage(aNewNode.Row.Index, treeColumnInGrid, ImageList1.Images.Item(4))
                                nodeInGridRow = aNewNode.Row.Index
                            End If
                        End If
                        currProj = aCaption
                        ' Setting the method key to the project number followed by a null character
                        ' forces the check below to add the first method row of this project. For
                        ' example, "P1" & vbNullChar differs from "P1DIN06", and also from "P1" when
                        ' the method name is null or empty.
                        currProjKG = aCaption & vbNullChar
                    End If
                End If

                ' A group node is added on the first row of each new project-plus-method
                ' combination, and only while currProj equals this row's project. A null method
                ' yields "" on both sides, so such rows form one group with an empty name.
                If currProjKG <> anDBEntry.Item("PROJEKTNR".ToUpper).ToString & _
                    anDBEntry.Item("BKBNETNACHLBODERDIN".ToUpper).ToString AndAlso _
                    currProj = anDBEntry.Item("PROJEKTNR".ToUpper).ToString Then
                    ' zuerst einmal für die Vorkalk
                    If UserHatLeseBerechtigungFromDic( _
                        "KS", _
                        anDBEntry.Item("PROJEKTNR".ToUpper).ToString & ".BP3KS", _
                        Nothing, _
                        False) = True Then

                        '** Kosten einsetzen

                        '** aus der BKB
                        Dim aKey As Integer
                        Dim aCaption As String
                        Dim aProjektNeben As String
                        Dim aNachLBODERDIN As String

                        aKey = CType(anDBEntry.Item("PROJEKTID".ToUpper), Integer)
                        aProjektNeben = anDBEntry.Item("PROJEKTNR".ToUpper).ToString
                        If IsDBNull(anDBEntry.Item("PROJEKTBEZ".ToUpper)) = False Then
                            If Not anDBEntry.Item("PROJEKTBEZ".ToUpper) Is Nothing Then
                                aCaption = anDBEntry.Item("PROJEKTBEZ".ToUpper).ToString
                            End If
                        End If
                        aNachLBODERDIN = ""
                        If IsDBNull(anDBEntry.Item("BKBNETNACHLBODERDIN".ToUpper)) = False Then
                            If Not anDBEntry.Item("BKBNETNACHLBODERDIN".ToUpper) Is Nothing Then
                                aNachLBODERDIN = anDBEntry.Item("BKBNETNACHLBODERDIN".ToUpper).ToString
                            End If
                        End If

                        If showProjectTree = False Then
                            Dim oNode As System.Windows.Forms.TreeNode
                            oNode = TreeAuswahl.Nodes(TreeAuswahl.Nodes.Count - 1)
                            oNode.Nodes.Add("DI" & aKey & aNachLBODERDIN, cKoKostenGrpHead.GetAnzeigeNameFromName(aNachLBODERDIN), 4, 3)
                            oNode.Nodes(oNode.Nodes.Count - 1).Tag = "DI" & aNachLBODERDIN
                        End If

                        If showGridTree = False Then
                            Dim aNewNode As C1.Win.C1FlexGrid.Node
                            Dim userDataInt As Integer
                            ' The group is attached to the last project row added, which is the
                            ' current project because of the sort order.
                            aNewNode = C1FlexGrid1.Rows(nodeInGridRow).Node.AddNode(C1.Win.C1FlexGrid.NodeTypeEnum.LastChild, cKoKostenGrpHead.GetAnzeigeNameFromName(aNachLBODERDIN))
                            C1FlexGrid1.Rows(aNewNode.Row.Index).UserData = "DI" & aNachLBODERDIN
                            userDataInt = 1
                            ' Picks the ImageList2 icon by method name. For example, "DIN06" gives
                            ' index 2, and any unlisted name falls back to index 1.
                            Select Case aNachLBODERDIN
                                Case "AKS"
                                    userDataInt = 0
                                Case "DIN18"
                                    userDataInt = 31
                                Case "DIN06"
                                    userDataInt = 2
                                Case "DIN81"
                                    userDataInt = 3
                                Case "DIN93"
                                    userDataInt = 4
                                Case "$_ELEMENTE_$"
                                    userDataInt = 5
                                Case "LB"
                                    userDataInt = 6
                                Case Else
                                    userDataInt = 1
                            End Select
                            C1FlexGrid1.SetCellImage(aNewNode.Row.Index, treeColumnInGrid, ImageList2.Images.Item(userDataInt))
                            ' Later estimate rows of this group hang under this row.
                            kgNodeInGridRow = aNewNode.Row.Index
                        End If

                        currProj = aProjektNeben
                        ' Setting the combined key stops further rows of the same project and
                        ' method from adding another group node.
                        currProjKG = aProjektNeben & aNachLBODERDIN

                    End If
                End If

                '** Kosten aus aus BKBs holen - alle Kgrp zusammen
                Debug.Print("User hat Leseberechtigung für PR " & anDBEntry.Item("PROJEKTNR".ToUpper).ToString)
                ' Runs for every row, not only on key changes, so each BKBNet record becomes its
                ' own estimate node. It uses the same two permission checks as the group block, so
                ' that kgNodeInGridRow refers to this record's group.
                If UserHatLeseBerechtigungFromDic( _
                    "PR", _
                    anDBEntry.Item("PROJEKTNR".ToUpper).ToString, _
                    Nothing, _
                    False) = True Then
                    Debug.Print("User hat Leseberechtigung für KS " & anDBEntry.Item("PROJEKTNR".ToUpper).ToString & ".BP3KS")
                    If UserHatLeseBerechtigungFromDic( _
                        "KS", _
                        anDBEntry.Item("PROJEKTNR".ToUpper).ToString & ".BP3KS", _
                        Nothing, _
                        False) = True Then

                        '** aus der BKB
                        Dim aKey As Integer
                        Dim aCaption As String
                        Dim aProjektNeben As String
                        Dim aNachLBODERDIN As String
                        Dim aBKBNETID As Integer
                        Dim aBKBNETLFDNR As Integer
                        Dim aBKBNETNET As Boolean
                        Dim aBKBNETBRVERGL As Boolean

                        aKey = CType(anDBEntry.Item("PROJEKTID".ToUpper), Integer)
                        aProjektNeben = anDBEntry.Item("PROJEKTNR".ToUpper).ToString
                        If IsDBNull(anDBEntry.Item("PROJEKTBEZ".ToUpper)) = False Then
                            If Not anDBEntry.Item("PROJEKTBEZ".ToUpper) Is Nothing Then
                                aCaption = anDBEntry.Item("PROJEKTBEZ".ToUpper).ToString
                            End If
                        End If
                        aNachLBODERDIN = ""
                        If IsDBNull(anDBEntry.Item("BKBNETNACHLBODERDIN".ToUpper)) = False Then
                            If Not anDBEntry.Item("BKBNETNACHLBODERDIN".ToUpper) Is Nothing Then
                                aNachLBODERDIN = anDBEntry.Item("BKBNETNACHLBODERDIN".ToUpper).ToString
                            End If
                        End If
                        ' The estimate is captioned with its own BKBNet.Bezeichnung. The project
                        ' description read just above is replaced, and a null Bezeichnung gives an
                        ' empty caption.
                        aCaption = ""
                        If IsDBNull(anDBEntry.Item("BKBNETBEZEICHNUNG".ToUpper)) = False Then
                            If Not anDBEntry.Item("BKBNETBEZEICHNUNG".ToUpper) Is Nothing Then
                                aCaption = anDBEntry.Item("BKBNETBEZEICHNUNG".ToUpper).ToString
                            End If
                        End If
                        ' A null sequence number is treated as 1, which selects the first numbered
                        ' icon.
                        aBKBNETLFDNR = 1
                        If IsDBNull(anDBEntry.Item("BKBNETLFDNR".ToUpper)) = False Then
                            If Not anDBEntry.Item("BKBNETLFDNR".ToUpper) Is Nothing Then
                                aBKBNETLFDNR = CType(anDBEntry.Item("BKBNETLFDNR".ToUpper), Integer)
                            End If
                        End If
                        aBKBNETNET = False
                        If IsDBNull(anDBEntry.Item("BKBNETAKTIVESCHAETZUNG".ToUpper)) = False Then
                            If Not anDBEntry.Item("BKBNETAKTIVESCHAETZUNG".ToUpper) Is Nothing Then
                                aBKBNETNET = CType(anDBEntry.Item("BKBNETAKTIVESCHAETZUNG".ToUpper), Boolean)
                            End If
                        End If
                        aBKBNETBRVERGL = False
                        If IsDBNull(anDBEntry.Item("BKBNETBVERGL".ToUpper)) = False Then
                            If Not anDBEntry.Item("BKBNETBVERGL".ToUpper) Is Nothing Then
                                aBKBNETBRVERGL = CType(anDBEntry.Item("BKBNETBVERGL".ToUpper), Boolean)
                            End If
                        End If
                        aBKBNETID = CType(anDBEntry.Item("BKBNETID".ToUpper), Integer)

                        ' Estimates that are not comparisons are always shown; comparison
                        ' estimates are shown only when the setting read at the start is on.
                        If aBKBNETBRVERGL = False OrElse show_Kostenplanungsprojekte_too = True Then
                            ' nur BR-Projekte - ggf werden noch Vergleichsprojekte ausgeschlossen

                            If showProjectTree = False Then
                                Dim oNode As System.Windows.Forms.TreeNode
                                oNode = TreeAuswahl.Nodes(TreeAuswahl.Nodes.Count - 1)
                                oNode = oNode.Nodes(oNode.Nodes.Count - 1)
                                oNode.Nodes.Add("KO" & aBKBNETID, aCaption, 4, 3)
                                oNode.Tag = "KO" & aBKBNETID
                            End If

                            If showGridTree = False Then
                                Dim aNewNode As C1.Win.C1FlexGrid.Node
                                Dim userDataInt As Integer
                                ' The estimate becomes the last child of the most recently added
                                ' method-group row.
                                aNewNode = C1FlexGrid1.Rows(kgNodeInGridRow).Node.AddNode(C1.Win.C1FlexGrid.NodeTypeEnum.LastChild, aCaption)
                                C1FlexGrid1.Rows(aNewNode.Row.Index).UserData = "KO" & aBKBNETID
                                userDataInt = 30
                                ' Sequence numbers 1 to 9 map to icons 7 to 15, and 10 to 59 map
                                ' to the number plus 32 (42 to 91). Anything else, including 0 or
                                ' negative numbers, uses 92.
                                Select Case aBKBNETLFDNR
                                    Case 1
                                        userDataInt = 7
                                    Case 2
                                        userDataInt = 8
                                    Case 3
                                        userDataInt = 9
                                    Case 4
                                        userDataInt = 10
                                    Case 5
                                        userDataInt = 11
                                    Case 6
                                        userDataInt = 12
                                    Case 7
                                        userDataInt = 13
                                    Case 8
                                        userDataInt = 14
                                    Case 9
                                        userDataInt = 15
                                    Case Else
                                        If aBKBNETLFDNR > 9 AndAlso aBKBNETLFDNR < 60 Then
                                            userDataInt = aBKBNETLFDNR + 32
                                        Else
                                            userDataInt = 92
                                        End If
                                End Select
                                ' An active estimate uses a second icon set: 7–15 shift by 25 to
                                ' 32–40, 42–91 shift by 51 to 93–142, and 92 becomes 143. For
                                ' example, sequence number 12 gives 44, and when active gives 95.
                                If aBKBNETNET = True Then
                                    ' dann ein andere Bild ...
                                    If userDataInt >= 7 AndAlso userDataInt <= 15 Then
                                        userDataInt = userDataInt + 25
                                    ElseIf userDataInt >= 42 AndAlso userDataInt <= 91 Then
                                        userDataInt = userDataInt + 51
                                    ElseIf userDataInt = 92 Then
                                        userDataInt = 143
                                    Else
                                        userDataInt = 16
                                    End If
                                End If
                                ' The comparison icon overrides both the numbered and the active
                                ' choice.
                                If aBKBNETBRVERGL = True Then
                                    ' dann ein andere Bild ...
                                    userDataInt = 29
                                End If
                                C1FlexGrid1.SetCellImage(aNewNode.Row.Index, treeColumnInGrid, ImageList2.Images.Item(userDataInt))
                            End If

                            currProj = aProjektNeben
                            ' Keeps the project and group keys on this record, so the next row of
                            ' the same group does not trigger the group block again.
                            currProjKG = aProjektNeben & aNachLBODERDIN
                        End If
                    End If
                End If

            Next

            '** die Struktur-Nodes ohne Unterknoten löschen
            Call DeleteEmptyStruktures()

        Catch ex As Exception
            ' Any failure, in the query or while adding rows, ends the loop with a message box.
            ' The grid keeps the rows added so far, and empty structure rows are not removed in
            ' that case.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Removes structure rows (user data starting with "ST") that have no child nodes, walking from
    ''' the last row up to the first non-fixed row.
    ''' </summary>
    Private Sub DeleteEmptyStruktures()
        Dim i As Int32
        With C1FlexGrid1
            ' Going bottom-up means removing a row never shifts rows still to be visited. Child
            ' rows also sit below their parent, so they are handled first: if a structure row held
            ' only empty structure rows, its Children count has dropped to 0 by the time it is
            ' reached, and it is removed as well.
            For i = .Rows.Count - 1 To .Rows.Fixed Step -1
                Dim aRow As C1.Win.C1FlexGrid.Row
                aRow = .Rows(i)
                If Not aRow.UserData Is Nothing Then
                    If aRow.UserData.ToString.Substring(0, 2) = "ST" Then
                        If aRow.Node.Children = 0 Then
                            .RemoveItem(i)
                        End If
                    End If
                End If
            Next i
        End With
    End Sub

End Class
