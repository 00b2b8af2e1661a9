Imports System.Reflection
Imports C1.Win.C1Ribbon

''' <summary>
''' Editing from the ribbon's buttons and the detail fields on: addresses, contact persons, additional addresses,
''' long texts, colour markers, categories and search codes, checked in the database and after a new start.
''' </summary>
Public Class EditJobsTests
    ''' <summary>Raises parEreignis ("LostFocus", "Leave", "GotFocus") on the control as the focus moving does.</summary>
    Private Shared Sub LoeseAus(parControl As Control, Optional parEreignis As String = "LostFocus")
        ' Reflection calls Control's protected On<event> method, which runs the handlers just as a
        ' real focus change would. The name must match an existing method suffix, or GetMethod
        ' returns Nothing and Invoke throws.
        GetType(Control).GetMethod("On" & parEreignis, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(parControl, {EventArgs.Empty})
    End Sub

    ''' <summary>Lets the worker threads that load the long texts hand their calls to the window.</summary>
    Private Shared Sub Warte()
        ' 15 passes of 20 ms, about 300 ms of dispatching messages.
        For i As Integer = 1 To 15
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
    End Sub

    ''' <summary>The first row of "SELECT a, b … FROM …" as "a|b|…" (a long text as text, NULL as ""), Nothing without rows.</summary>
    Private Shared Function Wert(parSql As String) As String
        ' FirstOrDefault returns Nothing when no row matches, which Wert passes on for
        ' Assert.Null.
        Dim h As Hashtable = BPDBEngine.SetUpSELECT(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), parSql).FirstOrDefault()
        If h Is Nothing Then Return Nothing
        ' "DISTINCT " is removed so the first column keeps its bare name. Each name is trimmed and
        ' upper-cased as written, with no table prefix removed, so columns must be written as
        ' SetUpSELECT's keys; an aggregate such as COUNT(*) is looked up under its own text.
        Return String.Join("|", parSql.Substring(7, parSql.IndexOf(" FROM ") - 7).Replace("DISTINCT ", "").Split(","c).Select(Function(k) h(k.Trim().ToUpperInvariant())).Select(
                           Function(v) If(IsDBNull(v), "", If(TypeOf v Is Byte(), Text.Encoding.GetEncoding(28591).GetString(CType(v, Byte())), CStr(v)))))
    End Function

    ''' <summary>The editor (a RichTextBox) inside the host ctrlHeHost that Load put into parPanel.</summary>
    Private Shared Function Editor(parPanel As Panel) As RichTextBox
        ' The panel's first control must already be the host that Load put there, else the casts
        ' throw; the tests call Warte before using it.
        Return CType(CType(parPanel.Controls(0), ctrlHeHost).briteRo.GetOcx(), RichTextBox)
    End Function

    <Fact>
    Public Sub NeueAdresseBekommtDieNaechsteNummerDenSuchnamenUndWirdBeimSchliessenGespeichert()
        Arbeitsordner()
        Dim f As frmAdressManager = Starte()
        Klicke(f.RibbonButton_NewAddress)
        f.TextBoxName1.Text = "Gamma Elektro und Sanitaer GmbH"
        ' LostFocus on Name1 is what fills an empty Suchname.
        LoeseAus(f.TextBoxName1)
        ' Trace: "Gamma Elektro und Sanitaer GmbH" has 31 characters; cut after 25, it ends at
        ' "Sanitae".
        Assert.Equal("Gamma Elektro und Sanitae", f.TextBoxSuchname.Text) ' the first 25 characters
        f.Close()
        ' Saved only on Close. AdrNr 3 is the highest existing number, 2, plus one.
        Assert.Equal("3|Gamma Elektro und Sanitae", Wert("SELECT AdrNr, Suchname FROM ADR WHERE Name1 = 'Gamma Elektro und Sanitaer GmbH'"))
        f = Starte()
        ' Row 3 comes after the header, ALPHA and BETA.
        Assert.Equal("Gamma Elektro und Sanitae", f.MyBechFlex(3, "Suchname"))
        f.Close()
    End Sub

    <Fact>
    Public Sub NeueAdresseInEinerLeerenDatenbankZeigtIhreZeileUndWirdGespeichert()
        Dim db As String = Arbeitsordner()
        BPDBEngine.SetUpNonSELECT(db, "DELETE FROM ADR")
        Dim f As frmAdressManager = Starte()
        Klicke(f.RibbonButton_NewAddress)
        ' In an empty database the new address must still get its own grid row after the header,
        ' and the edit area must be enabled.
        Assert.Equal(2, f.MyBechFlex.Rows.Count)
        Assert.True(f.splitGridEdit.Enabled)
        f.TextBoxName1.Text = "Mueller Bau GmbH"
        LoeseAus(f.TextBoxName1)
        ' A second new address before saving; the two get numbers 1 and 2.
        Klicke(f.RibbonButton_NewAddress)
        f.TextBoxName1.Text = "Schmidt Elektro"
        LoeseAus(f.TextBoxName1)
        f.Close()
        ' Both names are shorter than 25 characters, so Suchname equals Name1.
        Assert.Equal("1|Mueller Bau GmbH", Wert("SELECT AdrNr, Suchname FROM ADR WHERE Name1 = 'Mueller Bau GmbH'"))
        Assert.Equal("2|Schmidt Elektro", Wert("SELECT AdrNr, Suchname FROM ADR WHERE Name1 = 'Schmidt Elektro'"))
    End Sub

    <Fact>
    Public Sub EingabeInDerTabelleGiltFuerAlleMarkiertenZeilenUndLoeschenEntferntDieAdresse()
        Arbeitsordner()
        Dim f As frmAdressManager = Starte()
        Dim c As Integer = f.MyBechFlex.Cols("Code").Index
        ' The Code cells of rows 1 and 2 (ALPHA and BETA) are selected as one range.
        f.MyBechFlex.Select(f.MyBechFlex.GetCellRange(1, c, 2, c))
        ' StartEditing is not public here, so it is called through reflection to open the editor
        ' on row 1, as typing into the cell would.
        GetType(C1.Win.C1FlexGrid.C1FlexGrid).GetMethod("StartEditing", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.MyBechFlex, {1, c})
        f.MyBechFlex.Editor.Text = "K-7"
        f.MyBechFlex.FinishEditing()
        ' SaveChanges writes the pending edits, so the count reads the database itself.
        Logic.Instance.SaveChanges()
        ' A count of 2 shows that the one entry went to both marked rows.
        Assert.Equal("2", Wert("SELECT COUNT(*) FROM ADR WHERE Code = 'K-7'"))

        f.MyBechFlex.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        f.MyBechFlex.Rows(1).Selected = True ' ALPHA
        ' "OK" answers the deletion's confirmation.
        Antworte(Sub() Klicke(f.RibbonButton_DeleteRecord), "OK")
        Assert.Equal("BETA", Wert("SELECT Suchname FROM ADR"))
        ' Only the header and BETA remain.
        Assert.Equal(2, f.MyBechFlex.Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub AnsehenSchreibtNichtsZurueckUndEineAenderungVonAussenBleibt()
        Dim db As String = Arbeitsordner()
        Dim f As frmAdressManager = Starte()
        ' The change is made behind the form's back while ALPHA is current.
        BPDBEngine.SetUpNonSELECT(db, "UPDATE ADR SET Suchname = 'ALPHA NEU' WHERE ID = 2") ' ALPHA is the current row
        Klicke(f.RibbonButton_MoveNext_Record)
        Klicke(f.RibbonButton_Aktualisieren) ' F5
        ' Moving away, refreshing and returning loads the outside change into the field.
        Klicke(f.RibbonButton_MoveFirst_Record)
        Assert.Equal("ALPHA NEU", f.TextBoxSuchname.Text)
        f.Close()
        ' Code and Aktualisierung stay empty on both rows, so merely viewing must not write the
        ' row back.
        Assert.Equal("ALPHA NEU||", Wert("SELECT Suchname, Code, Aktualisierung FROM ADR WHERE ID = 2"))
        Assert.Equal("|", Wert("SELECT Code, Aktualisierung FROM ADR WHERE ID = 1"))
    End Sub

    <Fact>
    Public Sub NachDemLoeschenDerLetztenZeileGehenDieReiterUndEineAenderungWirdGespeichert()
        Arbeitsordner()
        Dim f As frmAdressManager = Starte()
        Klicke(f.RibbonButton_MoveLast_Record)
        f.MyBechFlex.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        f.MyBechFlex.Rows(2).Selected = True ' BETA, the current row
        Antworte(Sub() Klicke(f.RibbonButton_DeleteRecord), "OK")
        ' After the last row is deleted, each tab is selected and clicked to check that none of
        ' them throws.
        For Each p As C1.Win.C1Command.C1DockingTabPage In f.TabEdit.TabPages
            f.TabEdit.SelectedTab = p
            GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.TabEdit, {EventArgs.Empty})
        Next
        ' Name1 is changed without a LostFocus; Close alone has to save it.
        f.TextBoxName1.Text = "Alpha Neu"
        f.Close()
        ' Only ALPHA is left, so the query has one row.
        Assert.Equal("ALPHA|Alpha Neu", Wert("SELECT Suchname, Name1 FROM ADR"))
    End Sub

    <Fact>
    Public Sub AdresseOhneSachbearbeiterZeigtLeereFelderUndEinKlickLegtKeinenAn()
        Arbeitsordner()
        Dim f As frmAdressManager = Starte(parAdressID:="1") ' BETA, current SB "Hans Beta"
        f.TabEdit.SelectedTab = f.TabPageSB
        Klicke(f.RibbonButton_MovePrevious_Record) ' ALPHA, without SB
        ' An address without a contact person shows an empty name and an unchecked current flag.
        Assert.Equal("|False", f.TextBox_SB_Name.Text & "|" & f.CheckBox_SB_AktSB.Checked)
        ' Deleting when there is nothing to delete must be harmless.
        Klicke(f.RibbonButton_SBloeschen) ' none to delete
        ' Focus enters and leaves the empty name field without typing; the count afterwards shows
        ' no contact person was created.
        LoeseAus(f.TextBox_SB_Name, "GotFocus")
        LoeseAus(f.TextBox_SB_Name)
        Klicke(f.RibbonButton_MoveNext_Record)
        f.Close()
        Assert.Equal("1|Hans Beta", Wert("SELECT COUNT(*), MIN(SB_Name) FROM SB"))
        ' With a name typed between the same two events, one is created for ALPHA (ID 2).
        f = Starte(parAdressID:="2")
        f.TabEdit.SelectedTab = f.TabPageSB
        LoeseAus(f.TextBox_SB_Name, "GotFocus")
        f.TextBox_SB_Name.Text = "Eva Klein"
        LoeseAus(f.TextBox_SB_Name)
        f.Close()
        ' The filter SB_ID > 1 leaves out the existing contact person.
        Assert.Equal("2|Eva Klein", Wert("SELECT SB_AdrID, SB_Name FROM SB WHERE SB_ID > 1"))
    End Sub

    <Fact>
    Public Sub SachbearbeiterNeuAlsAktuellenSetzenUndLoeschen()
        Arbeitsordner()
        Dim f As frmAdressManager = Starte(parAdressID:="2") ' ALPHA, without SB
        Klicke(f.RibbonButton_SBneu)
        f.TextBox_SB_Name.Text = "Eva Klein"
        LoeseAus(f.TextBox_SB_Name) ' saves
        Assert.Equal("1", Wert("SELECT COUNT(*) FROM SB WHERE SB_AdrID = 2"))
        Dim sbId As String = Wert("SELECT SB_ID FROM SB WHERE SB_AdrID = 2 AND SB_Name = 'Eva Klein'")

        f.CheckBox_SB_AktSB.Checked = True
        ' Checked is set first and then MouseUp is raised, as a mouse click does; the next
        ' assertion shows ALPHA's Akt_SB_ID pointing at the new contact person.
        GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.CheckBox_SB_AktSB, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        Assert.Equal(sbId, Wert("SELECT Akt_SB_ID FROM ADR WHERE ID = 2"))
        Logic.Instance.ReOpenDatabase() ' F5: the grid row joins the new current SB

        ' "Yes" confirms the deletion.
        Antworte(Sub() Klicke(f.RibbonButton_SBloeschen), "Yes")
        Assert.Equal("0", Wert("SELECT COUNT(*) FROM SB WHERE SB_AdrID = 2"))
        ' Deleting the current contact person also resets the address's Akt_SB_ID to 0.
        Assert.Equal("0", Wert("SELECT Akt_SB_ID FROM ADR WHERE ID = 2"))
        Assert.Equal(0, f.ListBoxSB.Items.Count)
        Klicke(f.RibbonButton_SBneu) ' deleted before it is saved
        Antworte(Sub() Klicke(f.RibbonButton_SBloeschen), "Yes")
        Assert.Equal(0, f.ListBoxSB.Items.Count)
        f.Close()
        ' Deleting the unsaved one leaves nothing to save on Close.
        Assert.Equal("0", Wert("SELECT COUNT(*) FROM SB WHERE SB_AdrID = 2"))
    End Sub

    <Fact>
    Public Sub NeueSachbearbeiterNacheinanderBehaltenIhreNamenUndIhreAdresse()
        Arbeitsordner()
        Dim f As frmAdressManager = Starte(parAdressID:="2") ' ALPHA, without SB
        For Each sName As String In {"Hans Meier", "Eva Klein"}
            Klicke(f.RibbonButton_SBneu)
            ' Each new contact person starts with the default name and an enabled group box.
            Assert.Equal({"Neuer Sachbearbeiter", "True"}, {f.TextBox_SB_Name.Text, CStr(f.GroupBox2.Enabled)})
            f.TextBox_SB_Name.Text = sName
            LoeseAus(f.TextBox_SB_Name) ' saves
        Next
        ' The list keeps the order of creation.
        Assert.Equal({"Hans Meier", "Eva Klein"}, f.ListBoxSB.Items.Cast(Of Object).Select(Function(x) f.ListBoxSB.GetItemText(x)))
        Klicke(f.RibbonToggleButton_SBview) ' a third one in the contact-person view, then the row of BETA with its one SB
        Klicke(f.RibbonButton_SBneu)
        f.TextBox_SB_Name.Text = "Otto Dritt"
        LoeseAus(f.TextBox_SB_Name)
        ' The last row is BETA, whose one contact person is shown.
        Klicke(f.RibbonButton_MoveLast_Record)
        Assert.Equal("Hans Beta", f.TextBox_SB_Name.Text)
        f.Close()
        ' All three new contact persons belong to ALPHA (ID 2).
        Assert.Equal("3|2", Wert("SELECT COUNT(*), MIN(SB_AdrID) FROM SB WHERE SB_Name IN ('Hans Meier', 'Eva Klein', 'Otto Dritt') AND SB_AdrID = 2"))
        ' Outside BETA (ID 1) there are no more than those three.
        Assert.Equal("3", Wert("SELECT COUNT(*) FROM SB WHERE SB_AdrID <> 1"))
    End Sub

    <Fact>
    Public Sub ZusatzadresseNeuMitLangtextUndLoeschen()
        Arbeitsordner()
        Dim f As frmAdressManager = Starte(parAdressID:="1")
        Klicke(f.RibbonButton_ZusAdrNeu)
        f.txtZName1.Text = "Beta Lager"
        Logic.Instance.SaveChanges()
        ' Additional addresses of BETA carry TypAdrID 1, BETA's ID, so the new one is found by it.
        Dim id As String = Wert("SELECT ID FROM ADR WHERE TypAdrID = 1")
        ' The new additional address takes BETA's AdrNr and Suchname.
        Assert.Equal("1|BETA|Beta Lager", Wert("SELECT AdrNr, Suchname, Name1 FROM ADR WHERE ID = " & id))

        Warte()
        Editor(f.PanelLangTextZus).AppendText("Anlieferung nur vormittags")
        ' Leave on the host is what saves the editor's text.
        LoeseAus(CType(f.PanelLangTextZus.Controls(0), ctrlHeHost).briteRo, "Leave")
        Assert.Contains("Anlieferung nur vormittags", Wert("SELECT Bemerkung FROM ADR WHERE ID = " & id))
        Klicke(f.RibbonButton_ZusAdrNeu)
        f.txtZName1.Text = "Beta Buero"
        Logic.Instance.SaveChanges()
        ' Position 0 is the first additional address, whose ID is id.
        Logic.Instance.BindingSourceZusAdr.Position = 0
        Warte()
        Editor(f.PanelLangTextZus).AppendText(", Tor 2") ' still unsaved when the other additional address becomes current
        ' Switching to the other additional address must save the text still pending in the
        ' editor.
        Logic.Instance.BindingSourceZusAdr.Position = 1
        Warte()
        Assert.Contains("Tor 2", Wert("SELECT Bemerkung FROM ADR WHERE ID = " & id))

        ' Two deletions remove both additional addresses; a third, with none left, must not throw.
        Klicke(f.RibbonButton_ZusAdrDelete)
        Klicke(f.RibbonButton_ZusAdrDelete)
        Klicke(f.RibbonButton_ZusAdrDelete) ' none left
        Assert.Null(Wert("SELECT ID FROM ADR WHERE TypAdrID = 1"))
        Assert.Equal(0, f.ListBoxZusAdress.Items.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub LangtextWirdBeimSchliessenGespeichertUndBeimNaechstenStartGeladen()
        Arbeitsordner()
        Dim f As frmAdressManager = Starte(parAdressID:="1")
        Warte()
        Editor(f.PanelLangText).AppendText("Zahlung in 30 Tagen")
        f.Close()
        ' The long text is stored as RTF.
        Assert.StartsWith("{\rtf", Wert("SELECT Bemerkung FROM ADR WHERE ID = 1"))
        f = Starte(parAdressID:="1")
        Warte()
        ' TrimEnd drops the trailing line break of the loaded text.
        Assert.Equal("Zahlung in 30 Tagen", Editor(f.PanelLangText).Text.TrimEnd())
        Logic.Instance.BindingSourceAdrSB.Position = 0 ' ALPHA has none
        Warte()
        ' The editor is cleared; nothing is carried over from BETA.
        Assert.Equal("", Editor(f.PanelLangText).Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub FarbmarkierungFuerDieMarkiertenZeilenBleibtNachDemSortierenSichtbar()
        Arbeitsordner()
        Dim f As frmAdressManager = Starte()
        f.MyBechFlex.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        f.MyBechFlex.Rows(1).Selected = True
        f.MyBechFlex.Rows(2).Selected = True
        ' Both marked rows get Farbkennung 'R'.
        Klicke(f.RibbonButton_Rot)
        Assert.Equal("2", Wert("SELECT COUNT(*) FROM ADR WHERE Farbkennung = 'R'"))
        ' A descending sort reorders the rows; the markers must follow their rows.
        Logic.Instance.SetSort("Name1", ComponentModel.ListSortDirection.Descending)
        ' Assert.Same requires the very same shared bitmap, not an equal copy.
        Assert.Same(ColorBitmap.Red, f.MyBechFlex.GetCellRange(1, 0).Image)
        Assert.Same(ColorBitmap.Red, f.MyBechFlex.GetCellRange(2, 0).Image)
        f.MyBechFlex.Rows(2).Selected = True
        Klicke(f.RibbonButton_DeleteColor)
        ' Only the colour of the row marked here is cleared; the count drops from 2 to 1.
        Assert.Equal("1", Wert("SELECT COUNT(*) FROM ADR WHERE Farbkennung = 'R'"))
        Assert.Null(f.MyBechFlex.GetCellRange(2, 0).Image)
        f.Close()
    End Sub

    <Fact>
    Public Sub KategorieFuerMehrereAdressenUndVorgabenAktualisieren()
        Arbeitsordner()
        Dim f As frmAdressManager = Starte(parAdressID:="1")
        Aktiviere(f) ' joins the filter tree to the database
        f.MyBechFlex.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        f.MyBechFlex.Rows(1).Selected = True
        f.MyBechFlex.Rows(2).Selected = True
        ' parAntwort acts on the open dialog: it fills the first TextBox and presses its accept
        ' button.
        Antworte(Sub() Klicke(f.RibbonButton_MehrfachauswahlKategorien), parAntwort:=Sub(dlg)
                                                                                         dlg.Controls.OfType(Of TextBox)().First().Text = "Statik"
                                                                                         dlg.AcceptButton.PerformClick()
                                                                                     End Sub)
        Assert.Equal("2", Wert("SELECT COUNT(*) FROM KAT WHERE KAT_HauptKategorie = 'Statik'"))
        ' The new category appears as a child of the tree's first node.
        Assert.Equal({"Statik"}, f.KatView1.KatTree.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(x) x.Text))

        ' The category and the default value are written directly into the two databases, so only
        ' the refresh button can bring them into the form.
        BPDBEngine.SetUpNonSELECT(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), "INSERT INTO KAT (KAT_AdrID, KAT_HauptKategorie) VALUES (1, 'Ausbau')")
        BPDBEngine.SetUpNonSELECT(DbPath.GetDbPath(DbPath.DatabaseEnum.Vorgaben), "INSERT INTO SKZ1 (SKZ1) VALUES ('Dachdecker')")
        Klicke(f.RibbonButton_VorgabenAktual)
        Assert.Equal({"Ausbau", "Statik"}, f.KatView1.KatTree.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(x) x.Text))
        ' FindStringExact returning 0 means the new entry is the first row of the list.
        Assert.Equal(0, f.cmbSKZ1.FindStringExact("Dachdecker", 0, "SKZ1"))
        Assert.NotEmpty(f.FilterTree1.Nodes.Find("Ausbau", True))
        f.Close()
    End Sub

    <Fact>
    Public Sub SuchkennzeichenFuerMehrereZeilenAendertNurDieAngehaktenUndGibtDasFensterFrei()
        Arbeitsordner()
        Dim db As String = DbPath.GetDbPath(DbPath.DatabaseEnum.ADR)
        ' Both rows start with SKZ1 'Maurer' and SKZ2 'A'.
        BPDBEngine.SetUpNonSELECT(db, "UPDATE ADR SET SKZ1 = 'Maurer', SKZ2 = 'A'")
        Dim f As frmAdressManager = Starte()
        f.MyBechFlex.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        f.MyBechFlex.Rows(1).Selected = True
        f.MyBechFlex.Rows(2).Selected = True
        Antworte(Sub() Klicke(f.RibbonButton_MehrfachAuswSuchKZ), parAntwort:=Sub(dlg)
                                                                                  Dim x As frmMehrfachAuswahlSuchKZ = CType(dlg, frmMehrfachAuswahlSuchKZ)
                                                                                  x.chkSuchK1.Checked = True
                                                                                  x.cmbSKZ2.Text = "B-Kunde"
                                                                                  x.chkSuchK2.Checked = True ' an empty code clears SKZ3
                                                                                  x.cmdOK.PerformClick()
                                                                              End Sub)
        ' DISTINCT gives one row, so both addresses ended alike: SKZ1 kept, SKZ2 set to the new
        ' value, SKZ3 empty.
        Assert.Equal("Maurer|B-Kunde|", Wert("SELECT DISTINCT SKZ1, SKZ2, SKZ3 FROM ADR"))
        ' The new value is also entered once into the SKZ2 default list.
        Assert.Equal(1, BPDBEngine.SetUpSELECT(DbPath.GetDbPath(DbPath.DatabaseEnum.Vorgaben), "SELECT SKZ2 FROM SKZ2 WHERE SKZ2 = 'B-Kunde'").Count)
        ' The form is enabled again after the dialog.
        Assert.True(f.Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub AdressNummerIstDieHoechstePlusEins()
        Dim db As String = Arbeitsordner()
        ' BETA has 1 and ALPHA 2, so the next number is 3.
        Assert.Equal(3, DAL.GetNextUnassignedAdrNr())
        BPDBEngine.SetUpNonSELECT(db, "DELETE FROM ADR")
        ' With an explicit path and no rows the count starts at 1.
        Assert.Equal(1, DAL.GetNextUnassignedAdrNr(db))
    End Sub

    <Fact>
    Public Sub SuchnameAusName2NachEinstellungUndNurWennLeer()
        ' The setting 2 makes Name2 the source of the search name.
        Arbeitsordner("[Adress-Manager\AdrEdit]" & vbLf & "DefaultFieldForSearchName=2")
        Dim f As frmAdressManager = Starte()
        Klicke(f.RibbonButton_NewAddress)
        f.TextBoxName1.Text = "Delta Dach"
        LoeseAus(f.TextBoxName1)
        ' Name1 no longer fills Suchname.
        Assert.Equal("", f.TextBoxSuchname.Text)
        f.TextBoxName2.Text = "Dachdeckerei"
        LoeseAus(f.TextBoxName2)
        Assert.Equal("Dachdeckerei", f.TextBoxSuchname.Text)
        f.TextBoxName2.Text = "Spenglerei"
        LoeseAus(f.TextBoxName2)
        ' An existing Suchname is not overwritten by a later Name2.
        Assert.Equal("Dachdeckerei", f.TextBoxSuchname.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub PlzSetztDenOrtUndBlzDieBankAberDerBankNameAendertDieBlzNicht()
        Arbeitsordner()
        ' BETA gets bank details whose bank name occurs in several rows of the list.
        BPDBEngine.SetUpNonSELECT(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), "UPDATE ADR SET BLZ = '20000000', Bank = 'Bundesbank', BIC = 'MARKDEF1200' WHERE ID = 1")
        Dim f As frmAdressManager = Starte()
        f.TabEdit.SelectedTab = f.TabPageZusAngaben
        f.cBox_Bank.DataSource = DAL.Fill_BLZ_Bank("BANK") ' three rows named "Bundesbank"
        Logic.Instance.BindingSourceAdrSB.Position = 1 ' BETA
        ' BLZ and BIC keep BETA's own values instead of being taken from the first row that
        ' matches the bank name.
        Assert.Equal("20000000|MARKDEF1200", f.cBox_BLZ.Text & "|" & f.cBox_BIC.Text)

        Logic.Instance.BindingSourceAdrSB.Position = 0 ' ALPHA
        ' The lists are bound first, as opening them in the form would do.
        f.cmbPLZ.DataSource = DAL.Fill_PLZ_Ort("PLZ") ' as opening the list does
        f.cBox_BLZ.DataSource = DAL.Fill_BLZ_Bank("BLZ")
        f.TabEdit.SelectedTab = f.TabPageKontakt
        f.cmbPLZ.Focus()
        ' With the focus on the field, typing a postcode fills the town from the list.
        f.cmbPLZ.Text = "50667"
        Assert.Equal("Köln", f.cmbOrt.Text)
        f.TabEdit.SelectedTab = f.TabPageZusAngaben
        f.cBox_BLZ.Focus()
        ' Typing a BLZ fills the bank and the BIC from the BLZ list.
        f.cBox_BLZ.Text = "70000000"
        Assert.Equal("Bundesbank|MARKDEF1700", f.cBox_Bank.Text & "|" & f.cBox_BIC.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub IbanNachModulo97()
        Dim u As New ucIBAN
        ' The account number is padded to ten digits, giving "0532013000", and the check digits
        ' "89" are placed between the country and the bank code.
        Assert.Equal("DE89370400440532013000", u.IBANCalc("DE", "37040044", "532013000"))
        ' Spaces between the groups are accepted.
        Assert.True(u.IBANOK("DE89 3704 0044 0532 0130 00"))
        ' Changing the last digit breaks the mod-97 check.
        Assert.False(u.IBANOK("DE89370400440532013001"))
        ' Without a bank code the result is an empty string.
        Assert.Equal("", u.IBANCalc("DE", "", "532013000"))
    End Sub
End Class
