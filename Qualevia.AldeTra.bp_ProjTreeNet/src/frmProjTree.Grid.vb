' Shows and edits a project tree held in a C1FlexGrid, where each row's UserData is a two-letter
' kind prefix followed by a numeric ID (ST, PR, AU, ZA, or the DU placeholder). Orders, and in one
' tree mode also their payments, are loaded lazily: a project row carries a DU placeholder child,
' and the first expand swaps that placeholder for rows read from the project's own database file.
' The positioning routines find a row by its UserData, expand every ancestor and scroll the row to
' the top. Creating a project or hierarchy level rebuilds the window with fensterNeuaufbau and
' then positions on the new entry. Typing in the tree column feeds the shared clsSearchInFlex
' helper, whose buffer and timer are reset on Enter and stopped on Leave.
Imports C1.Win.C1FlexGrid
Imports Qualevia.Allgemein.DB
Imports Qualevia.Allgemein.RunTime

Partial Public Class frmProjTree
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tree modes compared against whatKindOfTree: 600 loads only the orders under a project, and
    ''' 700 loads the orders plus the payments under each order.
    ''' </summary>
    Private Const TREE_PROJEKTE_MIT_AUFTRAG As Integer = 600
    Private Const TREE_PROJEKTE_MIT_AUFTRAG_ZAHLUNG As Integer = 700

    'Hilfsvariablen Control Search Dialog


    Private Sub C1FlexGrid1_BeforeCollapse(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1FlexGrid1.BeforeCollapse
        Dim thisRow As Integer
        Dim aktRow As C1.Win.C1FlexGrid.Row = Nothing
        Dim tmpText As String

        thisRow = e.Row
        ' C1FlexGrid raises BeforeCollapse both before a node collapses and before it expands.
        ' Events for the fixed header rows, or for an index past the last row, are ignored before
        ' UserData is read.
        If thisRow < C1FlexGrid1.Rows.Fixed OrElse thisRow > C1FlexGrid1.Rows.Count - 1 Then
            Exit Sub
        End If
        aktRow = C1FlexGrid1.Rows(thisRow)
        ' UserData is read as prefix plus number; for example "PR42" gives the prefix "PR" through
        ' Substring(0, 2) and the ID 42 through Substring(2).
        tmpText = aktRow.UserData.ToString

        ''Prüfen ob unter jedem Projekt schon der oder die Aufträge eingetragen sind; wenn nicht jetzt eintragen
        ''**************************************************************************************************************
        Dim bOhneFirma As Boolean = False
        Try
            ' A setting that cannot be read or converted counts as False. The value is only passed
            ' on to get_KoMa_AuftragNodeBez, which builds the order labels.
            bOhneFirma = CBool(Calletra_Eintrag("Objekt.exe", "HierMitFirma", 0))
        Catch ex As Exception
            bOhneFirma = False
        End Try

        ' Loading only happens for a project row whose first child is still the DU placeholder. In
        ' every other case the handler exits before Redraw or the cursor are changed, so there is
        ' nothing to restore.
        If whatKindOfTree = TREE_PROJEKTE_MIT_AUFTRAG Then
            If tmpText.Substring(0, 2) = "PR" AndAlso aktRow.Node.FirstChild IsNot Nothing _
            AndAlso aktRow.Node.FirstChild.Row.UserData.ToString.Substring(0, 2) = "DU" Then

                ' Redraw is switched off and the wait cursor shown while rows are added in bulk.
                ' Both are restored at the end of the handler.
                C1FlexGrid1.Redraw = False
                Me.Cursor = Cursors.WaitCursor

                ' The placeholder is the project's first child, so it sits in the row directly
                ' below. Removing it before loading means any later expand or collapse fails the
                ' DU test and does not load the same orders twice.
                C1FlexGrid1.Rows.Remove(thisRow + 1)
                Dim tmpIPr As Int32 = CType(tmpText.Substring(2), Int32)
                Dim Projekt As New cBaseProjekt

                Projekt.ID = tmpIPr
                Projekt.Laden()
                ' When the project record cannot be loaded to a positive ID, nothing is added.
                ' Because the placeholder is already removed, the project then shows no children.
                If Projekt.ID > 0 Then
                    Dim strTmp As String
                    ' The project's database file is the OBJEKT folder from WinPfad plus the
                    ' project number plus ".BP3OB". For example, project number P100 gives the
                    ' folder followed by "P100.BP3OB".
                    strTmp = WinPfad("OBJEKT", False) & Projekt.ProNr & ".BP3OB"
                    Dim l As List(Of Hashtable) = Nothing
                    Dim strP_U As String
                    strP_U = ""

                    ' All orders in the file are read, sorted by order number and then sub number.
                    ' Each one is appended as LastChild, so the tree keeps that order.
                    strP_U = "SELECT IDAuf, sAufNr, nUntNr, sAufBez, sSuchname "
                    strP_U += "FROM tblAuftrag "
                    strP_U += "ORDER BY sAufNr, nUntNr "

                    ' Any error while reading the project database ends the load with a message.
                    ' Orders added up to that point stay in the tree, and because the placeholder is
                    ' already gone, opening the node again does not retry.
                    Try
                        ' When the project file does not exist, no orders are added and no message
                        ' is shown.
                        If UexistNet(strTmp, False, False) = True Then
                            l = BPDBEngine.SetUpSELECT(strTmp, strP_U)

                            For Each ho As Hashtable In l
                                ' Every column is looked up by its upper-case name. A column that
                                ' is Nothing or DBNull becomes an empty string, so the labels and
                                ' keys below never contain null.
                                Dim lID As Int32 = CType(ho("IDAUF".ToUpper), Int32)
                                Dim strAuftrNr As String = ""
                                If Not ho("sAufNr".ToUpper) Is Nothing AndAlso Not IsDBNull(ho("sAufNr".ToUpper)) Then
                                    strAuftrNr = ho("sAufNr".ToUpper).ToString
                                End If
                                Dim strUntNr As String = ""
                                If Not ho("nUntNr".ToUpper) Is Nothing AndAlso Not IsDBNull(ho("nUntNr".ToUpper)) Then
                                    strUntNr = ho("nUntNr".ToUpper).ToString
                                End If
                                Dim strAufBez As String = ""
                                If Not ho("sAufBez".ToUpper) Is Nothing AndAlso Not IsDBNull(ho("sAufBez".ToUpper)) Then
                                    strAufBez = ho("sAufBez".ToUpper).ToString
                                End If
                                Dim strSuchname As String = ""
                                If Not ho("sSuchname".ToUpper) Is Nothing AndAlso Not IsDBNull(ho("sSuchname".ToUpper)) Then
                                    strSuchname = ho("sSuchname".ToUpper).ToString
                                End If

                                ' The permission key is the file name returned by OhnePfad, then
                                ' "__", the order number, "." and the sub number. For example,
                                ' file name X, order A7 and sub number 2 give "X__A7.2".
                                Dim strSourceNameNoPath As String = OhnePfad(strTmp, False) & "__" & strAuftrNr & "." & strUntNr

                                ' Orders the user may not read are skipped without a message, so
                                ' the tree shows only readable orders.
                                If UserHatLeseBerechtigungFromDic("AU", strSourceNameNoPath, Nothing, False) = True Then

                                    Dim thisNode As C1.Win.C1FlexGrid.Node
                                    Dim childNode As C1.Win.C1FlexGrid.Node

                                    thisNode = aktRow.Node

                                    Dim tmpString As String = get_KoMa_AuftragNodeBez(strAuftrNr, strUntNr, strAufBez, strSuchname, bOhneFirma)
                                    childNode = thisNode.AddNode(NodeTypeEnum.LastChild, tmpString)
                                    ' The new row is tagged "AU" plus the order ID, so other code
                                    ' can tell order rows from project and payment rows. It also
                                    ' gets the common row height and image 6 in the tree column.
                                    C1FlexGrid1.Rows(childNode.Row.Index).UserData = "AU" & lID
                                    C1FlexGrid1.Rows(childNode.Row.Index).HeightDisplay = _RowDisplayHeight
                                    C1FlexGrid1.SetCellImage(childNode.Row.Index, treeColumnInGrid, ImageList1.Images(6))

                                End If

                            Next

                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, Trt("Hinweis"))
                    End Try

                End If

            Else
                Exit Sub
            End If
        End If

        ' Same placeholder check and order load as mode 600. In addition, each readable order gets
        ' its payments as children.
        If whatKindOfTree = TREE_PROJEKTE_MIT_AUFTRAG_ZAHLUNG Then
            If tmpText.Substring(0, 2) = "PR" AndAlso aktRow.Node.FirstChild IsNot Nothing _
            AndAlso aktRow.Node.FirstChild.Row.UserData.ToString.Substring(0, 2) = "DU" Then

                C1FlexGrid1.Redraw = False
                Me.Cursor = Cursors.WaitCursor

                C1FlexGrid1.Rows.Remove(thisRow + 1)
                Dim tmpIPr As Int32 = CType(tmpText.Substring(2), Int32)
                Dim Projekt As New cBaseProjekt

                Projekt.ID = tmpIPr
                Projekt.Laden()
                If Projekt.ID > 0 Then
                    Dim strTmp As String
                    strTmp = WinPfad("OBJEKT", False) & Projekt.ProNr & ".BP3OB"
                    Dim l As List(Of Hashtable) = Nothing
                    Dim strP_U As String
                    strP_U = ""

                    strP_U = "SELECT IDAuf, sAufNr, nUntNr, sAufBez, sSuchname "
                    strP_U += "FROM tblAuftrag "
                    strP_U += "ORDER BY sAufNr, nUntNr "

                    Try
                        If UexistNet(strTmp, False, False) = True Then
                            l = BPDBEngine.SetUpSELECT(strTmp, strP_U)

                            For Each ho As Hashtable In l
                                Dim lID As Int32 = CType(ho("IDAUF".ToUpper), Int32)
                                Dim strAuftrNr As String = ""
                                If Not ho("sAufNr".ToUpper) Is Nothing AndAlso Not IsDBNull(ho("sAufNr".ToUpper)) Then
                                    strAuftrNr = ho("sAufNr".ToUpper).ToString
                                End If
                                Dim strUntNr As String = ""
                                If Not ho("nUntNr".ToUpper) Is Nothing AndAlso Not IsDBNull(ho("nUntNr".ToUpper)) Then
                                    strUntNr = ho("nUntNr".ToUpper).ToString
                                End If
                                Dim strAufBez As String = ""
                                If Not ho("sAufBez".ToUpper) Is Nothing AndAlso Not IsDBNull(ho("sAufBez".ToUpper)) Then
                                    strAufBez = ho("sAufBez".ToUpper).ToString
                                End If
                                Dim strSuchname As String = ""
                                If Not ho("sSuchname".ToUpper) Is Nothing AndAlso Not IsDBNull(ho("sSuchname".ToUpper)) Then
                                    strSuchname = ho("sSuchname".ToUpper).ToString
                                End If

                                Dim strSourceNameNoPath As String = OhnePfad(strTmp, False) & "__" & strAuftrNr & "." & strUntNr

                                If UserHatLeseBerechtigungFromDic("AU", strSourceNameNoPath, Nothing, False) = True Then

                                    Dim thisNode As C1.Win.C1FlexGrid.Node
                                    Dim childNode As C1.Win.C1FlexGrid.Node

                                    thisNode = aktRow.Node

                                    Dim tmpString As String = get_KoMa_AuftragNodeBez(strAuftrNr, strUntNr, strAufBez, strSuchname, bOhneFirma)
                                    childNode = thisNode.AddNode(NodeTypeEnum.LastChild, tmpString)
                                    C1FlexGrid1.Rows(childNode.Row.Index).UserData = "AU" & lID
                                    C1FlexGrid1.Rows(childNode.Row.Index).HeightDisplay = _RowDisplayHeight
                                    C1FlexGrid1.SetCellImage(childNode.Row.Index, treeColumnInGrid, ImageList1.Images(6))

                                    ''Zahlung unter Auftrag hier eintragen
                                    Dim ZählungList As List(Of Hashtable) = Nothing
                                    ' One extra query runs for each readable order. It is filtered
                                    ' by that order's ID and sorted by payment number, and it
                                    ' reads the same project file as the order query.
                                    strP_U = "SELECT lIDZahl, IdAufZahl, sKZAZ, nAZNr, sAZBez "
                                    strP_U += "FROM tblZahlung "
                                    strP_U += "WHERE IdAufZahl = " & lID & " "
                                    strP_U += "ORDER BY nAZNr "

                                    ' This query sits inside the outer Try, so an exception here
                                    ' also stops the remaining orders. The orders added so far
                                    ' stay in the tree.
                                    ZählungList = BPDBEngine.SetUpSELECT(strTmp, strP_U)

                                    For Each hZa As Hashtable In ZählungList
                                        Dim lZaID As Int32 = CType(hZa("lIDZahl".ToUpper), Int32)
                                        Dim strKZ_A As String = ""
                                        If Not hZa("sKZAZ".ToUpper) Is Nothing AndAlso Not IsDBNull(hZa("sKZAZ".ToUpper)) Then
                                            strKZ_A = hZa("sKZAZ".ToUpper).ToString
                                        End If
                                        Dim strZANr As String = ""
                                        If Not hZa("nAZNr".ToUpper) Is Nothing AndAlso Not IsDBNull(hZa("nAZNr".ToUpper)) Then
                                            strZANr = hZa("nAZNr".ToUpper).ToString
                                        End If
                                        Dim strBezAz As String = ""
                                        If Not hZa("sAZBez".ToUpper) Is Nothing AndAlso Not IsDBNull(hZa("sAZBez".ToUpper)) Then
                                            strBezAz = hZa("sAZBez".ToUpper).ToString
                                        End If

                                        ' The payment permission key extends the order key with
                                        ' "__", the marker, "." and the payment number. For
                                        ' example, order key "X__A7.2", marker K and number 3 give
                                        ' "X__A7.2__K.3".
                                        Dim strSourceNameNoPathZa As String = OhnePfad(strTmp, False) & "__" & strAuftrNr & "." & strUntNr _
                                        & "__" & strKZ_A & "." & strZANr

                                        If UserHatLeseBerechtigungFromDic("ZA", strSourceNameNoPathZa, Nothing, False) = True Then

                                            Dim thisNodeZa As C1.Win.C1FlexGrid.Node
                                            Dim childNodeZa As C1.Win.C1FlexGrid.Node

                                            thisNodeZa = childNode

                                            ' The label is the marker, a space, the number, three
                                            ' spaces and the description. Payment rows are tagged
                                            ' "ZA" plus the ID, get no image and use the separate
                                            ' _RowDisplayHeightZA.
                                            childNodeZa = thisNodeZa.AddNode(NodeTypeEnum.LastChild, strKZ_A & " " & strZANr & "   " & strBezAz)
                                            C1FlexGrid1.Rows(childNodeZa.Row.Index).UserData = "ZA" & lZaID
                                            C1FlexGrid1.Rows(childNodeZa.Row.Index).HeightDisplay = _RowDisplayHeightZA
                                        End If

                                    Next


                                End If

                            Next

                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, Trt("Hinweis"))
                    End Try

                End If

            Else
                Exit Sub
            End If
        End If

        ' Reached after either loading mode and for any other tree mode; in the other modes these
        ' two lines only set values that were not changed.
        Me.Cursor = Cursors.Default
        C1FlexGrid1.Redraw = True


    End Sub

    ''' <summary>
    ''' Collapses the node of every row in the grid, fixed rows included.
    ''' </summary>
    Private Sub collapseAll()
        For Each r As C1.Win.C1FlexGrid.Row In C1FlexGrid1.Rows
            r.Node.Expanded = False
        Next
    End Sub

    ''' <summary>
    ''' Positions on mvarInProjektIdToPositionTo. When that field is 0, it first falls back to the
    ''' last project that WriteReadLastProjekt returns.
    ''' </summary>
    Private Sub positionToProjekt()
        Dim strUd As String
        Dim iRow As Integer
        Dim aktRow As C1.Win.C1FlexGrid.Row
        Dim aktNode As C1.Win.C1FlexGrid.Node

        If mvarInProjektIdToPositionTo = 0 Then
            Dim LastBPId As String = ""
            Dim bTimeUp As Boolean = False
            Dim LastTabName As String = ""
            Dim LastFormId As Integer = 0
            Dim LastCalledFromDate As DateTime = Nothing
            WriteReadLastProjekt(LastBPId, bTimeUp, LastTabName, LastFormId, LastCalledFromDate)

            ' The stored value is either "ID_" followed by an ID, so "ID_42" gives 42 (and a parse
            ' failure gives 0), or a project number. A project number is resolved to an ID by
            ' loading the project.
            If LastBPId.StartsWith("ID_") Then
                If Not Integer.TryParse(LastBPId.Substring("ID_".Length), mvarInProjektIdToPositionTo) Then
                    mvarInProjektIdToPositionTo = 0
                End If
            Else
                Dim lastPro As New cBaseProjekt
                lastPro.ProNr = LastBPId
                lastPro.Laden()
                If lastPro.ID > 0 Then
                    mvarInProjektIdToPositionTo = lastPro.ID
                End If
            End If

        End If


        ' An ID of 0 or less, including a failed fallback, leaves the selection unchanged.
        If mvarInProjektIdToPositionTo > 0 Then
            strUd = "PR" & mvarInProjektIdToPositionTo.ToString
            iRow = FindRowInUserData(C1FlexGrid1, strUd)
            With C1FlexGrid1
                If iRow >= .Rows.Fixed AndAlso iRow <= .Rows.Count - 1 Then
                    aktRow = .Rows(iRow)
                    aktNode = aktRow.Node
                    ' The row is selected first. Then each ancestor up to the root is expanded,
                    ' because a row inside a collapsed node is not visible. Finally TopRow scrolls
                    ' the row to the top.
                    .Row = aktRow.Index
                    ' wir müssen die übergeordneten Knoten erweitern. Sonst ist der Node (=Zeile) nicht sichtbar
                    While aktNode.Parent IsNot Nothing
                        aktNode.Parent.Expanded = True
                        aktNode = aktNode.Parent
                    End While
                    .TopRow = .Row
                End If
            End With
        End If

    End Sub

    '''<summary>
    ''' Position to node identified by parUserData
    '''</summary>
    '''<remarks>
    ''' only to be called when the tree is up to date
    '''</remarks>
    Private Sub positionToNode(parUserData As String)
        Dim iRow As Integer
        Dim aktRow As C1.Win.C1FlexGrid.Row
        Dim aktNode As C1.Win.C1FlexGrid.Node

        ' Works the same way as positionToProjekt, but for any UserData such as "ST7". When the
        ' returned index is not a data row, the selection stays unchanged.
        iRow = FindRowInUserData(C1FlexGrid1, parUserData)
        With C1FlexGrid1
            If iRow >= .Rows.Fixed AndAlso iRow <= .Rows.Count - 1 Then
                aktRow = .Rows(iRow)
                aktNode = aktRow.Node
                .Row = aktRow.Index
                ' wir müssen die übergeordneten Knoten erweitern. Sonst ist der Node (=Zeile) nicht sichtbar
                While aktNode.Parent IsNot Nothing
                    aktNode.Parent.Expanded = True
                    aktNode = aktNode.Parent
                End While
                .TopRow = .Row
            End If
        End With
    End Sub

    Private Sub NeuToolStripButton_Click(sender As Object, e As EventArgs) Handles NeuToolStripButton.Click

        Dim lStrukturId As Integer
        Dim lNewProId As Integer

        ' The hierarchy comes from the selected row, found by getStrukturID. The write check only
        ' runs when a hierarchy was found; with 0 the creator is called without that check.
        lStrukturId = getStrukturID()
        If lStrukturId > 0 Then
            If UserHatSchreibBerechtigungFromDic("ST", lStrukturId.ToString, Nothing) = False Then
                MsgBox(Trt("Sie haben keine Schreibberechtigung auf diese Hierarchiestruktur."), MsgBoxStyle.SystemModal, Trt("Projekt anlegen"))
                Exit Sub
            End If
        End If

        Dim _clsCrePro As New bp_CreateProjekt.clsCreaProjClass
        _clsCrePro.StrukFilterID = lStrukturId
        lNewProId = _clsCrePro.CreateProjekt(lStrukturId)
        Dim bSetBerechtInDic As Boolean = _clsCrePro.bSetBerechtigungenInDic
        ' The creator's results are read before it is released, because it may be a COM object.
        If System.Runtime.InteropServices.Marshal.IsComObject(_clsCrePro) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(_clsCrePro)

        ' When the creator reports it, the new project's read, write and delete rights are fetched
        ' for the logged-in user and stored in the permission dictionary. Later dictionary lookups
        ' then include the new project.
        If lNewProId > 0 AndAlso bSetBerechtInDic Then
            Dim pro As New cBaseProjekt
            pro.ID = lNewProId
            pro.Laden()
            If pro.ID > 0 Then
                Dim strProNr As String = pro.ProNr
                Dim bLesen As Boolean = False
                Dim bSchreiben As Boolean = False
                Dim bLoeschen As Boolean = False
                GetBerechtigungen(lLoggedInUserId, "PR", strProNr, bLesen, bSchreiben, bLoeschen, False)
                SetBerechtigungenInDic("PR", strProNr, bLesen, bSchreiben, bLoeschen, Nothing)
            End If
        End If

        ' The new ID becomes the target that positionToProjekt reads, and then the window is
        ' rebuilt. A failed creation (ID 0 or less) does neither.
        If lNewProId > 0 Then
            mvarInProjektIdToPositionTo = lNewProId
            fensterNeuaufbau()
        End If


    End Sub

    ''' <summary>
    ''' Walks up from the selected row to the nearest ST row and returns its ID. For example, an
    ''' order row "AU5" under "PR42" under "ST3" returns 3. It returns 0 when there is no selection,
    ''' no ST ancestor, an ID of 0 or less, or when the label equals the translated
    ''' "Projektorganisation".
    ''' </summary>
    Private Function getStrukturID() As Integer
        Dim lStrukId As Integer = 0

        With C1FlexGrid1

            If .Row >= .Rows.Fixed AndAlso .Row <= .Rows.Count - 1 Then
                Dim r As C1.Win.C1FlexGrid.Row = .Rows(.Row)
                ' The walk stops at the root. If no ST row was found, the check below fails and 0
                ' is returned.
                While Not r Is Nothing AndAlso r.UserData.ToString.Substring(0, 2) <> "ST"
                    If r.Node.Parent Is Nothing Then Exit While
                    r = r.Node.Parent.Row
                End While
                If Not r Is Nothing AndAlso r.UserData.ToString.Substring(0, 2) = "ST" AndAlso r(treeColumnInGrid).ToString <> Trt("Projektorganisation") Then
                    Dim s_strukId As String = r.UserData.ToString.Substring(2)
                    Dim l_id As Integer
                    l_id = CInt(s_strukId)
                    If l_id > 0 Then
                        lStrukId = l_id
                    End If
                End If

            End If

        End With

        Return lStrukId
    End Function

    Private Sub C1FlexGrid1_Enter(sender As Object, e As System.EventArgs) Handles C1FlexGrid1.Enter
        ' Search in Flex
        clsSearchInFlex.FlexGrid = C1FlexGrid1
        clsSearchInFlex.ClearBuffer()
        clsSearchInFlex.FromBeginning = False
        clsSearchInFlex.StartTimer()
    End Sub

    ''' <summary>
    ''' Stops the search helper's timer when focus leaves the grid.
    ''' </summary>
    Private Sub C1FlexGrid1_Leave(sender As Object, e As System.EventArgs) Handles C1FlexGrid1.Leave
        ' Search in Flex
        clsSearchInFlex.EndTimer()
    End Sub

    Private Sub C1FlexGrid1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles C1FlexGrid1.KeyPress
        ' The helper is shared, so it is rebound if it currently points to another grid.
        If (clsSearchInFlex.FlexGrid IsNot Nothing AndAlso clsSearchInFlex.FlexGrid.Name <> "C1FlexGrid1") Then
            clsSearchInFlex.FlexGrid = C1FlexGrid1
        End If

        With C1FlexGrid1
            ' Keystrokes only search while the tree column is current. Each character is appended
            ' to the buffer, and a result greater than 0 is made visible and then selected.
            If .Col = treeColumnInGrid Then
                Dim iRow As Integer
                clsSearchInFlex.Buffer &= e.KeyChar.ToString
                iRow = clsSearchInFlex.Search(False)
                If iRow > 0 Then
                    Flex_MakeRowVisibleNewGrid(C1FlexGrid1, iRow)
                    .Row = iRow
                End If
            End If
        End With

    End Sub

    Private Sub frmProjTree_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' Focus goes to the grid, so typing reaches the incremental search. The filter combo's
        ' text selection is cleared.
        C1FlexGrid1.Focus()
        cmbProFilter.SelectionLength = 0
    End Sub

    'Suchdialog
    Private Sub ToolStripButtonSearch_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSearch.Click
        ' The search dialog is created on first use and reused by later clicks.
        If _SearchDialog Is Nothing Then
            _SearchDialog = New Qualevia.Allgemein.BPSearchDialogNET.clsBPSearch
        End If
        _SearchDialog.ShowSearchDialog(Me, C1FlexGrid1, Trt("Projektbaum durchsuchen"), "", "",
                                       True, False, True, True,
                                       Qualevia.Allgemein.BPSearchDialogNET.EnumMatchTyp.Contains, 0, False)
    End Sub

    Private Sub btnDelStrukturfilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelStrukturfilter.Click
        ' fensterNeuaufbau rebuilds the window with the structure filter field set to -1.
        Me.mvarInStrukturIDFilter = -1
        fensterNeuaufbau()
    End Sub

    Private Sub ToolStripButtonNeueHierarchie_Click(sender As Object, e As EventArgs) Handles ToolStripButtonNeueHierarchie.Click
        With C1FlexGrid1
            ' The PH_STRUKEDIT right is checked before the selection is examined; without it
            ' nothing happens.
            If modUserVerwLoginNET.UserHatRechtNET(modUserVerwLoginNET.lLoggedInUserId, "PH_STRUKEDIT", True, Trt("Hierarchien berarbeiten")) = False Then Exit Sub

            If .Row >= .Rows.Fixed AndAlso .Row <= .Rows.Count - 1 Then
                Dim thisRow As Integer = .Row
                Dim r As C1.Win.C1FlexGrid.Row = .Rows(thisRow)
                Dim aktNode As C1.Win.C1FlexGrid.Node = r.Node
                Dim tmpString As String = r.UserData.ToString
                If Not tmpString Is Nothing Then
                    If tmpString.Substring(0, 2) <> "ST" Then
                        MsgBox(Trt("Positionieren Sie sich auf eine Hierarchiestufe auf der eingefügt werden soll!"), MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, Trt("Hinweis"))
                        Exit Sub
                    End If
                    ' The new level is added next to the selected level under the same parent, so
                    ' a root level cannot take one. The first data row and the other root rows get
                    ' different messages.
                    If aktNode.Parent Is Nothing Then
                        If r.Index = .Rows.Fixed Then
                            MsgBox(Trt("Auf Projekthierarchie können nur Unter-Hierarchien erzeugt werden!"), MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, Trt("Hinweis"))
                        Else
                            MsgBox(Trt("Auf der Hierarchie 'Nicht zugeordnete Projekte' können keine Hierarchien erzeugt werden!"), MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, Trt("Hinweis"))
                        End If
                        Exit Sub
                    End If

                    ' The dialog is modal. Its OkPressed and input values are read after it
                    ' closes, and Using disposes it on every exit, including the Exit Sub below.
                    Using frmNeueHierarchie As New frmNeueHierarchie
                    frmNeueHierarchie.BinNeueHierarchieEinfuegen = True
                    frmNeueHierarchie.ShowDialog(Me)
                    Dim parentKey As String = aktNode.Parent.Row.UserData.ToString
                    If frmNeueHierarchie.OkPressed Then
                        Dim lId As Integer = CInt(tmpString.Substring(2))
                        Dim projStruktur As New cBaseProjektverwaltung
                        projStruktur.ID = lId
                        projStruktur.Laden()
                        If projStruktur.ID > 0 Then
                            ' insert hierarchy
                            Dim bInsertInFrontOfTheActualHierarchy As Boolean = frmNeueHierarchie.VorAktuellerHierarchieEinfuegen
                            ' LFDNR orders levels that share a parent. Without a neighbour, the
                            ' default is current + 1 (after) or current / 2 (in front), for
                            ' example 4 gives 5 or 2. With a neighbour, the midpoint is used: 4
                            ' and a next level of 6 give 5, and 4 and a previous level of 2 give
                            ' 3.
                            Dim l_LFDNR As Double = projStruktur.LFDNR
                            Dim strStruktBez As String = frmNeueHierarchie.HierarchieBez
                            Dim lParentKey As Integer = CInt(parentKey.Substring(2))
                            ' The new level has the same depth as the selected one, because it
                            ' shares that level's parent.
                            Dim lTiefe As Int16 = CShort(aktNode.Level)
                            Dim l_NewLFDNR As Double = l_LFDNR + 1

                            If bInsertInFrontOfTheActualHierarchy Then
                                l_NewLFDNR = ((0 + l_LFDNR) / 2)
                                l_NewLFDNR = Math.Round(l_NewLFDNR, 6, MidpointRounding.AwayFromZero)
                            End If
                            ' get the next LFDNR, if there is one
                            Dim strSQLTmp As String = ""
                            ' Str formats the double with a period as decimal separator whatever
                            ' the culture, so the SQL literal stays valid for values like 2.5.
                            strSQLTmp = "SELECT MIN(LFDNR) AS NEXTLFDNR FROM Projektverwaltung WHERE ParentKey = " & lParentKey & " AND LFDNR > " & Str(l_LFDNR)
                            If bInsertInFrontOfTheActualHierarchy Then
                                strSQLTmp = "SELECT MAX(LFDNR) AS NEXTLFDNR FROM Projektverwaltung WHERE ParentKey = " & lParentKey & " AND LFDNR < " & Str(l_LFDNR)
                            End If
                            Dim tbl As List(Of Hashtable) = Nothing
                            tbl = BPDBEngine.SetUpSELECT(New cBaseProjekt().FullDatabaseName, strSQLTmp)
                            ' MIN or MAX returns DBNull when there is no neighbour in that
                            ' direction, and the default computed above is kept. A neighbour value
                            ' of 0 or less is also ignored.
                            If tbl IsNot Nothing AndAlso tbl.Count > 0 Then
                                Dim ho As Hashtable = tbl(0)
                                If Not IsDBNull(ho("NEXTLFDNR".ToUpper)) Then
                                    Dim lNextLFDNR As Double = CDbl(ho("NEXTLFDNR".ToUpper))
                                    If lNextLFDNR > 0 Then
                                        l_NewLFDNR = ((l_LFDNR + lNextLFDNR) / 2)
                                        l_NewLFDNR = Math.Round(l_NewLFDNR, 6, MidpointRounding.AwayFromZero)
                                    End If
                                End If
                            End If
                            Dim bTmpProjektvorhanden As Boolean = False
                            Dim dtTmpAktualisierung As Date = Date.Now
                            Dim l_LastUser As Integer = lLoggedInUserId

                            Dim projStructNew As New cBaseProjektverwaltung
                            With projStructNew
                                .StrukturBez = strStruktBez
                                .ParentKey = lParentKey
                                .StrukturTiefe = lTiefe
                                .LFDNR = l_NewLFDNR
                                .ProjektVorhanden = bTmpProjektvorhanden
                                .Aktualisierung = dtTmpAktualisierung
                                .LastUser = l_LastUser

                                ' When Exist returns a positive value for this description at this
                                ' level, a message is shown and nothing is saved.
                                If .Exist() > 0 Then
                                    MsgBox(Trt("Hiererchiebezeichnung schon vorhanden in dieser Stufe.") & vbCrLf _
                                           & Trt("Weiteres anlegen nicht möglich"), MsgBoxStyle.SystemModal, Trt("Hinweis"))
                                    Exit Sub
                                End If

                                .Speichern()
                                Dim uD As String = ""
                                ' Only a saved level with a positive ID gets UserData "ST" plus
                                ' its ID. After the rebuild, positionToNode selects the new level
                                ' and expands its ancestors.
                                If .ID > 0 Then
                                    uD = "ST" & .ID.ToString
                                End If
                                fensterNeuaufbau()
                                positionToNode(uD)
                            End With
                        End If
                    End If
                    End Using
                End If
            End If
        End With
    End Sub

End Class
