' Handles part of the address manager form: the status bar, the ribbon commands and the focus and
' key events of the edit fields, all centred on the address grid MyBechFlex. Grid clicks and
' filter or refresh actions call SetStatusBarLabels, which rebuilds the row position, the
' selection count, the database path and the filter state. Commands that change stored data go
' through Logic.Instance and DAL.Instance and then call Logic.Instance.ReOpenDatabase so the grid
' shows the new state. Form-level flags are shared between the handlers: bFlex_Filter,
' bUserVerwLeseStatus, lDefaultFieldForSearchName and GlobalUpdateFlag.
Option Strict Off
Option Explicit On

Imports Qualevia.AldeTra.AdressManager.Common
Imports Qualevia.AldeTra.Allgemein
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List

Partial Public Class frmAdressManager
    Inherits C1.Win.C1Ribbon.C1RibbonForm

#Region "Adressen Filter / Mark list"
#End Region

#Region "  KATEGORIEN FILTER  "
#End Region

#Region "Frm_Load"
#End Region

#Region "Frm_Activate"
#End Region

#Region "Statusbar Labels..."
    ''' <summary>
    ''' Rebuilds every status bar label from the current grid state, so it has to run again after
    ''' any action that changes the rows, the selection or the filter.
    ''' </summary>
    Private Sub SetStatusBarLabels()
        Dim sDbPath As String = ""
        Dim myStr As String = ""
        Dim CurrentZeile As Integer = 0
        Dim SelectedCount As Integer

        'Pfad in DBSystem Statusbar..
        sDbPath = DbPath.GetDbPath(DbPath.DatabaseEnum.Adressverwaltung)

        'Aktuelle Zeile / Anzahl Zeilen in der Adressen-Abfrage...
        With MyBechFlex
            ' Row is -1 when no row is current; CurrentZeile then stays 0 and the position shows
            ' as 0.
            If .Row > -1 Then CurrentZeile = .Row
            ' Position and total both leave out the fixed header rows, e.g. Fixed = 1, Rows.Count
            ' = 11, Row = 3 gives "3 / 10".
            myStr = CStr(CurrentZeile - .Rows.Fixed + 1) & " / " & CStr((.Rows.Count - 1) - .Rows.Fixed + 1)
        End With

        'Selektierte Datensätze..
        SelectedCount = MyBechFlex.Rows.Selected.Count
        ' Counts the selected rows, so a multi-selection is reported even though only one row is
        ' current.
        StatusSelectedCount.Text = Trt("Ausgew" & Chr(228) & "hlt") & ": " & SelectedCount

        'Statusbar...
        If sDbPath <> "" Then
            ' The path label is shown only when a database path was found; otherwise it is hidden
            ' and its text is set to the empty path.
            StatusWinPfad.Visible = True
            StatusWinPfad.Text = sDbPath
        Else
            StatusWinPfad.Visible = False
            StatusWinPfad.Text = sDbPath
        End If

        If myStr <> "" Then
            StatusRecsCount.Visible = True
            StatusRecsCount.Text = myStr
        Else
            StatusRecsCount.Visible = False
            StatusRecsCount.Text = myStr
        End If

        '--- Filter anzeigen ---
        FilterStatusAnzeige.Text = Trt("Filter") & ": " & IIf(bFlex_Filter = True, Trt("AKTIV"), Trt("Aus"))

    End Sub

    ''' <summary>
    ''' A click can change the current row and the selection, so the status bar is refreshed right
    ''' away.
    ''' </summary>
    Private Sub MyBechFlex_Click(sender As Object, e As EventArgs) Handles MyBechFlex.Click
        SetStatusBarLabels()
    End Sub
#End Region

#Region "Ribbon Buttons / Menu..."

