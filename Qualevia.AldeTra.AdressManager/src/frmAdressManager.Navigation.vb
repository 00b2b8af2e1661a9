' Handles the address manager form's ribbon commands, view switching, filtering, sorting, record
' creation and deletion, and the combo boxes for postal code, city and bank. Most handlers act on
' the shared Logic.Instance binding sources: BindingSourceAdrSB is both the grid's data source and
' the record position, and BindingSourceZusAdr drives the editor for additional-address notes.
' Switching views reloads a grid schema and rebinds the grid to BindingSourceAdrSB. The postal
' code and city combo boxes keep each other in step through RowChange handlers that are subscribed
' on GotFocus and unsubscribed on LostFocus, and their lists are filled only the first time they
' are needed.
Option Explicit On

Imports C1.Win.C1Ribbon
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports BechFlex
Imports Microsoft.VisualBasic.Logging
Imports System.Linq
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports bpCoreLib
Imports Qualevia.AldeTra.AdressManager.Common.CustomBusinessObjects
Imports Qualevia.AldeTra.AdressManager.Components.AdrFilt
Imports System.Threading
Imports System.Windows.Forms

Partial Public Class frmAdressManager
    Inherits C1.Win.C1Ribbon.C1RibbonForm

#Region "TabPage Zusatzadressen"

    ''' <summary>
    ''' Fills the additional-address note editor for adrID, falling back to a blank document when
    ''' adrID is 0, when no stored bytes come back, or when anything throws, so the editor always
    ''' ends up holding a document. A temp file name is assigned once, the first time the editor has
    ''' none.
    ''' </summary>
    Private Sub UpdateHeZusAdr(adrID As Integer)
        Try
            If briteRo_ZusAdr.sDateiname = "" Then
                briteRo_ZusAdr.sDateiname = My.Computer.FileSystem.GetTempFileName()
            End If
            If adrID = 0 Then
                briteRo_ZusAdr.InitNewDoc()
            Else
                ' Loads the stored note bytes for this address from the data layer and hands them
                ' to the editor's MemToDoc.
                Dim memLangtext As Byte() = DAL.GetLangtext(adrID)
                If Not (memLangtext Is Nothing) AndAlso memLangtext.Length >= 0 Then
                    briteRo_ZusAdr.MemToDoc(memLangtext)
                Else
                    briteRo_ZusAdr.InitNewDoc()
                End If
            End If
        Catch ex As Exception
            briteRo_ZusAdr.InitNewDoc()
        End Try
    End Sub

#Region "TabPage Zusatzadressen designing"

    ''' <summary>
    ''' Runs when the current additional address changes. It first saves any pending note edit, then
    ''' sets the edit controls' enabled state, and then loads the note of the newly current record.
    ''' </summary>
    Private Sub BindingSourceZusAdr_CurrentChanged(sender As Object, e As EventArgs)

        ' predefine zusAdrId to prevent unneccessary save
        Static preZusAdrId As Integer = 0

        ' The save runs only while preZusAdrId is still 0. It is set during the save and reset
        ' afterwards, so only a change raised while saving skips the save.
        If bZusAdrLangtextModified And preZusAdrId = 0 Then
            preZusAdrId = ZusAdrID
            SaveZusAdrLangtext(preZusAdrId)
            preZusAdrId = 0
        End If

        ' The edit areas are usable only when the list has at least one entry and the user is not
        ' in read-only mode. The second group box and the note editor copy this state so that all
        ' three change together.
        Me.GroupBox10.Enabled = (Logic.Instance.BindingSourceZusAdr.Count > 0) And Not (bUserVerwLeseStatus)
        Me.GroupBox12.Enabled = Me.GroupBox10.Enabled
        Me.briteRo_ZusAdr.Enabled = Me.GroupBox10.Enabled

        If Logic.Instance.BindingSourceZusAdr.Current IsNot Nothing Then
            ZusAdrID = Logic.Instance.BindingSourceZusAdr.Current.id
            ' The note is loaded on the UI thread before this handler returns.
            UpdateHeZusAdr(ZusAdrID)
        Else
            ' With no current record the guard is reset and the editor gets an empty document.
            preZusAdrId = 0
            UpdateHeZusAdr(0)
        End If
        SetImages4TabEdit()
    End Sub

#End Region

#End Region

#Region "RibbonTab Start"

