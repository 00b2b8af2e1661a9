<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The suite's ini (ALDETRA_INI) in a temp folder that holds PROJEKT.BP3DB and P100.BP3OB, made anew from
''' data/schema for every test: hierarchy 1 Projektorganisation &gt; 2 Hochbau (&gt; 4 Schulen), 3 Tiefbau, 5 Archiv;
''' projects P100 (Schulen), P200 (Tiefbau), P300 and P600 (closed, Hochbau), P400 (none), P500 (Archiv).
''' </summary>
Friend Module TestDb
    Friend ReadOnly Ordner As String = IO.Path.Combine(IO.Path.GetTempPath(), "projtree" & Process.GetCurrentProcess().Id) & IO.Path.DirectorySeparatorChar

    Private Sub Sql(db As String, datei As String)
        Dim s As String = String.Join(vbLf, IO.File.ReadAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, datei)).Where(Function(z) Not z.TrimStart().StartsWith("--")))
        For Each t As String In s.Split(";"c).Where(Function(x) x.Trim() <> "")
            BPDBEngine.SetUpNonSELECT(db, t)
        Next
    End Sub

    Private Sub Zeilen(db As String, tab As String, ParamArray z()() As Object)
        For Each w() As Object In z
            BPDBEngine.SetUpNonSELECT(db, "INSERT INTO " & tab & " VALUES (" & String.Join(",", w.Select(Function(x, i) "@p" & i)) & ")", w)
        Next
    End Sub

    Friend Sub Neu(Optional ini As String = "")
        If IO.Directory.Exists(Ordner) Then IO.Directory.Delete(Ordner, True)
        IO.Directory.CreateDirectory(Ordner)
        IO.File.WriteAllText(Ordner & "AldeTra.ini", "[Pfade]" & vbLf & "PROJEKT=." & vbLf & "OBJEKT=." & vbLf & ini)
        Environment.SetEnvironmentVariable("ALDETRA_INI", Ordner & "AldeTra.ini")
        modUserVerwLoginNET.dicUserBerechtigungen.Clear()
        Dim p As String = Ordner & "PROJEKT.BP3DB", o As String = Ordner & "P100.BP3OB"
        Sql(p, "base.sql") : Sql(p, "projekt.sql") : Sql(o, "objekt.sql")
        BPDBEngine.SetUpNonSELECT(p, "INSERT INTO ProVers VALUES (5)")
        Zeilen(p, "Projektverwaltung (ID, StrukturBez, ParentKey, LFDNR)", {1, "Projektorganisation", 0, 1}, {2, "Hochbau", 1, 1}, {3, "Tiefbau", 1, 2}, {4, "Schulen", 2, 1}, {5, "Archiv", 1, 3})
        Zeilen(p, "Projekt (ID, ProNr, Probez, StrukturID, Projektstatus)", {1, "P100", "Schule", 4, 1}, {2, "P200", "Brücke", 3, 1}, {3, "P300", "Rathaus", 2, 1},
               {4, "P400", "Halle", 0, 1}, {5, "P500", "Alt", 5, 1}, {6, "P600", "Turnhalle", 2, 0})
        Zeilen(p, "LVHeader (ID, ProjektID, LVNr, LVBezeichnung)", {1, 1, "01", "Rohbau"}, {2, 1, "02", "Ausbau"}, {3, 3, "01", "Dach"})
        Zeilen(p, "BKBNet (ID, ProjektID, NachLBoderDIN, bVergl, LfdNr, Bezeichnung)", {1, 1, "DIN06", 0, 1, "KS"}, {2, 1, "DIN06", 0, 2, "KB"})
        Zeilen(p, "TBPROJOBJ (LIDPROJ)", {1})
        Zeilen(p, "TabProRb (ProjektID)", {2})
        Zeilen(o, "tblAuftrag", {1, "A17", 1, "Rohbau", "BAU"}, {2, "A18", 0, "Elektro", "STROM"})
        Zeilen(o, "tblZahlung", {1, 1, "AZ", 1, "1. AZ"}, {2, 1, "AZ", 2, "2. AZ"}, {3, 2, "SZ", 1, "SZ"})
    End Sub

    ''' <summary>The dialog for a menu constant, shown (not modal), with its tree built.</summary>
    Friend Function Zeige(konst As Integer) As frmProjTree
        Dim f As New frmProjTree With {.StartmenueKonstante = konst}
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>The grid rows' keys, e.g. "ST1,PR3,LV3".</summary>
    Friend Function Keys(f As frmProjTree) As String
        Return String.Join(",", f.C1FlexGrid1.Rows.Cast(Of C1.Win.C1FlexGrid.Row).Select(Function(r) r.UserData.ToString()))
    End Function

    Friend Sub Waehle(f As frmProjTree, key As String)
        f.C1FlexGrid1.Row = f.C1FlexGrid1.Rows.Cast(Of C1.Win.C1FlexGrid.Row).First(Function(r) r.UserData.ToString() = key).Index
    End Sub

    ''' <summary>Runs antwort on the next modal dialog of type T that opens (from a timer, inside the dialog's loop).</summary>
    Friend Sub Antworte(Of T As Form)(antwort As Action(Of T))
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                Dim d As T = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Modal AndAlso x.Visible)
                                If d Is Nothing Then Exit Sub
                                tm.Dispose()
                                antwort(d)
                            End Sub
        tm.Start()
    End Sub
End Module