#Region "Erweiterte Optionen"
    ''' <summary>
    ''' Bound to two ribbon buttons. After the options dialog returns OK, it reapplies settings that
    ''' may have changed: the config database location, the extra field names, the search-name
    ''' default and TAPI.
    ''' </summary>
    Private Sub RibbonButton_ErweiterteOptionen_Click(sender As Object, e As EventArgs) Handles RibbonButton_ErweiterteOptionen.Click, RibbonButton_EnhancedOptions.Click
        Dim x As New frmErwOptionen
        ' Nothing is reloaded when the dialog is cancelled.
        If x.ShowDialog = Windows.Forms.DialogResult.OK Then

            'Pfad zur AdrConfig abhängig ob ConfigDabel im Programm vorhanden ist...
            If Bechwin_Eintrag("Adress-Manager\AdrList", "ConfigInProgPath", "0") Then
                'AdrConfig unter Programm...
                DbPath.ChangeDbPath(DbPath.DatabaseEnum.Adressverwaltungs_Systemdaten, WinPfad("Programm", False) & "AdrConfig.BP3DB")
                'Adressen konfigurations Tabelle vorhanden ?
                Call AdrConfigPathGeschiebe()
            Else
                'AdrConfig unter System...
                DbPath.ChangeDbPath(DbPath.DatabaseEnum.Adressverwaltungs_Systemdaten, WinPfad("System", False) & "AdrConfig.BP3DB")
            End If

            '2022-02-26 -- Zusatzfelder neu Lesen...
            Call AdrZusatzFelderNamenLesen()

            '----- Nur individuell fernzusteuerndes Feld...
            lDefaultFieldForSearchName = Bechwin_Eintrag("Adress-Manager\AdrEdit", "DefaultFieldForSearchName", "1")

            '-------------------------------------------------
            ' TAPI Aktivieren Event
            '-------------------------------------------------
            Call ActivateTapi()
        End If
    End Sub
#End Region

#Region "Aktualisieren"
    ''' <summary>
    ''' Full refresh: reopens the data, repeats the contact-person list handler with empty
    ''' arguments, clears the filter flag and updates the status bar.
    ''' </summary>
    Private Sub RibbonButton_Aktualisieren_Click(sender As Object, e As EventArgs) Handles RibbonButton_Aktualisieren.Click
        Cursor.Current = Cursors.WaitCursor

        Logic.Instance.ReOpenDatabase()

        ' Called directly with Nothing for sender and e, so that handler must not depend on its
        ' arguments.
        ListBoxSB_SelectedIndexChanged(Nothing, Nothing)

        ' Reset before SetStatusBarLabels so the filter label shows Aus after the reload.
        bFlex_Filter = False

        SetStatusBarLabels()

        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "Anschrift(en) kopieren..."
    ''' <summary>
    ''' Builds a comma separated ID list from the selected rows and passes it to Adr2Clip with mode
    ''' 1; an empty result or "-1" means there is nothing to copy.
    ''' </summary>
    Private Sub RibbonButton_AnschriftKopieren_Click(sender As Object, e As EventArgs) Handles RibbonButton_AnschriftKopieren.Click
        Dim sID As String = Logic.Instance.MakeIDListAdressen_with_Sep(MyBechFlex.Rows.Selected, False, ",")
        If sID = "" Or sID = "-1" Then Exit Sub
        Call Adr2Clip(1, sID)
    End Sub
#End Region

#Region "Mehrfachauswahl Haupt-Nebenkategorie..."
    ''' <summary>
    ''' Runs the same handler as the grid context menu, only when the grid holds more than the
    ''' header row.
    ''' </summary>
    Private Sub RibbonButton_MehrfachauswahlKategorien_Click(sender As Object, e As EventArgs) Handles RibbonButton_MehrfachauswahlKategorien.Click
        If MyBechFlex.Rows.Count > 1 Then
            Call ctxMenuGrid_VorhandeneHaptKat(Nothing, Nothing)
        End If
    End Sub
#End Region

#Region "Anschrift von Sachbearbeiter kopieren..."
    ''' <summary>
    ''' Requests the list with the second argument set to True; each entry can carry a part before a
    ''' ";" and only the part after it is passed on, with mode 2, to Adr2Clip.
    ''' </summary>
    Private Sub RibbonButton_SBAnschriftKopieren_Click(sender As Object, e As EventArgs) Handles RibbonButton_SBAnschriftKopieren.Click
        Dim sID As String

        sID = Logic.Instance.MakeIDListAdressen_with_Sep(MyBechFlex.Rows.Selected, True, ",")
        If sID = "" Or sID = "-1" Then Exit Sub
        If sID = "-1" Then
            Exit Sub
        ElseIf InStr(1, sID, ",") > 0 Then
            ' A trailing comma is added so that Split yields one extra empty element, and the loop
            ' below runs one step fewer than the element count, skipping that element.
            sID = sID & ","

            Dim x As Integer = sID.Split(","c).Count - 1
            Dim y As String() = sID.Split(","c)

            sID = ""
            For i As Integer = 0 To x - 1
                sID = sID & Mid(y(i), InStr(1, y(i), ";") + 1) & ","
            Next
            sID = Mid(sID, 1, Len(sID) - 1)
        Else
            ' Single entry: only the text after the first ";" is kept.
            sID = Mid(sID, InStr(1, sID, ";") + 1)
        End If

        Call Adr2Clip(2, sID)
    End Sub
#End Region

#Region "Anschrift von der Zusatzanschrift kopieren..."
    ''' <summary>
    ''' Copies only the additional address currently bound on its tab, and only when its id is above
    ''' 0; otherwise nothing happens.
    ''' </summary>
    Private Sub RibbonButton_ZusAnschriftKopieren_Click(sender As Object, e As EventArgs) Handles RibbonButton_ZusAnschriftKopieren.Click
        Dim primaerKey As Integer
        Dim primaerKeyStr As String = ""

        If TabEdit.SelectedTab Is TabPageZusAdresse Then
            If Not Logic.Instance.BindingSourceZusAdr.Current Is Nothing Then
                primaerKey = CInt(Logic.Instance.BindingSourceZusAdr.Current.id)
                If (primaerKey > 0) Then primaerKeyStr = primaerKey.ToString
            End If
        End If

        If primaerKeyStr <> "" Then Call Adr2Clip(1, primaerKeyStr)
    End Sub
#End Region

#Region "Adr.Nr reorganisieren...."
    ''' <summary>
    ''' Renumbers the address numbers in the current sort order after a confirmation; users in
    ''' read-only status and grids with no data rows are left out.
    ''' </summary>
    Private Sub RibbonMenuBtn_AdressNrReorg_Click(sender As Object, e As EventArgs) Handles RibbonMenuBtn_AdressNrReorg.Click
        'Adress Reorg.
        Dim sAdrNr As Integer = MyBechFlex.Cols("AdrNr").Index

        If Not bUserVerwLeseStatus Then
            If MyBechFlex.Rows.Count > 1 Then
                If Logic.Instance.LastSortDirection = System.ComponentModel.ListSortDirection.Descending Then
                    lastSortName = ""
                Else
                    lastSortName = Logic.Instance.LastSort
                End If
                If lastSortName.Length = 0 Then lastSortName = "AdrNr"

                If MsgBox(Trt("Adressnummern werden neu durchnumeriert!") & vbLf &
                          Trt("Sortierung") & " " & Trt("nach") & ": " &
                          " '" & lastSortName & "'",
                          vbSystemModal + vbQuestion + vbYesNo, Trt("Adressnummer") & " " & Trt("reorganisieren")) = vbYes Then
                    Cursor = Cursors.WaitCursor
                    ' The form is disabled while the main numbers and the additional-address
                    ' numbers are rebuilt and the data is reopened, so no input can arrive in
                    ' between.
                    Enabled = False
                    Call Logic.Instance.ReorgAdrNr(lastSortName, "")
                    Cursor = Cursors.WaitCursor
                    Call Logic.Instance.ReorgAdrNr4ZusatzAdr()
                    Cursor = Cursors.WaitCursor
                    Call Logic.Instance.ReOpenDatabase()
                    Enabled = True
                    Cursor = Cursors.Default
                    MsgBox(Trt("Reorganisation der Adressnummern " & Trt("beendet")), vbSystemModal + vbInformation, Trt("Hinweis"))
                Else
                    ' When the user answers No, the additional-address numbers are still
                    ' reorganised and the data is reopened before the cancel message is shown.
                    Cursor = Cursors.WaitCursor
                    Call Logic.Instance.ReorgAdrNr4ZusatzAdr()
                    Call Logic.Instance.ReOpenDatabase()
                    Cursor = Cursors.Default
                    MsgBox(Trt("Reorganisation der Adressnummern " & Trt("abgebrochen")), vbSystemModal + vbInformation, Trt("Hinweis"))
                End If
            End If
        End If
    End Sub

#End Region

#End Region

#Region "Edit_Die_Benutzereingriffe_in_das_Formular"

    ''' <summary>
    ''' Fills an empty search name from Name 1 when the search-name setting is 1, cut to 25
    ''' characters, e.g. a 30 character name keeps its first 25. A search name that already has text
    ''' is never overwritten.
    ''' </summary>
    Private Sub TextBoxName1_LostFocus(sender As Object, e As EventArgs) Handles TextBoxName1.LostFocus
        If lDefaultFieldForSearchName = 1 Then
            If TextBoxSuchname.Text.Length < 1 Then
                If TextBoxName1.Text.Length > 25 Then
                    TextBoxSuchname.Text = TextBoxName1.Text.Substring(0, 25)
                Else
                    TextBoxSuchname.Text = TextBoxName1.Text
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the search codes chosen in the dialog to every selected row, after storing each used
    ''' code in the value lists of cmbSKZ1 to cmbSKZ4.
    ''' </summary>
    Private Sub RibbonButton_MehrfachAuswSuchKZ_Click(sender As Object, e As EventArgs) Handles RibbonButton_MehrfachAuswSuchKZ.Click
        Dim SKZtext As String = ""
        Dim adrNrID As Integer

        ' Outside design mode every runtime error in this handler is skipped and execution carries
        ' on with the next statement.
        If Not IsDesignNET() Then On Error Resume Next

        If MyBechFlex.Rows.Count <= 1 Then Exit Sub

        If MyBechFlex.Rows.Selected.Count > 0 Then
            Dim x As New frmMehrfachAuswahlSuchKZ
            x.ShowDialog()
            ' The dialog signals acceptance through its Tag being "OK"; any other value leaves the
            ' data unchanged.
            If x.Tag = "OK" Then
                'Übernehmen vom Form ... gebe alle selektieren Zeilen aus...
                SKZtext = x.SKZtext
                ' The separator is put in front of the text so that y(1) holds the first code,
                ' matching SKZ1 to SKZ4 through i.
                Dim y As String() = Strings.Split(Chr(&H9E) & SKZtext, Chr(&H9E))
                For i As Integer = 1 To UBound(y)
                    ' Empty fields and the "-X-" marker are not added to the value lists; fields
                    ' from the fifth on are not added either, though the whole SKZtext still
                    ' reaches the database below.
                    If y(i) <> "" And y(i) <> "-X-" Then
                        If i < 5 Then
                            Select Case i
                                Case Is = 1
                                    If DAL.Instance.SaveInVorgabe("SKZ" & i, y(i)) Then cmbSKZ1.DataSource = DAL.Fill_Mic_Combo("SKZ1")
                                Case Is = 2
                                    If DAL.Instance.SaveInVorgabe("SKZ" & i, y(i)) Then cmbSKZ2.DataSource = DAL.Fill_Mic_Combo("SKZ2")
                                Case Is = 3
                                    If DAL.Instance.SaveInVorgabe("SKZ" & i, y(i)) Then cmbSKZ3.DataSource = DAL.Fill_Mic_Combo("SKZ3")
                                Case Is = 4
                                    If DAL.Instance.SaveInVorgabe("SKZ" & i, y(i)) Then cmbSKZ4.DataSource = DAL.Fill_Mic_Combo("SKZ4")
                            End Select
                        End If
                    End If
                Next

                'SQL-UPDATE...
                For Each r As Row In MyBechFlex.Rows.Selected
                    ' The grid's ID column supplies the record key each row is updated with.
                    adrNrID = CInt(MyBechFlex.Item(r.Index, "ID"))
                    Call DAL.Instance.SetMehrfachAuswahl2DB(SKZtext, adrNrID)
                Next

                'briteRo's Refresh....
                Call Logic.Instance.ReOpenDatabase()
            End If
            ' The dialog is closed here whether or not it returned OK.
            x.Close()
        Else
            MsgBox(Trt("Bitte selektieren Sie eine oder mehrere Zeilen"),
                vbSystemModal + vbInformation, Trt("Hinweis"))
        End If
    End Sub
