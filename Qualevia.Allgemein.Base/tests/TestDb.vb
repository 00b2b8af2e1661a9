Friend Module TestDb
    ''' <summary>A new database file with the tables of data/schema/base.sql (statements run through the engine).</summary>
    Function NeueDb() As String
        Dim db As String = IO.Path.Combine(IO.Path.GetTempPath(), "t" & Guid.NewGuid().ToString("N") & ".BP3DB")
        Dim sql As String = String.Join(vbLf, IO.File.ReadAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "base.sql")).Where(Function(z) Not z.TrimStart().StartsWith("--")))
        For Each s As String In sql.Split(";"c).Where(Function(x) x.Trim() <> "")
            BPDBEngine.SetUpNonSELECT(db, s)
        Next
        Return db
    End Function
End Module
