' Example: the table class cBaseBKBNet (005) saved to and loaded from a project database made from data/schema/base.sql.
Module Program
    Sub Main(args() As String)
        Dim db As String = If(args.Length > 0, args(0), IO.Path.Combine(IO.Path.GetTempPath(), "PROJEKT.BP3DB"))
        If Not IO.File.Exists(db) Then
            ' The schema is Jet DDL; each statement goes through the DB engine, which creates the SQLite file.
            Dim sql As String = String.Join(vbLf, IO.File.ReadAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "base.sql")).Where(Function(z) Not z.TrimStart().StartsWith("--")))
            For Each s As String In sql.Split(";"c).Where(Function(x) x.Trim() <> "")
                BPDBEngine.SetUpNonSELECT(db, s)
            Next
            Console.WriteLine("Created " & db)
        End If

        Dim kalk As New cBaseBKBNet With {.FullDatabaseName = db, .ProjektID = 1, .NachLBoderDIN = "DIN276", .bVergl = 0, .LfdNr = 1,
            .Bezeichnung = "Kostenschätzung Rohbau", .Erstellungsdatum = Now, .Waehrung = "EUR", .ShowInUebersicht = True}
        kalk.Speichern()

        Dim geladen As New cBaseBKBNet With {.FullDatabaseName = db, .ID = kalk.ID}
        geladen.Laden()
        Console.WriteLine("BKBNet ID={0} ProjektID={1} NachLBoderDIN={2} LfdNr={3} Bezeichnung={4} Erstellungsdatum={5:yyyy-MM-dd HH:mm:ss} Waehrung={6} ShowInUebersicht={7}",
                          geladen.ID, geladen.ProjektID, geladen.NachLBoderDIN, geladen.LfdNr, geladen.Bezeichnung, geladen.Erstellungsdatum, geladen.Waehrung, geladen.ShowInUebersicht)
    End Sub
End Module