#Region "Menu Button 'Exit'"
    Private Sub menuBtn_Exit_Click(sender As System.Object, e As System.EventArgs) Handles menuBtn_Exit.Click
        Me.Close()
    End Sub
#End Region
#Region "Menu Button 'Settings'"
    ''' <summary>
    ''' All six table and data-field settings buttons open the same grid configuration dialog.
    ''' </summary>
    Private Sub menuBtn_Settings_Click(sender As Object, e As EventArgs) Handles RibbonButton_Tabelleneinstellungen.Click,
        RibbonButton_Datenfelder.Click,
        RibbonButton_DatenfelderEinstellen.Click,
        RibbonButton_DatenfelderStellen.Click,
        RibbonButton_TabelleEinstellen.Click,
        RibbonButton_TabellenStellen.Click
        MyBechFlex.BechFLEXshowCONFIGdialog()
    End Sub
#End Region
#Region "Menu Button Double Click"
    Private Sub RibbonApplicationMenu1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles RibbonApplicationMenu1.DoubleClick
        Me.Close()
    End Sub
#End Region
#Region "Menu Button 'Select All'"

    ''' <summary>
    ''' Row 0 of the grid is the header, so the selection runs from row 1 to the last row across
    ''' every column. ListBox mode is switched on first so that the range can be selected as whole
    ''' rows.
    ''' </summary>
    Private Sub RibbonButton_SelectAll_Click(sender As Object, e As EventArgs) Handles RibbonButton_SelectAll.Click
        If MyBechFlex.Rows.Count > 1 Then
            MyBechFlex.SelectionMode = SelectionModeEnum.ListBox
            MyBechFlex.Select(MyBechFlex.GetCellRange(1, 0, MyBechFlex.Rows.Count - 1, MyBechFlex.Cols.Count - 1))

            ' Scrolls back to the top-left data cell after the full range has been selected.
            MyBechFlex.ShowCell(1, 1)
        End If
    End Sub

#End Region
#End Region

#Region "RibbonTab 'Daten'"

#Region "buttons for gidrecordset"

    ''' <summary>
    ''' The four navigation buttons move the position of BindingSourceAdrSB. The grid is bound to
    ''' that source, so its current row follows the new position.
    ''' </summary>
    Private Sub RibbonButton_MoveFirst_Record_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonButton_MoveFirst_Record.Click
        Logic.Instance.BindingSourceAdrSB.MoveFirst()

    End Sub

    Private Sub RibbonButton_MoveNext_Record_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonButton_MoveNext_Record.Click
        Logic.Instance.BindingSourceAdrSB.MoveNext()

    End Sub

    Private Sub RibbonButton_MovePrevious_Record_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonButton_MovePrevious_Record.Click
        Logic.Instance.BindingSourceAdrSB.MovePrevious()

    End Sub

    Private Sub RibbonButton_MoveLast_Record_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonButton_MoveLast_Record.Click
        Logic.Instance.BindingSourceAdrSB.MoveLast()

    End Sub

#End Region


#End Region

#Region "RibbonTab 'Ansicht'"