#End Region

#Region "Adressen Edit Status setzen"

    ''' <summary>
    ''' Switches the editing controls between read-only and editable depending on
    ''' bUserVerwLeseStatus; the read-only branch also turns on the LESESTATUS label.
    ''' </summary>
    Sub SETAdressEditierStatus()
        'Wenn Werteliste für Benutzerverwaltung zutrifft...
        If bUserVerwLeseStatus Then
            'Adressen Suchmaske...
            MyBechFlex.AllowEditing = False

            GroupBox1.Enabled = False 'Adressenart
            GroupBox2.Enabled = False 'Sachbearbeiter
            GroupBox3.Enabled = False 'Aktueller Sachbearbeiter
            GroupBox4.Enabled = False 'Kontakte
            GroupBox5.Enabled = False 'Anschrift
            GroupBox6.Enabled = False 'Name 1-3
            GroupBox7.Enabled = False 'Titel/Anrede
            GroupBox8.Enabled = False 'Anrede
            GroupBox9.Enabled = False 'Stick.Zusammenstellung
            GroupBox10.Enabled = False
            GroupBox12.Enabled = False

            'briteRo deaktivieren ...
            RibbonGroup1.Enabled = False
            RibbonGroup10.Enabled = False
            RibbonGroup6.Enabled = False
            briteRo_LangTXT.Enabled = False
            briteRo_ZusAdr.Enabled = False
            ListBoxSB.Enabled = False
            ListBoxZusAdress.Enabled = False
            KatView1.Enabled = False
            LeseStatusAnzeige.Visible = True
            LeseStatusAnzeige.Text = "LESESTATUS"
            PanelZus.Enabled = False
        Else
            MyBechFlex.AllowEditing = True

            GroupBox1.Enabled = True 'Adressenart
            ' Contact-person groups can only be edited when at least one contact person record
            ' exists.
            GroupBox2.Enabled = (Logic.Instance.BindingSourceSB.Count > 0) 'Sachbearbeiter
            GroupBox3.Enabled = (Logic.Instance.BindingSourceSB.Count > 0) 'Aktueller Sachbearbeiter
            GroupBox4.Enabled = True 'Kontakte
            GroupBox5.Enabled = True 'Anschrift
            GroupBox6.Enabled = True 'Name 1-3
            GroupBox7.Enabled = True 'Titel/Anrede
            GroupBox8.Enabled = True 'Anrede
            GroupBox9.Enabled = True 'Stick.Zusammenstellung
            ' Groups and the ribbon element for additional addresses depend on at least one
            ' additional address being bound.
            GroupBox10.Enabled = (Logic.Instance.BindingSourceZusAdr.Count > 0)
            GroupBox12.Enabled = (Logic.Instance.BindingSourceZusAdr.Count > 0)

            'briteRo aktivieren ...
            RibbonGroup1.Enabled = True
            RibbonGroup10.Enabled = True
            RibbonGroup6.Enabled = True
            briteRo_LangTXT.Enabled = True
            briteRo_ZusAdr.Enabled = (Logic.Instance.BindingSourceZusAdr.Count > 0)
            PanelZus.Enabled = True
            ListBoxSB.Enabled = True
            ListBoxZusAdress.Enabled = True
            KatView1.Enabled = True
            ' In editable mode the label stays visible but its text is cleared.
            LeseStatusAnzeige.Visible = True
            LeseStatusAnzeige.Text = ""
        End If
    End Sub

