<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' All tests share cDbLogic.dbLogic and the paths held by DbPath, which is why the assembly turns
''' off parallel test runs.
''' </summary>
Public Class KatViewTests
    Private ReadOnly db As cDbLogic = cDbLogic.dbLogic

    ''' <summary>New address and defaults databases from data/schema, set as the ones DbPath names.</summary>
    Public Sub New()
        ' xUnit creates a new instance for each test, so this constructor gives every test new
        ' address and defaults databases.
        For Each t In {(DbPath.DatabaseEnum.Adressen, "adressen.sql"), (DbPath.DatabaseEnum.Vorgaben, "adrvorgabe.sql")}
            Dim pfad As String = IO.Path.Combine(IO.Path.GetTempPath(), "k" & Guid.NewGuid().ToString("N") & ".BP3DB")
            ' Comment lines are removed before the split on ";", so a ";" inside a comment cannot
            ' cut a statement in two.
            Dim sql As String = String.Join(vbLf, IO.File.ReadAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, t.Item2)).Where(Function(z) Not z.TrimStart().StartsWith("--")))
            ' The piece after the last ";" is blank and gets skipped.
            For Each s As String In sql.Split(";"c).Where(Function(x) x.Trim() <> "")
                Qualevia.Allgemein.DB.BPDBEngine.SetUpNonSELECT(pfad, s)
            Next
            DbPath.ChangeDbPath(t.Item1, pfad)
        Next
    End Sub

    ''' <summary>
    ''' Baum lists the children of the first root together with their sub nodes, for example
    ''' "Elektro{};Maler{Außen,Innen}".
    ''' </summary>
    Private Shared Function Baum(tree As KatTree) As String
        Return String.Join(";", tree.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text & "{" & String.Join(",", n.Nodes.Cast(Of TreeNode).Select(Function(u) u.Text)) & "}"))
    End Function

    <Fact>
    Public Sub KategorienSetzenZeigenUndEntfernen()
        db.SetUnterKatForAdrID(5, "Maler", "Innen")
        ' The repeated call adds no second row, so Innen appears only once in the tree.
        db.SetUnterKatForAdrID(5, "Maler", "Innen")
        db.SetHauptKatForAdrID(5, "Elektro")
        db.SetUnterKatForAdrID(5, "Maler", "Außen")
        db.SetHauptKatForAdrID(6, "Sanitär")
        Dim v As New KatView
        v.AddressID = 5
        Assert.Equal("Elektro{};Maler{Außen,Innen}", Baum(v.KatTree))
        Assert.True(db.UnterKatExistiertForAdrID(5, "Maler", "Innen"))

        Dim geloescht As String = Nothing
        AddHandler v.DeletedCategory, Sub(h, u) geloescht = h & "|" & u
        ' Nodes(1) of the root is Maler, and its Nodes(1) is Innen, because names are sorted and
        ' Außen comes first.
        v.KatTree.SelectedNode = v.KatTree.Nodes(0).Nodes(1).Nodes(1)
        v.KatTree.MenuItem_RemoveKAT_Click(Nothing, Nothing)
        ' "|" means that both arguments of DeletedCategory came through empty when a sub category
        ' was removed.
        Assert.Equal("|", geloescht)
        Assert.False(db.UnterKatExistiertForAdrID(5, "Maler", "Innen"))
        db.RemoveHauptKatForAdrID(5, "Maler")
        ' Setting AddressID again reloads the tree from the database.
        v.AddressID = 5
        Assert.Equal("Elektro{}", Baum(v.KatTree))
        db.DeleteAllCategoriesForAdrID(5)
        ' The database can be read, so the result is an empty list and not Nothing.
        Assert.Empty(db.GetKategorienForAdrID(5))
        Assert.True(db.HauptKatExistiertForAdrID(6, "Sanitär"))
    End Sub

    <Fact>
    Public Sub OhneDatenbankBleibtDerBaumLeer()
        ' A path in a folder that doesn't exist makes the read fail: GetKategorienForAdrID returns
        ' Nothing and the tree gets no nodes.
        DbPath.ChangeDbPath(DbPath.DatabaseEnum.Adressen, IO.Path.Combine(IO.Path.GetTempPath(), "fehlt", "ADRESSEN.BP3DB"))
        Dim t As New KatTree
        t.AddressID = 5
        Assert.Null(db.GetKategorienForAdrID(5))
        Assert.Equal(0, t.Nodes.Count)
    End Sub

    <Fact>
    Public Sub HauptkategorieNurDieserAdresseDarfAusDenVorgabenGeloeschtWerden()
        db.SetUnterKatForAdrID(5, "Maler", "Innen")
        db.SetHauptKatForAdrID(6, "Maler")
        Assert.False(db.HauptKatIsExclusivelyUsedByAdrID(5, "Maler"))
        db.RemoveHauptKatForAdrID(6, "Maler")
        Assert.True(db.HauptKatIsExclusivelyUsedByAdrID(5, "Maler"))
        ' Address 7 has no categories, and Maler stays in the templates after its removal from
        ' address 6, so it is still offered.
        Assert.Equal({"Maler"}, Liste(7, frmKatSelect.KatSelectionModeEnum.HAUPTKAT_SELECTION, Nothing))
        db.DeleteHauptKatFromAdrVorgabe("Maler")
        Assert.Empty(Liste(7, frmKatSelect.KatSelectionModeEnum.HAUPTKAT_SELECTION, Nothing))
        ' Deleting the main category from the templates also deletes its sub categories, so Maler
        ' has none left to offer.
        Assert.Empty(Liste(7, frmKatSelect.KatSelectionModeEnum.UNTERKAT_SELECTION, "Maler"))
    End Sub

    Private Shared Function Liste(adrID As Integer, modus As frmKatSelect.KatSelectionModeEnum, parent As String) As String()
        Using f As New frmKatSelect With {.AddressID = adrID, .KatSelectionMode = modus, .ParentKAT = parent}
            ' Show raises Load, which fills the list.
            f.Show()
            Dim l As ListBox = f.Controls.OfType(Of ListBox).Single
            Dim r As String() = l.Items.Cast(Of String).ToArray
            ' Selecting the last item checks that SelectedKAT returns the listed text.
            If r.Length > 0 Then l.SelectedIndex = r.Length - 1 : Assert.Equal(r.Last, f.SelectedKAT)
            Return r
        End Using
    End Function

    <Fact>
    Public Sub AuswahlListetJeModusNurNichtZugeordneteVorgaben()
        db.SetUnterKatForAdrID(6, "Maler", "Innen")
        db.SetUnterKatForAdrID(6, "Maler", "Außen")
        db.SetUnterKatForAdrID(6, "LB", "012 Mauerarbeiten")
        db.SetUnterKatForAdrID(6, "LB", "034 Maler")
        db.SetHauptKatForAdrID(6, "Elektro")
        db.SetUnterKatForAdrID(5, "Maler", "Innen")
        db.SetUnterKatForAdrID(5, "LB", "034 Maler")
        ' Address 5 already has Maler and LB, and LB is never offered, so only Elektro remains.
        Assert.Equal({"Elektro"}, Liste(5, frmKatSelect.KatSelectionModeEnum.HAUPTKAT_SELECTION, Nothing))
        ' Address 0 has no categories, so every main category except LB is listed.
        Assert.Equal({"Elektro", "Maler"}, Liste(0, frmKatSelect.KatSelectionModeEnum.HAUPTKAT_SELECTION, Nothing))
        Assert.Equal({"Außen"}, Liste(5, frmKatSelect.KatSelectionModeEnum.UNTERKAT_SELECTION, "Maler"))
        ' The alias LB gives the same list as LB_SELECTION, without the "034 Maler" already
        ' assigned to address 5.
        Assert.Equal({"012 Mauerarbeiten"}, Liste(5, frmKatSelect.KatSelectionModeEnum.LB, Nothing))
        Assert.Equal({"012 Mauerarbeiten", "034 Maler"}, Liste(0, frmKatSelect.KatSelectionModeEnum.LB_SELECTION, Nothing))
    End Sub
End Class