#Region "change view"

    ''' <summary>
    ''' Shared handler for the view toggle buttons. Each view has two buttons, one in each ribbon
    ''' tab, and pressing either one unpresses the buttons of the other two views, sets CurrentView
    ''' and ViewMode, and picks the grid schema for that view.
    ''' </summary>
    Private Sub RibbonToggleButton_SwitchView(sender As Object, e As EventArgs)
        Dim sBechFlexSchemaname As String = String.Empty
        Dim sFilter As String

        Dim sender_b As RibbonToggleButton = CType(sender, RibbonToggleButton)

        ' Clicking an already pressed toggle would release it. The handler presses it again and
        ' exits, so one view button always stays pressed and nothing is reloaded.
        If sender_b.Pressed = False Then
            sender_b.Pressed = True
            Exit Sub
        Else
            With FilterTree1
                If .SelectedNode IsNot Nothing Then
                    sFilter = .SelectedNode.Text
                End If
            End With

            ' Any open cell edit is committed, and ListBox selection left over from Select All is
            ' turned off, before the grid's columns may be replaced.
            MyBechFlex.FinishEditing()
            If MyBechFlex.SelectionMode = SelectionModeEnum.ListBox Then
                MyBechFlex.SelectionMode = SelectionModeEnum.Default
            End If

            Select Case sender_b.Name
                Case "RibbonToggleButton_ADRview", "RibbonToggleButton_AnsichtAdresse"
                    Logic.Instance.CurrentView = Logic.ViewEnum.AddressView
                    RibbonToggleButton_SBview.Pressed = False
                    RibbonToggleButton_COMPLETEview.Pressed = False
                    RibbonToggleButton_AnsichtSB.Pressed = False
                    RibbonToggleButton_AnsichtKomplett.Pressed = False
                    ' Copying the Sachbearbeiter address is enabled only in the Sachbearbeiter
                    ' view.
                    RibbonButton_SBAnschriftKopieren.Enabled = False
                    sBechFlexSchemaname = "schema_AdrMngr"


                    ViewMode = "1"
                Case "RibbonToggleButton_SBview", "RibbonToggleButton_AnsichtSB"
                    Logic.Instance.CurrentView = Logic.ViewEnum.SachbearbeiterView
                    RibbonToggleButton_ADRview.Pressed = False
                    RibbonToggleButton_COMPLETEview.Pressed = False
                    RibbonToggleButton_AnsichtAdresse.Pressed = False
                    RibbonToggleButton_AnsichtKomplett.Pressed = False
                    RibbonButton_SBAnschriftKopieren.Enabled = True
                    sBechFlexSchemaname = "AdressManager_ViewSachbearbeiter"
                    ViewMode = "2"
                Case "RibbonToggleButton_COMPLETEview", "RibbonToggleButton_AnsichtKomplett"
                    Logic.Instance.CurrentView = Logic.ViewEnum.CompleteView
                    RibbonToggleButton_ADRview.Pressed = False
                    RibbonToggleButton_SBview.Pressed = False
                    RibbonToggleButton_AnsichtAdresse.Pressed = False
                    RibbonToggleButton_AnsichtSB.Pressed = False
                    RibbonButton_SBAnschriftKopieren.Enabled = False
                    ViewMode = "3"
                    sBechFlexSchemaname = "AdressManager_ViewAdrSB"
                Case Else
            End Select

            ' The reload is skipped only when the chosen schema is already loaded and
            ' bWasActivated is False. In every other case the grid is rebuilt.
            If sBechFlexSchemaname = MyBechFlex.BechFLEXname And bWasActivated = False Then
            Else
                ' The data source is detached and the columns are cleared before the new schema
                ' loads. After loading, the grid is rebound to the same binding source, the cursor
                ' is put on the Suchname column and the color markers are applied again.
                MyBechFlex.DataSource = Nothing
                MyBechFlex.Cols.Count = 0
                MyBechFlex.BechFlexLoadSCHEMA(sBechFlexSchemaname, String.Empty)
                MyBechFlex.DataSource = Logic.Instance.BindingSourceAdrSB
                MyBechFlex.Col = MyBechFlex.Cols.IndexOf("Suchname")
                SetColorMarkers()
            End If
        End If

    End Sub
#End Region
#End Region

#Region "sub Filter Thread"

    ''' <summary>
    ''' When the filter tree drops its filter, SetCurrentView is called again with the view that is
    ''' already current, for each of the three known views.
    ''' </summary>
    Private Sub FilterTree1_DeactivateFilter(sDum As String) Handles FilterTree1.DeactivateFilter

        Select Case Logic.Instance.CurrentView
            Case Logic.ViewEnum.AddressView
                Logic.Instance.SetCurrentView(Logic.ViewEnum.AddressView)
            Case Logic.ViewEnum.SachbearbeiterView
                Logic.Instance.SetCurrentView(Logic.ViewEnum.SachbearbeiterView)
            Case Logic.ViewEnum.CompleteView
                Logic.Instance.SetCurrentView(Logic.ViewEnum.CompleteView)
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' Applies the filter through the shared logic instance, flags the grid as filtered and
    ''' refreshes the status bar counts.
    ''' </summary>
    Private Sub FilterTree1_FilterApply(sender As Object, e As FilterEventArgs) Handles FilterTree1.FilterApply
        Logic.Instance.Universal_Filter(e, sender)
        bFlex_Filter = True
        SetStatusBarLabels()
    End Sub


    Private Sub FilterTree1_FilterApplyLangtext(parStichwort As String) Handles FilterTree1.FilterApplyLangtext
        ' For a full-text keyword filter, the filtered flag is set only when
        ' FilterApplyWorkLangText reports True. The status bar is refreshed either way.
        If FilterApplyWorkLangText(parStichwort, True) Then bFlex_Filter = True
        SetStatusBarLabels()
    End Sub


    Private Sub FilterTree1_NodeMouseClick(sender As Object, e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles FilterTree1.NodeMouseClick
    End Sub

#End Region

#Region "custom sort objects"


    ''' <summary>
    ''' Applies the multi-column sort from the sort editor and tries to keep the same record current
    ''' afterwards.
    ''' </summary>
    Private Sub MultiSortEdit1_ApplySort(sender As Object, e As MultiSortEventArgs) Handles MultiSortEdit1.ApplySort
        Dim iFlexCol As Integer = 0
        Dim lThisId As Integer = 0

        Try
            ' The current record's id is stored before sorting so that PositioniereId can find the
            ' record again once the rows have been reordered.
            If Logic.Instance.BindingSourceAdrSB.Current IsNot Nothing AndAlso Not Logic.Instance.BindingSourceAdrSB.Current.id Is Nothing Then
                lThisId = Logic.Instance.BindingSourceAdrSB.Current.id
            End If
            Dim SortString As String = e.SortString
            lastSortName = e.SortString
            ' The sort string is passed on with ascending direction, together with Suchname and
            ' the further fixed arguments. If this throws, the handler exits before the grid is
            ' scrolled.
            Logic.Instance.SetSort(lastSortName, System.ComponentModel.ListSortDirection.Ascending, "Suchname", "", -1)

        Catch ex As Exception
            Exit Sub
        End Try

        lastSortName = e.SortString
        ' The first word of the sort string picks the column to scroll to the left edge. For
        ' example, "PLZ Ort" splits to "PLZ", so the PLZ column is scrolled into first place.
        iFlexCol = MyBechFlex.Cols.IndexOf(Split(e.SortString)(0))
        MyBechFlex.LeftCol = iFlexCol  'Spalte je nach Sortierkriterium nach vorn rücken

        If MyBechFlex.Rows.Count > 1 Then
            ' An id of 0 means no current record was found before sorting, so there is nothing to
            ' look up again.
            If lThisId > 0 Then
                PositioniereId(lThisId)
            Else
                MyBechFlex.Row = MyBechFlex.Row
            End If
            MyBechFlex.Col = iFlexCol
        End If
    End Sub

#End Region

#Region "AC_Ribbon"

    ''' <summary>
    ''' Marks the long text as modified and records which address it belongs to. When adrID is still
    ''' 0 it is taken from the current AdrSB record, so lAdrIdChangedLT points at the record being
    ''' edited.
    ''' </summary>
    Private Sub briteRo_LangTXT_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        bLangtextModified = True
        EnableRibbonButtons_SpeichernVerwerfen()
        If adrID = 0 Then
            adrID = Logic.Instance.BindingSourceAdrSB.Current.id
        End If
        lAdrIdChangedLT = adrID
    End Sub

    ''' <summary>
    ''' An editor save event marks the text as modified and then calls SpeicherLangtextIfModified,
    ''' which writes it out for the address held in adrID.
    ''' </summary>
    Private Sub briteRo_LangTXT_Saved(sender As Object, e As AxbpHE.__bp_HE_SavedEvent)
        bLangtextModified = True
        EnableRibbonButtons_SpeichernVerwerfen()
        lAdrIdChangedLT = adrID
        SpeicherLangtextIfModified()
    End Sub

    Private Sub EnableRibbonButtons_SpeichernVerwerfen()

    End Sub

