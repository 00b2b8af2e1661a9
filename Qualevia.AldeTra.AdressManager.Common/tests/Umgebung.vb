Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A working folder as the program gets it: the suite's ini ([Pfade]) and, at the default paths
''' of DbPath, the databases made from data/schema (each statement run through DatabaseWrapper).
''' </summary>
Friend Module Umgebung
    Friend ReadOnly Ordner As String = Einrichten()

    Private Function Einrichten() As String
        Dim d As String = IO.Path.Combine(IO.Path.GetTempPath(), "am" & Guid.NewGuid().ToString("N"))
        For Each t As String In {"Adressen", "System", "PROJEKT"}
            IO.Directory.CreateDirectory(IO.Path.Combine(d, t))
        Next
        IO.File.WriteAllText(IO.Path.Combine(d, "AldeTra.ini"), "[Pfade]" & vbLf & "PROGRAMM=PROGRAMM" & vbLf & "Adressen=Adressen" & vbLf & "System=System" & vbLf & "PROJEKT=PROJEKT" & vbLf)
        Environment.SetEnvironmentVariable("ALDETRA_INI", IO.Path.Combine(d, "AldeTra.ini"))
        For Each s In {("adressen", DbPath.DatabaseEnum.ADR), ("adrconfig", DbPath.DatabaseEnum.ADRConfig), ("adrvorgabe", DbPath.DatabaseEnum.Vorgaben),
                       ("plz", DbPath.DatabaseEnum.PLZ_Ort), ("blz", DbPath.DatabaseEnum.BLZ_Bank), ("projekt", DbPath.DatabaseEnum.Projekt), ("betext2", DbPath.DatabaseEnum.BeText2)}
            Anlegen(s.Item1, DbPath.GetDbPath(s.Item2))
        Next
        Return d
    End Function

    Friend Function Anlegen(parSchema As String, parDatei As String) As String
        Dim sql As String = String.Join(vbLf, IO.File.ReadAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema", parSchema & ".sql")).Where(Function(z) Not z.TrimStart().StartsWith("--")))
        For Each s As String In sql.Split(";"c).Where(Function(x) x.Trim() <> "")
            If DatabaseWrapper.Instance.ExecuteNonSelectSQL(parDatei, s) < 0 Then Throw New InvalidOperationException(s)
        Next
        Return parDatei
    End Function

    ''' <summary>A value of each property type, as the DB gives it back.</summary>
    Friend Function Muster(t As Type) As Object
        If t Is GetType(String) Then Return "x"
        If t Is GetType(Integer) Then Return 7
        If t Is GetType(Boolean) Then Return True
        Return #5/17/2024 10:30:00 AM#
    End Function

    ''' <summary>A row of table parTabelle with every property of T but parSchluessel set to Muster (values as parameters).</summary>
    Friend Sub ZeileMitAllenSpalten(Of T)(parDb As String, parTabelle As String, parSchluessel As String)
        Dim p As List(Of PropertyInfo) = GetType(T).GetProperties().Where(Function(x) x.Name <> parSchluessel).ToList()
        Qualevia.Allgemein.DB.BPDBEngine.SetUpNonSELECT(parDb, "INSERT INTO " & parTabelle & " (" & String.Join(",", p.Select(Function(x) x.Name)) & ") VALUES (" &
            String.Join(",", p.Select(Function(x, i) "@p" & i)) & ")", p.Select(Function(x) Muster(x.PropertyType)).ToArray())
    End Sub

    ''' <summary>The row into a new T as DAL does it: each property from the column of its UPPER-CASE name, NULL left out.</summary>
    Friend Function Abbilden(Of T As New)(ht As Hashtable) As T
        Dim o As New T
        For Each p As PropertyInfo In GetType(T).GetProperties()
            If Not IsDBNull(ht(p.Name.ToUpper)) Then p.SetValue(o, ht(p.Name.ToUpper), Nothing)
        Next
        Return o
    End Function
End Module