#End Region

#Region "Adr manager Ribbonbar Menüpunkt..."
    ''' <summary>
    ''' Same as the matching context menu command, run only when the grid has data rows.
    ''' </summary>
    Private Sub RibbonButton_MehrfachAuswEntfernen_Click(sender As Object, e As EventArgs) Handles RibbonButton_MehrfachAuswEntfernen.Click
        If MyBechFlex.Rows.Count > 1 Then
            Call ctxMenuGrid_AllKatsDelete(Nothing, Nothing)
        End If
    End Sub
#End Region

#Region "Kontakte..."

    ''' <summary>
    ''' A category saved in KatView1 is passed on to the filter tree so it can be chosen as a filter
    ''' straight away.
    ''' </summary>
    Private Sub KatView1_SavedNewCategory(ByVal HauptKat As String, ByVal UnterKat As String) Handles KatView1.SavedNewCategory
        'Neue Kategorie-Daten in der Adressverwaltung angelegt !!!
        FilterTree1.KAT_Filter_Update()
    End Sub

    ''' <summary>
    ''' Applies the long-text filter with an empty argument and refreshes the status bar so the
    ''' filter state and row count match.
    ''' </summary>
    Private Sub RibbonButton_LangtextNachStichSuchen_Click(sender As Object, e As EventArgs) Handles RibbonButton_LangtextNachStichSuchen.Click
        If MyBechFlex.Rows.Count > 1 Then

            Call FilterApplyWorkLangText("")

            Call SetStatusBarLabels()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Skipped while GlobalUpdateFlag is set; otherwise the two check boxes are updated for the new
    ''' current row.
    ''' </summary>
    Private Sub MyBechFlex_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBechFlex.RowColChange
        If GlobalUpdateFlag = True Then Exit Sub

        Call SetHakenGleicheAdresse()
        Call SetHakenAktuellerSB()
    End Sub

#Region "Combo Rechte Maus-Klicke..."

#Region "Vorgaben I"
    ''' <summary>
    ''' SaveInVorgabe returning True causes the combo to be rebound to the value list under the same
    ''' key, so a newly saved value appears in its list; the next three handlers work the same way
    ''' for SKZ2 to SKZ4.
    ''' </summary>
    Private Sub cmbSKZ1_LostFocus(sender As Object, e As EventArgs) Handles cmbSKZ1.LostFocus
        If DAL.Instance.SaveInVorgabe("SKZ1", cmbSKZ1.Text) Then cmbSKZ1.DataSource = DAL.Fill_Mic_Combo("SKZ1")
    End Sub

    Private Sub cmbSKZ2_LostFocus(sender As Object, e As EventArgs) Handles cmbSKZ2.LostFocus
        If DAL.Instance.SaveInVorgabe("SKZ2", cmbSKZ2.Text) Then cmbSKZ2.DataSource = DAL.Fill_Mic_Combo("SKZ2")
    End Sub

    Private Sub cmbSKZ3_LostFocus(sender As Object, e As EventArgs) Handles cmbSKZ3.LostFocus
        If DAL.Instance.SaveInVorgabe("SKZ3", cmbSKZ3.Text) Then cmbSKZ3.DataSource = DAL.Fill_Mic_Combo("SKZ3")
    End Sub

    Private Sub cmbSKZ4_LostFocus(sender As Object, e As EventArgs) Handles cmbSKZ4.LostFocus
        If DAL.Instance.SaveInVorgabe("SKZ4", cmbSKZ4.Text) Then cmbSKZ4.DataSource = DAL.Fill_Mic_Combo("SKZ4")
    End Sub

    ''' <summary>
    ''' After a save the old items are cleared, the list is rebound, and the column caption and
    ''' width are set again to the control's width.
    ''' </summary>
    Private Sub cmbBezeichnung_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBezeichnung.LostFocus
        If DAL.Instance.SaveInVorgabe("Bezeichnung", cmbBezeichnung.Text) Then
            cmbBezeichnung.ClearItems()
            cmbBezeichnung.DataSource = DAL.Fill_Mic_Combo("BEZEICHNUNG")
            cmbBezeichnung.Columns.Item(0).Caption = Trt("Bezeichnung")
            cmbBezeichnung.ColumnWidth = cmbBezeichnung.Width
        End If
    End Sub

    ''' <summary>
    ''' Typing a designation when no additional address exists first creates one; the typed text is
    ''' kept in myTxt and written back after AddNewZusAdress.
    ''' </summary>
    Private Sub cmbZBezeichnung_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbZBezeichnung.LostFocus
        Dim myTxt As String

        If cmbZBezeichnung.Text <> "" And ListBoxZusAdress.Items.Count = 0 Then
            myTxt = cmbZBezeichnung.Text
            Call Logic.Instance.AddNewZusAdress()
            cmbZBezeichnung.Text = myTxt
        End If

        ' Shares the "Bezeichnung" value list with cmbBezeichnung.
        If DAL.Instance.SaveInVorgabe("Bezeichnung", cmbZBezeichnung.Text) Then
            cmbZBezeichnung.ClearItems()
            cmbZBezeichnung.DataSource = DAL.Fill_Mic_Combo("BEZEICHNUNG")
            cmbZBezeichnung.Columns.Item(0).Caption = Trt("Bezeichnung")
            cmbZBezeichnung.ColumnWidth = cmbZBezeichnung.Width
        End If
    End Sub

    ''' <summary>
    ''' Entering the title field with no contact person records creates a new record first and puts
    ''' the focus back on the field.
    ''' </summary>
    Private Sub cmbSB_Titel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSB_Titel.GotFocus
        If Logic.Instance.BindingSourceSB.Count = 0 Then
            Call Logic.Instance.AddNewSachbearbeiter()
            cmbSB_Titel.Focus()
        End If
    End Sub

    Private Sub cmbSB_Titel_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSB_Titel.LostFocus

        If Not IsDesignNET() Then On Error Resume Next

        ' Errors are skipped outside design mode, so a failed save or grid access does not stop
        ' the handler.
        If DAL.Instance.SaveInVorgabe("Titel", cmbSB_Titel.Text) Then
            cmbSB_Titel.ClearItems()
            cmbSB_Titel.DataSource = DAL.Fill_Mic_Combo("TITEL")
            cmbSB_Titel.Columns.Item(0).Caption = Trt("Titel")
            cmbSB_Titel.ColumnWidth = cmbSB_Titel.Width
        End If

        ' When the current contact person check box is set, the title is copied into the SB_TITEL
        ' cell of the current grid row, only if it differs.
        If CheckBox_SB_AktSB.Checked = True Then
            If MyBechFlex.GetData(MyBechFlex.Row, MyBechFlex.Cols("SB_TITEL").Index) <> cmbSB_Titel.Text Then
                MyBechFlex.SetData(MyBechFlex.GetCellRange(MyBechFlex.Row, MyBechFlex.Cols("SB_TITEL").Index), cmbSB_Titel.Text)
            End If
        End If
    End Sub

    Private Sub cmbSB_Abteilung_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSB_Abteilung.LostFocus

        If Not IsDesignNET() Then On Error Resume Next

        If DAL.Instance.SaveInVorgabe("Abteilung", cmbSB_Abteilung.Text) Then
            cmbSB_Abteilung.ClearItems()
            cmbSB_Abteilung.DataSource = DAL.Fill_Mic_Combo("ABTEILUNG")
            cmbSB_Abteilung.Columns.Item(0).Caption = Trt("Abteilung")
            cmbSB_Abteilung.ColumnWidth = cmbSB_Abteilung.Width
        End If

        ' Same mirroring as for the title, here into the SB_ABTEILUNG column.
        If CheckBox_SB_AktSB.Checked = True Then
            If MyBechFlex.GetData(MyBechFlex.Row, MyBechFlex.Cols("SB_ABTEILUNG").Index) <> cmbSB_Abteilung.Text Then
                MyBechFlex.SetData(MyBechFlex.GetCellRange(MyBechFlex.Row, MyBechFlex.Cols("SB_ABTEILUNG").Index), cmbSB_Abteilung.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both salutation combos save into and reload from the same "Briefanrede" value list.
    ''' </summary>
    Private Sub cmbZBriefanrede_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbZBriefanrede.LostFocus
        If DAL.Instance.SaveInVorgabe("Briefanrede", cmbZBriefanrede.Text) Then
            cmbZBriefanrede.ClearItems()
            cmbZBriefanrede.DataSource = DAL.Fill_Mic_Combo("BRIEFANREDE")
            cmbZBriefanrede.Columns.Item(0).Caption = Trt("Briefanrede")
            cmbZBriefanrede.ColumnWidth = cmbZBriefanrede.Width
        End If
    End Sub

    Private Sub cBox_Briefanrede_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cBox_Briefanrede.LostFocus
        If DAL.Instance.SaveInVorgabe("Briefanrede", cBox_Briefanrede.Text) Then
            cBox_Briefanrede.ClearItems()
            cBox_Briefanrede.DataSource = DAL.Fill_Mic_Combo("BRIEFANREDE")
            cBox_Briefanrede.Columns.Item(0).Caption = Trt("Briefanrede")
            cBox_Briefanrede.ColumnWidth = cBox_Briefanrede.Width
        End If
    End Sub

#End Region

#Region "Textboxen..."
    ''' <summary>
    ''' On the contact tab, Enter in the search name moves the focus on to the designation combo.
    ''' </summary>
    Private Sub TextBoxSuchname_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBoxSuchname.KeyDown
        If e.KeyCode = Keys.Enter Then
            If TabEdit.SelectedTab Is TabPageKontakt Then
                cmbBezeichnung.Focus()
            End If
        End If
    End Sub
#End Region

#End Region

End Class
