' Builds and filters a project tree shown in a C1FlexGrid, with a parallel TreeView, and saves
' window and display settings through Bechwin_Eintrag and Bechwin_Schreiben. Filter input comes
' from the combo box (Enter or a new selection) or from the frmProjektfilter dialog. Either path
' updates InProNrFilter or InStrukturIDFilter and then calls fensterNeuaufbau. That method clears
' the grid and tree, calls buildTree, sets the filter highlight and structure label, collapses the
' rows and positions the selection. The combo handler temporarily detaches its own
' SelectedIndexChanged handler so that changes it makes to the selection do not re-enter it.
Imports C1.Win.C1FlexGrid

Partial Public Class frmProjTree
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds a level-0 row for each permitted project returned by the query, plus one child row
    ''' whose key is "DU" followed by the project ID. These rows use the same keys as the TreeView
    ''' nodes: "PR" plus the ID for the project and "DU" plus the ID for the child.
    ''' </summary>
    Private Sub buildTree_ProjekteMitAuftraegeZahlungenOnly()

        ' Neither flag is set to True inside this method, so the TreeView branch and the grid
        ' branch are both evaluated for every accepted project.
        Dim StrukturNodeAdded As Boolean = False
        Dim ObjektNodeAdded As Boolean = False
        ' Used only to supply FullDatabaseName for the query.
        Dim tempBaseProjekt As New cBaseProjekt

        Dim projListe As List(Of Hashtable) = Nothing
        ' WHERE 1 = 1 gives the conditions appended from wHEREvonVars a fixed clause to extend, so
        ' the query stays valid when they add nothing.
        Dim SQLstring As String = "SELECT Projekt.ID AS PROJEKTID, " _
                                & "Projekt.ProNr AS PROJEKTNR, " _
                                & "Projekt.Probez AS PROJEKTBEZ, " _
                                & "Projekt.StrukturID AS PROJEKTSTRUKTURID " _
                                & "FROM Projekt " _
                                & "INNER JOIN TBPROJOBJ ON TBPROJOBJ.LIDPROJ = Projekt.ID " _
                                & "WHERE 1 = 1 "
        SQLstring &= wHEREvonVars()
        ' Sorting by ProNr keeps all rows of one project next to each other, which the
        ' lastNameProject comparison below relies on.
        SQLstring &= "ORDER BY Projekt.ProNr "

        Try
            projListe = Qualevia.Allgemein.DB.BPDBEngine.SetUpSELECT(tempBaseProjekt.FullDatabaseName, SQLstring)

            Dim lastNameProject As String = ""
            ' The INNER JOIN returns one row for each TBPROJOBJ record. For example, a project
            ' with three linked records arrives three times, and only the first of those rows
            ' builds nodes.
            For Each foundPro As Hashtable In projListe

                If lastNameProject <> foundPro(("PROJEKTNR").ToUpper).ToString Then
                    ' If permission is denied, lastNameProject is not updated, so a following
                    ' duplicate row of the same project is checked again.
                    If UserHatLeseBerechtigungFromDic("PR", foundPro(("PROJEKTNR").ToUpper).ToString(), Nothing, False) Then

                        ' Any exception here or later, such as a non-numeric ID, ends the whole
                        ' loop in the Catch below; nodes added before that point stay.
                        Dim iProjID As Integer = CType(foundPro(("PROJEKTID").ToUpper), Integer)
                        Dim sProNr As String = foundPro(("PROJEKTNR").ToUpper).ToString
                        Dim sProBez As String = ""
                        ' A DBNull or missing description leaves sProBez empty, so the displayed
                        ' text becomes the number followed by three spaces.
                        If Not IsDBNull(foundPro(("PROJEKTBEZ").ToUpper)) AndAlso Not foundPro(("PROJEKTBEZ").ToUpper) Is Nothing Then
                            sProBez = foundPro(("PROJEKTBEZ").ToUpper).ToString()
                        End If

                        ' The TreeView node and its dummy child use the same key strings that the
                        ' grid rows store in UserData.
                        If StrukturNodeAdded = False Then

                            '1. Ebene Projekt
                            '----------------
                            Dim neueTreeSeite As TreeNode = TreeAuswahl.Nodes.Add("PR" & CStr(iProjID), sProNr & "   " & sProBez, 4, 3)
                            neueTreeSeite.Tag = "PR" & CStr(iProjID)

                            '2. Ebene Pseudoknoten
                            '---------------------
                            Dim dummyNode As TreeNode = neueTreeSeite.Nodes.Add("DU" & CStr(iProjID), CStr(Chr(158)) & "Dummyknoten Aufträge und Zahlungen", 4, 3)

                        End If


                        If ObjektNodeAdded = False Then
                            ' A grid row is created only when a file named after the project
                            ' number with the extension .BP3OB exists in the OBJEKT path.
                            If FunktionenNET.UexistNet(ModBpIniNET.WinPfad("OBJEKT", False) & sProNr & ".BP3OB", False, False) Then

                                ' AddNode appends at the end, so Rows.Count - 1 always addresses
                                ' the row that was just added.
                                With C1FlexGrid1

                                    '1. Ebene Projekt
                                    '----------------
                                    Dim node As C1.Win.C1FlexGrid.Node _
                                        = .Rows.AddNode(0)
                                    ' last row:
                                    .Item(.Rows.Count - 1, treeColumnInGrid) = sProNr & "   " & sProBez
                                    ' This key is what FindRowInUserData searches for and what
                                    ' fensterNeuaufbau tests by prefix.
                                    .Rows(.Rows.Count - 1).UserData = "PR" & CStr(iProjID)
                                    .SetCellImage(.Rows.Count - 1, treeColumnInGrid, ImageList1.Images(4))

                                    '2. Ebene Pseudoknoten
                                    '---------------------
                                    C1FlexGrid1.Rows.AddNode(1)
                                    ' The dummy child gives the project node a child, so there is
                                    ' something to expand before real content is present.
                                    .Item(.Rows.Count - 1, treeColumnInGrid) = CStr(Chr(158)) & "Dummyknoten Aufträge und Zahlungen"
                                    .Rows(.Rows.Count - 1).UserData = "DU" & CStr(iProjID)
                                    .SetCellImage(.Rows.Count - 1, treeColumnInGrid, ImageList1.Images(4))


                                    ' The handler is detached while the node is collapsed
                                    ' programmatically, so C1FlexGrid1_BeforeCollapse does not run
                                    ' for this step; it is attached again right after.
                                    RemoveHandler .BeforeCollapse, AddressOf C1FlexGrid1_BeforeCollapse
                                    node.Expanded = False
                                    AddHandler .BeforeCollapse, AddressOf C1FlexGrid1_BeforeCollapse

                                End With


                            End If

                        End If
                        lastNameProject = sProNr
                    End If
                End If
            Next

        Catch ex As System.Exception
            ' The error is only shown; the method returns normally with whatever rows were built
            ' before the failure.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#Region "Form"


    ''' <summary>
    ''' ShowStruktur is saved as -1 or 0, the numeric forms of True and False. Geometry is copied
    ''' into the mvar fields before SaveSetting_FRMStartLocationSize, and the license and translate
    ''' servers are destroyed only after settings are written.
    ''' </summary>
    Private Sub frmProjTree_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        If mvarShowStruktur = True Then
            Bechwin_Schreiben("bp_ProjTreeNet", "ShowStruktur", -1)
        Else
            Bechwin_Schreiben("bp_ProjTreeNet", "ShowStruktur", 0)
        End If

        mvarInFormHeight = Me.Height
        mvarInFormWidth = Me.Width
        mvarInFormPosX = Me.Left
        mvarInFormPosY = Me.Top
        Me.SaveSetting_FRMStartLocationSize()

        DestroyLicenseServer()
        DestroyTranslateServer()

    End Sub

    Private Sub frmProjTree_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        TransForm(Me, Nothing)

        ' comeFromLoad stays True while the checkbox is set and the first rebuild runs, and is
        ' reset before the window geometry is applied.
        comeFromLoad = True

        ' The default of -1 means the structure is shown when no entry exists yet.
        mvarShowStruktur = Bechwin_Eintrag("bp_ProjTreeNet", "ShowStruktur", -1)

        chkShowStruktur.Checked = mvarShowStruktur

        'hide Tree cell borders
        C1FlexGrid1.Styles.Item(CellStyleEnum.Normal).Border.Style = BorderStyleEnum.None

        ' Permissions are loaded once with "ALLE" before the first build, because the tree build
        ' checks read permission for each project.
        If dicUserBerechtigungen.Count = 0 Then
            Fill_dicUserBerechtigungen("ALLE", Nothing)
        End If

        If IsStudent() Then mvarInIsStudent = True


        fill_imlBtnProFilter()
        fill_cmbProFilter("", True)

        fensterNeuaufbau()

        comeFromLoad = False

        ' Stored geometry is used only if all four values are non-zero. A window saved at X = 0,
        ' for example, falls back to LoadSetting_FRMStartLocationSize.
        If mvarInFormHeight <> 0 AndAlso mvarInFormWidth <> 0 AndAlso mvarInFormPosX <> 0 AndAlso mvarInFormPosY <> 0 Then
            Me.Height = mvarInFormHeight
            Me.Width = mvarInFormWidth
            Me.SetDesktopLocation(mvarInFormPosX, mvarInFormPosY)
        Else
            Me.LoadSetting_FRMStartLocationSize()
        End If

    End Sub

