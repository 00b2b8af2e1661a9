' Event handlers of the address form that fill its dropdown lists on first use, keep linked bank
' and postcode fields in step, and run ribbon commands for backup, import, export and printing.
' Most BeforeOpen handlers bind a list from DAL only while the list is empty, so the data layer is
' normally queried once per combo. The BLZ/Bank/BIC and PLZ/Ort combos copy values between each
' other from the columns of the current list row. GotFocus adds an extra RowChange subscription
' that LostFocus removes, and Focused checks keep a box from pushing values while the user works
' elsewhere. The SB checkboxes and fields copy values between the SB fields, the main address, the
' grid and the current records of Logic.Instance binding sources.
Option Explicit On

Imports bp_AdressVorgaben
Imports Qualevia.AldeTra.AdressManager.Common.DBConnection
Imports Qualevia.AldeTra.AdressManager.Common.CustomBusinessObjects
Imports FunktionenNET
Imports Qualevia.AldeTra.AdressManager.Common
Imports Qualevia.AldeTra.AdressManager.Common.Repository

Partial Public Class frmAdressManager
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    Private Sub cBox_BIC_BeforeOpen(sender As Object, e As CancelEventArgs) Handles cBox_BIC.BeforeOpen
        ' With On Error Resume Next, a failing fill or search skips only that statement, and the
        ' dropdown still opens.
        On Error Resume Next
        ' Liste bei Bedarf füllen (einmalig)
        If Me.cBox_BIC.ListCount = 0 Then
            Me.FillComboBox_BIC()
            ' Bank and BLZ are filled here as well, so the later RowChange copies into those boxes
            ' have lists to match against.
            If Me.cBox_Bank.ListCount = 0 Then
                Me.FillComboBox_Bank()
            End If
            If Me.cBox_BLZ.ListCount = 0 Then
                Me.FillComboBox_BLZ()
            End If
        End If
        ' An empty BIC with a known BLZ is preselected by searching the BLZ column from row 0.
        If Me.cBox_BIC.Text = "" Then
            If Me.cBox_BLZ.Text <> "" Then
                Dim BLZ_Nr As String
                ' Blanks are removed before the search, so a BLZ typed as "12 345 678" is looked
                ' up as "12345678".
                BLZ_Nr = Replace(Me.cBox_BLZ.Text, " ", "")
                Me.cBox_BIC.SelectedIndex = Me.cBox_BIC.FindStringExact(BLZ_Nr, 0, "BLZ")
            End If
        End If
    End Sub

    ''' <summary>
    ''' In this list, column 0 holds the bank name and column 1 the BLZ. The choice is copied to the
    ''' other two boxes.
    ''' </summary>
    Private Sub cBox_BIC_RowChange(sender As Object, e As EventArgs) Handles cBox_BIC.RowChange
        On Error Resume Next
        ' Both conditions are evaluated. Any error from a missing column is absorbed by On Error
        ' Resume Next.
        If Me.cBox_BIC.Columns.Item(1) IsNot Nothing And Me.cBox_BIC.SelectedIndex > -1 Then
            Me.cBox_Bank.Text = Me.cBox_BIC.Columns.Item(0).Text.ToString ' Da auch FindStringExact 
            Me.cBox_BLZ.Text = Me.cBox_BIC.Columns.Item(1).Text.ToString ' Da auch FindStringExact 
        End If
    End Sub

    ''' <summary>
    ''' This AddHandler adds a second RowChange subscription while the box has focus. The Handles
    ''' clause on cBox_Bank_RowChange keeps its own subscription at all times.
    ''' </summary>
    Private Sub cBox_Bank_GotFocus(sender As Object, e As EventArgs) Handles cBox_Bank.GotFocus
        AddHandler Me.cBox_Bank.RowChange, AddressOf Me.cBox_Bank_RowChange
    End Sub

    Private Sub cBox_Bank_LostFocus(sender As Object, e As EventArgs) Handles cBox_Bank.LostFocus
        ' RemoveHandler detaches only the subscription added in GotFocus.
        RemoveHandler Me.cBox_Bank.RowChange, AddressOf Me.cBox_Bank_RowChange
    End Sub
    Private Sub cBox_Bank_RowChange(sender As Object, e As EventArgs) Handles cBox_Bank.RowChange
        'aktuellen Bestand eintragen
        On Error Resume Next
        ' The guard tests column 1, but column 2 is also read. Column 1 is the BLZ and column 2
        ' the BIC.
        If Me.cBox_Bank.Columns.Item(1) IsNot Nothing And Me.cBox_Bank.SelectedIndex > -1 Then
            Me.cBox_BIC.Text = Me.cBox_Bank.Columns.Item(2).Text.ToString
            Me.cBox_BLZ.Text = Me.cBox_Bank.Columns.Item(1).Text.ToString
        End If

    End Sub

    ''' <summary>
    ''' The list comes from DAL.Fill_Mic_Combo with the key "TITEL". The caption is translated
    ''' through Trt, and the one column is as wide as the box.
    ''' </summary>
    Private Sub cmbSB_Titel_BeforeOpen(sender As Object, e As CancelEventArgs) Handles cmbSB_Titel.BeforeOpen
        If Me.cmbSB_Titel.ListCount = 0 Then
            Me.cmbSB_Titel.DataSource = DAL.Fill_Mic_Combo("TITEL")
            Me.cmbSB_Titel.Columns(0).Caption = Trt("Titel")
            Me.cmbSB_Titel.ColumnWidth = Me.cmbSB_Titel.Width
            ' The text shown before binding is written back after the DataSource change, so the
            ' entered value stays visible.
            Me.cmbSB_Titel.Text = Me.cmbSB_Titel.Text
        End If
    End Sub

    ''' <summary>
    ''' Same lazy pattern as the title list, with the key "ABTEILUNG".
    ''' </summary>
    Private Sub cmbSB_Abteilung_BeforeOpen(sender As Object, e As CancelEventArgs) Handles cmbSB_Abteilung.BeforeOpen
        If Me.cmbSB_Abteilung.ListCount = 0 Then
            Me.cmbSB_Abteilung.DataSource = DAL.Fill_Mic_Combo("ABTEILUNG")
            Me.cmbSB_Abteilung.Columns(0).Caption = Trt("Abteilung")
            Me.cmbSB_Abteilung.ColumnWidth = Me.cmbSB_Abteilung.Width
            Me.cmbSB_Abteilung.Text = Me.cmbSB_Abteilung.Text
        End If
    End Sub

    ''' <summary>
    ''' Same lazy pattern, using the shared "BRIEFANREDE" list. The column width is taken from
    ''' cBox_Briefanrede.
    ''' </summary>
    Private Sub cmbSB_Briefanrede_BeforeOpen(sender As Object, e As CancelEventArgs) Handles cmbSB_Briefanrede.BeforeOpen
        If Me.cmbSB_Briefanrede.ListCount = 0 Then
            Me.cmbSB_Briefanrede.DataSource = DAL.Fill_Mic_Combo("BRIEFANREDE")
            Me.cmbSB_Briefanrede.Columns(0).Caption = Trt("Briefanrede")
            Me.cmbSB_Briefanrede.ColumnWidth = Me.cBox_Briefanrede.Width
            Me.cmbSB_Briefanrede.Text = Me.cmbSB_Briefanrede.Text
        End If
    End Sub

    ''' <summary>
    ''' Salutation list for the address's contact person. It uses the same key as the SB salutation
    ''' combo, so both offer the same entries.
    ''' </summary>
    Private Sub cBox_Briefanrede_BeforeOpen(sender As Object, e As CancelEventArgs) Handles cBox_Briefanrede.BeforeOpen
        If Me.cBox_Briefanrede.ListCount = 0 Then
            Me.cBox_Briefanrede.DataSource = DAL.Fill_Mic_Combo("BRIEFANREDE")
            Me.cBox_Briefanrede.Columns(0).Caption = Trt("Briefanrede")
            Me.cBox_Briefanrede.ColumnWidth = Me.cBox_Briefanrede.Width
            Me.cBox_Briefanrede.Text = Me.cBox_Briefanrede.Text
        End If
    End Sub

    Private Sub cBox_Briefanrede_Click(sender As Object, e As EventArgs) Handles cBox_Briefanrede.Click
    End Sub


    ''' <summary>
    ''' Same pattern with the key "BEZEICHNUNG". In addition, the selected row is drawn in the
    ''' system highlight color.
    ''' </summary>
    Private Sub cmbBezeichnung_BeforeOpen(sender As Object, e As CancelEventArgs) Handles cmbBezeichnung.BeforeOpen
        If Me.cmbBezeichnung.ListCount = 0 Then
            Me.cmbBezeichnung.DataSource = DAL.Fill_Mic_Combo("BEZEICHNUNG")
            Me.cmbBezeichnung.Columns(0).Caption = Trt("Bezeichnung")
            Me.cmbBezeichnung.ColumnWidth = Me.cmbBezeichnung.Width
            Me.cmbBezeichnung.SelectedStyle.BackColor = System.Drawing.SystemColors.Highlight
            Me.cmbBezeichnung.Text = Me.cmbBezeichnung.Text
        End If
    End Sub

    ''' <summary>
    ''' The button acts only when the grid has at least one row besides the first. It opens
    ''' frmLVSearch without blocking and hands it the current address record.
    ''' </summary>
    Private Sub RibbonButton13_Click(sender As Object, e As EventArgs) Handles RibbonButtonLV_Uebersicht_Adresse.Click
        'SB_Liste einblenden
        If Me.MyBechFlex.Rows.Count > 1 Then
            Dim SBFrmSearch As New frmLVSearch
            SBFrmSearch.myBindingSourceAdrSB = Logic.Instance.BindingSourceAdrSB.Current
            SBFrmSearch.Show()
        End If
    End Sub

    ''' <summary>
    ''' The SKZ1 to SKZ4 lists each use their own name as the DAL key and as an untranslated
    ''' caption.
    ''' </summary>
    Private Sub cmbSKZ1_BeforeOpen(sender As Object, e As CancelEventArgs) Handles cmbSKZ1.BeforeOpen
        If Me.cmbSKZ1.ListCount = 0 Then
            Me.cmbSKZ1.DataSource = DAL.Fill_Mic_Combo("SKZ1")
            Me.cmbSKZ1.Columns(0).Caption = "SKZ1"
            Me.cmbSKZ1.Text = Me.cmbSKZ1.Text
        End If
    End Sub

    Private Sub cmbSKZ2_BeforeOpen(sender As Object, e As CancelEventArgs) Handles cmbSKZ2.BeforeOpen
        If Me.cmbSKZ2.ListCount = 0 Then
            Me.cmbSKZ2.DataSource = DAL.Fill_Mic_Combo("SKZ2")
            Me.cmbSKZ2.Columns(0).Caption = "SKZ2"
            Me.cmbSKZ2.Text = Me.cmbSKZ2.Text
        End If
    End Sub

    Private Sub cmbSKZ3_BeforeOpen(sender As Object, e As CancelEventArgs) Handles cmbSKZ3.BeforeOpen
        If Me.cmbSKZ3.ListCount = 0 Then
            Me.cmbSKZ3.DataSource = DAL.Fill_Mic_Combo("SKZ3")
            Me.cmbSKZ3.Columns(0).Caption = "SKZ3"
            Me.cmbSKZ3.Text = Me.cmbSKZ3.Text
        End If
    End Sub

    Private Sub cmbSKZ4_BeforeOpen(sender As Object, e As CancelEventArgs) Handles cmbSKZ4.BeforeOpen
        If Me.cmbSKZ4.ListCount = 0 Then
            Me.cmbSKZ4.DataSource = DAL.Fill_Mic_Combo("SKZ4")
            Me.cmbSKZ4.Columns(0).Caption = "SKZ4"
            Me.cmbSKZ4.Text = Me.cmbSKZ4.Text
        End If
    End Sub

    ''' <summary>
    ''' Runs the external backup component on the address database and reports the backup file if it
    ''' exists afterwards.
    ''' </summary>
    Private Sub RibbonMenuBtn_Datensicherung_Click(sender As Object, e As EventArgs) Handles RibbonMenuBtn_Datensicherung.Click
        Dim bp_Bu As bp_Backup.BackupApp
        Dim iAction As Integer
        Dim zDateiName As String
        ' With only the first grid row present, no backup starts and bp_Bu stays Nothing for the
        ' release step below.
        If Me.MyBechFlex.Rows.Count > 1 Then
            iAction = 12 '  = From 1-3 und 8-11 kann Subcodes gesetzt werden, siehe Callback!!
            ' Errors are skipped only outside the design environment. During development they
            ' still surface.
            If Not IsDesignNET() Then
                On Error Resume Next
            End If
            bp_Bu = New bp_Backup.BackupApp
            Dim DbPath As String
            Dim txtDbPath As String
            ' An empty path from the configuration falls back to ADRESSEN.BP3DB in the folder that
            ' WinPfad returns for "Adressen".
            DbPath = Common.DbPath.GetDbPath(Common.DbPath.DatabaseEnum.ADR)
            ' Kein Datenbankpfad gesetzt.
            If DbPath = "" Then
                txtDbPath = "Adressen"
                DbPath = WinPfad(txtDbPath, False) + "ADRESSEN.BP3DB"
            End If
            bp_Bu.Backup(iAction, DbPath)
            zDateiName = bp_Bu.DateiNameSicherung
            ' Len returns 0 for an empty name, which counts as False. The message appears only
            ' when a file name was returned and UexistNet finds that file.
            If Len(zDateiName) Then
                If UexistNet(zDateiName, False, True) Then
                    ' 64 + 4096 shows the information icon and makes the box system modal.
                    MsgBox(Trt("Datensicherung ist beendet") + "!" + vbLf + bp_Bu.DateiNameSicherung, 64 + 4096)
                End If
            End If
        End If
        ' The COM reference is released explicitly instead of waiting for garbage collection.
        If bp_Bu IsNot Nothing Then
            If Runtime.InteropServices.Marshal.IsComObject(bp_Bu) Then Runtime.InteropServices.Marshal.ReleaseComObject(bp_Bu)
            bp_Bu = Nothing
        End If


    End Sub

    ''' <summary>
    ''' Second list on the shared "BEZEICHNUNG" key, loaded the same way as cmbBezeichnung.
    ''' </summary>
    Private Sub cmbZBezeichnung_BeforeOpen(sender As Object, e As CancelEventArgs) Handles cmbZBezeichnung.BeforeOpen
        If Me.cmbZBezeichnung.ListCount = 0 Then
            Me.cmbZBezeichnung.DataSource = DAL.Fill_Mic_Combo("BEZEICHNUNG")
            Me.cmbZBezeichnung.Columns(0).Caption = Trt("Bezeichnung")
            Me.cmbZBezeichnung.ColumnWidth = Me.cmbZBezeichnung.Width
            Me.cmbZBezeichnung.Text = Me.cmbZBezeichnung.Text
        End If
    End Sub

    ''' <summary>
    ''' If PLZ is empty and Ort is set, a row is preselected by searching the ORT column for the
    ''' place text.
    ''' </summary>
    Private Sub cmbZPLZ_BeforeOpen(sender As Object, e As CancelEventArgs) Handles cmbZPLZ.BeforeOpen
        On Error Resume Next
        If Me.cmbZPLZ.ListCount = 0 Then
            Me.FillComboBox_Z_PLZ()
        End If
        If Me.cmbZPLZ.Text = "" Then
            If Me.cmbZOrt.Text <> "" Then
                ' Das geht wegen den Inhalten die nicht über das Orts-Verzeichnuß für PLZ/Ort eingegeben werden.
                ' In diesem Fall wir der Default falsch gesetzt.
                Me.cmbZPLZ.SelectedIndex = Me.cmbZPLZ.FindStringExact(Me.cmbZOrt.Text, 0, "ORT")
            End If
        End If
    End Sub

    ''' <summary>
    ''' This is the mirror of cmbZPLZ_BeforeOpen. It preselects a place by searching the PLZ column
    ''' for the entered postcode.
    ''' </summary>
    Private Sub cmbZOrt_BeforeOpen(sender As Object, e As CancelEventArgs) Handles cmbZOrt.BeforeOpen
        On Error Resume Next
        If Me.cmbZOrt.ListCount = 0 Then
            Me.FillComboBox_Z_Ort()
        End If
        If Me.cmbZOrt.Text = "" Then
            If Me.cmbZPLZ.Text <> "" Then
                ' Das geht wegen den Inhalten die nicht über das Orts-Verzeichnuß für PLZ/Ort eingegeben werden.
                ' In diesem Fall wir der Default falsch gesetzt.
                Me.cmbZOrt.SelectedIndex = Me.cmbZOrt.FindStringExact(Me.cmbZPLZ.Text, 0, "PLZ")
            End If
        End If
    End Sub

    ''' <summary>
    ''' The RowChange link from PLZ to Ort is attached only when cmbZLand counts as Germany for
    ''' LandIsGermany. For other countries the lists do not drive each other.
    ''' </summary>
    Private Sub cmbZPLZ_GotFocus(sender As Object, e As EventArgs) Handles cmbZPLZ.GotFocus
        If LandIsGermany(cmbZLand.Text) Then
            AddHandler Me.cmbZPLZ.RowChange, AddressOf Me.cmbZPLZ_RowChange
        End If
    End Sub

    Private Sub cmbZPLZ_LostFocus(sender As Object, e As EventArgs) Handles cmbZPLZ.LostFocus
        ' Errors in the lookup are swallowed so that leaving the box never fails. The Ort list is
        ' filled first, so the search below has rows.
        Try
            If LandIsGermany(cmbZLand.Text) Then
                If Me.cmbZOrt.ListCount = 0 Then
                    Me.FillComboBox_Z_Ort()
                End If
                ' Wenn der Wert per Liste gesetzt wurde
                If Me.cmbZPLZ.Row <> -1 And Me.cmbZPLZ.Text = Me.cmbZPLZ.Columns.Item(0).Text.ToString Then
                    ' Der Ort steht in der Spalte 1
                    Me.cmbZOrt.Text = Me.cmbZPLZ.Columns.Item(1).Text.ToString
                End If
                ' Wenn eine PLZ gesetzt, nicht aber der Ort
                If Me.cmbZPLZ.Text <> "" And Me.cmbZOrt.Text = "" Then
                    ' Ort suchen zu ermittelter PLZ
                    Me.cmbZOrt.SelectedIndex = Me.cmbZOrt.FindStringExact(Me.cmbZPLZ.Text, 0, "PLZ")
                End If
            End If
        Catch
        End Try
        ' Detaching happens in its own Try, so it runs even when the lookup above threw.
        Try
            RemoveHandler Me.cmbZPLZ.RowChange, AddressOf Me.cmbZPLZ_RowChange
        Catch
        End Try

    End Sub

    Private Sub cmbZPLZ_RowChange(sender As Object, e As EventArgs) Handles cmbZPLZ.RowChange
        On Error Resume Next
        ' Focused limits copying to changes the user makes in this box. The text check skips rows
        ' whose PLZ no longer matches the typed value, so a stale row does not overwrite Ort.
        If Me.cmbZPLZ.Focused Then
            If Me.cmbZPLZ.Row <> -1 AndAlso Me.cmbZPLZ.Text <> "" AndAlso Me.cmbZPLZ.Text = Me.cmbZPLZ.Columns.Item(0).Text.ToString Then
                Me.cmbZOrt.Text = Me.cmbZPLZ.Columns.Item(1).Text.ToString ' Da auch FindStringExact 
            End If
        End If
    End Sub

    ''' <summary>
    ''' Like cmbZPLZ_GotFocus, the Ort-to-PLZ link is attached only for Germany.
    ''' </summary>
    Private Sub cmbZOrt_GotFocus(sender As Object, e As EventArgs) Handles cmbZOrt.GotFocus
        If LandIsGermany(cmbZLand.Text) Then
            AddHandler Me.cmbZOrt.RowChange, AddressOf Me.cmbZOrt_RowChange
        End If
    End Sub

    Private Sub cmbZOrt_LostFocus(sender As Object, e As EventArgs) Handles cmbZOrt.LostFocus
        RemoveHandler Me.cmbZOrt.RowChange, AddressOf Me.cmbZOrt_RowChange
    End Sub

    ''' <summary>
    ''' In the Ort list, column 1 holds the postcode, which is copied to cmbZPLZ while Ort has
    ''' focus.
    ''' </summary>
    Private Sub cmbZOrt_RowChange(sender As Object, e As EventArgs) Handles cmbZOrt.RowChange
        'aktuellen Bestand eintragen
        On Error Resume Next
        If Me.cmbZOrt.Focused Then
            Me.cmbZPLZ.Text = Me.cmbZOrt.Columns.Item(1).Text.ToString
        End If
    End Sub

    ''' <summary>
    ''' Salutation list for the additional address, on the shared "BRIEFANREDE" key.
    ''' </summary>
    Private Sub cmbZBriefanrede_BeforeOpen(sender As Object, e As CancelEventArgs) Handles cmbZBriefanrede.BeforeOpen
        If Me.cmbZBriefanrede.ListCount = 0 Then
            Me.cmbZBriefanrede.DataSource = DAL.Fill_Mic_Combo("BRIEFANREDE")
            Me.cmbZBriefanrede.Columns(0).Caption = Trt("Briefanrede")
            Me.cmbZBriefanrede.ColumnWidth = Me.cmbZBriefanrede.Width
            Me.cmbZBriefanrede.Text = Me.cmbZBriefanrede.Text
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other lists, this one comes from DAL.Fill_BLZ_Bank. Column 0 is the BLZ and
    ''' column 1 the bank. The dropdown is widened to fit its columns instead of the box width.
    ''' </summary>
    Private Sub cmbZBLZ_BeforeOpen(sender As Object, e As CancelEventArgs) Handles cmbZBLZ.BeforeOpen
        On Error Resume Next
        If Me.cmbZBLZ.ListCount = 0 Then
            Me.cmbZBLZ.DataSource = DAL.Fill_BLZ_Bank("BLZ")
            Me.cmbZBLZ.Columns(0).Caption = Trt("BLZ")
            Me.cmbZBLZ.Columns(1).Caption = Trt("Bank")
            Me.cmbZBLZ.DropDownWidth = GetTotalColumnsWidth(Me.cmbZBLZ, "Bezeichnung", 0)
            Me.cmbZBLZ.Text = Me.cmbZBLZ.Text
        End If
    End Sub

    ''' <summary>
    ''' Fills the bank list on first open. If Bank is empty and a BLZ is known, it preselects the
    ''' matching row, with blanks removed from the BLZ as in cBox_BIC_BeforeOpen.
    ''' </summary>
    Private Sub cmbZBank_BeforeOpen(sender As Object, e As CancelEventArgs) Handles cmbZBank.BeforeOpen
        On Error Resume Next
        If Me.cmbZBank.ListCount = 0 Then
            Me.FillComboBox_Z_Bank()
        End If
        If Me.cmbZBank.Text = "" Then
            ' Wenn eine BLZ gesetzt wurde
            If Me.cmbZBLZ.Text <> "" Then
                ' Das geht wegen den Inhalten die nicht über das Bank-Verzeichnuß für BLZ/Bank eingegeben werden.
                ' In diesem Fall wir der Default falsch gesetzt.
                Dim BLZ_Nr As String
                BLZ_Nr = Replace(Me.cmbZBLZ.Text, " ", "")
                Me.cmbZBank.SelectedIndex = Me.cmbZBank.FindStringExact(BLZ_Nr, 0, "BLZ")
            End If
        End If
    End Sub

    ' Probleme in den LostFocus verlagern
    Private Sub cmbZBLZ_GotFocus(sender As Object, e As EventArgs) Handles cmbZBLZ.GotFocus
        AddHandler Me.cmbZBLZ.RowChange, AddressOf Me.cmbZBLZ_RowChange
    End Sub
    ''' <summary>
    ''' When a row is current, bank and BIC are copied again on leaving the box, even if no
    ''' RowChange happened while it had focus.
    ''' </summary>
    Private Sub cmbZBLZ_LostFocus(sender As Object, e As EventArgs) Handles cmbZBLZ.LostFocus
        On Error Resume Next
        If Me.cmbZBLZ.Row <> -1 Then
            If Me.cmbZBLZ.Columns.Item(1) IsNot Nothing Then
                Me.cmbZBank.Text = Me.cmbZBLZ.Columns.Item(1).Text.ToString
                Me.cmbZBIC.Text = Me.cmbZBLZ.Columns.Item(2).Text.ToString
            End If
        End If
        RemoveHandler Me.cmbZBLZ.RowChange, AddressOf Me.cmbZBLZ_RowChange
    End Sub

    ''' <summary>
    ''' Column 1 holds the bank name and column 2 the BIC.
    ''' </summary>
    Private Sub cmbZBLZ_RowChange(sender As Object, e As EventArgs) Handles cmbZBLZ.RowChange
        On Error Resume Next
        If Me.cmbZBLZ.Focused Then
            Me.cmbZBank.Text = Me.cmbZBLZ.Columns.Item(1).Text.ToString
            Me.cmbZBIC.Text = Me.cmbZBLZ.Columns.Item(2).Text.ToString
        End If
    End Sub

    Private Sub cmbZBank_GotFocus(sender As Object, e As EventArgs) Handles cmbZBank.GotFocus
        AddHandler Me.cmbZBank.RowChange, AddressOf Me.cmbZBank_RowChange
    End Sub

    Private Sub cmbZBank_LostFocus(sender As Object, e As EventArgs) Handles cmbZBank.LostFocus
        RemoveHandler Me.cmbZBank.RowChange, AddressOf Me.cmbZBank_RowChange
    End Sub

    ''' <summary>
    ''' In the bank list, column 1 is the BLZ and column 2 the BIC. Both are pushed only while the
    ''' bank box has focus.
    ''' </summary>
    Private Sub cmbZBank_RowChange(sender As Object, e As EventArgs) Handles cmbZBank.RowChange
        'aktuellen Bestand eintragen
        On Error Resume Next
        If Me.cmbZBank.Focused Then
            Me.cmbZBLZ.Text = Me.cmbZBank.Columns.Item(1).Text.ToString
            Me.cmbZBIC.Text = Me.cmbZBank.Columns.Item(2).Text.ToString
        End If
    End Sub

    ''' <summary>
    ''' The context menu opens only on right-click, at the mouse position relative to the list box.
    ''' </summary>
    Private Sub ListBoxZusAdress_MouseUp(sender As Object, e As MouseEventArgs) Handles ListBoxZusAdress.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ctxMenuZusAdress.Show(ListBoxZusAdress, e.Location)
        End If
    End Sub

    ''' <summary>
    ''' HoldFields keeps the columns already set on the combo when the new DataSource is bound.
    ''' </summary>
    Private Sub cmbTypBezeichnung_BeforeOpen(sender As Object, e As CancelEventArgs) Handles cmbTypBezeichnung.BeforeOpen
        With Me.cmbTypBezeichnung
            If .ListCount = 0 Then
                .HoldFields()
                .DataSource = DAL.Fill_TypBezeichnung()
                .Text = .Text
            End If
        End With
    End Sub

    ''' <summary>
    ''' The Outlook import runs only when bUserVerwLeseStatus is False. A False result from
    ''' GetOutlookMail ends the handler before the database is reopened.
    ''' </summary>
    Private Sub RibbonMenuBtn_AdressübernahmeOutlook_Click(sender As Object, e As EventArgs) Handles RibbonMenuBtn_AdressübernahmeOutlook.Click
        If Not bUserVerwLeseStatus Then
            Dim myAdrImport As bp_GetMailAddress.clsGetMailAddress

            myAdrImport = New bp_GetMailAddress.clsGetMailAddress
            myAdrImport.AdressDateiName = DbPath.GetDbPath(DbPath.DatabaseEnum.ADR)
            If Not myAdrImport.GetOutlookMail Then
                myAdrImport = Nothing
                Exit Sub
            End If
            ' The database is reopened after the import, so the form reads the newly written
            ' addresses.
            Logic.Instance.ReOpenDatabase()
            Dim IDList As Integer
            ' AdressIDs is parsed for its first entry: "17,18,19" yields 17 and "17" yields 17. An
            ' empty string means no addresses were taken over and ends the handler.
            If InStr(1, myAdrImport.AdressIDs, ",") > 0 Then
                IDList = Mid(myAdrImport.AdressIDs, 1, (InStr(1, myAdrImport.AdressIDs, ",") - 1))
            Else
                If myAdrImport.AdressIDs = "" Then ' Für den Fall, das es darin keine Outlook Adressen gibt
                    myAdrImport = Nothing
                    Exit Sub
                Else
                    IDList = CType(myAdrImport.AdressIDs, Long)
                End If
            End If

            If myAdrImport IsNot Nothing Then
                If Runtime.InteropServices.Marshal.IsComObject(myAdrImport) Then Runtime.InteropServices.Marshal.ReleaseComObject(myAdrImport)
                myAdrImport = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' A change in the long-text control marks the additional-address text as modified, enables
    ''' Save/Discard, records which additional address it belongs to and refreshes the status bar.
    ''' </summary>
    Private Sub briteRo1_ZusAdr_Change(sender As Object, e As EventArgs)
        bZusAdrLangtextModified = True ' Die erhöhte Event-Anzahl checken wir später
        EnableRibbonButtons_SpeichernVerwerfen()
        lZusAdrIdChangedLT = ZusAdrID
        SetStatusBarLabels()
    End Sub

    ''' <summary>
    ''' Does the same bookkeeping as the Change event, then calls SpeicherZusLangtextIfModified at
    ''' once.
    ''' </summary>
    Private Sub briteRo1_ZusAdr_Saved(sender As Object, e As AxbpHE.__bp_HE_SavedEvent)
        bZusAdrLangtextModified = True
        EnableRibbonButtons_SpeichernVerwerfen()
        lZusAdrIdChangedLT = ZusAdrID
        SpeicherZusLangtextIfModified()
    End Sub

    Private Sub RibbonMenuBtn_Import_Click(sender As Object, e As EventArgs) Handles RibbonMenuBtn_Import.Click
        ' All errors in the import are skipped statement by statement. Read-only status ends it
        ' before anything runs.
        On Error Resume Next
        Dim myZufFrst As Integer
        Dim myZufLetzt As Integer
        Dim myFnd As TreeNode()

        If bUserVerwLeseStatus Then Exit Sub


        ' Letzte freie AdrNr bestimmen vor Import ...
        myZufFrst = DAL.GetNextUnassignedAdrNr("")

        ' Im Import muß die ADR-Datenbank geschlossen sein mit: CloseDbConnection
        ' und durch die neue Import-Routine geöffnet: OpenADRDb (gekapselt in GetADODB)
        DatabaseWrapper.Instance.CloseDbConnection()
        ' The grid is refreshed right after the import, before the second number is taken.
        DAL.instance.ImportFrom()

        ' Alles aktualisieren und auf die oberste AdrID spiingen.
        RibbonButton_Aktualisieren_Click(Nothing, Nothing)

        ' Letzte freie AdrNr bestimmen nach Import ...
        myZufLetzt = DAL.GetNextUnassignedAdrNr("")

        ' Wenn sich die Nummer in dieser Zeitspanne erhöht hat
        ' dann überspringen wir die importierten Adressen um 
        ' die neu hinzugekommenen nicht zu übersehen.
        ' Ausserdem hilft es für die neue Vorgabe bei Vergabe
        ' neuer AdrNr.
        If myZufLetzt > myZufFrst Then

            ' Wenn zu Beginn des Blattes angekommen dann finde 
            ' die letzte Adresse vor der Ersten im Import
            myFnd = MultiSortEdit1.myTreeView.Nodes.Find("AdrNr", True)
            ' Nodes.Find with True searches all tree levels for the key "AdrNr". Selecting that
            ' node and applying the sort orders the grid by address number. For example, with 120
            ' free before and 135 after, the grid is positioned on AdrNr 120.
            If myFnd IsNot Nothing Then
                If myFnd.Count > 0 Then
                    MultiSortEdit1.myTreeView.SelectedNode = myFnd(0)
                    MultiSortEdit1_ApplySort(Nothing, New MultiSortEventArgs("AdrNr"))
                    PositioniereInFlex("AdrNr", myZufFrst.ToString)
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Exports the grid through DAL only when it holds at least one row besides the first.
    ''' </summary>
    Private Sub RibbonMenuBtn_ExportCopy_Click(sender As Object, e As EventArgs) Handles RibbonMenuBtn_ExportCopy.Click
        If Me.MyBechFlex.Rows.Count > 1 Then
            DAL.instance.ExportTo(Me, Me.MyBechFlex)
        End If
    End Sub

    ''' <summary>
    ''' Status starts as False. The filter tree is refreshed when it is still False after
    ''' Import_AS_DATA, and read-only users skip the import entirely.
    ''' </summary>
    Private Sub RibbonMenuBtn_Import_AS_Data_Click(sender As Object, e As EventArgs) Handles RibbonMenuBtn_Import_AS_Data.Click
        Dim Status As Boolean = False
        If Not bUserVerwLeseStatus Then
            DAL.instance.Import_AS_DATA(Me, Me.MyBechFlex, Status)
            ' Bereich "AveAS-Daten" anzeigen
            If Status = False Then
                Me.FilterTree1.AS_Adressen_Filter_Update()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The current address's id and SuchName are passed as strings. Nothing is called when SuchName
    ''' is Nothing.
    ''' </summary>
    Private Sub RibbonButtonAuftragssumme_Projekte_Click(sender As Object, e As EventArgs) Handles RibbonButtonAuftragssumme_Projekte.Click
        If Me.MyBechFlex.Rows.Count > 1 Then
            Dim AdrID As Long = CType(Logic.Instance.BindingSourceAdrSB.Current.id, Long)
            Dim SuchName As String = CType(Logic.Instance.BindingSourceAdrSB.Current.SuchName, String)
            If SuchName IsNot Nothing Then
                Call ProjSummenCall_DLL(AdrID.ToString, SuchName.ToString)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds an ID list of the selected grid rows, joined with Chr(158), and passes it to
    ''' Etikettendruck.
    ''' </summary>
    Private Sub menuBtn_Print_Click(sender As Object, e As EventArgs) Handles menuBtn_Print.Click, RibbonButton_Drucken.Click
        Dim myAdrIDList As String

        'Auf gültige Datenliste prüfen
        myAdrIDList = ""
        If Me.MyBechFlex.Rows.Count > 1 Then
            ' selektierte Adressen auswählen
            myAdrIDList = Logic.Instance.MakeIDListAdressen_with_Sep(Me.MyBechFlex.Rows.Selected, True, Chr(158))
            ' With nothing selected, the user is asked. Yes selects all rows and rebuilds the
            ' list, and No ends without printing.
            If myAdrIDList.Length = 0 Then
                ' keine Adressen selektiert
                If MsgBox(Trt("Sie haben keine Adresse markiert. Wollen Sie alle Adressen drucken?"),
                    MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.SystemModal,
                    Trt("Hinweis")) = MsgBoxResult.Yes Then

                    RibbonButton_SelectAll_Click(Nothing, Nothing)

                    myAdrIDList = Logic.Instance.MakeIDListAdressen_with_Sep(Me.MyBechFlex.Rows.Selected, True, Chr(158))
                    If myAdrIDList.Length > 0 Then DAL.instance.Etikettendruck(myAdrIDList, "")
                Else
                    Exit Sub
                End If
            Else
                DAL.instance.Etikettendruck(myAdrIDList, "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' DAL.SB_Update runs first on every mouse release. Afterwards, a checked box with a non-empty
    ''' name stores the current SB_ID in the label and in Akt_SB_ID of the current address.
    ''' Otherwise the label shows "0".
    ''' </summary>
    Private Sub CheckBox_SB_AktSB_MouseUp(sender As Object, e As MouseEventArgs) Handles CheckBox_SB_AktSB.MouseUp
        Dim SB As ISachbearbeiter

        DAL.instance.SB_Update(ListBoxSB, CheckBox_SB_AktSB)

        If CheckBox_SB_AktSB.Checked And Me.TextBox_SB_Name.Text <> "" Then
            SB = Logic.Instance.BindingSourceSB.Current
            lb_Akt_SB_ID.Text = SB.SB_ID.ToString
            Logic.Instance.BindingSourceAdrSB.Current.Akt_SB_ID = SB.SB_ID
        Else
            lb_Akt_SB_ID.Text = "0"
        End If

    End Sub

    Private Sub CheckBox_SB_Ansprechpartner_Click(sender As Object, e As EventArgs) Handles CheckBox_SB_Ansprechpartner.Click
        Dim SB As ISachbearbeiter

        ' When the SB is the contact person, the SB name and SB salutation are copied into the
        ' address's contact fields.
        If Me.CheckBox_SB_Ansprechpartner.Checked And Me.TextBox_SB_Name.Text <> "" Then
            Me.TextBoxAnspr.Text = Me.TextBox_SB_Name.Text
            Me.cBox_Briefanrede.Text = Me.cmbSB_Briefanrede.Text
            SB = Logic.Instance.BindingSourceSB.Current
        End If
    End Sub

    Private Sub CheckBox_SB_GleicheAdresse_Click(sender As Object, e As EventArgs) Handles CheckBox_SB_GleicheAdresse.Click
        ' Only checking copies anything. PLZ, Ort, Land and Strasse are taken from the main
        ' address, and Abteilung defaults to Name1 only when it is still empty.
        If Me.CheckBox_SB_GleicheAdresse.Checked = True Then
            'Hauptadresse kopieren => Sachbearbeiter
            Me.cmbSB_PLZ.Text = Me.cmbPLZ.Text
            Me.cmbSB_Ort.Text = Me.cmbOrt.Text
            Me.cmbSB_Land.Text = Me.cmbLand.Text
            Me.TextBox_SB_Strasse.Text = Me.TextBoxStrasse.Text
            If Me.cmbSB_Abteilung.Text = "" Then
                Me.cmbSB_Abteilung.Text = Me.TextBoxName1.Text
            End If
        End If
    End Sub

    Private Sub cmbSB_Briefanrede_LostFocus(sender As Object, e As EventArgs) Handles cmbSB_Briefanrede.LostFocus
        Dim cellRng As C1.Win.C1FlexGrid.CellRange

        ' Errors are skipped only outside the design environment.
        If Not IsDesignNET Then
            On Error Resume Next
        End If

        ' Übernehme Änderung in SB_BriefAnrede auch in den Adressansprechpartner
        If Me.CheckBox_SB_Ansprechpartner.Checked = True _
            And Me.cmbSB_Briefanrede.Text <> "" Then
            Me.cBox_Briefanrede.Text = Me.cmbSB_Briefanrede.Text
        End If

        ' When SaveInVorgabe returns True, the list is cleared and rebound, so the salutation just
        ' entered is offered on the next open.
        If CType(DAL.instance.SaveInVorgabe("Briefanrede", Me.cmbSB_Briefanrede.Text), Boolean) Then
            Me.cmbSB_Briefanrede.ClearItems()
            Me.cmbSB_Briefanrede.DataSource = DAL.Fill_Mic_Combo("BRIEFANREDE")
            Me.cmbSB_Briefanrede.Columns(0).Caption = Trt("Briefanrede")
            Me.cmbSB_Briefanrede.ColumnWidth = Me.cBox_Briefanrede.Width
        End If

        ' With the current-SB box checked, the salutation is also written into the SB_BRIEFANREDE
        ' cell of the current grid row.
        If Me.CheckBox_SB_AktSB.Checked = True Then
            cellRng = Me.MyBechFlex.GetCellRange(Me.MyBechFlex.Row, _
                Me.MyBechFlex.Cols("SB_BRIEFANREDE").Index)
            Me.MyBechFlex.SetData(cellRng, Me.cmbSB_Briefanrede.Text)
        End If
    End Sub
    Private Sub TextBoxAnspr_LostFocus(sender As Object, e As EventArgs) Handles TextBoxAnspr.LostFocus
        ' Editing the contact person to anything other than the SB name clears the link set by
        ' CheckBox_SB_Ansprechpartner.
        If Me.TextBoxAnspr.Text <> Me.TextBox_SB_Name.Text Then
            ' in diesem Fall ist der Ansprechpartner nicht | nicht mehr der Sachbearbeiter.
            Me.CheckBox_SB_Ansprechpartner.Checked = False
        End If
    End Sub


    Private Sub TextBox_SB_Name_GotFocus(sender As Object, e As EventArgs) Handles TextBox_SB_Name.GotFocus
        ' Creates an SB record when the binding source is empty, so the name typed next has a
        ' record to be bound to.
        If Logic.Instance.BindingSourceSB.Count = 0 Then Logic.Instance.AddNewSachbearbeiter()
    End Sub

End Class
