Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What ./start AdressManager prepares, for tests: a working folder with the suite's ini (ALDETRA_INI) and the
''' databases made from data/schema through the DB engine; then the main window as RunApplication creates it.
''' </summary>
Friend Module AdressManagerStart
    ''' <summary>
    ''' A new working folder (all databases in it) whose address database holds BETA (ID 1, current SB 1 "Hans Beta")
    ''' and ALPHA (ID 2, no SB); parIni is added to the ini. Returns the address database's path.
    ''' </summary>
    Friend Function Arbeitsordner(Optional parIni As String = "") As String
        Dim d As String = IO.Path.Combine(IO.Path.GetTempPath(), "am" & Guid.NewGuid().ToString("N")) & IO.Path.DirectorySeparatorChar
        IO.Directory.CreateDirectory(d)
        IO.File.WriteAllText(d & "AldeTra.ini", "[Pfade]" & vbLf & "PROGRAMM=." & vbLf & "Adressen=." & vbLf & "System=." & vbLf & "PROJEKT=." & vbLf & parIni & vbLf)
        Environment.SetEnvironmentVariable("ALDETRA_INI", d & "AldeTra.ini")
        For Each s As String() In From x In "ADRESSEN:adressen AdrConfig:adrconfig AdrVorgabe:adrvorgabe PLZ:plz BLZ:blz BETEXT2:betext2 PROJEKT:projekt PROJEKT:base".Split(" "c) Select x.Split(":"c)
            Dim sql As String = String.Join(vbLf, IO.File.ReadAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema", s(1) & ".sql")).Where(Function(z) Not z.TrimStart().StartsWith("--")))
            For Each t As String In sql.Split(";"c).Where(Function(x) x.Trim() <> "")
                BPDBEngine.SetUpNonSELECT(d & s(0) & ".BP3DB", t)
            Next
        Next
        Dim db As String = d & "ADRESSEN.BP3DB"
        For Each a As Object() In {New Object() {1, "BETA", "Beta Bau GmbH", 1}, New Object() {2, "ALPHA", "Alpha Holz KG", 0}}
            BPDBEngine.SetUpNonSELECT(db, "INSERT INTO ADR (ID, AdrNr, Suchname, Name1, Akt_SB_ID) VALUES (@p0, @p0, @p1, @p2, @p3)", a)
        Next
        BPDBEngine.SetUpNonSELECT(db, "INSERT INTO SB (SB_ID, SB_AdrID, SB_Name) VALUES (@p0, @p1, @p2)", 1, 1, "Hans Beta")
        DbPath.ChangeDbPath(DbPath.DatabaseEnum.ADR, db)
        Return db
    End Function

    ''' <summary>
    ''' The main window as RunApplication makes it (new, start properties set), shown: Load and Shown have run.
    ''' Logic and DAL start anew, as in a new process.
    ''' </summary>
    Friend Function Starte(Optional parModulkennung As String = "", Optional parAdressID As String = "", Optional parDatabasePath As String = "",
                           Optional parViewMode As String = "", Optional parSBIDwanted As String = "", Optional parCaption As String = "") As frmAdressManager
        For Each t As Type In {GetType(Logic), GetType(DAL)}
            t.GetField("_Instance", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Nothing)
        Next
        Dim f As New frmAdressManager With {.Modulkennung = parModulkennung, .AdressID = parAdressID, .DatabasePath = parDatabasePath,
                                            .ViewMode = parViewMode, .SBIDwanted = parSBIDwanted, .Caption = parCaption}
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>A click on a ribbon item as the ribbon makes it (a toggle button toggles first).</summary>
    Friend Sub Klicke(parItem As C1.Win.C1Ribbon.RibbonItem)
        parItem.GetType().GetMethod("PerformClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(parItem, Nothing)
        Application.DoEvents()
    End Sub

    ''' <summary>Runs parJob and lets parAntwort answer every modal window it opens, else a click on its button
    ''' parKnopf, else closing it.</summary>
    Friend Sub Antworte(parJob As Action, Optional parKnopf As String = "", Optional parAntwort As Action(Of Form) = Nothing)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each dlg As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x.Visible).ToList()
                                   If parAntwort IsNot Nothing Then parAntwort(dlg) : Continue For
                                   Dim b As Button = dlg.Controls.OfType(Of Button)().FirstOrDefault(Function(x) x.Text = parKnopf)
                                   If b IsNot Nothing Then b.PerformClick() Else dlg.Close()
                               Next
                           End Sub
        t.Start()
        parJob()
        t.Dispose()
    End Sub

    ''' <summary>Raises Activated as the window manager does when the window gets the focus (Xvfb has none).</summary>
    Friend Sub Aktiviere(f As Form)
        GetType(Form).GetMethod("OnActivated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
    End Sub
End Module