#End Region

#Region "Filter"

    ''' <summary>
    ''' A new selection is routed through the Enter path, so both input methods share one filtering
    ''' routine.
    ''' </summary>
    Private Sub cmbProFilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProFilter.SelectedIndexChanged

        Dim KE As New KeyEventArgs(Keys.Enter)
        cmbProFilter_KeyUp(sender, KE)

    End Sub

    Private Sub cmbProFilter_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbProFilter.KeyUp
        If e.KeyCode <> Keys.Enter Then Exit Sub

        ' The code below changes SelectedIndex and refills the combo, which would otherwise raise
        ' this event again; the handler is attached again at the end.
        RemoveHandler cmbProFilter.SelectedIndexChanged, AddressOf cmbProFilter_SelectedIndexChanged

        ' The key of the current row is remembered so the same project can be selected again after
        ' the rebuild; it is read only when Row is a valid data row.
        Dim currentColGUID As String = ""
        If C1FlexGrid1.Row >= C1FlexGrid1.Rows.Fixed AndAlso C1FlexGrid1.Row <= C1FlexGrid1.Rows.Count - 1 Then
            currentColGUID = C1FlexGrid1.Rows(C1FlexGrid1.Row).UserData.ToString
        End If

        Dim neueEingabeImCombo As String = cmbProFilter.Text.Trim
        ' "*", "**" and entries starting with "---" all mean no filter.
        If neueEingabeImCombo = "*" Or neueEingabeImCombo = "**" Or neueEingabeImCombo.Trim.StartsWith("---") Then neueEingabeImCombo = ""

        ' Only one trailing asterisk is removed. For example, "12*" becomes "12", and "12**"
        ' becomes "12*".
        If neueEingabeImCombo <> "" AndAlso neueEingabeImCombo.EndsWith("*") Then
            neueEingabeImCombo = neueEingabeImCombo.Substring(0, neueEingabeImCombo.Length - 1)
        End If

        If neueEingabeImCombo <> "" Then
            'Vorher Checken ob der Eintrag bereits existiert?
            '------------------------------------------------
            Dim FilterBisherExistiert As Boolean = False
            ' The comparison is exact and case-sensitive. A new text is appended to the stored
            ' list "ALLGEMEIN", with Chr(158) as the separator.
            For Each vorhandenerFliterInCombo As String In cmbProFilter.Items
                If neueEingabeImCombo = vorhandenerFliterInCombo Then
                    FilterBisherExistiert = True
                    Exit For
                End If
            Next
            If FilterBisherExistiert = False Then
                Dim tempStr As String = Bechwin_Eintrag("Projektfilter", "ALLGEMEIN", "")
                Bechwin_Schreiben("Projektfilter", "ALLGEMEIN", tempStr & Chr(158) & neueEingabeImCombo)
            End If

            fill_cmbProFilter(neueEingabeImCombo, False)
        Else
            cmbProFilter.SelectedIndex = 0
            cmbProFilter.BackColor = Color.White
            btnProFilter.ImageKey = "btnprofilter_weiss"
        End If

        InProNrFilter = neueEingabeImCombo
        fensterNeuaufbau()

        ' If the filter leaves the grid empty, the user is told, and the tree is rebuilt again
        ' without a filter.
        If neueEingabeImCombo <> "" AndAlso C1FlexGrid1.Rows.Count = 0 Then
            MsgBox(Trt("Keine Treffer für diesen Projektfilter gefunden"), MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, Trt("Keine Treffer"))
            cmbProFilter.SelectedIndex = 0  'kein Filter
            InProNrFilter = ""
            fensterNeuaufbau()
        End If

        ' If FindRowInUserData gives a row outside the grid, or throws, the selection falls back
        ' to row 0.
        If C1FlexGrid1.Rows.Count > 0 AndAlso currentColGUID <> "" Then
            Try
                C1FlexGrid1.Row = FindRowInUserData(C1FlexGrid1, currentColGUID)
                Flex_MakeRowVisibleNewGrid(C1FlexGrid1, C1FlexGrid1.Row)
                C1FlexGrid1.TopRow = C1FlexGrid1.Row
                If C1FlexGrid1.Row < 0 OrElse C1FlexGrid1.Row > C1FlexGrid1.Rows.Count - 1 Then C1FlexGrid1.Row = 0
            Catch
                C1FlexGrid1.Row = 0
            End Try
        End If

        AddHandler cmbProFilter.SelectedIndexChanged, AddressOf cmbProFilter_SelectedIndexChanged

    End Sub

    Private Sub btnProFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProFilter.Click

        Dim FilterGeändertOderGelöscht As Boolean = False
        Dim allPossibleFilters As String = ""

        ' Each item is followed by Chr(158). For example, the items "A" and "B" become "A",
        ' separator, "B", separator.
        For Each onefil As Object In cmbProFilter.Items
            allPossibleFilters &= onefil.ToString & Chr(158)
        Next

        Dim myfil As New frmProjektfilter(bProFilterIsOn, allPossibleFilters, cmbProFilter.SelectedIndex, InStrukturIDFilter)

        ' When the tree groups projects under structures, the dialog does not allow the structure
        ' filter to be changed.
        If whatKindOfTree = TREE_STRUKTUREN_MIT_PROJEKTEN Then myfil.MakeStrukturfilterEinstellbar = False

        myfil.ShowDialog()
        If myfil.OkPressed Then

            'Merken ob Änderungen oder Löschung des Profilters vorgenommen wurden
            '--------------------------------------------------------------------
            If InStrukturIDFilter <> myfil.ChoosenStrukturID OrElse InProNrFilter <> myfil.ChoosenFilter Then FilterGeändertOderGelöscht = True

            'neue Strukturid eintragen
            '-------------------------
            Dim lastStrukturIDFilter As Integer = InStrukturIDFilter
            ' A non-positive choice is stored as -1, which the >= 0 check below treats as no
            ' structure filter.
            If myfil.ChoosenStrukturID > 0 Then
                InStrukturIDFilter = myfil.ChoosenStrukturID
            Else
                InStrukturIDFilter = -1
            End If


            'Übergebens werde und Filter in Combo zurückgesetzt
            '--------------------------------------------------
            If myfil.ChoosenFilter = "" Then
                ' An empty choice resets the combo only when the dialog deleted or changed the
                ' list; otherwise the current filter is kept.
                If myfil.ListDeleted = True Or myfil.ListChanged = True Then
                    cmbProFilter.SelectedIndex = 0
                    InProNrFilter = cmbProFilter.Text
                End If
            Else
                cmbProFilter.Text = myfil.ChoosenFilter
                InProNrFilter = cmbProFilter.Text
            End If

            Dim bFilterChanged As Boolean = False


            ' The form flag is the inverse of the dialog's "hide closed projects" checkbox.
            InShowGeschlosseneProjekte = (Not myfil.chkAbgeschlosseneProsAusbleneden.Checked)

            If myfil.ChkAbgeschlosseneProjekteAusblendenChanged = True Then bFilterChanged = True

            ' The tree is rebuilt only when the text filter, the structure filter, the list, or
            ' the closed-project setting changed.
            If FilterGeändertOderGelöscht OrElse (myfil.ChoosenFilter = "" AndAlso (myfil.ListDeleted = True Or myfil.ListChanged = True)) OrElse bFilterChanged Then

                If InStrukturIDFilter >= 0 Then
                    lblHutStrukturBez.Text = " " & Trt("Strukturwahl:") & " " & GetHutBezeichnung(InStrukturIDFilter)
                End If

                fensterNeuaufbau()
            End If

            ' AndAlso binds tighter than OrElse. The filter is highlighted when NurAktivStatus is
            ' not "0", or when a text filter is set that does not start with "---".
            If Bechwin_Eintrag("Projektfilter", "NurAktivStatus", 0) <> "0" OrElse InProNrFilter <> "" AndAlso Not InProNrFilter.StartsWith("---") Then
                btnProFilter.ImageKey = "btnprofilter_gelb"
                cmbProFilter.BackColor = Color.FromArgb(255, 255, 168)
            Else
                If cmbProFilter.SelectedIndex = 0 Then
                    btnProFilter.ImageKey = "btnprofilter_weiss"
                    cmbProFilter.BackColor = Color.White
                Else
                    btnProFilter.ImageKey = "btnprofilter_gelb"
                    cmbProFilter.BackColor = Color.FromArgb(255, 255, 168)
                End If
            End If

        End If

        ' The dialog is disposed whether or not OK was pressed.
        myfil.Dispose()
        myfil = Nothing

    End Sub

