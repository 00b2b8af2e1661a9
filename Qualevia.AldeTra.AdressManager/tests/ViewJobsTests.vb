Imports System.Reflection

''' <summary>Views, navigation, search, letter bar, filter tree, sorting, grid layout, options, LV overview, project sums.</summary>
Public Class ViewJobsTests

    ''' <summary>A click (left unless told) on the tree node with that text, as the tree view raises it.</summary>
    Private Shared Sub KlickeKnoten(parTree As TreeView, parText As String, Optional parTaste As MouseButtons = MouseButtons.Left)
        ' Depth-first: a node yields itself on a text match, or else the first match among its
        ' children, so the first match in tree order wins. With no match the result is Nothing.
        Dim suche As Func(Of TreeNodeCollection, TreeNode) = Function(nn) nn.Cast(Of TreeNode).Select(Function(n) If(n.Text = parText, n, suche(n.Nodes))).FirstOrDefault(Function(n) n IsNot Nothing)
        ' OnNodeMouseClick is protected, so it is invoked through reflection; it raises
        ' NodeMouseClick with one click at point (0, 0).
        GetType(TreeView).GetMethod("OnNodeMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(parTree, {New TreeNodeMouseClickEventArgs(suche(parTree.Nodes), parTaste, 1, 0, 0)})
    End Sub

    ''' <summary>Projects (ID 1…) with LVs (ProjektID, AuftragnehmerId …) and bidders (BieterID, LVID, AdrID, Aufsumme, VergabeDatum …) in PROJEKT.BP3DB.</summary>
    Private Shared Sub Projekt(d As String, parProNr As String(), parLVs As Object(), parBieter As Object())
        For i As Integer = 0 To parProNr.Length - 1
            ' Project IDs are 1-based positions in parProNr, so {"P1"} becomes project 1.
            BPDBEngine.SetUpNonSELECT(d & "PROJEKT.BP3DB", "INSERT INTO Projekt (ID, ProNr) VALUES (@p0, @p1)", i + 1, parProNr(i))
        Next
        ' parLVs is read in pairs (ProjektID, AuftragnehmerId), and the LV number is the pair
        ' index plus one in two digits: the pairs {1, 7, 1, 8} give "01" with contractor 7 and
        ' "02" with contractor 8.
        For i As Integer = 0 To parLVs.Length - 1 Step 2
            BPDBEngine.SetUpNonSELECT(d & "PROJEKT.BP3DB", "INSERT INTO LVHeader (ProjektID, LVNr, AuftragnehmerId) VALUES (@p0, @p1, @p2)", parLVs(i), Format(i \ 2 + 1, "00"), parLVs(i + 1))
        Next
        For i As Integer = 0 To parBieter.Length - 1 Step 5
            ' parBieter is read in groups of five that fill the five columns in order, so {7, 1,
            ' 1, 100.0, Nothing} is bidder 7 on LV 1 for address 1 with a sum of 100 and no date.
            BPDBEngine.SetUpNonSELECT(d & "PROJEKT.BP3DB", "INSERT INTO LVAdr (BieterID, LVID, AdrID, Aufsumme, VergabeDatum) VALUES (@p0, @p1, @p2, @p3, @p4)", parBieter.Skip(i).Take(5).ToArray())
        Next
    End Sub

    Private Shared Function Suchnamen(f As frmAdressManager) As String()
        ' Row 0 is the header, so rows 1 to Count-1 give each data row's Suchname in grid order.
        Return Enumerable.Range(1, f.MyBechFlex.Rows.Count - 1).Select(Function(r) CStr(f.MyBechFlex(r, "Suchname"))).ToArray()
    End Function

    ''' <summary>Runs parAktion while a timer hands each dialog that opens meanwhile to parDialog.</summary>
    Private Shared Sub MitDialog(parAktion As Action, parDialog As Action(Of Form))
        ' The timer runs on the UI thread, so it fires only while parAktion pumps messages, as a
        ' modal dialog's loop does.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' The last open modal form is taken, and the timer stops before
                               ' parDialog runs, so each call handles one dialog once.
                               Dim d As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal)
                               If d IsNot Nothing Then t.Stop() : parDialog(d)
                           End Sub
        t.Start()
        parAktion()
        ' If no dialog opened, parDialog is never called and the timer is simply disposed.
        t.Dispose()
    End Sub

    <Fact>
    Public Sub AnsichtenDesAnsichtTabsSchaltenUndSetzenDenViewModeDenTakeLiest()
        Arbeitsordner()
        Dim f As frmAdressManager = Starte(parAdressID:="1") ' on BETA, the 2nd row: the SB view has one
        Klicke(f.RibbonToggleButton_SBview)
        ' The SB view has ViewMode 2 and holds only BETA's contact, so the grid shows the header
        ' plus one row.
        Assert.Equal({"2", "AdressManager_ViewSachbearbeiter", "Hans Beta"}, {f.ViewMode, f.MyBechFlex.BechFLEXname, CStr(f.MyBechFlex(1, "SB_Name"))})
        Assert.Equal(2, f.MyBechFlex.Rows.Count)
        Klicke(f.RibbonButton_Aktualisieren) ' reopens in the address view
        Klicke(f.RibbonToggleButton_AnsichtSB) ' the menu's twin of the view button, not pressed
        ' Two rows as in the SB view, not the three of the address view.
        Assert.Equal(2, f.MyBechFlex.Rows.Count)
        Klicke(f.RibbonToggleButton_COMPLETEview)
        Assert.Equal({"3", "AdressManager_ViewAdrSB"}, {f.ViewMode, f.MyBechFlex.BechFLEXname})
        ' The complete view shows three rows here; with the extra SB row in StartTests it shows
        ' four.
        Assert.Equal(3, f.MyBechFlex.Rows.Count)
        Klicke(f.RibbonToggleButton_ADRview)
        Assert.Equal({"1", "schema_AdrMngr"}, {f.ViewMode, f.MyBechFlex.BechFLEXname})
        ' The view toggles act as a group: pressing the address view releases the complete view.
        Assert.True(f.RibbonToggleButton_ADRview.Pressed And Not f.RibbonToggleButton_COMPLETEview.Pressed)
        f.Close()
    End Sub

    <Fact>
    Public Sub NavigationAuswahlUndStatuszeile()
        Arbeitsordner()
        Dim f As frmAdressManager = Starte()
        Dim bs As BindingSource = Logic.Instance.BindingSourceAdrSB
        Klicke(f.RibbonButton_MoveLast_Record)
        ' The BindingSource position is 0-based, while the grid row counts the header, so the last
        ' record is position 1 and grid row 2.
        Assert.Equal({1, 2}, {bs.Position, f.MyBechFlex.Row})
        Klicke(f.RibbonButton_MovePrevious_Record)
        Assert.Equal(0, bs.Position)
        Klicke(f.RibbonButton_MoveNext_Record)
        Assert.Equal(1, bs.Position)
        Klicke(f.RibbonButton_MoveFirst_Record)
        Klicke(f.RibbonButton_SelectAll)
        ' SelectAll selects both data rows but leaves the position on the first record.
        Assert.Equal({0, 2}, {bs.Position, f.MyBechFlex.Rows.Selected.Count})
        ' A click on a selected row (where a drag may start): the status bar shows that row's position at once.
        Dim rc As Rectangle = f.MyBechFlex.GetCellRect(2, 1)
        ' The protected mouse handlers are invoked in the order of a real click, at a point 2
        ' pixels inside the cell of row 2.
        For Each m As String In {"OnMouseDown", "OnClick", "OnMouseUp"}
            GetType(Control).GetMethod(m, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.MyBechFlex, {New MouseEventArgs(MouseButtons.Left, 1, rc.X + 2, rc.Y + 2, 0)})
        Next
        ' The status bar shows the position and the total, counted from 1.
        Assert.Equal("2 / 2", f.StatusRecsCount.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub SchnellsucheSpringtZumErstenTrefferUndWeiterSuchenReihumMitEinemLeerschritt()
        Arbeitsordner()
        Dim f As frmAdressManager = Starte(parAdressID:="1")
        Dim bs As BindingSource = Logic.Instance.BindingSourceAdrSB
        ' Setting the text alone starts the search; the loop below waits up to 50 rounds of 20 ms
        ' for position 0, the first match ALPHA.
        f.ToolStripTextBoxSuchen.Text = "*a" ' ALPHA and BETA
        For i As Integer = 1 To 50
            Application.DoEvents()
            If bs.Position = 0 Then Exit For
            Threading.Thread.Sleep(20)
        Next
        Dim positionen As New List(Of Integer) From {bs.Position}
        For i As Integer = 1 To 3
            f.ToolStripButtonWeiterSuchen.PerformClick()
            positionen.Add(bs.Position)
        Next
        ' ALPHA (0), then BETA (1), then BETA again, then ALPHA: after the last match one press
        ' stays put before the search wraps to the first.
        Assert.Equal({0, 1, 1, 0}, positionen)
        Assert.True(f.ToolStripTextBoxSuchen.Control.Width >= 175)
        f.Close()
    End Sub

    <Fact>
    Public Sub BuchstabenleisteSpringtZurErstenAdresseMitDemBuchstaben()
        Arbeitsordner()
        Dim f As frmAdressManager = Starte()
        Dim bs As BindingSource = Logic.Instance.BindingSourceAdrSB
        f.LetterPanel.SelectedIndex = 2 ' B
        ' BETA is the first Suchname starting with B and sits at position 1.
        Assert.Equal(1, bs.Position)
        f.LetterPanel.SelectedIndex = 26 ' Z: none, the position stays
        Assert.Equal(1, bs.Position)
        f.LetterPanel.SelectedIndex = 1 ' A: the first row counts only for A
        Assert.Equal(0, bs.Position)
        f.Close()
    End Sub

    <Fact>
    Public Sub FilterbaumFiltertNachFarbeFeldProjektUndLangtextUndFilterAusBleibtStehen()
        Dim db As String = Arbeitsordner(), d As String = IO.Path.GetDirectoryName(db) & IO.Path.DirectorySeparatorChar
        BPDBEngine.SetUpNonSELECT(db, "UPDATE ADR SET Farbkennung = @p0 WHERE ID = 1", "R")
        ' ALPHA (ID 2) gets a note stored as RTF bytes, so the long-text filter has to find "holz"
        ' inside "Holzbau" in the RTF.
        BPDBEngine.SetUpNonSELECT(db, "UPDATE ADR SET Bemerkung = @p0 WHERE ID = 2", Text.Encoding.ASCII.GetBytes("{\rtf1\ansi Holzbau seit 1990}"))
        ' a field group NAME1 (ID 5) with a single-field filter
        For Each z As Object() In {New Object() {2, "", "NAME1", "-Field;10"}, New Object() {5, "", "Alpha", "SFF;AND" & vbTab & "ADR.Name1" & vbTab & "LIKE" & vbTab & "Alpha*"}}
            ' Each row gives ParentID, Key, Text and Tag; the second row's Tag joins the
            ' connective, field, operator and pattern with tabs.
            BPDBEngine.SetUpNonSELECT(d & "AdrConfig.BP3DB", "INSERT INTO Tree_Filter (ParentID, [Key], [Text], [Tag]) VALUES (@p0, @p1, @p2, @p3)", z)
        Next
        ' One project with LV 01 whose contractor is bidder 1, address 1 (BETA), which the
        ' "Auftragnehmer" node filters for.
        Projekt(d, {"P1"}, {1, 1}, {1, 1, 1, 100.0, #3/1/2024#})
        Dim f As frmAdressManager = Starte(parAdressID:="2")
        Aktiviere(f)
        ' The right click raises the node's context menu.
        KlickeKnoten(f.FilterTree1, "Filtern im Langtext", MouseButtons.Right) ' its menu: "Filter hinzufügen", keyword "holz"
        ' ctxMenu is a non-public field of the tree control, read through reflection to reach its
        ' items.
        Dim menue As ContextMenuStrip = f.FilterTree1.GetType().GetField("ctxMenu", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f.FilterTree1)
        Antworte(Sub() menue.Items.Cast(Of ToolStripItem).First(Function(x) x.Text = "Filter hinzufügen").PerformClick()) ' no keyword: no filter
        Assert.Equal("Filter: Aus", f.FilterStatusAnzeige.Text)
        Antworte(Sub() menue.Items.Cast(Of ToolStripItem).First(Function(x) x.Text = "Filter hinzufügen").PerformClick(),
                 parAntwort:=Sub(dlg)
                                 ' The keyword dialog must hold exactly one text box; accepting it
                                 ' adds a "holz" node and selects it.
                                 dlg.Controls.OfType(Of TextBox).Single().Text = "holz"
                                 dlg.AcceptButton.PerformClick()
                             End Sub)
        Assert.Equal({"holz", "ALPHA"}, {f.FilterTree1.SelectedNode.Text, String.Join(",", Suchnamen(f))})
        Dim ergebnis As New List(Of String)
        For Each s As String In {"Rot", "Alpha", "holz", "Auftragnehmer"}
            KlickeKnoten(f.FilterTree1, s)
            ergebnis.Add(String.Join(",", Suchnamen(f)))
        Next
        ' Rot gives BETA (colour R), Alpha gives ALPHA by Name1 LIKE Alpha*, holz gives ALPHA by
        ' its RTF note, and Auftragnehmer gives BETA as the LV contractor.
        Assert.Equal({"BETA", "ALPHA", "ALPHA", "BETA"}, ergebnis)
        ' The last filter leaves only BETA, so the detail fields follow it, away from the ALPHA
        ' the form started on.
        Assert.Equal({"Filter: AKTIV", "Beta Bau GmbH"}, {f.FilterStatusAnzeige.Text, f.TextBoxName1.Text})
        Klicke(f.RibbonButton_FilterRaus)
        Assert.Equal({"ALPHA", "BETA"}, Suchnamen(f))
        ' Removing the filter shows both rows again and keeps the current record on BETA.
        Assert.Equal({"Filter: Aus", "BETA"}, {f.FilterStatusAnzeige.Text, CStr(Logic.Instance.BindingSourceAdrSB.Current.Suchname)})
        f.Close()
        ' After a new start the "holz" node is still in the tree and still filters to ALPHA.
        f = Starte()
        Aktiviere(f)
        KlickeKnoten(f.FilterTree1, "holz")
        Assert.Equal({"ALPHA"}, Suchnamen(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub MehrstufigeSortierungDesSortierbaumsOrdnetNachAllenStufen()
        Dim db As String = Arbeitsordner()
        ' @p0 fills both ID and AdrNr, so GAMMA is ID 3 with AdrNr 3.
        BPDBEngine.SetUpNonSELECT(db, "INSERT INTO ADR (ID, AdrNr, Suchname) VALUES (@p0, @p0, @p1)", 3, "GAMMA")
        ' ALPHA (ID 2) gets Köln, and every other address gets Bonn.
        BPDBEngine.SetUpNonSELECT(db, "UPDATE ADR SET Ort = CASE ID WHEN @p0 THEN @p1 ELSE @p2 END", 2, "Köln", "Bonn")
        Dim f As frmAdressManager = Starte()
        Aktiviere(f) ' fills the sort tree
        Dim tree As TreeView = f.MultiSortEdit1.myTreeView
        tree.Nodes(0).Nodes.Add("Ort DESC, Suchname DESC", "Ort DESC, Suchname DESC") ' as frmMultiSort's OK adds it
        KlickeKnoten(tree, "Ort DESC, Suchname DESC")
        ' Ort DESC puts Köln (ALPHA) before Bonn; within Bonn, Suchname DESC puts GAMMA before
        ' BETA.
        Assert.Equal({"ALPHA", "GAMMA", "BETA"}, Suchnamen(f))
        KlickeKnoten(tree, "Ort") ' a field: Ort, then Suchname, ascending
        ' Bonn comes first with BETA then GAMMA, then Köln with ALPHA.
        Assert.Equal({"BETA", "GAMMA", "ALPHA"}, Suchnamen(f))
        ' Only the clicked field is stored as LastSort, and the new start below sorts by it again.
        Assert.Equal("Ort", Logic.Instance.LastSort)
        f.Close()
        f = Starte()
        Assert.Equal({"BETA", "GAMMA", "ALPHA"}, Suchnamen(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub SpaltenlayoutJeAnsichtAusDemSchemaAuchNachAktualisieren()
        Dim db As String = Arbeitsordner("[BechFlex]" & vbLf & "schema_AdrMngr=Suchname,90;AdrNr,-1")
        Dim f As frmAdressManager = Starte()
        ' Names the visible data columns in column order, skipping the fixed column 0.
        Dim sichtbar = Function() String.Join(";", f.MyBechFlex.Cols.Cast(Of C1.Win.C1FlexGrid.Column).Where(Function(c) c.Index > 0 AndAlso c.Visible).Select(Function(c) c.Name))
        Assert.Equal("Suchname;AdrNr", sichtbar())
        BPDBEngine.SetUpNonSELECT(db, "INSERT INTO ADR (ID, AdrNr, Suchname) VALUES (@p0, @p0, @p1)", 3, "GAMMA")
        Klicke(f.RibbonButton_Aktualisieren)
        ' The refresh keeps the schema layout and loads GAMMA, so there are three data rows.
        Assert.Equal({"Suchname;AdrNr", "3"}, {sichtbar(), CStr(f.MyBechFlex.Rows.Count - 1)})
        Klicke(f.RibbonToggleButton_SBview) ' no schema saved: every column
        Assert.Contains("SB_Name", sichtbar())
        f.Close()
    End Sub

    <Fact>
    Public Sub ErweiterteOptionenSchreibenIniUndZusatzfeldnamenUndDasFensterZeigtSie()
        Arbeitsordner("[Adress-Manager\ExtendedOptions]" & vbLf & "AdrToClipMask={ADR.Name1}" & vbLf & "AdrToClipMask2={ADR.Strasse}") ' a longer mask in two pieces
        Dim f As frmAdressManager = Starte()
        MitDialog(Sub() Klicke(f.RibbonButton_ErweiterteOptionen),
                  Sub(d)
                      Dim o As frmErwOptionen = DirectCast(d, frmErwOptionen)
                      o.txtFeldName1.Text = "Kundennr"
                      o.chkZusatzSpaltenZeigen.Checked = True
                      o.cbDefaultFieldForSearchName1.Checked = True
                      o.tbFieldListMask.Text = "{ADR.Name1}" & vbCrLf & "{ADR.Ort}"
                      ' Switching the selection saves the typed ADR mask before the contact-person
                      ' text is entered.
                      o.obFieldListMaskSelection1.PerformClick() ' the contact-person mask
                      o.tbFieldListMask.Text = "{SB.SB_Name}"
                      ' Going to selection 0 and back to 1 before OK must keep both masks, as the
                      ' ini checks below show.
                      o.obFieldListMaskSelection0.PerformClick()
                      o.obFieldListMaskSelection1.PerformClick()
                      o.cmdOK.PerformClick()
                  End Sub)
        ' The name comes back followed by four Chr(158) characters, as ReadSpaltenNamen1_4 returns
        ' it.
        Assert.Equal("Kundennr" & Chr(158) & Chr(158) & Chr(158) & Chr(158), DAL.Instance.ReadSpaltenNamen1_4())
        Assert.Equal({"Kundennr", "Kundennr"}, {f.LabelFeld1.Text, f.MyBechFlex.Cols("Feld1").Caption})
        Dim ini As String = IO.File.ReadAllText(Environ("ALDETRA_INI"))
        Assert.Contains("ZusatzSpaltenZeigen=True", ini)
        ' The line break is stored as {13}{10}, and the whole mask fits one key, so the old second
        ' piece with {ADR.Strasse} is removed.
        Assert.Contains("AdrToClipMask={ADR.Name1}{13}{10}{ADR.Ort}", ini)
        Assert.DoesNotContain("{ADR.Strasse}", ini)
        Assert.Contains("SBToClipMask={SB.SB_Name}", ini)
        Assert.Contains("DefaultFieldForSearchName=2", ini)
        f.Close()
    End Sub

    <Fact>
    Public Sub LvUebersichtZeigtLvsUndAuftraegeUndStartetAngebotUndAva()
        Dim d As String = IO.Path.GetDirectoryName(Arbeitsordner()) & IO.Path.DirectorySeparatorChar
        ' Bidder 7 on LV 1 and bidder 9 on LV 2 are both address 1, with sums of 100 and 40; LV
        ' 01's contractor is 7.
        Projekt(d, {"P1"}, {1, 7, 1, 8}, {7, 1, 1, 100.0, Nothing, 9, 2, 1, 40.0, Nothing}) ' LV 01 awarded to it, LV 02 only bid
        Dim stub As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/programs/stand-in.sh"))
        For Each p As String In {"Angebot.exe", "ava.exe"}
            ' Both program names become symbolic links to the same script, which writes the log
            ' lines checked below.
            Process.Start("ln", "-s " & stub & " " & d & p).WaitForExit()
        Next
        Environment.SetEnvironmentVariable("ALDETRA_PROGRAM_LOG", d & "programme.log")
        Dim f As frmAdressManager = Starte(parAdressID:="1")
        Klicke(f.RibbonButtonLV_Uebersicht_Adresse)
        Dim lv As frmLVSearch = Application.OpenForms.OfType(Of frmLVSearch).Single()
        Dim g = lv.FlexAdrOrd
        ' Cells are joined with spaces: "P1 01 100  " has its sum in Aufsumme with two empty
        ' cells, while "P1 02  40 " has only an AufsummeReal of 40.
        Assert.Equal({"P1 01 100  ", "P1 02  40 "}, Enumerable.Range(1, 2).Select(Function(r) String.Join(" ", {"PRONR", "LVNR", "Aufsumme", "AufsummeReal", "VergabeDatum"}.Select(Function(c) g.TextMatrix(r, g.ColIndex(c))))))
        ' The caption ends with the awarded sum of 100 in grouped, two-decimal form and then EUR.
        Assert.EndsWith(Format(100, "##,###,##0.00") & " EUR", lv.Text)
        ' Row 2 selects LV 02, whose bidder 9 shows up in the Angebot.exe log line.
        g.Row = 2
        lv.cmdAngebotLaden.PerformClick()
        lv.cmdLVBearbeiten.PerformClick()
        ' Waits up to 50 rounds of 50 ms until both program starts are logged.
        For i As Integer = 1 To 50
            If IO.File.Exists(d & "programme.log") AndAlso IO.File.ReadAllLines(d & "programme.log").Length = 2 Then Exit For
            Threading.Thread.Sleep(50)
        Next
        ' Sorted ordinally, since the two programs may log in either order.
        Assert.Equal({"Angebot.exe [2] [P1__02] [9] [0]", "ava.exe [1] [P1__02]"}, IO.File.ReadAllLines(d & "programme.log").OrderBy(Function(x) x, StringComparer.Ordinal))
        Environment.SetEnvironmentVariable("ALDETRA_PROGRAM_LOG", Nothing)
        lv.Close()
        f.Close()
    End Sub

    <Fact>
    Public Sub AuftragssummenGehenMitAdresseUndSuchnamenAnDenServerNurMitRecht()
        Arbeitsordner()
        Dim f As frmAdressManager = Starte(parAdressID:="1")
        Dim titel As New List(Of String)
        ' The right is written as -1 and then 0, and the same form is used for both rounds.
        For Each recht As String In {"-1", "0"}
            ModBpIniNET.Bechwin_Schreiben("Benutzerrechte", "PROJ_SUM_SEHEN", recht)
            MitDialog(Sub() Klicke(f.RibbonButtonAuftragssumme_Projekte), Sub(d)
                                                                             titel.Add(d.Text)
                                                                             d.Close()
                                                                         End Sub)
        Next
        ' With the right, the dialog title carries the current address's Suchname.
        Assert.Equal("Auftragssummen BETA", titel(0))
        Assert.DoesNotContain("Auftragssummen", titel(1)) ' the sign-in's refusal
        f.Close()
    End Sub
End Class
