Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Configuration, address and project databases made from data/schema in a new folder, with a few addresses,
''' categories, AS trades, a project with its contractor, bidders and client, and a filter of each user kind.
''' </summary>
Friend Module Beispiel
    ''' <summary>
    ''' Each call makes a new temp folder and repoints the three DbPath entries to it, which is
    ''' global state; the assembly attribute therefore runs tests one after another.
    ''' </summary>
    Friend Function Anlegen() As String
        Dim d As String = IO.Path.Combine(IO.Path.GetTempPath(), "adrfilt" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(d)
        ' Each tuple holds the schema file name under schema, the database to repoint, and the
        ' file name created in the folder.
        For Each s In {("adrconfig", DbPath.DatabaseEnum.ADRConfig, "AdrConfig.BP3DB"), ("adressen", DbPath.DatabaseEnum.ADR, "ADRESSEN.BP3DB"), ("projekt", DbPath.DatabaseEnum.Projekt, "PROJEKT.BP3DB")}
            DbPath.ChangeDbPath(s.Item2, IO.Path.Combine(d, s.Item3))
            ' Lines whose trimmed start is "--" are dropped, and the rest is joined and split at
            ' every ";", with blank pieces skipped, so one statement is run per piece.
            Dim sql As String = String.Join(vbLf, IO.File.ReadAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema", s.Item1 & ".sql")).Where(Function(z) Not z.TrimStart().StartsWith("--")))
            Ausfuehren(s.Item2, sql.Split(";"c).Where(Function(x) x.Trim() <> "").ToArray())
        Next
        ' The SB and KAT rows refer to the addresses as IDs 1 to 3, which assumes the three
        ' inserts above get those IDs in order.
        Ausfuehren(DbPath.DatabaseEnum.ADR,
            "INSERT INTO ADR (Suchname, Ort, Farbkennung) VALUES ('ROT', 'Berlin', 'R')",
            "INSERT INTO ADR (Suchname, Ort, Farbkennung, ASID, ASGewerk) VALUES ('MALER', 'Bonn', 'G', 5, 'Maler')",
            "INSERT INTO ADR (Suchname, Ort, ASID, ASGewerk) VALUES ('DACH', 'Berlin', 6, 'Dach')",
            "INSERT INTO SB (SB_AdrID, SB_Name) VALUES (2, 'Herr Meier')", "INSERT INTO SB (SB_AdrID, SB_Name) VALUES (3, 'Frau Schulz')",
            "INSERT INTO KAT (KAT_AdrID, KAT_HauptKategorie) VALUES (1, 'Kunde')",
            "INSERT INTO KAT (KAT_AdrID, KAT_HauptKategorie, KAT_UnterKategorie) VALUES (2, 'Kunde', 'Gold')")
        ' Address 2 is linked in ProjAdr with LvId 1, which is greater than 0, so GetAuftragnehmer
        ' lists this project; address 3 is its client, and addresses 1 and 2 are in LV 1.
        Ausfuehren(DbPath.DatabaseEnum.Projekt,
            "INSERT INTO Projekt (ProNr, ProBez, AdrBauherr) VALUES ('P-01', 'Schule', 3)",
            "INSERT INTO LVAdr (LVID, AdrID, VergabeDatum) VALUES (1, 2, '2024-05-17 00:00:00')", "INSERT INTO LVAdr (LVID, AdrID) VALUES (1, 1)",
            "INSERT INTO ProjAdr (ProjID, AdrID, AdrTyp, LvId) VALUES (1, 2, 'Auftrag:', 1)")
        ' ID 5 the field group "Ort" below Quick (2), ID 6 its filter, ID 7 a filter below Special (3), ID 8 a long-text keyword below Suchwort (4).
        Ausfuehren(DbPath.DatabaseEnum.ADRConfig,
            "INSERT INTO Tree_Filter ([ParentID], [Text], [Tag]) VALUES (2, 'Ort', '-Field;10')",
            "INSERT INTO Tree_Filter ([ParentID], [Text], [Tag]) VALUES (5, 'Berliner', 'SFF;AND" & vbTab & "ADR.Ort" & vbTab & "LIKE" & vbTab & "Ber*')",
            "INSERT INTO Tree_Filter ([ParentID], [Text], [Tag]) VALUES (3, 'Schulz oder Bonn', 'MFF;AND" & vbTab & "SB.SB_Name" & vbTab & "=" & vbTab & "Frau Schulz" & vbLf & "OR" & vbTab & "ADR.Ort" & vbTab & "=" & vbTab & "Bonn')",
            "INSERT INTO Tree_Filter ([ParentID], [Key], [Text], [Tag]) VALUES (4, 'tFilter_Abc', 'Abc', 'Suchwort;Abc')")
        Return d
    End Function

    Private Sub Ausfuehren(db As DbPath.DatabaseEnum, ParamArray sql() As String)
        For Each s As String In sql
            ' A negative result from ExecuteNonSelectSQL counts as failure and stops setup with
            ' the failing statement.
            If DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(db), s) < 0 Then Throw New InvalidOperationException(s)
        Next
    End Sub

    ''' <summary>The address IDs of a filter, as the host's DAL gets them in the address view.</summary>
    Friend Function Adressen(f As cFilterBase) As Integer()
        ' For filters named with "Auftragnehmer_", SqlWhereExpression is run as a complete query
        ' against ADR_HISTORIE and is read by its ADRID column.
        If f.Name.Contains("Auftragnehmer_") Then
            Return DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR_HISTORIE), f.SqlWhereExpression).Select(Function(h) CInt(h("ADRID"))).OrderBy(Function(i) i).ToArray()
        End If
        ' "*" becomes "%", so LIKE 'Ber*' matches Berlin (addresses 1 and 3); Distinct removes
        ' addresses repeated by joins, and sorting makes results comparable.
        Return DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), "SELECT * FROM " & f.SqlFromExpression & " WHERE " & f.SqlWhereExpression.Replace("*", "%")).
            Select(Function(h) CInt(h("ID"))).Distinct().OrderBy(Function(i) i).ToArray()
    End Function

    Friend Function Knoten(tree As FilterTree, name As String) As TreeNode
        ' Finds by node key through all levels; Single throws unless exactly one node has that
        ' key.
        Return tree.Nodes.Find(name, True).Single()
    End Function

    Friend Function Privat(o As Object, name As String, ParamArray args() As Object) As Object
        ' Calls a non-public instance method by name; a missing name makes GetMethod return
        ' Nothing, which fails at Invoke.
        Return o.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, args)
    End Function
End Module

Friend Module Dialoge
    ''' <summary>Fills the next dialog of type T that opens (within the caller's ShowDialog) and clicks OK.</summary>
    Friend Sub Ausfuellen(Of T As Form)(fuellen As Action(Of T))
        ' Must be called before the caller's ShowDialog; the timer then ticks inside the modal
        ' dialog's message loop, because ShowDialog blocks the caller.
        Dim uhr As New Timer With {.Interval = 50}
        AddHandler uhr.Tick, Sub()
                                 Dim f As T = Application.OpenForms.OfType(Of T).FirstOrDefault()
                                 ' The form can be in OpenForms before it is shown, so the check
                                 ' is repeated on the next tick.
                                 If f Is Nothing OrElse Not f.Visible Then Return
                                 ' Disposed first, so the dialog is filled only once, even if
                                 ' filling it is slow or fails.
                                 uhr.Dispose()
                                 fuellen(f)
                                 ' AcceptButton is the OK button from Knoepfe, so its handler runs
                                 ' as if clicked and must set DialogResult to close the dialog.
                                 f.AcceptButton.PerformClick()
                             End Sub
        uhr.Start()
    End Sub

    Friend Sub Bedingung(f As Form, feld As String, vergleich As String, wert As String)
        Dim c As List(Of ComboBox) = f.Controls.OfType(Of ComboBox).ToList()
        ' Relies on the order of the controls: in both editors the last two combo boxes are the
        ' field and the comparison, and the last text box is the value.
        c(c.Count - 2).SelectedItem = feld
        c(c.Count - 1).SelectedItem = vergleich
        f.Controls.OfType(Of TextBox).Last().Text = wert
    End Sub
End Module