#End Region

#Region "AC_RibbonTabEinfügen"

    Private Sub RibbonButtonSpeichern_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Creates a new record for the current view. In the address view this is an address with the
    ''' next free address number, and in the Sachbearbeiter view it is a Sachbearbeiter entry. Both
    ''' cases are followed by a save and a refresh of the category view.
    ''' </summary>
    Private Sub RibbonButton_NewAddress_Click(sender As Object, e As EventArgs) Handles RibbonButton_NewAddress.Click
        Dim newAdrNr As Integer = 0
        Dim iCol As Integer = 0

        ' Outside design mode, errors do not throw and execution continues. The Err.Number checks
        ' after the DAL and Logic calls stop the handler when one of them has failed.
        If (IsDesignNET() = False) Then
            On Error Resume Next
        End If

        ' Users in read-only mode cannot create records.
        If bUserVerwLeseStatus Then
            Exit Sub
        End If

        Select Case Logic.Instance.CurrentView
            Case Logic.ViewEnum.AddressView '= 1
                ' Switches to the contact tab so that the new address's fields are visible before
                ' the record is added.
                If TabEdit.SelectedTab IsNot TabPageKontakt Then
                    TabEdit.SelectedTab = TabPageKontakt
                Else

                End If
                Logic.Instance.AddNewADRrecord()

                ' The next unassigned address number comes from the data layer and is written to
                ' both the text box and the grid.
                newAdrNr = DAL.GetNextUnassignedAdrNr("")
                If Err.Number <> 0 Then Exit Sub
                TextBoxAdrNr.Text = newAdrNr.ToString

                If TextBoxName1.Text Is Nothing Then
                    TextBoxName1.Text = ""
                End If

                ' Rows.Count - 1 > 1 means the grid has more than two rows including the header.
                ' Only then is the new number written into the AdrNr cell of the current row.
                ' Otherwise the database is reopened.
                If MyBechFlex.Rows.Count - 1 > 1 Then
                    iCol = MyBechFlex.Cols("AdrNr").Index
                    MyBechFlex.Rows(MyBechFlex.Row)(iCol) = newAdrNr.ToString
                Else
                    Logic.Instance.ReOpenDatabase()
                End If

                cmbBezeichnung.Focus()

            Case Logic.ViewEnum.SachbearbeiterView '= 2
                ' Same pattern for a Sachbearbeiter: the tab is shown first, then the entry is
                ' added, and focus moves to the title box.
                If TabEdit.SelectedTab IsNot TabPageSB Then
                    TabEdit.SelectedTab = TabPageSB
                Else

                End If
                Logic.Instance.AddNewSachbearbeiter()
                If Err.Number <> 0 Then Exit Sub
                cmbSB_Titel.Focus()
            Case Else
        End Select

        ' The new record is saved before the category view is pointed at it. KatView1 gets the ID
        ' of the current record cast to AdrSbJoin.
        Logic.Instance.SaveChanges()

        KatView1.AddressID = CType(Logic.Instance.BindingSourceAdrSB.Current, AdrSbJoin).ID

        ' The postal code and city lists are filled only when they are still empty, so existing
        ' lists are not loaded again.
        If cmbPLZ.ListCount = 0 Then FillComboBox_PLZ()
        If cmbOrt.ListCount = 0 Then FillComboBox_Ort()

    End Sub

    ''' <summary>
    ''' When rows are selected they are deleted through the grid context menu handler. Otherwise
    ''' only the current cell is set to an empty string.
    ''' </summary>
    Private Sub RibbonButton_DeleteRecord_Click(sender As Object, e As EventArgs) Handles RibbonButton_DeleteRecord.Click
        If MyBechFlex.Rows.Count > 1 Then
            If MyBechFlex.Rows.Selected.Count > 0 Then
                ctxMenuGrid_DeleteGridRecords(sender, e)
            Else
                MyBechFlex.Rows(MyBechFlex.Row)(MyBechFlex.Col) = ""
            End If
        End If
    End Sub

#End Region

#Region "ComboBoxes"


    ''' <summary>
    ''' For German addresses the city list is filled when first opened. If the city is blank but a
    ''' postal code is set, the matching row is found by searching the PLZ column from index 0.
    ''' </summary>
    Private Sub cmbSB_Ort_BeforeOpen(sender As Object, e As CancelEventArgs) Handles cmbSB_Ort.BeforeOpen
        If LandIsGermany(cmbSB_Land.Text) Then
            If cmbSB_Ort.ListCount = 0 Then
                FillComboBoxSB_Ort()
            End If
            If cmbSB_Ort.Text = "" And cmbSB_PLZ.Text <> "" Then
                cmbSB_Ort.SelectedIndex = cmbSB_Ort.FindStringExact(cmbSB_PLZ.Text, 0, "PLZ")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Decides whether a country entry counts as Germany. An empty entry counts as Germany, and so
    ''' does any entry starting with "D" or equal to "GERMANY", except "DÄNEMARK" and "DENMARK". For
    ''' example, "DEUTSCHLAND" gives True, "DENMARK" gives False and "FRANCE" gives False. Any
    ''' exception gives False.
    ''' </summary>
    Private Function LandIsGermany(ByVal Land As String) As Boolean
        Try
            ' The empty check must come before Substring(0, 1), which would throw on an empty
            ' string.
            If Land = "" Then
                Return True
            End If
            If (Land.Substring(0, 1) = "D") Or (Land = "GERMANY") Then
                If (Land = "DÄNEMARK") Or (Land = "DENMARK") Then
                    Return False
                Else
                    Return True
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function


    Private Sub cmbSB_PLZ_BeforeOpen(sender As Object, e As CancelEventArgs) Handles cmbSB_PLZ.BeforeOpen
        If cmbSB_PLZ.ListCount = 0 Then
            FillComboBoxSB_PLZ()
        End If
    End Sub


    ''' <summary>
    ''' Subscribes RowChange again while the box has focus, on top of the subscription made by its
    ''' Handles clause, but only for German addresses. LostFocus removes this added subscription.
    ''' </summary>
    Private Sub cmbSB_Ort_GotFocus(sender As Object, e As EventArgs) Handles cmbSB_Ort.GotFocus
        If LandIsGermany(cmbSB_Land.Text) Then AddHandler cmbSB_Ort.RowChange, AddressOf Me.cmbSB_Ort_RowChange
    End Sub
    Private Sub cmbSB_Ort_LostFocus(sender As Object, e As EventArgs) Handles cmbSB_Ort.LostFocus

        Try
            RemoveHandler cmbSB_Ort.RowChange, AddressOf Me.cmbSB_Ort_RowChange
        Catch
        End Try

        ' When the current-Sachbearbeiter box is checked, the city text is also written into the
        ' SB_ORT cell of the grid's current row. Errors such as a missing column are ignored.
        Try
            If CheckBox_SB_AktSB.Checked = True Then
                MyBechFlex.SetData(MyBechFlex.GetCellRange(MyBechFlex.Row, MyBechFlex.Cols("SB_ORT").Index), cmbSB_Ort.Text)
            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Acts only while the city box has focus, so user selections fill in the postal code from
    ''' column 1 of the chosen row, while changes made by code do not.
    ''' </summary>
    Private Sub cmbSB_Ort_RowChange(sender As Object, e As EventArgs) Handles cmbSB_Ort.RowChange
        On Error Resume Next
        If cmbSB_Ort.Focused = True Then
            cmbSB_PLZ.Text = cmbSB_Ort.Columns(1).Text.ToString()
        End If
    End Sub


    Private Sub cmbSB_PLZ_GotFocus(sender As Object, e As EventArgs) Handles cmbSB_PLZ.GotFocus
        If LandIsGermany(cmbSB_Land.Text) Then AddHandler cmbSB_PLZ.RowChange, AddressOf Me.cmbSB_PLZ_RowChange

    End Sub

    ''' <summary>
    ''' For German addresses, a selected postal code row (Row not -1) copies its city from column 1.
    ''' The added RowChange subscription is then removed, and the postal code is mirrored into the
    ''' SB_PLZ grid cell when the current-Sachbearbeiter box is checked.
    ''' </summary>
    Private Sub cmbSB_PLZ_LostFocus(sender As Object, e As EventArgs) Handles cmbSB_PLZ.LostFocus
        Try
            If LandIsGermany(cmbSB_Land.Text) Then
                If cmbSB_PLZ.Row <> -1 And cmbSB_PLZ.Columns(1) IsNot Nothing Then
                    cmbSB_Ort.Text = cmbSB_PLZ.Columns(1).Text.ToString()
                End If
            End If
        Catch
        End Try
        Try
            RemoveHandler cmbSB_PLZ.RowChange, AddressOf Me.cmbSB_PLZ_RowChange
        Catch
        End Try

        Try
            If CheckBox_SB_AktSB.Checked = True Then
                MyBechFlex.SetData(MyBechFlex.GetCellRange(MyBechFlex.Row, MyBechFlex.Cols("SB_PLZ").Index), cmbSB_PLZ.Text)
            End If
        Catch
        End Try

    End Sub

    Private Sub cmbSB_PLZ_RowChange(sender As Object, e As EventArgs) Handles cmbSB_PLZ.RowChange
        On Error Resume Next
        If cmbSB_PLZ.Focused Then   'Nur wenn der Anwender eine Neuzuweisung an cmbSB_Ort.Text vorgenommen hat
            cmbSB_Ort.Text = cmbSB_PLZ.Columns(1).Text.ToString()
        End If
    End Sub


    ''' <summary>
    ''' Fills the postal code list before the city list, but only when the city list is still empty.
    ''' If the city is blank and a postal code exists, the city row whose PLZ column matches is
    ''' selected.
    ''' </summary>
    Private Sub cmbOrt_BeforeOpen(sender As Object, e As CancelEventArgs) Handles cmbOrt.BeforeOpen
        On Error Resume Next

        If cmbOrt.ListCount = 0 Then
            If cmbPLZ.ListCount = 0 Then
                FillComboBox_PLZ()
            End If
            FillComboBox_Ort()
        End If
        If cmbOrt.Text = "" And cmbPLZ.Text <> "" Then 'bei leerer Ort da PLZ eingegeben oder Anzeige
            cmbOrt.SelectedIndex = cmbOrt.FindStringExact(cmbPLZ.Text, 0, "PLZ")
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the city handler: both lists are filled when empty, and a blank postal code is
    ''' looked up from the city through the ORT column.
    ''' </summary>
    Private Sub cmbPLZ_BeforeOpen(sender As Object, e As CancelEventArgs) Handles cmbPLZ.BeforeOpen
        On Error Resume Next

        If cmbOrt.ListCount = 0 Then
            FillComboBox_Ort()
        End If
        If cmbPLZ.ListCount = 0 Then
            FillComboBox_PLZ()
        End If
        If cmbPLZ.Text = "" And cmbOrt.Text <> "" Then 'bei leerer PLZ da Ort eingegeben oder Anzeige
            cmbPLZ.SelectedIndex = cmbPLZ.FindStringExact(cmbOrt.Text, 0, "ORT")
        End If
    End Sub


    Private Sub cmbPLZ_GotFocus(sender As Object, e As EventArgs) Handles cmbPLZ.GotFocus
        If LandIsGermany(cmbLand.Text) Then AddHandler cmbPLZ.RowChange, AddressOf Me.cmbPLZ_RowChange
    End Sub

    ''' <summary>
    ''' On leaving the postal code field, for German addresses, the lists are made sure to be filled
    ''' and a blank city is filled from the postal code. The current record is then checked against
    ''' the Sachbearbeiter address, and the added RowChange subscription is removed.
    ''' </summary>
    Private Sub cmbPLZ_LostFocus(sender As Object, e As EventArgs) Handles cmbPLZ.LostFocus
        Dim AdrSB_id As Integer = 0

        Try
            If LandIsGermany(cmbLand.Text) Then

                If cmbOrt.ListCount = 0 Then
                    FillComboBox_Ort()
                End If
                If cmbPLZ.ListCount = 0 Then
                    FillComboBox_PLZ()
                End If

                If cmbPLZ.Text <> "" And cmbOrt.Text = "" Then 'Füllt Ort bei leerer Ort aber PLZ eingegeben oder angezeigt
                    cmbOrt.SelectedIndex = cmbOrt.FindStringExact(cmbPLZ.Text, 0, "PLZ")
                End If


                ' Applies only when the typed text equals column 0 of the selected row. For
                ' example, typing "12345" with the matching row selected copies that row's column
                ' 1 into the city.
                If cmbPLZ.Row <> -1 And cmbPLZ.Text <> "" And cmbPLZ.Text = cmbPLZ.Columns(0).Text.ToString Then 'bei neu eingegebener PLZ
                    cmbOrt.Text = cmbPLZ.Columns(1).Text.ToString()

                End If

            End If
        Catch
        End Try

        Try
            ' Calls Pruef_SB_GleicheAdresse for the current AdrSB record. A missing current record
            ' or a failure in the check is ignored.
            AdrSB_id = Logic.Instance.BindingSourceAdrSB.Current.id
            DAL.Instance.Pruef_SB_GleicheAdresse(AdrSB_id)
        Catch
        End Try


        Try
            RemoveHandler cmbPLZ.RowChange, AddressOf Me.cmbPLZ_RowChange
        Catch
        End Try

    End Sub

    Private Sub cmbPLZ_RowChange(sender As Object, e As EventArgs) Handles cmbPLZ.RowChange
        Try
            ' Copies the city only when three conditions hold: the box has focus, the text matches
            ' the selected row's first column, and the country counts as Germany. Any exception is
            ' ignored.
            If cmbPLZ.Focused And (cmbPLZ.Text = cmbPLZ.Columns(0).Text.ToString) And LandIsGermany(cmbLand.Text) Then   'Nur wenn der Anwender eine Neuzuweisung an ComboBox1.text vorgenommen hat
                cmbOrt.Text = cmbPLZ.Columns(1).Text.ToString
            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Sub cmbOrt_GotFocus(sender As Object, e As EventArgs) Handles cmbOrt.GotFocus
        If LandIsGermany(cmbLand.Text) Then AddHandler cmbOrt.RowChange, AddressOf Me.cmbOrt_RowChange
    End Sub

    ''' <summary>
    ''' Unlike the postal code handler, this one tests for a current record before running the
    ''' same-address check.
    ''' </summary>
    Private Sub cmbOrt_LostFocus(sender As Object, e As EventArgs) Handles cmbOrt.LostFocus
        Dim AdrSB_id As Integer = 0
        If Logic.Instance.BindingSourceAdrSB.Current IsNot Nothing Then
            AdrSB_id = Logic.Instance.BindingSourceAdrSB.Current.id
            DAL.Instance.Pruef_SB_GleicheAdresse(AdrSB_id)
        End If
        RemoveHandler cmbOrt.RowChange, AddressOf Me.cmbOrt_RowChange
    End Sub

    ''' <summary>
    ''' While the city box has focus, a row change copies column 1 of the chosen city row into the
    ''' postal code.
    ''' </summary>
    Private Sub cmbOrt_RowChange(sender As Object, e As EventArgs) Handles cmbOrt.RowChange
        On Error Resume Next
        If cmbOrt.Focused = True Then
            cmbPLZ.Text = cmbOrt.Columns(1).Text.ToString()
        End If
    End Sub

    ''' <summary>
    ''' The bank list is loaded on first open. The BIC and BLZ lists are filled only during that
    ''' first load, and only if they are empty themselves.
    ''' </summary>
    Private Sub cBox_Bank_BeforeOpen(sender As Object, e As CancelEventArgs) Handles cBox_Bank.BeforeOpen
        On Error Resume Next

        If cBox_Bank.ListCount = 0 Then
            FillComboBox_Bank()
            If cBox_BIC.ListCount = 0 Then
                FillComboBox_BIC()
            End If
            If cBox_BLZ.ListCount = 0 Then
                FillComboBox_BLZ()
            End If
        End If

        ' For a blank bank with a BLZ entered, spaces are stripped from the BLZ before the bank's
        ' BLZ column is searched.
        If cBox_Bank.Text = "" Then 'bei leerer Bank 
            If cBox_BLZ.Text <> "" Then
                Dim BLZ As String = cBox_BLZ.Text
                BLZ = Replace(BLZ, " ", "")
                cBox_Bank.SelectedIndex = cBox_Bank.FindStringExact(BLZ, 0, "BLZ")
            End If
        End If
    End Sub

    Private Sub cBox_BLZ_ColHeadClick(sender As Object, e As C1.Win.C1List.ColEventArgs) Handles cBox_BLZ.ColHeadClick

    End Sub

    ''' <summary>
    ''' Unlike the postal code and city boxes, this subscription does not depend on the country.
    ''' </summary>
    Private Sub cBox_BLZ_GotFocus(sender As Object, e As EventArgs) Handles cBox_BLZ.GotFocus
        AddHandler cBox_BLZ.RowChange, AddressOf Me.cBox_BLZ_RowChange
    End Sub

    Private Sub cBox_BLZ_LostFocus(sender As Object, e As EventArgs) Handles cBox_BLZ.LostFocus
        On Error Resume Next
        If cBox_BLZ.Text <> "" Then

            Dim BLZ As String = cBox_BLZ.Text
            BLZ = Replace(BLZ, " ", "")
            ' A lookup runs when stripping spaces changed the text or when no bank is shown yet.
            ' For example, "123 456" becomes "123456", which differs from the original, so the
            ' bank is searched by "123456".
            If (BLZ <> cBox_BLZ.Text) Or (cBox_Bank.Text = "") Then 'BLZ wurde gelöscht oder nicht gültig

                ' If the bank list has not been loaded yet, it is filled together with the BIC
                ' list before the search.
                If cBox_Bank.ListCount = 0 Then
                    FillComboBox_Bank()
                    FillComboBox_BIC()
                End If
                cBox_Bank.SelectedIndex = cBox_Bank.FindStringExact(BLZ, 0, "BLZ")
            End If
        End If
        RemoveHandler cBox_BLZ.RowChange, AddressOf Me.cBox_BLZ_RowChange
    End Sub

#End Region

End Class
