' Belongs to the address manager form: it fills its lookup combos (country names, bank lists,
' postal code and place lists), keeps the bank fields in step with each other, and hands the
' form's BLZ, account and IBAN values to the IBAN controls. Bank combos are mostly bound lazily,
' on first drop-down or when a lookup needs them, and then searched by their BLZ column to find a
' row. The SB text boxes write their values into the current row of MyBechFlex on leaving, and
' SetImages4TabEdit swaps tab icons according to whether lists hold entries. State shared with the
' rest of the form includes oBoldRowFont, merkSelectedRows, sFlexStartEditText, and the long-text
' flag with its address id.
Imports System.Data
Imports System.Data.OleDb
Imports System.ComponentModel
Imports Microsoft
Imports System.Drawing
Imports System.Convert
Imports Qualevia.AldeTra.Allgemein.Funktionen
Imports Qualevia.AldeTra.Allgemein.Konstanten
Imports Qualevia.AldeTra.DAL.Sql

Partial Public Class frmAdressManager
    Inherits C1.Win.C1Ribbon.C1RibbonForm

#Region "Felder"

    ''' <summary>
    ''' Cached bold font for the first rows of the country combos; it is rebuilt only when the
    ''' combo's cell font name or size differs, so rendering does not create a new Font for every
    ''' row.
    ''' </summary>
    Private oBoldRowFont As Font

#Region "Funktionen"


#End Region

#End Region

#Region "Events"
    Private Sub FillComboBox_Land(ByVal ComboLand As C1.Win.C1List.C1Combo)
        ' German country names: the first three entries come ahead of the alphabetical rest, and
        ' C1List1_FetchRowStyle shows rows 0 to 2 in bold.
        Dim sLaender() As String = {"DEUTSCHLAND", "ÖSTERREICH", "SCHWEIZ", "AFGHANISTAN", "ÄGYPTEN", "ALBANIEN", "ALGERIEN", "ARGENTINIEN", "ARMENIEN", "ASERBAIDSCHAN",
            "ÄTHIOPIEN", "AUSTRALIEN", "BAHRAIN", "BELARUS", "BELGIEN", "BELIZE", "BOLIVARISCHE REPUBLIK VENEZUELA", "BOLIVIEN", "BRASILIEN", "BRUNEI DARUSSALAM",
            "BULGARIEN", "CHILE", "COSTA RICA", "DÄNEMARK", "DOMINIKANISCHE REPUBLIK", "ECUADOR", "EHEMALIGE JUGOSLAWISCHE REPUBLIK MAZEDONIEN", "EL SALVADOR", "ESTLAND", "FÄRÖER-INSELN",
            "FINNLAND", "FRANKREICH", "FÜRSTENTUM MONACO", "GEORGIEN", "GRIECHENLAND", "GRÖNLAND", "GROßBRITANNIEN", "GUATEMALA", "HONDURAS", "HONG KONG S.A.R.",
            "INDIEN", "INDONESIEN", "IRAK", "IRAN", "IRLAND", "ISLAMISCHE REPUBLIK PAKISTAN", "ISLAND", "ISRAEL", "ITALIEN", "JAMAIKA",
            "JAPAN", "JEMEN", "JORDANIEN", "KANADA", "KARIBIK", "KASACHSTAN", "KATAR", "KENIA", "KIRGISISTAN", "KOLUMBIEN",
            "KOREA", "KROATIEN", "KUWAIT", "LETTLAND", "LIBANON", "LIBYEN", "LIECHTENSTEIN", "LITAUEN", "LUXEMBURG", "MACAO S.A.R.",
            "MALAYSIA", "MALEDIVEN", "MAROKKO", "MEXIKO", "MONGOLEI", "NEUSEELAND", "NICARAGUA", "NIEDERLANDE", "NORWEGEN", "OMAN",
            "PANAMA", "PARAGUAY", "PERU", "PHILIPPINEN", "POLEN", "PORTUGAL", "PUERTO RICO", "RUMÄNIEN", "RUSSISCHE FÖDERATION", "SAUDI-ARABIEN",
            "SCHWEDEN", "SERBIEN UND MONTENEGRO (EHEMALIG)", "SINGAPUR", "SLOWAKISCHE REPUBLIK", "SLOWENIEN", "SPANIEN", "SÜDAFRIKA", "SYRIEN", "TAIWAN", "THAILAND",
            "TRINIDAD UND TOBAGO", "TSCHECHISCHE REPUBLIK", "TUNESIEN", "TÜRKEI", "UKRAINE", "UNGARN", "URUGUAY", "USBEKISTAN", "VEREINIGTE ARABISCHE EMIRATE", "VEREINIGTE STAATEN",
            "VIETNAM", "VR CHINA", "ZIMBABWE"}
        ' English names, with the same three leading entries. The rest is sorted by English name,
        ' so an index in this array does not match the same index in sLaender; only the displayed
        ' text is bound.
        Dim sCountries() As String = {"GERMANY", "AUSTRIA", "SWITZERLAND", "AFGHANISTAN", "ALBANIA", "ALGERIA", "ARGENTINA", "ARMENIA", "AUSTRALIA", "AZERBAIJAN",
            "BAHRAIN", "BELARUS", "BELGIUM", "BELIZE", "BOLIVARIAN REPUBLIC OF VENEZUELA", "BOLIVIA", "BRAZIL", "BRUNEI DARUSSALAM", "BULGARIA", "CANADA",
            "CARIBBEAN", "CHILE", "CHINA", "COLOMBIA", "COSTA RICA", "CROATIA", "CZECH REPUBLIC", "DENMARK", "DOMINICAN REPUBLIC", "ECUADOR",
            "EGYPT", "EL SALVADOR", "ESTONIA", "ETHIOPIA", "FAROE ISLANDS", "FINLAND", "FRANCE", "GEORGIA", "GREECE", "GREENLAND",
            "GUATEMALA", "HONDURAS", "HONG KONG SAR", "HUNGARY", "ICELAND", "INDIA", "INDONESIA", "IRAN", "IRAQ", "IRELAND",
            "ISRAEL", "ITALY", "JAMAICA", "JAPAN", "JORDAN", "KAZAKHSTAN", "KENYA", "KOREA", "KUWAIT", "KYRGYZSTAN",
            "LATVIA", "LEBANON", "LIBYA", "LIECHTENSTEIN", "LITHUANIA", "LUXEMBOURG", "MACAO SAR", "MACEDONIA (FORMER YUGOSLAV REPUBLIC OF MACEDONIA)", "MALAYSIA", "MALDIVES",
            "MEXICO", "MONGOLIA", "MOROCCO", "NETHERLANDS", "NEW ZEALAND", "NICARAGUA", "NORWAY", "OMAN", "PAKISTAN", "PANAMA",
            "PARAGUAY", "PERU", "PHILIPPINES", "POLAND", "PORTUGAL", "PRINCIPALITY OF MONACO", "PUERTO RICO", "QATAR", "ROMANIA", "RUSSIA",
            "SAUDI ARABIA", "SERBIA AND MONTENEGRO (FORMER)", "SINGAPORE", "SLOVAKIA", "SLOVENIA", "SOUTH AFRICA", "SPAIN", "SWEDEN", "SYRIA", "TAIWAN",
            "THAILAND", "TRINIDAD AND TOBAGO", "TUNISIA", "TURKEY", "U.A.E.", "UKRAINE", "UNITED KINGDOM", "UNITED STATES", "URUGUAY", "UZBEKISTAN",
            "VIETNAM", "YEMEN", "ZIMBABWE"}
        ' With KonstantenNET.nTransKZ greater than 1 the English list is bound; with any other
        ' value the German list is bound.
        If KonstantenNET.nTransKZ > 1 Then
            ComboLand.DataSource = sCountries
        Else
            ComboLand.DataSource = sLaender
        End If
        ' The single list column is set 20 pixels narrower than the combo itself.
        ComboLand.ColumnWidth = ComboLand.Width - 20
        ' Turning FetchRowStyles on makes the combo raise FetchRowStyle per row, which is what
        ' lets C1List1_FetchRowStyle apply the bold font.
        ComboLand.FetchRowStyles = True
        ComboLand.Refresh()
    End Sub

    Private Sub cmbLand_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLand.Change
        Try
            ' The IBAN control and the IBAN check control are enabled only when LandIsGermany
            ' accepts the country text. If that throws, the exception is swallowed and both
            ' controls keep their previous state.
            UcIBAN1.Enabled = LandIsGermany(cmbLand.Text)
            UcIBANPruef.Enabled = UcIBAN1.Enabled
        Catch ex As Exception

        End Try

    End Sub


    'Wird aufgerufen, wenn irgendein Combo-Box Eintrag formatiert wird - speziell für das Land nötig
    Private Sub C1List1_FetchRowStyle(ByVal sender As Object, ByVal e As C1.Win.C1List.FetchRowStyleEventArgs) Handles cmbLand.FetchRowStyle, cmbSB_Land.FetchRowStyle, cmbZLand.FetchRowStyle
        ' Rows 0, 1 and 2 are the leading entries of the country arrays. The same handler serves
        ' cmbLand, cmbSB_Land and cmbZLand.
        If e.Row < 3 Then
            If oBoldRowFont Is Nothing OrElse oBoldRowFont.Name <> e.CellStyle.Font.Name OrElse oBoldRowFont.Size <> e.CellStyle.Font.Size Then
                oBoldRowFont = New Font(e.CellStyle.Font.Name, e.CellStyle.Font.Size, FontStyle.Bold)
            End If
            e.CellStyle.Font = oBoldRowFont
        End If
    End Sub

    ''' <summary>
    ''' Returns a drop-down width wide enough for all visible columns. If sCol2Hide names a column,
    ''' that column is hidden first. Each visible column is then auto-sized and clipped to
    ''' nMaxColWidth when that is positive. The widths are summed and 24 pixels are added, but the
    ''' result never falls below the combo's own width. Example: columns of 120 and 90 give 210 + 24
    ''' = 234, which is returned for a 200 wide combo; a 300 wide combo gets 300.
    ''' </summary>
    Private Function GetTotalColumnsWidth(ByVal Combobox As C1.Win.C1List.C1Combo, Optional ByVal sCol2Hide As String = "", Optional nMaxColWidth As Integer = 0) As Integer
        Dim nTotalContainer As Integer = 0
        Dim AbzugBereich As Integer = 24
        For Each DC As C1.Win.C1List.C1DisplayColumn In Combobox.Splits(0).DisplayColumns
            If DC.Name = sCol2Hide And sCol2Hide <> "" Then
                DC.Visible = False
            End If
            If DC.Visible = True Then
                DC.AutoSize()
                If nMaxColWidth > 0 And DC.Width > nMaxColWidth Then
                    DC.Width = nMaxColWidth
                End If
            End If
        Next
        ' Refreshing after the auto-size makes the second loop add up the adjusted widths.
        Combobox.Refresh()
        For Each DC As C1.Win.C1List.C1DisplayColumn In Combobox.Splits(0).DisplayColumns
            If DC.Visible = True Then
                nTotalContainer = nTotalContainer + DC.Width
            End If
        Next
        If nTotalContainer + AbzugBereich < Combobox.Width Then
            GetTotalColumnsWidth = Combobox.Width
        Else
            GetTotalColumnsWidth = nTotalContainer + AbzugBereich
        End If

    End Function

    Private Sub FillComboBox_Bank()
        ' Bank list with the "Bezeichnung" column hidden. Captions are translated through Trt, and
        ' column 0 gets the bank caption, column 1 the BLZ caption.
        cBox_Bank.DataSource = DAL.Fill_BLZ_Bank("BANK")
        cBox_Bank.Columns(0).Caption = Trt("Bank")
        cBox_Bank.Columns(1).Caption = Trt("BLZ")
        cBox_Bank.DropDownWidth = GetTotalColumnsWidth(cBox_Bank, "Bezeichnung")
        ' Writes the current text back after rebinding, so the text is set again against the new
        ' rows.
        cBox_Bank.Text = cBox_Bank.Text
    End Sub

    Private Sub FillComboBoxSB_Ort()
        ' Fill_PLZ_Ort("ORT") puts the place name in column 0 and the postal code in column 1; the
        ' PLZ variants below get the reverse order and captions to match. All four of these combos
        ' clip each column to 180 pixels.
        cmbSB_Ort.DataSource = DAL.Fill_PLZ_Ort("ORT")
        cmbSB_Ort.Columns(0).Caption = Trt("Ort")
        cmbSB_Ort.Columns(1).Caption = Trt("PLZ")
        cmbSB_Ort.DropDownWidth = GetTotalColumnsWidth(cmbSB_Ort, "", 180)
        cmbSB_Ort.Text = cmbSB_Ort.Text
    End Sub
    '
    Private Sub FillComboBoxSB_PLZ()
        cmbSB_PLZ.DataSource = DAL.Fill_PLZ_Ort("PLZ")
        cmbSB_PLZ.Columns(0).Caption = Trt("PLZ")
        cmbSB_PLZ.Columns(1).Caption = Trt("Ort")
        cmbSB_PLZ.DropDownWidth = GetTotalColumnsWidth(cmbSB_PLZ, "", 180)
        cmbSB_PLZ.Text = cmbSB_PLZ.Text
    End Sub


    Private Sub FillComboBox_Z_Ort()
        cmbZOrt.DataSource = DAL.Fill_PLZ_Ort("ORT")
        cmbZOrt.Columns(0).Caption = Trt("Ort")
        cmbZOrt.Columns(1).Caption = Trt("PLZ")
        cmbZOrt.DropDownWidth = GetTotalColumnsWidth(cmbZOrt, "", 180)
        cmbZOrt.Text = cmbZOrt.Text
    End Sub
    '
    Private Sub FillComboBox_Z_PLZ()
        cmbZPLZ.DataSource = DAL.Fill_PLZ_Ort("PLZ")
        cmbZPLZ.Columns(0).Caption = Trt("PLZ")
        cmbZPLZ.Columns(1).Caption = Trt("Ort")
        cmbZPLZ.DropDownWidth = GetTotalColumnsWidth(cmbZPLZ, "", 180)
        cmbZPLZ.Text = cmbZPLZ.Text
    End Sub


    ''' <summary>
    ''' Same layout as FillComboBox_Bank, but for the cmbZBank combo.
    ''' </summary>
    Private Sub FillComboBox_Z_Bank()
        cmbZBank.DataSource = DAL.Fill_BLZ_Bank("BANK")
        cmbZBank.Columns(0).Caption = Trt("Bank")
        cmbZBank.Columns(1).Caption = Trt("BLZ")
        cmbZBank.DropDownWidth = GetTotalColumnsWidth(cmbZBank, "Bezeichnung")
        cmbZBank.Text = cmbZBank.Text
    End Sub

    Private Sub TextBoxInternet_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxInternet.DoubleClick
        ' TopMost is cleared before GoToWeb, so this form is no longer forced in front of other
        ' windows.
        TopMost = False
        GoToWeb(TextBoxInternet.Text)
    End Sub

    Private Sub TextBoxInternet_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxInternet.TextChanged

    End Sub


    Private Sub frmAdressManager_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub
    Private Sub TextBoxEmail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxEmail.DoubleClick

    End Sub

    Private Sub TextBoxEmail_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxEmail.TextChanged

    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

    End Sub



    Private Sub cBox_Bank_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cBox_Bank.TextChanged

    End Sub


    ''' <summary>
    ''' Runs only on TabPageZusAngaben, and only while the BIC is empty and none of BIC, BLZ and
    ''' bank combos has focus. Text coming from typing in those combos therefore does not trigger a
    ''' lookup. The BIC list is bound on first need and then searched exactly in its BLZ column for
    ''' the BLZ text. Because of On Error Resume Next, a failing step is skipped and the next one
    ''' runs.
    ''' </summary>
    Private Sub cBox_BLZ_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cBox_BLZ.TextChanged
        On Error Resume Next
        If TabEdit.SelectedTab Is TabPageZusAngaben Then
            If cBox_BIC.Text = "" And
                    Not cBox_BIC.Focused And
                    Not cBox_BLZ.Focused And
                    Not cBox_Bank.Focused Then
                If cBox_BLZ.Text <> "" Then
                    If cBox_BIC.ListCount = 0 Then
                        FillComboBox_BIC()
                    End If
                    cBox_BIC.SelectedIndex = cBox_BIC.FindStringExact(cBox_BLZ.Text, 0, "BLZ")
                End If
            End If
        End If
    End Sub

    Private Sub C1Ribbon1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1Ribbon1.GotFocus
        ' Moving focus to the ribbon runs DoSpeichern; the filter tree handler below does the
        ' same.
        DoSpeichern()
    End Sub

    Private Sub C1Ribbon1_RibbonEvent(ByVal sender As System.Object, ByVal e As C1.Win.C1Ribbon.RibbonEventArgs) Handles C1Ribbon1.RibbonEvent

    End Sub

    Private Sub MultiSortEdit1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Same DoSpeichern call on focus, for MultiSortEdit1.
    ''' </summary>
    Private Sub MultiSortEdit1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DoSpeichern()
    End Sub


    Private Sub FilterTree1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterTree1.GotFocus
        DoSpeichern()
    End Sub

    Private Sub cBox_BLZ_BeforeOpen(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cBox_BLZ.BeforeOpen
        On Error Resume Next
        ' The BLZ list is loaded only on the first drop-down, while the combo still has no rows.
        If cBox_BLZ.ListCount = 0 Then
            FillComboBox_BLZ()
        End If
    End Sub
    Private Sub cmbZBIC_BeforeOpen(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmbZBIC.BeforeOpen
        On Error Resume Next
        If cmbZBIC.ListCount = 0 Then
            FillComboBox_ZBIC()
        End If
        ' An empty BIC is looked up from the BLZ with its spaces removed before the exact search
        ' in the BLZ column; for example "370 400 44" is searched as "37040044".
        If cmbZBIC.Text = "" Then
            If cmbZBLZ.Text <> "" Then
                Dim sBLZ As String = Replace(cmbZBLZ.Text, " ", "")
                cmbZBIC.SelectedIndex = cmbZBIC.FindStringExact(sBLZ, 0, "BLZ")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same data source as the bank combos, but ValueMember and DisplayMember are set to "BIC", so
    ''' a chosen row shows its BIC while columns 0 and 1 keep the bank and BLZ.
    ''' </summary>
    Private Sub FillComboBox_ZBIC()
        cmbZBIC.DataSource = DAL.Fill_BLZ_Bank("BANK")
        cmbZBIC.Columns(0).Caption = Trt("Bank")
        cmbZBIC.Columns(1).Caption = Trt("BLZ")
        cmbZBIC.DropDownWidth = GetTotalColumnsWidth(cmbZBIC, "Bezeichnung")
        cmbZBIC.ValueMember = "BIC"
        cmbZBIC.DisplayMember = "BIC"
        cmbZBIC.Text = cmbZBIC.Text
    End Sub

    Private Sub cBox_BLZ_RowChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles cBox_BLZ.RowChange
        On Error Resume Next
        ' Takes column 1 of the chosen BLZ row as bank name and column 2 as BIC. The guard on
        ' SelectedIndex > -1 leaves the fields alone while no row is selected.
        If cBox_BLZ.Columns(1) IsNot Nothing And cBox_BLZ.SelectedIndex > -1 Then
            cBox_Bank.Text = cBox_BLZ.Columns(1).Text.ToString
            cBox_BIC.Text = cBox_BLZ.Columns(2).Text.ToString
        End If
    End Sub

    Private Sub cmbZBLZ_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbZBLZ.TextChanged
    End Sub

    Private Sub cmbZBIC_RowChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbZBIC.RowChange
        On Error Resume Next
        ' Copies the chosen row's column 0 (bank) and column 1 (BLZ) into cmbZBank and cmbZBLZ,
        ' matching the captions set in FillComboBox_ZBIC.
        If cmbZBIC.Columns(1) IsNot Nothing And cmbZBIC.SelectedIndex > -1 Then
            cmbZBank.Text = cmbZBIC.Columns(0).Text.ToString
            cmbZBLZ.Text = cmbZBIC.Columns(1).Text.ToString
        End If
    End Sub

    Private Sub UcIBAN1_myIBANberechnet(sender As Object, e As System.EventArgs) Handles UcIBAN1.myIBANberechnet
        ' An empty sIBAN after calculation means no IBAN was found. A system-modal error box is
        ' shown and tBox_IBAN keeps its old text; otherwise the result replaces it.
        If UcIBAN1.sIBAN = "" Then
            MsgBox("IBAN " + Trt("konnte nicht ermittelt werden") + "!",
                   MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, Trt("IBAN errechnen"))
        Else
            tBox_IBAN.Text = UcIBAN1.sIBAN
        End If
    End Sub

    Private Sub UcIBAN1_myMouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcIBAN1.myMouseDown
        ' Before the control acts on the click, it gets the form's current BLZ, account number and
        ' IBAN, so it works with what is in the fields at that moment.
        UcIBAN1.sBLZ = cBox_BLZ.Text
        UcIBAN1.sKtoNr = tBox_KTONR.Text
        UcIBAN1.sIBAN = tBox_IBAN.Text
    End Sub

    Private Sub UcIBANPruef_myMouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcIBANPruef.myMouseDown
        ' Same hand-over for the IBAN check control.
        UcIBANPruef.sBLZ = cBox_BLZ.Text
        UcIBANPruef.sKtoNr = tBox_KTONR.Text
        UcIBANPruef.sIBAN = tBox_IBAN.Text
    End Sub


    ''' <summary>
    ''' Same handling as UcIBAN1_myIBANberechnet, writing into txtZIBAN.
    ''' </summary>
    Private Sub UcZIBAN1_myIBANberechnet(sender As Object, e As System.EventArgs) Handles UcZIBAN1.myIBANberechnet
        If UcZIBAN1.sIBAN = "" Then
            MsgBox("IBAN " + Trt("konnte nicht ermittelt werden") + "!",
                   MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, Trt("IBAN errechnen"))
        Else
            txtZIBAN.Text = UcZIBAN1.sIBAN
        End If
    End Sub

    Private Sub UcZIBAN1_myMouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcZIBAN1.myMouseDown
        ' Feeds UcZIBAN1 from cmbZBLZ, txtZKonto and txtZIBAN rather than the main bank fields.
        UcZIBAN1.sBLZ = cmbZBLZ.Text
        UcZIBAN1.sKtoNr = txtZKonto.Text
        UcZIBAN1.sIBAN = txtZIBAN.Text
    End Sub

    Private Sub UcZIBANPruef_myMouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcZIBANpruef.myMouseDown
        UcZIBANpruef.sBLZ = cmbZBLZ.Text
        UcZIBANpruef.sKtoNr = txtZKonto.Text
        UcZIBANpruef.sIBAN = txtZIBAN.Text
    End Sub

    Private Sub tBox_IBAN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tBox_IBAN.LostFocus
        If tBox_IBAN.Text <> "" Then
            ' For a German IBAN longer than 16 characters and an empty BIC, the BLZ is read from
            ' the IBAN. After spaces are removed, the 8 characters from index 4 are taken: "DE89
            ' 3704 0044 0532 0130 00" becomes "DE89370400440532013000", giving "37040044" for the
            ' exact search in the BIC list's BLZ column. The length test counts the spaces too.
            If Strings.Left(tBox_IBAN.Text, 2) = "DE" And Len(tBox_IBAN.Text) > 16 Then
                If cBox_BIC.Text = "" Then
                    Dim sIban As String = tBox_IBAN.Text
                    sIban = Replace(sIban, " ", "")
                    sIban = sIban.Substring(4, 8)
                    cBox_BIC.SelectedIndex = cBox_BIC.FindStringExact(sIban, 0, "BLZ")
                End If
            End If
        End If
    End Sub

    Private Sub KatView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles KatView1.Click
    End Sub


    Private Sub MyBechFlex_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles MyBechFlex.ValidateEdit

    End Sub

    Private Sub MyBechFlex_StartEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles MyBechFlex.StartEdit
        On Error Resume Next
        ' Keeps the cell's text from before the edit, or an empty string when the cell holds
        ' Nothing.
        sFlexStartEditText = ""
        If MyBechFlex.GetData(e.Row, e.Col) IsNot Nothing Then
            sFlexStartEditText = MyBechFlex.GetData(e.Row, e.Col).ToString
        End If
    End Sub

    Private Sub tBox_IBAN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tBox_IBAN.TextChanged
    End Sub

    Private Sub MyBechFlex_CellChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles MyBechFlex.CellChanged
    End Sub

    Private Sub MyBechFlex_ChangeEdit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBechFlex.ChangeEdit
    End Sub

    Private Sub TextBox_SB_Telefon1_LostFocus(sender As Object, e As System.EventArgs) Handles TextBox_SB_Telefon1.LostFocus
        ' On Error Resume Next is turned on only when IsDesignNET() returns False; otherwise
        ' errors are raised. With CheckBox_SB_AktSB checked, the text goes into column SB_TELEFON1
        ' of the grid's current row. The other SB handlers follow the same pattern with their own
        ' column names.
        If Not IsDesignNET() Then On Error Resume Next
        If CheckBox_SB_AktSB.Checked Then
            MyBechFlex.SetData(MyBechFlex.GetCellRange(MyBechFlex.Row, MyBechFlex.Cols.Item("SB_TELEFON1").Index), TextBox_SB_Telefon1.Text)
        End If
    End Sub

    Private Sub TextBox_SB_Telefon1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_SB_Telefon1.TextChanged
    End Sub

    Private Sub TextBox_SB_Telefon2_LostFocus(sender As Object, e As System.EventArgs) Handles TextBox_SB_Telefon2.LostFocus
        If Not IsDesignNET() Then On Error Resume Next
        If CheckBox_SB_AktSB.Checked Then
            MyBechFlex.SetData(MyBechFlex.GetCellRange(MyBechFlex.Row, MyBechFlex.Cols.Item("SB_TELEFON2").Index), TextBox_SB_Telefon2.Text)
        End If
    End Sub

    Private Sub TextBox_SB_Mobil_LostFocus(sender As Object, e As System.EventArgs) Handles TextBox_SB_Mobil.LostFocus
        If Not IsDesignNET() Then On Error Resume Next
        If CheckBox_SB_AktSB.Checked Then
            MyBechFlex.SetData(MyBechFlex.GetCellRange(MyBechFlex.Row, MyBechFlex.Cols.Item("SB_MOBIL").Index), TextBox_SB_Mobil.Text)
        End If
    End Sub

    Private Sub TextBox_SB_EMail_LostFocus(sender As Object, e As System.EventArgs) Handles TextBox_SB_EMail.LostFocus
        If Not IsDesignNET() Then On Error Resume Next
        If CheckBox_SB_AktSB.Checked Then
            MyBechFlex.SetData(MyBechFlex.GetCellRange(MyBechFlex.Row, MyBechFlex.Cols.Item("SB_EMAIL").Index), TextBox_SB_EMail.Text)
        End If
    End Sub

    Private Sub TextBox_SB_Hinweis_LostFocus(sender As Object, e As System.EventArgs) Handles TextBox_SB_Hinweis.LostFocus
        If Not IsDesignNET() Then On Error Resume Next
        If CheckBox_SB_AktSB.Checked Then
            MyBechFlex.SetData(MyBechFlex.GetCellRange(MyBechFlex.Row, MyBechFlex.Cols.Item("SB_HINWEIS").Index), TextBox_SB_Hinweis.Text)
        End If
    End Sub

    Private Sub cmbSB_Titel_TextChanged(sender As Object, e As System.EventArgs) Handles cmbSB_Titel.TextChanged
    End Sub


    Private Sub TextBox_SB_Telefax_LostFocus(sender As Object, e As System.EventArgs) Handles TextBox_SB_Telefax.LostFocus
        If Not IsDesignNET() Then On Error Resume Next
        If CheckBox_SB_AktSB.Checked Then
            MyBechFlex.SetData(MyBechFlex.GetCellRange(MyBechFlex.Row, MyBechFlex.Cols.Item("SB_TELEFAX").Index), TextBox_SB_Telefax.Text)
        End If
    End Sub

    Private Sub TextBox_SB_Strasse_LostFocus(sender As Object, e As System.EventArgs) Handles TextBox_SB_Strasse.LostFocus
        If Not IsDesignNET() Then On Error Resume Next
        If CheckBox_SB_AktSB.Checked Then
            MyBechFlex.SetData(MyBechFlex.GetCellRange(MyBechFlex.Row, MyBechFlex.Cols.Item("SB_STRASSE").Index), TextBox_SB_Strasse.Text)
        End If
    End Sub

    ''' <summary>
    ''' Sets one icon on each of three tabs: the SB, additional-address and category tabs. Each tab
    ''' gets its "existing" image when there is content and its "_NOT" image when there is none.
    ''' Image.Tag records which image is set ("IS" or ""), so an image is replaced only when that
    ''' state changes. Nothing happens while Logic.Instance.BindingSourceAdrSB is Nothing.
    ''' </summary>
    Private Sub SetImages4TabEdit()
        If Not IsDesignNET() Then On Error Resume Next
        If Logic.Instance.BindingSourceAdrSB Is Nothing Then Exit Sub
        If ListBoxSB.Items.Count > 0 Then
            If TabPageSB.Image Is Nothing OrElse TabPageSB.Image.Tag.ToString <> "IS" Then
                TabPageSB.Image = My.Resources.Existing_SB
                TabPageSB.Image.Tag = "IS"
            End If
        Else
            If TabPageSB.Image Is Nothing OrElse TabPageSB.Image.Tag.ToString <> "" Then
                TabPageSB.Image = My.Resources.Existing_SB_NOT
                TabPageSB.Image.Tag = ""
            End If
        End If

        If ListBoxZusAdress.Items.Count > 0 Then
            If TabPageZusAdresse.Image Is Nothing OrElse TabPageZusAdresse.Image.Tag.ToString <> "IS" Then
                TabPageZusAdresse.Image = My.Resources.Existing_Zus
                TabPageZusAdresse.Image.Tag = "IS"
            End If
        Else
            If TabPageZusAdresse.Image Is Nothing OrElse TabPageZusAdresse.Image.Tag <> "" Then
                TabPageZusAdresse.Image = My.Resources.Existing_Zus_NOT
                TabPageZusAdresse.Image.Tag = ""
            End If
        End If

        ' Categories count as present only for a saved address (AddressID > 0) whose tree has more
        ' than one node in total.
        If KatView1.AddressID > 0 AndAlso KatView1.KatTree.GetNodeCount(True) > 1 Then
            If TabPageKategorien.Image Is Nothing OrElse TabPageKategorien.Image.Tag <> "IS" Then
                TabPageKategorien.Image = My.Resources.Existing_Kat
                TabPageKategorien.Image.Tag = "IS"
            End If
        Else
            If TabPageKategorien.Image Is Nothing OrElse TabPageKategorien.Image.Tag <> "" Then
                TabPageKategorien.Image = My.Resources.Existing_Kat_NOT
                TabPageKategorien.Image.Tag = ""
            End If
        End If


    End Sub

    Private Sub cmbSKZ1_TextChanged(sender As System.Object, e As System.EventArgs) Handles cmbSKZ1.TextChanged

    End Sub

    ''' <summary>
    ''' Records in merkSelectedRows the other visible rows of the selection, excluding the cursor
    ''' row. The array is emptied first, so a single-row selection leaves it empty. Example:
    ''' selection r1 = 7, r2 = 3, cursor row 5, row 4 hidden; the loop covers rows 3 to 7 and stores
    ''' 3, 6 and 7.
    ''' </summary>
    Private Sub MyBechFlex_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles MyBechFlex.BeforeEdit
        Array.Resize(merkSelectedRows, 0)
        With MyBechFlex
            Dim lFirstSelectedRow As Integer = .Row
            Dim lLastSelectedRow As Integer = .Row

            If .Selection.IsValid Then
                lFirstSelectedRow = Math.Min(.Selection.r1, .Selection.r2)
                lLastSelectedRow = Math.Max(.Selection.r1, .Selection.r2)
            End If
            If lFirstSelectedRow <> lLastSelectedRow Then
                Dim nZaehler As Integer = 0
                For nLoop As Integer = lFirstSelectedRow To lLastSelectedRow
                    If nLoop <> .Row Then
                        If .Rows(nLoop).IsVisible Then
                            Array.Resize(merkSelectedRows, nZaehler + 1)
                            merkSelectedRows(nZaehler) = nLoop
                            nZaehler += 1
                        End If
                    End If
                Next nLoop
            End If
        End With
    End Sub

    ''' <summary>
    ''' Stores the long text only when bLangtextModified is set and lAdrIdChangedLT is positive. The
    ''' flag is cleared first. The briteRo_LangTXT document is turned into bytes with DocToMem and
    ''' saved for that address id, and the id is then reset to 0. A repeated call does nothing until
    ''' both values are set again.
    ''' </summary>
    Private Sub SpeicherLangtextIfModified()
        Dim byte_Text() As Byte = Nothing
        If bLangtextModified = True And lAdrIdChangedLT > 0 Then
            bLangtextModified = False
            briteRo_LangTXT.DocToMem(byte_Text)
            DAL.SaveLangtext(CInt(lAdrIdChangedLT), byte_Text)
            lAdrIdChangedLT = 0
        End If
    End Sub

#End Region

#Region "Methods"

#End Region

End Class
