' Holds the part of the address manager form that wires up its controls and shuts it down:
' phone-dial buttons switched by a stored setting, a rebuilt quick access toolbar, a letter tab
' strip, and data bindings from the address, additional-address and clerk controls to their
' BindingSources on the shared Logic instance. The DataSourceChanged handlers enable or disable
' edit areas from those sources' row counts and the read-only flag. The context-menu handlers add
' or delete clerks and additional addresses through Logic. On closing, the form saves pending data
' and writes its layout settings, notifies other modules, releases COM objects and handlers, and
' closes the database connection last.
Option Strict Off
Option Explicit On
Imports Qualevia.AldeTra.AdressManager.Common
Imports C1.Win.C1Command
Imports C1.Win.C1Ribbon
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports System.Linq
Imports C1.Win.C1Input
Imports BPCoreLib

Partial Public Class frmAdressManager
    Inherits C1RibbonForm

    ''' <summary>
    ''' Reads the "TapiAktiv" setting under "Adress-Manager\AdrList", with "0" as the default, and
    ''' uses the result as the condition under Option Strict Off. All nine dial buttons (phone 1,
    ''' phone 2 and mobile for the address, clerk and additional address) switch together, so a new
    ''' dial button has to be added to both branches.
    ''' </summary>
    Private Sub ActivateTapi()
        If Bechwin_Eintrag("Adress-Manager\AdrList", "TapiAktiv", "0") Then
            ButtonAnschriftDialTel1.Enabled = True
            ButtonAnschriftDialTel2.Enabled = True
            ButtonAnschriftDialMobil.Enabled = True

            ButtonSachDialTel1.Enabled = True
            ButtonSachDialTel2.Enabled = True
            ButtonSachDialMobil.Enabled = True

            ButtonZusatzDialTel1.Enabled = True
            ButtonZusatzDialTel2.Enabled = True
            ButtonZusatzDialMobil.Enabled = True
        Else
            ButtonAnschriftDialTel1.Enabled = False
            ButtonAnschriftDialTel2.Enabled = False
            ButtonAnschriftDialMobil.Enabled = False

            ButtonSachDialTel1.Enabled = False
            ButtonSachDialTel2.Enabled = False
            ButtonSachDialMobil.Enabled = False

            ButtonZusatzDialTel1.Enabled = False
            ButtonZusatzDialTel2.Enabled = False
            ButtonZusatzDialMobil.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Builds the quick access toolbar from scratch on each call: it clears the existing items and
    ''' creates new buttons with their own click handlers, so calling it again does not leave
    ''' duplicate entries.
    ''' </summary>
    Private Sub fill_RibbonQat()
        Dim rbQat As RibbonItem

        C1Ribbon1.Qat.Items.Clear()
        RibbonGroup7.Visible = False

        Dim ht As System.Collections.Hashtable
        ht = New System.Collections.Hashtable

        ' The two take-over buttons are offered only while the address group is visible, so the
        ' toolbar holds either four or six entries.
        If RibbonGroup_Adresse.Visible = True Then
            'RibbonButton_Take_Qat
            Dim btnTake_Qat As RibbonButton
            btnTake_Qat = New RibbonButton
            ht.Add("RibbonButton_Take_Qat", btnTake_Qat)
            btnTake_Qat.SmallImage = My.Resources.RibbonButton_Take_Qat_SmallImage
            AddHandler btnTake_Qat.Click, AddressOf RibbonButton_Take_Click
            btnTake_Qat.CanBeAddedToQat = True
            C1Ribbon1.Qat.Items.Add(btnTake_Qat)

            'RibbonButton_TakeExit_Qat
            Dim btnTakeExit_Qat As RibbonButton
            btnTakeExit_Qat = New RibbonButton
            ht.Add("RibbonButton_TakeExit_Qat", btnTakeExit_Qat)
            btnTakeExit_Qat.SmallImage = My.Resources.RibbonButton_TakeExit_Qat_SmallImage
            ' The lambda passes RibbonButton_TakeExit rather than the toolbar button as sender, so
            ' the shared RibbonButton_Take_Click handler runs its take-and-exit variant.
            AddHandler btnTakeExit_Qat.Click, Sub(s As Object, ev As EventArgs) RibbonButton_Take_Click(RibbonButton_TakeExit, ev)
            btnTakeExit_Qat.CanBeAddedToQat = True
            C1Ribbon1.Qat.Items.Add(btnTakeExit_Qat)
        End If

        'RibbonButton_NewAddress_Qat
        Dim btnNewAddress_Qat As RibbonButton
        btnNewAddress_Qat = New RibbonButton
        ht.Add("RibbonButton_NewAddress_Qat", btnNewAddress_Qat)
        btnNewAddress_Qat.SmallImage = My.Resources.RibbonButton_NewAddress_Qat_SmallImage
        AddHandler btnNewAddress_Qat.Click, AddressOf RibbonButton_NewAddress_Click
        btnNewAddress_Qat.CanBeAddedToQat = True
        C1Ribbon1.Qat.Items.Add(btnNewAddress_Qat)

        'RibbonMenu_Kopieren_Qat
        Dim menuKopieren_Qat As RibbonMenu
        menuKopieren_Qat = New RibbonMenu
        ht.Add("RibbonMenuKopieren_Qat", menuKopieren_Qat)
        menuKopieren_Qat.SmallImage = My.Resources.RibbonMenu_Kopieren_Qat_SmallImage
        menuKopieren_Qat.CanBeAddedToQat = True
        C1Ribbon1.Qat.Items.Add(menuKopieren_Qat)

        'Einträge des Kopieren-Menüs übertragen
        For Each rbQat In RibbonMenuKopieren.Items
            menuKopieren_Qat.Items.Add(rbQat)
        Next

        'RibbonButton_Einfuegen_Qat
        Dim btnEinfuegen_Qat As RibbonButton
        btnEinfuegen_Qat = New RibbonButton
        ht.Add("RibbonButton_Einfuegen_Qat", btnEinfuegen_Qat)
        btnEinfuegen_Qat.SmallImage = My.Resources.RibbonButton_Einfuegen_Qat_SmallImage
        AddHandler btnEinfuegen_Qat.Click, AddressOf RibbonButton_Einfuegen_Click
        btnEinfuegen_Qat.CanBeAddedToQat = True
        C1Ribbon1.Qat.Items.Add(btnEinfuegen_Qat)

        'RibbonButton_DeleteRecord_Qat
        Dim btnDeleteRecord_Qat As RibbonButton
        btnDeleteRecord_Qat = New RibbonButton
        ht.Add("RibbonButton_DeleteRecord_Qat", btnDeleteRecord_Qat)
        btnDeleteRecord_Qat.SmallImage = My.Resources.RibbonButton_DeleteRecord_Qat_SmallImage
        AddHandler btnDeleteRecord_Qat.Click, AddressOf RibbonButton_DeleteRecord_Click
        btnDeleteRecord_Qat.CanBeAddedToQat = True
        C1Ribbon1.Qat.Items.Add(btnDeleteRecord_Qat)

    End Sub

    ''' <summary>
    ''' Adds 27 tabs: first a "*" tab, then one tab per letter. Tab index 0 is "*", index 1 is "A"
    ''' (code 65) and index 26 is "Z" (code 90), so a tab's letter sits at index code minus 64.
    ''' </summary>
    Private Sub PopulateLetterPanel()
        Dim page As C1DockingTabPage = New C1DockingTabPage
        page.Text = "*"
        LetterPanel.TabPages.Add(page)
        For i As Integer = AscW("A"c) To AscW("Z"c)
            page = New C1DockingTabPage
            page.Text = Chr(i).ToString
            LetterPanel.TabPages.Add(page)
        Next
    End Sub

    ''' <summary>
    ''' Binds the main address controls to the columns of the given source with formatting disabled.
    ''' Because WinForms allows only one binding per control property, this must run once per form;
    ''' a second call throws on the first duplicate.
    ''' </summary>
    Private Sub ConnectAddressControlsToBindingSourceAdrSB(ByVal BindingSource As BindingSource)
        ' The address number and, further down, the Akt_SB_ID label use OnValidation, so they
        ' write back only when the control validates. All other fields push every change to the
        ' source as it is typed.
        TextBoxAdrNr.DataBindings.Add("Text", BindingSource, "AdrNr", False, DataSourceUpdateMode.OnValidation)
        TextBoxSuchname.DataBindings.Add("Text", BindingSource, "Suchname", False, DataSourceUpdateMode.OnPropertyChanged)
        TextBoxKundenNr.DataBindings.Add("Text", BindingSource, "Code", False, DataSourceUpdateMode.OnPropertyChanged)

        cmbSKZ1.DataBindings.Add("Text", BindingSource, "SKZ1", False, DataSourceUpdateMode.OnPropertyChanged)
        cmbSKZ2.DataBindings.Add("Text", BindingSource, "SKZ2", False, DataSourceUpdateMode.OnPropertyChanged)
        cmbSKZ3.DataBindings.Add("Text", BindingSource, "SKZ3", False, DataSourceUpdateMode.OnPropertyChanged)
        cmbSKZ4.DataBindings.Add("Text", BindingSource, "SKZ4", False, DataSourceUpdateMode.OnPropertyChanged)
        cmbBezeichnung.DataBindings.Add("Text", BindingSource, "Bezeichnung", False, DataSourceUpdateMode.OnPropertyChanged)
        TextBoxName1.DataBindings.Add("Text", BindingSource, "Name1", False, DataSourceUpdateMode.OnPropertyChanged)
        TextBoxName2.DataBindings.Add("Text", BindingSource, "Name2", False, DataSourceUpdateMode.OnPropertyChanged)
        TextBoxStrasse.DataBindings.Add("Text", BindingSource, "Strasse", False, DataSourceUpdateMode.OnPropertyChanged)
        cmbPLZ.DataBindings.Add("Text", BindingSource, "PLZ", False, DataSourceUpdateMode.OnPropertyChanged)
        cmbOrt.DataBindings.Add("Text", BindingSource, "Ort", False, DataSourceUpdateMode.OnPropertyChanged)
        TextBoxAnspr.DataBindings.Add("Text", BindingSource, "Ansprechpartner", False, DataSourceUpdateMode.OnPropertyChanged)

        TextBoxTelefon1.DataBindings.Add("Text", BindingSource, "Telefon1", False, DataSourceUpdateMode.OnPropertyChanged)
        TextBoxTelefon2.DataBindings.Add("Text", BindingSource, "Telefon2", False, DataSourceUpdateMode.OnPropertyChanged)
        TextBoxTelefax.DataBindings.Add("Text", BindingSource, "Telefax", False, DataSourceUpdateMode.OnPropertyChanged)
        TextBoxMobil.DataBindings.Add("Text", BindingSource, "Mobil", False, DataSourceUpdateMode.OnPropertyChanged)
        TextBoxEmail.DataBindings.Add("Text", BindingSource, "EMail", False, DataSourceUpdateMode.OnPropertyChanged)
        TextBoxInternet.DataBindings.Add("Text", BindingSource, "Internet", False, DataSourceUpdateMode.OnPropertyChanged)

        cBox_BLZ.DataBindings.Add("Text", BindingSource, "BLZ", False, DataSourceUpdateMode.OnPropertyChanged)

        cBox_Bank.DataBindings.Add("Text", BindingSource, "Bank", False, DataSourceUpdateMode.OnPropertyChanged)
        tBox_KTONR.DataBindings.Add("Text", BindingSource, "Konto", False, DataSourceUpdateMode.OnPropertyChanged)
        tBox_SteuerNR.DataBindings.Add("Text", BindingSource, "Steuernummer", False, DataSourceUpdateMode.OnPropertyChanged)
        cBox_Briefanrede.DataBindings.Add("Text", BindingSource, "Briefanrede", False, DataSourceUpdateMode.OnPropertyChanged)
        tBox_Hinweis.DataBindings.Add("Text", BindingSource, "Hinweis", False, DataSourceUpdateMode.OnPropertyChanged)
        tBox_IBAN.DataBindings.Add("Text", BindingSource, "IBAN", False, DataSourceUpdateMode.OnPropertyChanged)
        cBox_BIC.DataBindings.Add("Text", BindingSource, "BIC", False, DataSourceUpdateMode.OnPropertyChanged)
        cmbLand.DataBindings.Add("Text", BindingSource, "Land", False, DataSourceUpdateMode.OnPropertyChanged)
        TextBox_GebDat.DataBindings.Add("Text", BindingSource, "GebDat", False, DataSourceUpdateMode.OnPropertyChanged)

        ' Binds the checkbox's Checked property rather than Text, so the Bankeinzug column has to
        ' hold a value that converts to Boolean.
        checkBox_Einzugsermaechtigung.DataBindings.Add("Checked", BindingSource, "Bankeinzug", False, DataSourceUpdateMode.OnPropertyChanged)

        tBox_Feld1.DataBindings.Add("Text", BindingSource, "Feld1", False, DataSourceUpdateMode.OnPropertyChanged)
        tBox_Feld2.DataBindings.Add("Text", BindingSource, "Feld2", False, DataSourceUpdateMode.OnPropertyChanged)
        tBox_Feld3.DataBindings.Add("Text", BindingSource, "Feld3", False, DataSourceUpdateMode.OnPropertyChanged)
        tBox_Feld4.DataBindings.Add("Text", BindingSource, "Feld4", False, DataSourceUpdateMode.OnPropertyChanged)

        lb_Akt_SB_ID.DataBindings.Add("Text", BindingSource, "Akt_SB_ID", False, DataSourceUpdateMode.OnValidation)

    End Sub

    ''' <summary>
    ''' Binds the additional-address editor to its source with the same pattern as the main address,
    ''' adding the TypBezeichnung field.
    ''' </summary>
    Private Sub ConnectZusAddressControlsToBindingSourceZusAdr(ByVal BindingSource As BindingSource)
        cmbZBezeichnung.DataBindings.Add("Text", BindingSource, "Bezeichnung", False, DataSourceUpdateMode.OnPropertyChanged)
        txtZName1.DataBindings.Add("Text", BindingSource, "Name1", False, DataSourceUpdateMode.OnPropertyChanged)
        txtZName2.DataBindings.Add("Text", BindingSource, "Name2", False, DataSourceUpdateMode.OnPropertyChanged)
        txtZStrasse.DataBindings.Add("Text", BindingSource, "Strasse", False, DataSourceUpdateMode.OnPropertyChanged)
        cmbZPLZ.DataBindings.Add("Text", BindingSource, "PLZ", False, DataSourceUpdateMode.OnPropertyChanged)
        cmbZOrt.DataBindings.Add("Text", BindingSource, "Ort", False, DataSourceUpdateMode.OnPropertyChanged)
        txtZAnsprech.DataBindings.Add("Text", BindingSource, "Ansprechpartner", False, DataSourceUpdateMode.OnPropertyChanged)

        txtZTelefon1.DataBindings.Add("Text", BindingSource, "Telefon1", False, DataSourceUpdateMode.OnPropertyChanged)
        txtZTelefon2.DataBindings.Add("Text", BindingSource, "Telefon2", False, DataSourceUpdateMode.OnPropertyChanged)
        txtZTelefax.DataBindings.Add("Text", BindingSource, "Telefax", False, DataSourceUpdateMode.OnPropertyChanged)
        txtZMobil.DataBindings.Add("Text", BindingSource, "Mobil", False, DataSourceUpdateMode.OnPropertyChanged)
        txtZMail.DataBindings.Add("Text", BindingSource, "EMail", False, DataSourceUpdateMode.OnPropertyChanged)
        txtZInternet.DataBindings.Add("Text", BindingSource, "Internet", False, DataSourceUpdateMode.OnPropertyChanged)
        cmbZLand.DataBindings.Add("Text", BindingSource, "Land", False, DataSourceUpdateMode.OnPropertyChanged)

        cmbZBLZ.DataBindings.Add("Text", BindingSource, "BLZ", False, DataSourceUpdateMode.OnPropertyChanged)
        cmbZBank.DataBindings.Add("Text", BindingSource, "Bank", False, DataSourceUpdateMode.OnPropertyChanged)
        txtZKonto.DataBindings.Add("Text", BindingSource, "Konto", False, DataSourceUpdateMode.OnPropertyChanged)
        txtZIBAN.DataBindings.Add("Text", BindingSource, "IBAN", False, DataSourceUpdateMode.OnPropertyChanged)
        cmbZBIC.DataBindings.Add("Text", BindingSource, "BIC", False, DataSourceUpdateMode.OnPropertyChanged)
        txtZSteuerNr.DataBindings.Add("Text", BindingSource, "Steuernummer", False, DataSourceUpdateMode.OnPropertyChanged)
        cmbZBriefanrede.DataBindings.Add("Text", BindingSource, "Briefanrede", False, DataSourceUpdateMode.OnPropertyChanged)
        txtZHinweis.DataBindings.Add("Text", BindingSource, "Hinweis", False, DataSourceUpdateMode.OnPropertyChanged)
        cmbTypBezeichnung.DataBindings.Add("Text", BindingSource, "TypBezeichnung", False, DataSourceUpdateMode.OnPropertyChanged)
        txtZGebdat.DataBindings.Add("Text", BindingSource, "GebDat", False, DataSourceUpdateMode.OnPropertyChanged)
        chkZEinzug.DataBindings.Add("Checked", BindingSource, "Bankeinzug", False, DataSourceUpdateMode.OnPropertyChanged)

        ' DisplayMember is set before DataSource, so the list shows Name1 as soon as it binds.
        ' Because the list uses the same BindingSource as the editor fields, picking an entry
        ' moves the source's current row and the fields follow it.
        ListBoxZusAdress.DisplayMember = "Name1"
        ListBoxZusAdress.DataSource = BindingSource
    End Sub

    ''' <summary>
    ''' Binds the clerk editor fields, which use columns prefixed "SB_", and the clerk list box to
    ''' the given source. Selecting a clerk in the list therefore changes which record the fields
    ''' show.
    ''' </summary>
    Private Sub ConnectSachbearbeiterControlsToBindingSourceSB(ByVal BindingSource As BindingSource)
        cmbSB_Titel.DataBindings.Add("Text", BindingSource, "SB_Titel", False, DataSourceUpdateMode.OnPropertyChanged)
        TextBox_SB_Name.DataBindings.Add("Text", BindingSource, "SB_Name", False, DataSourceUpdateMode.OnPropertyChanged)
        TextBox_SB_Strasse.DataBindings.Add("Text", BindingSource, "SB_Strasse", False, DataSourceUpdateMode.OnPropertyChanged)
        cmbSB_PLZ.DataBindings.Add("Text", BindingSource, "SB_PLZ", False, DataSourceUpdateMode.OnPropertyChanged)
        cmbSB_Ort.DataBindings.Add("Text", BindingSource, "SB_Ort", False, DataSourceUpdateMode.OnPropertyChanged)
        cmbSB_Land.DataBindings.Add("Text", BindingSource, "SB_Land", False, DataSourceUpdateMode.OnPropertyChanged)

        TextBox_SB_Telefon1.DataBindings.Add("Text", BindingSource, "SB_Telefon1", False, DataSourceUpdateMode.OnPropertyChanged)
        TextBox_SB_Telefon2.DataBindings.Add("Text", BindingSource, "SB_Telefon2", False, DataSourceUpdateMode.OnPropertyChanged)
        TextBox_SB_Telefax.DataBindings.Add("Text", BindingSource, "SB_Telefax", False, DataSourceUpdateMode.OnPropertyChanged)
        TextBox_SB_Mobil.DataBindings.Add("Text", BindingSource, "SB_Mobil", False, DataSourceUpdateMode.OnPropertyChanged)
        TextBox_SB_EMail.DataBindings.Add("Text", BindingSource, "SB_Email", False, DataSourceUpdateMode.OnPropertyChanged)
        TextBox_SB_INet.DataBindings.Add("Text", BindingSource, "SB_Internet", False, DataSourceUpdateMode.OnPropertyChanged)

        cmbSB_Briefanrede.DataBindings.Add("Text", BindingSource, "SB_BriefAnrede", False, DataSourceUpdateMode.OnPropertyChanged)
        cmbSB_Abteilung.DataBindings.Add("Text", BindingSource, "SB_Abteilung", False, DataSourceUpdateMode.OnPropertyChanged)

        TextBox_SB_Hinweis.DataBindings.Add("Text", BindingSource, "SB_Hinweis", False, DataSourceUpdateMode.OnPropertyChanged)
        TextBox_SB_BemerkungHoch.DataBindings.Add("Text", BindingSource, "SB_BemerkungHoch", False, DataSourceUpdateMode.OnPropertyChanged)
        TextBox_SB_GebDat.DataBindings.Add("Text", BindingSource, "SB_GebDat", False, DataSourceUpdateMode.OnPropertyChanged)

        ListBoxSB.DisplayMember = "SB_Name"

        ListBoxSB.DataSource = BindingSource
    End Sub

    ''' <summary>
    ''' Wired as an event handler for the clerk source. When the source has rows, the two clerk
    ''' group boxes are editable unless the user has read-only status; when it is empty, both are
    ''' locked and the detail refresh is triggered by hand.
    ''' </summary>
    Private Sub BindingSourceSB_DataSourceChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Logic.Instance.BindingSourceSB.Count > 0 Then
            GroupBox2.Enabled = Not bUserVerwLeseStatus
            GroupBox3.Enabled = Not bUserVerwLeseStatus
        Else
            GroupBox2.Enabled = False
            GroupBox3.Enabled = False
            ListBoxSB_SelectedIndexChanged(Nothing, Nothing) ' Mono's list box reports no change to an empty selection
        End If

        ' Runs after both branches so the edit-tab images always reflect the new state.
        SetImages4TabEdit()
    End Sub

    ''' <summary>
    ''' Handler for the address source. With at least one row the grid/edit split is enabled and
    ''' both group boxes follow the read-only flag, GroupBox3 copying GroupBox2's result. With no
    ''' rows only the split container is disabled, and the group boxes keep whatever state they had.
    ''' </summary>
    Private Sub BindingSourceAdrSB_DataSourceChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Logic.Instance.BindingSourceAdrSB.Count > 0 Then
            splitGridEdit.Enabled = True
            GroupBox2.Enabled = Not bUserVerwLeseStatus
            GroupBox3.Enabled = GroupBox2.Enabled
        Else
            splitGridEdit.Enabled = False
        End If

        SetImages4TabEdit()
    End Sub

    ''' <summary>
    ''' Opens the clerk context menu on a right click. e.Location is relative to the list box, so
    ''' the menu appears at the clicked point.
    ''' </summary>
    Private Sub ListBoxSB_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBoxSB.MouseUp
        If e.Button = MouseButtons.Right Then
            ctxMenuSB.Show(ListBoxSB, e.Location)
        End If
    End Sub


    ''' <summary>
    ''' Adds a new clerk unless the user is read-only. Outside design mode, On Error Resume Next
    ''' makes any failing step be skipped and the remaining steps still run.
    ''' </summary>
    Private Sub ctxMenuSB_NewSB(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not IsDesignNET() Then On Error Resume Next
        If Not bUserVerwLeseStatus Then
            ' The "current clerk" checkbox is cleared before the record is added, so the new clerk
            ' does not start marked as current.
            CheckBox_SB_AktSB.Checked = False
            Call Logic.Instance.AddNewSachbearbeiter()
            ' Called directly so the detail fields refresh for the new record without waiting on a
            ' list event.
            ListBoxSB_SelectedIndexChanged(Nothing, Nothing)
            ' If the new clerk is the only entry, the record is saved straight away. Otherwise the
            ' last list item, which is the new one, gets a translated placeholder name through
            ' late binding.
            If ListBoxSB.Items.Count <= 1 Then
                DoSpeichern()
            Else
                ListBoxSB.Items(ListBoxSB.Items.Count - 1).SB_Name = Trt("Neuer Sachbearbeiter")
                ' Selecting the next-to-last item and then the last one makes the selection
                ' actually change even if the last item was already selected. With 3 entries this
                ' selects index 1 and then index 2.
                ListBoxSB.SetSelected(ListBoxSB.Items.Count - 2, True)
                ListBoxSB.SetSelected(ListBoxSB.Items.Count - 1, True)
                ListBoxSB.Refresh()
            End If
            ' Focus moves to the title field only while it is empty, which is the case for a fresh
            ' record.
            If cmbSB_Titel.Text = "" Then
                cmbSB_Titel.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the clerk at the source's current position through Logic, and does nothing for
    ''' read-only users.
    ''' </summary>
    Private Sub ctxMenuSB_DeleteCurrentSB(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not bUserVerwLeseStatus Then
            Call Logic.Instance.DeleteCurrentSachbearbeiter()
        End If
    End Sub


    ''' <summary>
    ''' Deletes the current additional address through Logic, and does nothing for read-only users.
    ''' </summary>
    Private Sub ctxMenuZusAdress_DeleteCurrentZusAdr(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not bUserVerwLeseStatus Then
            Call Logic.Instance.DeleteCurrentZusAdress()
        End If
    End Sub

    ''' <summary>
    ''' Creates an additional address through Logic and puts the cursor in its description field, so
    ''' typing starts on the new record.
    ''' </summary>
    Private Sub ctxMenuZusAdress_NewZusAdr(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not bUserVerwLeseStatus Then
            Call Logic.Instance.AddNewZusAdress()
            cmbZBezeichnung.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Shutdown sequence. Outside design mode, On Error Resume Next lets each later step run even
    ''' if an earlier one fails, so settings are written and resources released as far as possible.
    ''' </summary>
    Private Sub frmAdressManager_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not IsDesignNET() Then On Error Resume Next
        ' Pending changes are saved before Delete_Neuer_SB runs, and both run before any settings
        ' are written or the database connection is closed at the end.
        Logic.Instance.SaveChanges()
        Call Logic.Instance.Delete_Neuer_SB()

        ' Unsaved long-text edits on the address or the additional address are saved through the
        ' ribbon save handler, with the closing event arguments passed as plain EventArgs.
        If bLangtextModified = True Or bZusAdrLangtextModified = True Then
            RibbonButton_Speichern_Click(sender, e)
        End If
        SaveSetting_FRMStartLocationSize()
        ' The flags are stored as VB integers, -1 for checked and 0 otherwise. lAktiv starts at 0
        ' when declared and is reset before the second flag, so an unchecked box writes 0 both
        ' times.
        Dim lAktiv As Integer
        If RibbonCheckBox_AdressenDetails.Checked Then
            lAktiv = -1
        End If
        Bechwin_Schreiben(GlobalAppName, "AdressenDetails", lAktiv)
        lAktiv = 0
        If RibbonCheckBox_HierarchiebaumSortierung.Checked Then
            lAktiv = -1
        End If
        Bechwin_Schreiben(GlobalAppName, "Hierarchiebaum", lAktiv)

        ' CInt on a Boolean gives -1 or 0, the same encoding as the flags above.
        Bechwin_Schreiben(GlobalAppName, "RibbonMinimized", CInt(C1Ribbon1.Minimized))
        Bechwin_Schreiben(GlobalAppName, "RibbonBelow", CInt(C1Ribbon1.Qat.BelowRibbon))

        ' The key ends in the GDI factor, so each display scaling keeps its own splitter position.
        ' Str puts a leading space before a non-negative number; Trim$ removes it from the key,
        ' but the stored value keeps it.
        Bechwin_Schreiben(GlobalAppName, "SplitterGridEdit" & Trim$(Str(GDIFaktor)), Str(splitGridEdit.SplitterDistance))

        ' A descending sort is stored as an empty string, so only an ascending sort column is kept
        ' for the next session.
        If Logic.Instance.LastSortDirection = System.ComponentModel.ListSortDirection.Descending Then
            Bechwin_Schreiben(GlobalAppName, "LastSort", "")
        Else
            Bechwin_Schreiben(GlobalAppName, "LastSort", Logic.Instance.LastSort)
        End If
        AddLastWorkFileToStartMenu(DbPath.GetDbPath(DbPath.DatabaseEnum.Daten))

        ' Posts the keyword "ADRLIST_CLOSED" from program "ADR" to the "ALLG" module using the
        ' shared clipboard area, so other modules learn that this list has closed. The temporary
        ' post object is released at once.
        Dim oPost_Close As bp_Runtime.bp_Post
        oPost_Close = New bp_Runtime.bp_PostClass()
        Dim oData As Object = "ADRLIST_CLOSED" 'Daten als Parameter
        Dim sModul As String = Modulkennung
        oPost_Close.PostSend(bp_Runtime.enumPOST_SenderType.PSTSndProgram, "ADR", 0, bp_Runtime.enumPOST_ReceiverType.PSTReceiverTypModule, "ALLG", 0, bp_Runtime.enumPOST_MessageType.PSTMsgTypKeyword, _
                0, False, sModul, "", oData, bp_Runtime.enumCLIP_StorageArea.CLIP_Shared, False, False)
        If System.Runtime.InteropServices.Marshal.IsComObject(oPost_Close) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oPost_Close)

        ' The long-lived post and clip objects are released only if present. The shared clip area
        ' is cleared before its object is released, and both fields are set to Nothing so nothing
        ' later uses a released COM object.
        If Not clsPost Is Nothing Then
            If System.Runtime.InteropServices.Marshal.IsComObject(clsPost) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(clsPost)
            clsPost = Nothing
        End If

        If Not clsClip Is Nothing Then
            clsClip.Clear(bp_Runtime.enumCLIP_DeleteArea.CLIP_Shared)
            If System.Runtime.InteropServices.Marshal.IsComObject(clsClip) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(clsClip)
            clsClip = Nothing
        End If

        ' Detaches the long-text editor and lookup combo handlers so no late events reach the
        ' closing form. Every handler attached with AddHandler elsewhere needs a matching line
        ' here.
        RemoveHandler briteRo_LangTXT.Change, AddressOf briteRo_LangTXT_Change
        RemoveHandler briteRo_LangTXT.Saved, AddressOf briteRo_LangTXT_Saved

        RemoveHandler briteRo_ZusAdr.Change, AddressOf briteRo1_ZusAdr_Change
        RemoveHandler briteRo_ZusAdr.Saved, AddressOf briteRo1_ZusAdr_Saved

        RemoveHandler cmbOrt.RowChange, AddressOf cmbOrt_RowChange
        RemoveHandler cmbSB_Ort.RowChange, AddressOf cmbSB_Ort_RowChange
        RemoveHandler cmbZOrt.RowChange, AddressOf cmbZOrt_RowChange

        RemoveHandler cmbPLZ.RowChange, AddressOf cmbPLZ_RowChange
        RemoveHandler cmbSB_PLZ.RowChange, AddressOf cmbSB_PLZ_RowChange
        RemoveHandler cmbZPLZ.RowChange, AddressOf cmbZPLZ_RowChange

        RemoveHandler cBox_BLZ.RowChange, AddressOf cBox_BLZ_RowChange
        RemoveHandler cmbZBLZ.RowChange, AddressOf cmbZBLZ_RowChange

        RemoveHandler cBox_Bank.RowChange, AddressOf cBox_Bank_RowChange
        RemoveHandler cmbZBank.RowChange, AddressOf cmbZBank_RowChange

        ' The connection is closed last because the saves above still need it.
        DatabaseWrapper.Instance.CloseDbConnection()
    End Sub

End Class
