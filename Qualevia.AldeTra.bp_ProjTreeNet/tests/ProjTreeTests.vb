Public Class ProjTreeTests

    ''' <summary>Each tree kind from the database, and the read rights: a key denied in the rights drops its row.</summary>
    <Theory>
    <InlineData(1100, "", "ST1,ST2,ST4,PR1,PR3,PR6,ST3,PR2,ST-1,PR4")>
    <InlineData(1100, "PR:P300", "ST1,ST2,ST4,PR1,PR6,ST3,PR2,ST-1,PR4")>
    <InlineData(1400, "", "ST1,ST2,ST4,PR1,DIDIN06,KO1,KO2")>
    <InlineData(1400, "KS:P100.BP3KS", "ST1,ST2,ST4,PR1")>
    <InlineData(2200, "", "ST1,ST3,PR2")>
    <InlineData(2200, "RB:P200.BP3RB", "")>
    <InlineData(3200, "", "ST1,ST2,ST4,PR1,LV1,LV2,PR3,LV3")>
    <InlineData(3200, "LV:P100__02.BP3LV", "ST1,ST2,ST4,PR1,LV1,PR3,LV3")>
    <InlineData(4200, "", "ST1,ST2,ST4,PR1,AU1,AU2")>
    <InlineData(4400, "", "ST1,ST2,ST4,PR1,AU1,ZA1,ZA2,AU2,ZA3")>
    <InlineData(4400, "ZA:P100.BP3OB__A17.1__AZ.2", "ST1,ST2,ST4,PR1,AU1,ZA1,AU2,ZA3")>
    <InlineData(4400, "AU:P100.BP3OB__A18.0", "ST1,ST2,ST4,PR1,AU1,ZA1,ZA2")>
    Public Sub BaumJeArt(konst As Integer, verboten As String, erwartet As String)
        Neu()
        If verboten <> "" Then modUserVerwLoginNET.dicUserBerechtigungen(verboten) = {False, False, False}
        Using f As frmProjTree = Zeige(konst)
            ' Orders and payments come when a project row is expanded (its "DU" placeholder goes).
            For Each r As C1.Win.C1FlexGrid.Row In f.C1FlexGrid1.Rows.Cast(Of C1.Win.C1FlexGrid.Row).Where(Function(x) x.UserData.ToString().StartsWith("PR")).ToList()
                r.Node.Expanded = True
            Next
            Assert.Equal(erwartet, Keys(f))
        End Using
    End Sub

    ''' <summary>A saved ProNr filter chosen in the combo, then the filter dialog (ProNr, level, hide closed), then clearing the level.</summary>
    <Fact>
    Public Sub Filter()
        Neu("[Projektfilter]" & vbLf & "ALLGEMEIN=P3")
        Using f As frmProjTree = Zeige(3200)
            f.cmbProFilter.SelectedIndex = 1
            Assert.Equal("ST1,ST2,PR3,LV3", Keys(f))

            Antworte(Of frmProjektfilter)(Sub(d)
                                              d.cmbFilter.Text = "P"
                                              d.cmbStruktur.SelectedIndex = 3
                                              d.chkAbgeschlosseneProsAusbleneden.Checked = True
                                              d.cmdOK.PerformClick()
                                          End Sub)
            f.btnProFilter.PerformClick()
            Assert.Equal("ST1,ST2,ST4,PR1,LV1,LV2", Keys(f))
            Assert.Contains("Schulen", f.lblHutStrukturBez.Text)
            Assert.Equal("-1", Bechwin_Eintrag("Projektfilter", "NurAktivStatus", ""))

            f.btnDelStrukturfilter.PerformClick()
            Assert.Equal("ST1,ST2,ST4,PR1,LV1,LV2,PR3,LV3", Keys(f))
        End Using
    End Sub

    ''' <summary>
    ''' The LFDNR rule: a level before/after the selected one goes to the midpoint with its neighbour (Archiv,
    ''' hidden, counts), or +1 without one; a sub-level goes after the last child. The new level is then deleted.
    ''' </summary>
    <Theory>
    <InlineData("ST3", False, True, 1.5)>
    <InlineData("ST3", False, False, 2.5)>
    <InlineData("ST4", False, False, 2.0)>
    <InlineData("ST2", True, False, 2.0)>
    Public Sub NeueUndGeloeschteHierarchie(auswahl As String, unter As Boolean, vor As Boolean, lfdnr As Double)
        Neu()
        Using f As frmProjTree = Zeige(1100)
            Waehle(f, auswahl)
            Antworte(Of frmNeueHierarchie)(Sub(d)
                                               d.txtHierarchieBez.Text = "Neu"
                                               d.optVor.Checked = vor
                                               d.cmdOK.PerformClick()
                                           End Sub)
            If unter Then f.ToolStripButtonNeueUnterhierarchie.PerformClick() Else f.ToolStripButtonNeueHierarchie.PerformClick()
            Dim neu As Hashtable = BPDBEngine.SetUpSELECT(Ordner & "PROJEKT.BP3DB", "SELECT ID, LFDNR FROM Projektverwaltung WHERE StrukturBez = 'Neu'").Single()
            Assert.Equal(lfdnr, neu("LFDNR"))
            Assert.Equal("ST" & neu("ID").ToString(), f.C1FlexGrid1.Rows(f.C1FlexGrid1.Row).UserData)

            Antworte(Of Form)(Sub(d) d.DialogResult = DialogResult.Yes)
            f.ToolStripButtonLoescheHierarchie.PerformClick()
            Assert.Empty(BPDBEngine.SetUpSELECT(Ordner & "PROJEKT.BP3DB", "SELECT ID FROM Projektverwaltung WHERE StrukturBez = 'Neu'"))
            Assert.DoesNotContain("ST" & neu("ID").ToString(), Keys(f))
        End Using
    End Sub

    ''' <summary>A new project goes into the level of the selected row (found from a project row upwards).</summary>
    <Fact>
    Public Sub NeuesProjekt()
        Neu()
        Using f As frmProjTree = Zeige(1100)
            Waehle(f, "PR1")
            Antworte(Of Form)(Sub(d)
                                  d.Controls.OfType(Of TextBox).First().Text = "P700"
                                  d.AcceptButton.PerformClick()
                              End Sub)
            f.NeuToolStripButton.PerformClick()
            Dim p As Hashtable = BPDBEngine.SetUpSELECT(Ordner & "PROJEKT.BP3DB", "SELECT ID, StrukturID FROM Projekt WHERE ProNr = 'P700'").Single()
            Assert.Equal(4, p("STRUKTURID"))
            Assert.Equal("PR" & p("ID").ToString(), f.C1FlexGrid1.Rows(f.C1FlexGrid1.Row).UserData)
        End Using
    End Sub

    ''' <summary>The take button returns the selected row's key with OK; closing saves the settings.</summary>
    <Fact>
    Public Sub AuswahlUebernehmen()
        Neu()
        Dim f As frmProjTree = Zeige(3200)
        Waehle(f, "LV2")
        f.ToolStripButtonTakeOk.PerformClick()
        Assert.Equal("LV2", f.OutAufrufparameter)
        Assert.Equal(DialogResult.OK, f.DialogResult)
        Assert.True(f.IsDisposed)
        Assert.Equal("-1", Bechwin_Eintrag("bp_ProjTreeNet", "ShowStruktur", ""))
        Assert.NotEqual("", Bechwin_Eintrag("bp_ProjTreeNet", "FRMStartLocationSize", ""))
    End Sub

    ''' <summary>Letters typed in the tree select the row that starts with them; the dialog's mnemonics (&amp;OK, &amp;Abbrechen) don't take them.</summary>
    <Fact>
    Public Sub TippenImBaumWaehltDieZeile()
        Neu()
        Using f As frmProjTree = Zeige(1100)
            Waehle(f, "ST1")
            f.C1FlexGrid1.Col = f.C1FlexGrid1.Tree.Column
            f.C1FlexGrid1.Focus()
            ' Each WM_CHAR as the message loop hands it on: first to PreProcessMessage (the form's mnemonics), then to the grid.
            For Each c As Char In "Hochbau"
                Dim m As Message = Message.Create(f.C1FlexGrid1.Handle, &H102, New IntPtr(AscW(c)), IntPtr.Zero)
                If Not f.C1FlexGrid1.PreProcessMessage(m) Then GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.C1FlexGrid1, {m})
            Next
            Assert.Equal("ST2", f.C1FlexGrid1.Rows(f.C1FlexGrid1.Row).UserData)
            Assert.True(f.Visible)
        End Using
    End Sub

    ''' <summary>The search finds a text inside a row ("contains"), also after the tree had the focus again.</summary>
    <Fact>
    Public Sub SucheFindetTextInDerZeile()
        Neu()
        Using f As frmProjTree = Zeige(1100)
            Waehle(f, "ST4") ' Schulen: the next row, P100's, has "Schule" inside
            f.ToolStripButtonSearch.PerformClick()
            Dim d As Form = Application.OpenForms.Cast(Of Form).Last()
            d.Focus()
            f.C1FlexGrid1.Focus()
            d.Controls.OfType(Of TextBox).Single().Text = "Schule"
            d.AcceptButton.PerformClick()
            Assert.Equal("PR1", f.C1FlexGrid1.Rows(f.C1FlexGrid1.Row).UserData)
        End Using
    End Sub

    ''' <summary>The structure filter's clause: the level and all levels below it (plus 0 for unassigned projects).</summary>
    <Fact>
    Public Sub StrukturIdsUnterEinerStufe()
        Neu()
        Assert.Equal("2, 4, 3, 5", GetAllSubStrukIds(1, True, Nothing))
        Using f As New frmProjTree
            Assert.Equal("([Projekt].[StrukturId] IN (2, 4, 0) OR [Projekt].[StrukturId] IS NULL) ", f.GetProHutWhereClause(2, True))
        End Using
    End Sub

End Class
