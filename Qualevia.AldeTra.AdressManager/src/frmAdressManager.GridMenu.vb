' Context-menu, ribbon and grid-event handlers for the address grid MyBechFlex work on its
' selected rows and hand each change to the shared Logic and DAL singletons, which hold the
' current view, binding sources and database access. Deletion, copy and paste go through a
' bp_ClipClass clipboard and are followed by a reload. Colour-marker and category handlers write
' the database, the bound AdrSbJoin record and the grid. Category handlers then call
' BindingSourceAdrSB_CurrentChanged and FilterTree1.KAT_Filter_Update so the detail view and
' filter tree show the new state. The long-text editor of the current record is refreshed through
' UpdateHeAdr, which only applies a load when its ID still matches adrID.
Imports System.Threading
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel
Imports bp_Runtime
Imports Qualevia.AldeTra.AdressManager.Common
Imports Qualevia.AldeTra.AdressManager.Common.CustomBusinessObjects

Partial Public Class frmAdressManager
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    ''' <summary>
    ''' Deletes the selected grid rows after confirmation, and the question depends on the current
    ''' view; without a selection it only clears the current cell.
    ''' </summary>
    Private Sub ctxMenuGrid_DeleteGridRecords(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim DeleteType As Logic.RecordDeletionTypeEnum
        ' When bUserVerwLeseStatus is set the handler returns before any dialog or change.
        If bUserVerwLeseStatus Then Exit Sub
        ' Errors jump to errExit only outside design mode, so while debugging they surface instead
        ' of being swallowed.
        If Not modDebug.IsDesignNET() Then On Error GoTo errExit
        If MyBechFlex.Rows.Selected.Count > 0 Then
            If Logic.Instance.CurrentView = Logic.ViewEnum.AddressView Then
                ' The address view asks OK/Cancel, and OK always means deleting the whole address
                ' together with its Sachbearbeiter and additional addresses.
                Select Case MsgBox(modAllgTranNet.Trt("Ausgewählte Adressen mit allen Sachbearbeitern und Zusatzadressen wirklich löschen?"), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel, modAllgTranNet.Trt("Datensätze entfernen"))
                    Case vbOK
                        DeleteType = Logic.RecordDeletionTypeEnum.ADDRESS
                    Case vbCancel
                        Exit Sub
                End Select
            Else
                ' AbortRetryIgnore (2) Or OkCancel (1) gives 3, which is the YesNoCancel button
                ' set. Yes deletes the addresses, No deletes only the Sachbearbeiter records, and
                ' Cancel or any other result aborts.
                Select Case MsgBox(modAllgTranNet.Trt("Auch Adressen mit allen Sachbearbeitern löschen?"), MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel, modAllgTranNet.Trt("Datensätze entfernen"))
                    Case vbCancel
                        Exit Sub
                    Case vbYes
                        DeleteType = Logic.RecordDeletionTypeEnum.ADDRESS
                    Case vbNo
                        DeleteType = Logic.RecordDeletionTypeEnum.SACHBEARBEITER
                    Case Else
                        Exit Sub
                End Select
            End If

            Cursor.Current = Cursors.WaitCursor

            ' Logic receives the selected row collection itself and the chosen deletion type.
            Logic.Instance.DeleteGridRecords(MyBechFlex.Rows.Selected, DeleteType)
        Else    'MarkierungsgrüneSpalte == 1 
            'Markierung in DB entfernen
            MyBechFlex.Rows(MyBechFlex.Row)(MyBechFlex.Col) = ""

            ' Leaves early; the cursor was not changed on this path, so no reset is needed.
            Exit Sub
        End If

        Cursor.Current = Cursors.Default
errExit:
    End Sub

    ''' <summary>
    ''' Puts the selected addresses on the bp_ClipClass clipboard as a source database path, SQL and
    ''' ID list so that a later paste can copy the rows from that database.
    ''' </summary>
    Private Sub ctxMenuGrid_CopyGridRecords(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim blnSachbearbeiter As Boolean
        If clsClip Is Nothing Then clsClip = New bp_ClipClass

        If MyBechFlex.Rows.Selected.Count > 0 Then
            ' Pending edits are saved first so the rows copied from the database match what the
            ' grid shows.
            Logic.Instance.SaveChanges()

            ' Clears the address area before the new module, file, SQL and ID list are set, so no
            ' values from an earlier copy remain.
            clsClip.Clear(enumCLIP_DeleteArea.Address)

            clsClip.sModul = "ADR"
            clsClip.sFile = Common.DbPath.GetDbPath(Common.DbPath.DatabaseEnum.Full)
            clsClip.sSQL = "SELECT * FROM ADR"
            If MyBechFlex.Rows.Selected.Count > 1 Then
                ' In the Sachbearbeiter view the ID list is built with the Sachbearbeiter flag,
                ' joined by commas.
                If Logic.Instance.CurrentView = Logic.ViewEnum.SachbearbeiterView Then
                    blnSachbearbeiter = True
                Else
                    blnSachbearbeiter = False
                End If
                clsClip.sIDList = Logic.Instance.MakeIDListAdressen_with_Sep(MyBechFlex.Rows.Selected, blnSachbearbeiter, ",")
            Else
                ' A single selection takes the ID of the grid's current row from the "ID" column
                ' instead of building a list.
                clsClip.sIDList = CStr(MyBechFlex.GetData(MyBechFlex.Row, MyBechFlex.Cols.Item("ID").Index))
            End If
            clsClip.SetData(enumCLIP_StorageArea.adress)

        Else
            ' Without a selection the ribbon copy command is used instead.
            RibbonButton_Kopieren_Click(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Pastes clipboard content: an "ADR" entry is copied from the clip's source database into the
    ''' full database, and anything else goes to the ribbon paste command.
    ''' </summary>
    Private Sub ctxMenuGrid_PasteGridRecords(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not modDebug.IsDesignNET() Then On Error GoTo errExit

        If bUserVerwLeseStatus Then Exit Sub
        If clsClip Is Nothing Then clsClip = New bp_ClipClass

        If Not clsClip Is Nothing Then
            ' The module tag stored by the copy handler decides which paste path runs.
            Dim sModul As String = clsClip.GetData(enumCLIP_StorageArea.adress)
            Dim sIDList, sClipName, sDBName As String
            Dim lngID As Integer
            If sModul = "ADR" Then
                Cursor.Current = Cursors.WaitCursor
                sIDList = clsClip.sIDList
                sClipName = clsClip.sFile
                sDBName = Common.DbPath.GetDbPath(Common.DbPath.DatabaseEnum.Full)
                ' The ID list and source file come from the clipboard and the target is the
                ' current full database.
                DAL.Instance.CopySelectdedDataIntoDB(sIDList, sDBName, sClipName, lngID)
                Cursor.Current = Cursors.WaitCursor
                ' Reopens the data with the active filter so the pasted records appear in the
                ' grid.
                Logic.Instance.ReOpenDatabase_WithFilter()
                Me.Cursor = Cursors.Default
            Else
                RibbonButton_Einfuegen_Click(Nothing, Nothing)
            End If
        End If
errExit:
    End Sub

    ''' <summary>
    ''' Toggles the detail panel and keeps the ribbon checkbox in step with its visibility.
    ''' </summary>
    Private Sub ctxMenuGrid_DetailView(ByVal sender As Object, ByVal e As System.EventArgs)
        If splitGridEdit.Panel2Collapsed Then
            splitGridEdit.Panel2Collapsed = False
            RibbonCheckBox_AdressenDetails.Checked = True
        Else
            splitGridEdit.Panel2Collapsed = True
            RibbonCheckBox_AdressenDetails.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Applies the clicked menu item's image as a marker in column 0 of every selected row. Its Tag
    ''' is the colour code written to the database and to the row's bound AdrSbJoin record.
    ''' </summary>
    Private Sub ctxMenuGrid_SetColorMarkers(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim clickedItem As System.Windows.Forms.ToolStripMenuItem
        Dim clickedRow As C1.Win.C1FlexGrid.Row
        Dim rowIndex, adrID As Integer
        clickedItem = CType(sender, System.Windows.Forms.ToolStripMenuItem)

        If Not clickedItem.Image Is Nothing Then
            For Each clickedRow In MyBechFlex.Rows.Selected
                MyBechFlex.SetCellImage(clickedRow.Index, 0, CType(clickedItem.Image, System.Drawing.Image))
                adrID = CInt(MyBechFlex(clickedRow.Index, "ID"))
                'Datenbasis Änderung
                DAL.Instance.WriteColorItem2FarbKennung(adrID, CStr(clickedItem.Tag))
                ' The bound record is updated too, so the grid and its data source agree without a
                ' reload.
                CType(clickedRow.DataSource, AdrSbJoin).Farbkennung = CStr(clickedItem.Tag)
            Next
        Else
            ' An item without an image only clears the marker image in the grid; the database and
            ' the record are not touched on this path.
            For Each clickedRow In MyBechFlex.Rows.Selected
                MyBechFlex.SetCellImage(clickedRow.Index, 0, Nothing)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Removes the colour marker from every selected row in the grid, in the database and in the
    ''' bound record, storing an empty code.
    ''' </summary>
    Private Sub ctxMenuGrid_SetColorMarkersRemove(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim clickedRow As C1.Win.C1FlexGrid.Row
        Dim adrID As Integer
        If Not bUserVerwLeseStatus Then
            For Each clickedRow In MyBechFlex.Rows.Selected
                MyBechFlex.SetCellImage(clickedRow.Index, 0, Nothing)
                adrID = CInt(MyBechFlex(clickedRow.Index, "ID"))
                'Datenbasis Änderung
                DAL.Instance.WriteColorItem2FarbKennung(adrID, "")           'Farbe löschen
                CType(clickedRow.DataSource, AdrSbJoin).Farbkennung = ""
            Next
        End If
    End Sub

    ''' <summary>
    ''' Maps the clicked ribbon button to a bitmap and a one-letter colour code, for example
    ''' RibbonButton_Gelb gives ColorBitmap.Yellow and "Y", then writes both to all selected rows.
    ''' </summary>
    Private Sub RibbonMenu_SetColorMarkers(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim clickedItem As C1.Win.C1Ribbon.RibbonButton
        Dim clickedRow As C1.Win.C1FlexGrid.Row
        Dim rowIndex, adrID As Integer
        Dim Bitmap1 As Bitmap = Nothing
        Dim FarbKennung As String = ""
        If bUserVerwLeseStatus Then Exit Sub
        clickedItem = CType(sender, C1.Win.C1Ribbon.RibbonButton)
        Select Case clickedItem.Name
            Case "RibbonButton_Orange"
                Bitmap1 = ColorBitmap.Orange
                FarbKennung = "O"
            Case "RibbonButton_Gelb"
                Bitmap1 = ColorBitmap.Yellow
                FarbKennung = "Y"
            Case "RibbonButton_Blau"
                Bitmap1 = ColorBitmap.Blue
                FarbKennung = "B"
            Case "RibbonButton_Gruen"
                Bitmap1 = ColorBitmap.Green
                FarbKennung = "G"
            Case "RibbonButton_Rot"
                Bitmap1 = ColorBitmap.Red
                FarbKennung = "R"
            ' The delete button and any unlisted button name keep Nothing and "", which clears the
            ' marker in grid, database and record.
            Case "RibbonButton_DeleteColor"
                Bitmap1 = Nothing
                FarbKennung = ""
        End Select
        For Each clickedRow In MyBechFlex.Rows.Selected
            MyBechFlex.SetCellImage(clickedRow.Index, 0, CType(Bitmap1, System.Drawing.Image))
            adrID = CInt(MyBechFlex(clickedRow.Index, "ID"))
            'Datenbasis Änderung
            DAL.Instance.WriteColorItem2FarbKennung(adrID, FarbKennung)
            CType(clickedRow.DataSource, AdrSbJoin).Farbkennung = FarbKennung ' the record too, so a redraw keeps the marker
        Next
    End Sub

    ''' <summary>
    ''' Switches to the category tab and starts the category tree's own command for creating a new
    ''' main category.
    ''' </summary>
    Private Sub ctxMenuGrid_NeueHaptKat(ByVal sender As Object, ByVal e As System.EventArgs)
        '20.08.2009
        '3) neue Hauptkat. mit der Maus in der Kategorieauswahl aufziehen
        '4) Enter drücken --> neue Hauptkat. wird angelegt
        '5) Die KatAuswahlbox öffnet sich wieder und kann für neue Haupt- / Unterkat. verwendet werden 
        If bUserVerwLeseStatus Then Exit Sub

        If Not TabEdit.SelectedTab Is TabPageKategorien Then TabEdit.SelectedTab = TabPageKategorien
        KatView1.KatTree.MenuItem_NewHauptKAT_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Lets the user pick a main or sub category in the clsKatTree dialog and assigns it to every
    ''' selected address.
    ''' </summary>
    Private Sub ctxMenuGrid_VorhandeneHaptKat(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim clickedRow As Row
        Dim rowIndex, adrID As Integer
        Dim KatSelector As Components.KatView.frmKatSelect
        Dim clsKatTree As New bp_AdrKatWahl.clsKatTree

        If bUserVerwLeseStatus Then Exit Sub
        ' From here on any error is skipped and execution continues with the next statement.
        On Error Resume Next
        adrID = 0
        KatSelector = New Components.KatView.frmKatSelect
        If MyBechFlex.Rows.Selected.Count > 0 Then

            If Not TabEdit.SelectedTab Is TabPageKategorien Then TabEdit.SelectedTab = TabPageKategorien

            KatSelector.AddressID = adrID
            KatSelector.KatSelectionMode = Qualevia.AldeTra.AdressManager.Components.KatView.frmKatSelect.KatSelectionModeEnum.LB

            clsKatTree.Hauptkategorie = ""
            clsKatTree.Unterkategorie = ""
            clsKatTree.IN_FulldatabaseName = Common.DbPath.GetDbPath(Common.DbPath.DatabaseEnum.Full)
            clsKatTree.MitLBs = True
            ' Show returns True when the user confirms a choice; only then are the assignments
            ' written.
            If clsKatTree.Show Then
                For Each clickedRow In MyBechFlex.Rows.Selected
                    adrID = CInt(MyBechFlex(clickedRow.Index, "ID"))
                    ' With no subcategory chosen only the main category is assigned; otherwise
                    ' both must be non-empty and the subcategory is assigned under its main
                    ' category.
                    If clsKatTree.Unterkategorie.Length = 0 Then

                        If clsKatTree.Hauptkategorie <> "" Then Qualevia.AldeTra.AdressManager.Components.KatView.cDbLogic.dbLogic.SetHauptKatForAdrID(adrID, clsKatTree.Hauptkategorie)
                    Else

                        If clsKatTree.Hauptkategorie <> "" AndAlso clsKatTree.Unterkategorie <> "" Then Qualevia.AldeTra.AdressManager.Components.KatView.cDbLogic.dbLogic.SetUnterKatForAdrID(adrID, clsKatTree.Hauptkategorie, clsKatTree.Unterkategorie)
                    End If
                Next

                ' Re-runs the current-record handler so the detail view shows the new categories.
                BindingSourceAdrSB_CurrentChanged(Nothing, Nothing)
            End If

            ' adrID starts at 0 and is only set inside the loop, so a value above 0 means at least
            ' one row was processed.
            If clsKatTree.KatTreeChanged Or (adrID > 0) Then  'nur wenn sich etws geändert hat!
                FilterTree1.KAT_Filter_Update()
            End If

        Else

            MsgBox(modAllgTranNet.Trt("Bitte markieren Sie zuerst eine oder mehrere Adressen!"), MsgBoxStyle.Exclamation Or MsgBoxStyle.SystemModal, modAllgTranNet.Trt("Hinweis"))
        End If
    End Sub

    ''' <summary>
    ''' After confirmation removes every category from each selected address, then refreshes the
    ''' current record and the category filter tree.
    ''' </summary>
    Private Sub ctxMenuGrid_AllKatsDelete(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim clickedRow As Row
        Dim rowIndex, adrID As Integer
        Dim KatSelector As Components.KatView.frmKatSelect

        If bUserVerwLeseStatus Then Exit Sub
        adrID = 0

        KatSelector = New Components.KatView.frmKatSelect
        If MyBechFlex.Rows.Selected.Count > 0 Then

            If Not TabEdit.SelectedTab Is TabPageKategorien Then TabEdit.SelectedTab = TabPageKategorien

            If MsgBox(modAllgTranNet.Trt("Alle zugeordneten Kategorien zu gewählten Adressen wirklich entfernen?"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, modAllgTranNet.Trt("Kategorien entfernen")) = MsgBoxResult.Yes Then
                For Each clickedRow In MyBechFlex.Rows.Selected
                    adrID = CInt(MyBechFlex(clickedRow.Index, "ID"))

                    Qualevia.AldeTra.AdressManager.Components.KatView.cDbLogic.dbLogic.DeleteAllCategoriesForAdrID(adrID)
                Next

                BindingSourceAdrSB_CurrentChanged(Nothing, Nothing)

                FilterTree1.KAT_Filter_Update()
            End If
        Else
            MsgBox(modAllgTranNet.Trt("Bitte markieren Sie zuerst eine oder mehrere Adressen!"), MsgBoxStyle.Exclamation Or MsgBoxStyle.SystemModal, modAllgTranNet.Trt("Hinweis"))
        End If
    End Sub

    ''' <summary>
    ''' Shows the category selector in LB mode and, on OK, assigns the chosen category as a
    ''' subcategory of main category "LB" to each selected address.
    ''' </summary>
    Private Sub ctxMenuGrid_LBKategorie(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim clickedRow As Row
        Dim rowIndex, selAdrID As Integer
        Dim frmKatSelector As Components.KatView.frmKatSelect
        Dim KatTree1 As Components.KatView.KatTree

        If bUserVerwLeseStatus Then Exit Sub
        selAdrID = 0
        frmKatSelector = New Components.KatView.frmKatSelect
        KatTree1 = New Components.KatView.KatTree


        If Not TabEdit.SelectedTab Is TabPageKategorien Then TabEdit.SelectedTab = TabPageKategorien

        selAdrID = Logic.Instance.BindingSourceAdrSB.Current.id
        frmKatSelector.AddressID = adrID
        frmKatSelector.KatSelectionMode = Qualevia.AldeTra.AdressManager.Components.KatView.frmKatSelect.KatSelectionModeEnum.LB             '(nur LB)
        If frmKatSelector.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            For Each clickedRow In MyBechFlex.Rows.Selected
                selAdrID = CInt(MyBechFlex(clickedRow.Index, "ID"))
                Qualevia.AldeTra.AdressManager.Components.KatView.cDbLogic.dbLogic.SetUnterKatForAdrID(selAdrID, "LB", frmKatSelector.SelectedKAT)
            Next
            FilterTree1.KAT_Filter_Update()

            BindingSourceAdrSB_CurrentChanged(Nothing, Nothing)

            FilterTree1.KAT_Filter_Update()

        End If

    End Sub


    ''' <summary>
    ''' After a cell edit, mirrors SKZ values into the matching combo box and copies the new value
    ''' into all rows remembered in merkSelectedRows.
    ''' </summary>
    Private Sub MyBechFlex_AfterEdit(sender As Object, e As RowColEventArgs) Handles MyBechFlex.AfterEdit
        If Not modDebug.IsDesignNET() Then On Error GoTo errHand

        Dim neuerWert As String = CStr(MyBechFlex.GetData(e.Row, e.Col))

        ' Any column whose name contains "SKZ" qualifies, but only SKZ1 to SKZ4 have a matching
        ' combo box below.
        If InStr(MyBechFlex.Cols(e.Col).Name, "SKZ") > 0 Then
            Dim sValue As String = CStr(MyBechFlex.GetData(e.Row, e.Col))
            If sValue <> "" Then
                'Hier die gleiche Schlüssel-Nr in den anderen SKZ-Spalten setzen!
                Select Case MyBechFlex.Cols(e.Col).Name
                    Case "SKZ1"
                        cmbSKZ1.Text = sValue
                        ' Calling the LostFocus handler directly runs the same processing as if
                        ' the user had left the combo box.
                        cmbSKZ1_LostFocus(Nothing, Nothing)
                    Case "SKZ2"
                        cmbSKZ2.Text = sValue
                        cmbSKZ2_LostFocus(Nothing, Nothing)
                    Case "SKZ3"
                        cmbSKZ3.Text = sValue
                        cmbSKZ3_LostFocus(Nothing, Nothing)
                    Case "SKZ4"
                        cmbSKZ4.Text = sValue
                        cmbSKZ4_LostFocus(Nothing, Nothing)
                End Select
            End If
        End If

        ' merkSelectedRows must not be Nothing; otherwise the Length access raises an error, which
        ' outside design mode jumps to errHand and ends the handler.
        If merkSelectedRows.Length > 0 Then
            Dim row As Long = e.Row
            ' Example: an edit in row 5 with remembered rows {3, 4, 7} writes the same value to
            ' rows 3, 4 and 7, then empties the array and moves the cursor back to row 5.
            For Each rowIndex As Integer In merkSelectedRows
                MyBechFlex.Row = rowIndex

                MyBechFlex.Rows(rowIndex)(e.Col) = neuerWert.ToString
            Next
            Array.Resize(merkSelectedRows, 0)
            MyBechFlex.Row = row
        End If

        Exit Sub
errHand:
    End Sub


    ''' <summary>
    ''' Sets the selection mode from where a left click lands and opens the grid context menu on a
    ''' right click at the mouse position.
    ''' </summary>
    Private Sub MyBechFlex_BeforeMouseDown(sender As Object, e As BeforeMouseDownEventArgs) Handles MyBechFlex.BeforeMouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' While the drag-and-drop cursor is active the selection mode is left unchanged.
            If bDragDropCursorActive = False Then
                Dim htInfo As C1.Win.C1FlexGrid.HitTestInfo = MyBechFlex.HitTest(e.X, e.Y)

                Select Case htInfo.Type
                    Case HitTestTypeEnum.RowHeader
                        ' A click on the row header switches to list-box selection so that several
                        ' whole rows can be selected.
                        MyBechFlex.SelectionMode = SelectionModeEnum.ListBox
                    Case Else
                        ' A click on the header of column 0 keeps the current mode; every other
                        ' spot resets it to default cell selection.
                        If Not (htInfo.Type = HitTestTypeEnum.ColumnHeader And htInfo.Column = 0) Then
                            MyBechFlex.SelectionMode = SelectionModeEnum.Default
                        End If
                End Select

            End If
        ElseIf e.Button = System.Windows.Forms.MouseButtons.Right Then
            'Kontextmenü...
            ctxMenuGrid.Show(MyBechFlex, e.X, e.Y)
        End If
    End Sub

    ''' <summary>
    ''' Replaces the grid's own sort with a sort through Logic on the clicked column, with
    ''' "Suchname" as the second sort key.
    ''' </summary>
    Private Sub MyBechFlex_BeforeSort(sender As Object, e As SortColEventArgs) Handles MyBechFlex.BeforeSort

        ' Marking the event handled stops the grid from sorting its rows itself. Sort orders other
        ' than ascending or descending therefore have no effect at all.
        e.Handled = True
        If e.Order = C1.Win.C1FlexGrid.SortFlags.Ascending OrElse e.Order = C1.Win.C1FlexGrid.SortFlags.Descending Then
            Dim listSortDirection As ListSortDirection
            If e.Order = C1.Win.C1FlexGrid.SortFlags.Ascending Then
                listSortDirection = ListSortDirection.Ascending
            Else
                listSortDirection = ListSortDirection.Descending
            End If

            Logic.Instance.SetSort(MyBechFlex.Cols(e.Col).Name, listSortDirection, "Suchname", "", -1L)

            ' Only an ascending sort remembers its column in lastSortName; a descending sort
            ' clears it.
            If e.Order = SortFlags.Ascending Then
                lastSortName = MyBechFlex.Cols(e.Col).Name
            Else
                lastSortName = ""
            End If

            ' Moves the grid cursor to the sorted column.
            MyBechFlex.Col = e.Col
        End If
    End Sub

    ''' <summary>
    ''' The static bd keeps its value between calls. The long text is loaded on the UI thread when
    ''' bNoThread4He is set, otherwise on a new thread for each change. The additional-address list
    ''' and the tab images are then refreshed for the new current record.
    ''' </summary>
    Private Sub BindingSourceAdrSB_CurrentChanged(sender As Object, e As EventArgs)
        Static bd As Integer = 0
        '17.10.2014
        If bLangtextModified And bd = 0 Then
            bd = adrID
        End If
        ' With no current record adrID becomes 0, which makes UpdateHeAdr show an empty long text.
        If Logic.Instance.BindingSourceAdrSB.Current Is Nothing Then
            adrID = 0
        Else
            KatView1.AddressID = DirectCast(Logic.Instance.BindingSourceAdrSB.Current, Common.CustomBusinessObjects.AdrSbJoin).ID
            adrID = Logic.Instance.BindingSourceAdrSB.Current.id
        End If


        If Logic.Instance.bNoThread4He Then
            UpdateHeAdr(adrID)
        Else
            ' The new thread only calls UpdateHeAdr, which posts itself back to the UI thread with
            ' BeginInvoke. The load is therefore deferred rather than run in the background.
            Dim t As Thread = New Thread(AddressOf UpdateHeAdr)
            t.Start(adrID)
        End If
        ' Cleared after the load is started, so the next record change starts with an unmodified
        ' long text.
        bLangtextModified = False

        bd = adrID

        ' The additional-address list is fetched again on every record change.
        Logic.Instance.BindingSourceZusAdr.DataSource = DAL.Instance.GetListZusatzADDRESS
        SetImages4TabEdit()
    End Sub

    ''' <summary>
    ''' Writes the additional-address long text only when bZusAdrLangtextModified is set. The caller
    ''' must pass the ID of the record the editor content belongs to, because the buffer is stored
    ''' under that ID.
    ''' </summary>
    Public Sub SaveZusAdrLangtext(ByVal lastZusAdrID As Integer)
        Dim buffer As Byte() = Nothing
        If bZusAdrLangtextModified Then
            ' DocToMem fills the buffer with the serialized editor document, and that buffer is
            ' what gets saved.
            briteRo_ZusAdr.DocToMem(buffer)
            DAL.SaveLangtext(lastZusAdrID, buffer)
            bZusAdrLangtextModified = False
        End If
    End Sub

    ''' <summary>
    ''' Loads the long text of adrID into the briteRo_LangTXT editor on the UI thread, or writes the
    ''' $SET_EMPTY$ marker text when there is no record or no stored text.
    ''' </summary>
    Private Sub UpdateHeAdr(ByVal adrID As Integer)
        Try
            If Me.InvokeRequired Then
                ' Called from another thread, the method queues itself on the UI thread and
                ' returns; the queued call then runs the rest.
                Me.BeginInvoke(New Action(Of Integer)(AddressOf UpdateHeAdr), adrID)
                Exit Sub
            End If
            ' A call for an ID that is no longer current is dropped. Example: the user moves from
            ' record 10 to 11 before the queued load for 10 runs, so only 11 is loaded.
            If adrID <> Me.adrID Then Exit Sub

            If briteRo_LangTXT.sDateiname = "" Then
                ' On first use the editor gets a temporary file name and a new document before any
                ' content is set.
                briteRo_LangTXT.sDateiname = My.Computer.FileSystem.GetTempFileName
                briteRo_LangTXT.InitNewDoc()
            End If

            If adrID = 0 Then
                briteRo_LangTXT.SelText = "$SET_EMPTY$"
            Else

                Dim aBuffer() As Byte = DAL.GetLangtext(adrID)
                ' A missing or zero-length buffer is treated as no stored long text.
                If Not aBuffer Is Nothing AndAlso aBuffer.Length > 0 Then
                    If Not briteRo_LangTXT.MemToDoc(aBuffer) Then
                        'Langtext vermutlich vorhanden ist aber leer..?!?
                    End If
                Else
                    'Kein LT vorhanden!
                    briteRo_LangTXT.SelText = "$SET_EMPTY$"
                End If
            End If

        Catch ex As Exception
            ' Errors are shown in the window caption only in design mode; otherwise they are
            ' swallowed.
            If modDebug.IsDesignNET Then
                Me.Caption = adrID & "   ERROR: " & Err.Description
            End If
        End Try
    End Sub

End Class