#End Region


#Region "Fensteraufbau"

    '    ' <summary>
    '    ' Dialog neu aufbauen, liegender Treeview-DIalog (neu ab 2.3.27)
    '    ' </summary>
    Private Sub fensterNeuaufbau()

        'aktivierte Buttons zunächst resetten
        '------------------------------------
        NeuToolStripButton.Enabled = False

        ' Every rebuild disables and hides these toolbar items.
        ToolStripButtonNeueHierarchie.Enabled = False
        ToolStripButtonNeueUnterhierarchie.Enabled = False
        ToolStripButtonLoescheHierarchie.Enabled = False

        ToolStripSeparator3.Enabled = False
        ToolStripSeparator2.Enabled = False


        NeuToolStripButton.Visible = False

        ToolStripButtonNeueHierarchie.Visible = False
        ToolStripButtonNeueUnterhierarchie.Visible = False
        ToolStripButtonLoescheHierarchie.Visible = False

        ToolStripSeparator3.Visible = False
        ToolStripSeparator2.Visible = False

        'Stukturfilter ausblenden
        '-------------------------
        StrukturFilterEinAus(False)


        Dim t = TreeAuswahl
        '---Grundeinstellungen---
        t.CheckBoxes = False
        t.ShowLines = True
        t.ShowPlusMinus = True
        t.ShowRootLines = True
        t.Indent = 9
        ' The TreeView and the grid are both emptied, so each rebuild starts from scratch.
        t.Nodes.Clear()

        Dim g = C1FlexGrid1
        '---Grundeinstellungen---
        g.Cols.Count = 2
        g.Cols(0).Name = "NUMMER"
        g.Cols(0).DataType = GetType(String)
        g.Cols(1).Name = "BEZEICHNUNG"
        g.Cols(1).DataType = GetType(String)
        g.Rows.Count = 0

        g.Tree.Column = treeColumnInGrid
        ' Painting is suspended during the build and resumed at the end of the method.
        C1FlexGrid1.Redraw = False

        buildTree()

        'Projektfilter ein-/ausblenden
        '-----------------------------
        If mvarInShowGeschlosseneProjekte = False OrElse mvarInProNrFilter <> "" Then
            FilterEinAus(True)
        Else
            FilterEinAus(False)
        End If

        'Struktur Name Label ein-/ausblenden
        '-----------------------------------
        If mvarInStrukturIDFilter > -1 Then
            StrukturFilterEinAus(True)
        Else
            StrukturFilterEinAus(False)
        End If

        For Each zeile As Row In C1FlexGrid1.Rows
            zeile.HeightDisplay = _RowDisplayHeight

        Next

        ' After collapsing everything, the first data row is expanded only if it is a structure
        ' row ("ST") that has children.
        collapseAll()
        If C1FlexGrid1.Rows.Count > 0 Then
            Dim row As C1.Win.C1FlexGrid.Row = C1FlexGrid1.Rows(C1FlexGrid1.Rows.Fixed)
            Dim node As C1.Win.C1FlexGrid.Node = row.Node
            If row.UserData.ToString.StartsWith("ST") AndAlso node.Children > 0 Then
                node.Expanded = True
            End If
        End If

        Call positionToProjekt()

        C1FlexGrid1.Redraw = True

        If C1FlexGrid1.CanFocus Then C1FlexGrid1.Focus()

    End Sub

    Private Sub StrukturFilterEinAus(ByVal parEin As Boolean)

        ' The Static value is captured on the first call, which happens before any height is
        ' changed, so it keeps the designer height for restoring later.
        Static tableLayoutPanelRowHeight As Single = TableLayoutPanel1.RowStyles(0).Height
        With TableLayoutPanel1
            If parEin = True Then
                .RowStyles(0).Height = tableLayoutPanelRowHeight
                btnDelStrukturfilter.Visible = True
                lblHutStrukturBez.Visible = True
            Else
                ' The row is reduced to a height of 1 rather than removed.
                .RowStyles(0).Height = 1
                btnDelStrukturfilter.Visible = False
                lblHutStrukturBez.Visible = False
            End If
        End With
    End Sub

    Private Sub FilterEinAus(ByVal parEin As Boolean)

        If parEin = True Then
            btnProFilter.ImageKey = "btnprofilter_gelb"
            ' The pale yellow colour marks an active filter, matching the highlight set in
            ' btnProFilter_Click.
            cmbProFilter.BackColor = Color.FromArgb(255, 255, 168)
        Else
            btnProFilter.ImageKey = "btnprofilter_weiss"
            cmbProFilter.BackColor = Color.White
        End If

    End Sub


    Private Sub TreeAuswahl_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeAuswahl.NodeMouseDoubleClick

        ' Shows the node key, for example "PR" followed by the project ID.
        MsgBox(e.Node.Tag.ToString)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Closing raises FormClosed, which saves the settings.
        Me.Close()
    End Sub
#End Region

End Class
