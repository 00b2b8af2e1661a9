Imports System.Reflection

''' <summary>
''' Each test calls Anlegen before it builds a tree, and reads filter rows back through
''' cDbLogic.dbLogic.
''' </summary>
Public Class FilterTreeTests

    <Fact>
    Public Sub KlickWendetDenFilterDesKnotensAn()
        Anlegen()
        Using tree As New FilterTree()
            Dim angewandt As New List(Of cFilterBase), langtext As New List(Of String)
            ' Every applied filter is collected, so after each click the loop can check the newest
            ' one through angewandt.Last().
            AddHandler tree.FilterApply, Sub(s, e) angewandt.Add(e.AppliedFilter)
            AddHandler tree.FilterApplyLangtext, Sub(w) langtext.Add(w)
            ' The node assertions run straight after this assignment, so the tree is expected to
            ' hold its nodes once InterfaceDB is set.
            tree.InterfaceDB = DatabaseWrapper.Instance
            Assert.Equal({"CUSTOM_FILTERS", "GENERAL_FILTERS"}, tree.Nodes.Cast(Of TreeNode).Select(Function(n) n.Name))
            ' A single-field filter hangs below a group node, which hangs below
            ' SINGLE_FIELD_FILTERS; a multi-field filter hangs directly below MULTI_FIELD_FILTERS.
            Assert.Equal("SINGLE_FIELD_FILTERS", Knoten(tree, "Berliner").Parent.Parent.Name)
            Assert.Equal("MULTI_FIELD_FILTERS", Knoten(tree, "Schulz oder Bonn").Parent.Name)

            ' each kind of filter, and the addresses that DAL then shows
            For Each kv In New Dictionary(Of String, Integer()) From {
                    {"COLOR_FILTER_RED", {1}}, {"Kunde", {1, 2}}, {"Gold", {2}}, {"AS_FILTERS", {2, 3}}, {"Maler", {2}}, {"AU_FILTERS", {2}},
                    {"P-01", {2}}, {"BI_FILTERS", {1, 2}}, {"BA_FILTERS", {3}}, {"Berliner", {1, 3}}, {"Schulz oder Bonn", {2, 3}}}
                ' Category roots such as AS_FILTERS, BI_FILTERS and BA_FILTERS are clicked too,
                ' and each of them applies a filter of its own.
                Dim n As TreeNode = Knoten(tree, kv.Key)
                Privat(tree, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(n, MouseButtons.Left, 1, 0, 0))
                ' The applied filter is the very object held in the node's Tag.
                Assert.Same(n.Tag, angewandt.Last())
                Assert.Equal(kv.Value, Adressen(angewandt.Last()))
            Next
            ' Eleven keys give eleven filters, so each click raised FilterApply exactly once.
            Assert.Equal(11, angewandt.Count)
            ' Indexes follow the dictionary order: 0 is COLOR_FILTER_RED, 1 is Kunde, 2 is Gold,
            ' and 5 is AU_FILTERS, whose filter is named "Auftragnehmer_" and has an empty FROM
            ' expression.
            Assert.Equal({True, False, True, True}, {angewandt(0).Name.Contains("COLOR_FILTER"), angewandt(1).Name.Contains("]_UK["),
                                                     angewandt(2).Name.Contains("]_UK["), angewandt(5).Name = "Auftragnehmer_" AndAlso angewandt(5).SqlFromExpression = ""})
            Assert.Equal("Schulz oder Bonn", angewandt.Last().Name)

            ' a long-text keyword goes to FilterApplyLangtext; the context menu applies a category filter as a filter
            Privat(tree, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(Knoten(tree, "Abc"), MouseButtons.Left, 1, 0, 0))
            ' The menu handler is called with a Nothing sender, so it has to find its target
            ' through SelectedNode.
            tree.SelectedNode = Knoten(tree, "Kunde")
            Privat(tree, "ctxMenuItem_ApplyFilter", Nothing, EventArgs.Empty)
            ' The long-text node raised FilterApplyLangtext exactly once, with its node text as
            ' the keyword.
            Assert.Equal({"Abc"}, langtext)
            Assert.Same(tree.SelectedNode.Tag, angewandt.Last())
        End Using
    End Sub

    <Fact>
    Public Sub FeldFilterKommenAusTreeFilterWieGespeichert()
        Anlegen()
        Using tree As New FilterTree()
            tree.InterfaceDB = DatabaseWrapper.Instance
            ' a single-field filter on a field without group yet: group row below Quick, then the filter below it
            Ausfuellen(Of frmSFFedit)(Sub(f)
                                          ' The apostrophe in the value comes back doubled in the
                                          ' SQL, as 'O''Neil*'.
                                          Bedingung(f, "SB.SB_Name", "LIKE", "O'Neil*")
                                          f.Controls.OfType(Of TextBox).First().Text = "Iren"
                                      End Sub)
            tree.SelectedNode = Knoten(tree, "SINGLE_FIELD_FILTERS")
            Privat(tree, "ctxMenuItem_SFF_AddFilter", Nothing, EventArgs.Empty)
            ' a multi-field filter of two conditions, named after the first
            Ausfuellen(Of frmMFFedit)(Sub(f)
                                          Dim neu As Button = f.Controls.OfType(Of Button).First()
                                          ' Each condition is entered and then added with the
                                          ' first button, and OR is chosen between the two.
                                          Bedingung(f, "ADR.Ort", "=", "Bonn") : neu.PerformClick()
                                          f.Controls.OfType(Of ComboBox).First().SelectedItem = "OR"
                                          Bedingung(f, "ADR.Farbkennung", "=", "R") : neu.PerformClick()
                                      End Sub)
            tree.SelectedNode = Knoten(tree, "MULTI_FIELD_FILTERS")
            Privat(tree, "ctxMenuItem_MFF_AddFilter", Nothing, EventArgs.Empty)
            ' No name is typed for the multi-field filter, so it takes the text of its first
            ' condition, "Ort = Bonn".
            Assert.Equal({"Iren", "Ort = Bonn"}, {Knoten(tree, "SB_Name").Nodes(0).Text, Knoten(tree, "MULTI_FIELD_FILTERS").Nodes(0).Text})
        End Using

        ' The rows are read after the tree is disposed, so what follows checks what was stored and
        ' not the tree itself.
        Dim zeilen As List(Of cDbFilterEntry) = cDbLogic.dbLogic.DbGetFilterEntries().ToList()
        ' Rows 8 and 9 are IDs 9 and 10: the group row SB_Name below row 2, with a tag that names
        ' row 10, and the filter row below 9, whose tag is "SFF;AND" followed by field, operator
        ' and value separated by tabs.
        Assert.Equal({(9, 2, "SB_Name", "-Field;10"), (10, 9, "Iren", "SFF;AND" & vbTab & "SB.SB_Name" & vbTab & "LIKE" & vbTab & "O'Neil*")},
                     zeilen.Skip(8).Take(2).Select(Function(z) (z.ID, z.ParentID, z.Text, z.Tag)))
        Dim gelesen As List(Of cFeldFilterBase) = zeilen.Select(Function(z) cFeldFilterBase.TryCreateFilter(z)).ToList()
        ' TryCreateFilter gives Nothing for rows 0–4, 7 and 8, the group row among them; rows 5
        ' and 6 are not checked.
        Assert.All(gelesen.Take(5).Concat({gelesen(7), gelesen(8)}), Sub(f) Assert.Null(f))
        Dim sff As cSFF = Assert.IsType(Of cSFF)(gelesen(9))
        ' The field's table prefix SB makes the FROM clause join SB onto ADR, while the
        ' multi-field filter below uses only ADR fields and stays on ADR.
        Assert.Equal({"Iren", "SB_Name", "SB.SB_Name LIKE 'O''Neil*'", "ADR INNER JOIN SB ON ADR.ID = SB.SB_AdrID"},
                     {sff.Name, sff.FilterFeldOhneTblPrefix, sff.SqlWhereExpression, sff.SqlFromExpression})
        Dim mff As cMFF = Assert.IsType(Of cMFF)(gelesen(10))
        Assert.Equal({"Ort = Bonn", "ADR.Ort = 'Bonn' OR ADR.Farbkennung = 'R'", "ADR"}, {mff.Name, mff.SqlWhereExpression, mff.SqlFromExpression})
        Assert.Equal({1, 2}, Adressen(mff))
        ' The multi-field filter row sits below row 3, which is the MULTI_FIELD_FILTERS row.
        Assert.Equal(3, mff.dbEntry.ParentID)

        ' a changed filter is written back into its row
        sff.Kriterium.Wert = "Herr*"
        Assert.True(cDbLogic.dbLogic.DbUpdateFilterEntry(sff.dbEntry))
        ' Re-reading row 9 shows the stored criterion is now "Herr*", which selects address 2
        ' only.
        Assert.Equal({2}, Adressen(cFeldFilterBase.TryCreateFilter(cDbLogic.dbLogic.DbGetFilterEntries()(9))))
    End Sub

    <Fact>
    Public Sub LoeschenEntferntDieEintraege()
        Anlegen()
        Using tree As New FilterTree()
            tree.InterfaceDB = DatabaseWrapper.Instance
            ' NodeTypeEnum is a non-public nested type, so it is reached by reflection and its
            ' values are made with Enum.Parse.
            Dim typ As Type = GetType(FilterTree).GetNestedType("NodeTypeEnum", BindingFlags.NonPublic)
            ' The three cases cover a single-field filter, the multi-field root (its children are
            ' removed, the root stays) and a long-text node.
            For Each t In {("Berliner", "SFF_FILTER_NODE"), ("MULTI_FIELD_FILTERS", "MFF_ROOT_NODE"), ("Abc", "LT_FILTER_NODE")}
                tree.SelectedNode = Knoten(tree, t.Item1)
                Privat(tree, "DeleteFilterNodes", tree.SelectedNode, [Enum].Parse(typ, t.Item2))
            Next
            ' the group of the last single-field filter leaves the tree, its row stays
            Assert.Empty(tree.Nodes.Find("Ort", True))
            Assert.Empty(Knoten(tree, "MULTI_FIELD_FILTERS").Nodes)
            ' Only rows 1 to 5 remain, in ID order, so every row of a deleted filter is gone.
            Assert.Equal({1, 2, 3, 4, 5}, cDbLogic.dbLogic.DbGetFilterEntries().Select(Function(z) z.ID))
        End Using
    End Sub
End Class
