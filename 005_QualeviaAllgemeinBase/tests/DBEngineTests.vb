''' <summary>The Jet SQL and the typed values that the callers of the DB engine rest on.</summary>
Public Class DBEngineTests

    Private Shared Function Db(ParamArray sql() As String) As String
        Dim f As String = IO.Path.Combine(IO.Path.GetTempPath(), "j" & Guid.NewGuid().ToString("N") & ".BP3AD")
        For Each s As String In sql
            BPDBEngine.SetUpNonSELECT(f, s)
        Next
        Return f
    End Function

    <Fact>
    Public Sub WerteKommenAlsDerTypDerSpalte()
        Dim f As String = Db("CREATE TABLE T (ID COUNTER PRIMARY KEY, L LONG, S SHORT, B BIT, D DATETIME, C CURRENCY, X DOUBLE, M MEMO, Bin LONGBINARY)",
                             "INSERT INTO T (L, S, B, D, C, X, M) VALUES (5, 2, True, '2024-03-05 10:30:00', 1.25, 0.5, '007')",
                             "INSERT INTO T (L, D) VALUES (6, '" & #3/6/2024# .ToString() & "')")
        BPDBEngine.SetUpNonSELECT(f, "UPDATE T SET Bin = @p0 WHERE L = 5", New Byte() {9})
        Dim r As Hashtable = BPDBEngine.SetUpSELECT(f, "SELECT T.* FROM T WHERE T.L = 5")(0)
        Assert.Equal({1, 5, CShort(2), True, #3/5/2024 10:30:00 AM#, 1.25D, 0.5, "007"}, {r("ID"), r("L"), r("S"), r("B"), r("D"), r("C"), r("X"), r("M")})
        Assert.Equal(New Byte() {9}, r("BIN"))
        Dim r2 As Hashtable = BPDBEngine.SetUpSELECT(f, "SELECT S, D, COUNT(*) AS N, MAX(ID) AS M FROM T WHERE L = 6 GROUP BY S, D")(0)
        Assert.Equal(DBNull.Value, r2("S"))
        Assert.Equal(#3/6/2024#, r2("D"))
        Assert.Equal({1, 2}, {r2("N"), r2("M")})
    End Sub

    <Fact>
    Public Sub JetDialektWirdUebersetzt()
        Dim f As String = Db("CREATE TABLE Tree_Filter (ID COUNTER PRIMARY KEY, ParentID LONG, [Key] TEXT(50), [Text] TEXT(255), [Tag] TEXT(255), [Image] TEXT(50))",
                             "CREATE TABLE ADR (ID COUNTER PRIMARY KEY, AdrNr LONG, TypAdrID LONG, PLZ TEXT(10), Akt_SB_ID LONG)",
                             "CREATE TABLE SB (SB_ID COUNTER PRIMARY KEY, SB_AdrID LONG, SB_PLZ TEXT(10), SB_BemerkungHoch BIT)")
        ' modAdressen: double-quoted strings, bracketed names, KEY unbracketed, NOT x IS NULL, DELETE *
        BPDBEngine.SetUpNonSELECT(f, "INSERT INTO Tree_Filter([ParentID],[KEY],[Text],[Tag],[Image]) VALUES (0,""Filter"",""Filter nach """"Feld"""""",""Filter"",""FILTER.ROOT"")")
        Assert.Equal("Filter nach ""Feld""", BPDBEngine.SetUpSELECT(f, "SELECT KEY, [Text] FROM Tree_Filter WHERE ([KEY]='Filter' and not ParentId is NULL)")(0)("TEXT"))
        Assert.Equal(1, BPDBEngine.SetUpNonSELECT(f, "delete * from Tree_Filter where [Key] = 'Filter'"))
        ' DAL: UPDATE … INNER JOIN … SET (self join and SB join), SET with table prefix, True = -1, LIKE with * and ?
        BPDBEngine.SetUpNonSELECT(f, "INSERT INTO ADR (AdrNr, TypAdrID, PLZ) VALUES (10, 0, '80331')")
        BPDBEngine.SetUpNonSELECT(f, "INSERT INTO ADR (AdrNr, TypAdrID, PLZ) VALUES (99, 1, '10115')")
        BPDBEngine.SetUpNonSELECT(f, "INSERT INTO SB (SB_AdrID, SB_PLZ, SB_BemerkungHoch) VALUES (1, '', True)")
        BPDBEngine.SetUpNonSELECT(f, "UPDATE ADR INNER JOIN ADR AS ADR_1 ON ADR.TypAdrID = ADR_1.ID SET ADR.AdrNr = ADR_1.AdrNr WHERE ADR.TypAdrID > 0 ")
        BPDBEngine.SetUpNonSELECT(f, "Update SB inner join Adr on (SB.SB_AdrId =Adr.Id) set SB_PLZ = Adr.PLZ where SB_AdrId =1 and SB_BemerkungHoch < 0 ")
        BPDBEngine.SetUpNonSELECT(f, "UPDATE Adr SET Adr.Akt_SB_ID = 4 WHERE Adr.ID = 2")
        Assert.Equal({10, 4}, BPDBEngine.SetUpSELECT(f, "SELECT AdrNr, Akt_SB_ID FROM ADR WHERE ID = 2").Select(Function(h) {h("ADRNR"), h("AKT_SB_ID")}).Single())
        Assert.Equal("80331", BPDBEngine.SetUpSELECT(f, "SELECT SB.SB_PLZ FROM SB WHERE SB_BemerkungHoch = True")(0)("SB_PLZ"))
        Assert.Equal(2, BPDBEngine.SetUpSELECT(f, "SELECT ID FROM ADR WHERE PLZ LIKE '80?3*' OR PLZ LIKE '1%'").Count)
    End Sub

    <Fact>
    Public Sub InsertInAndereDateiUndFehlendeDateien()
        Const T As String = "CREATE TABLE KAT (KAT_ID COUNTER PRIMARY KEY, KAT_AdrID LONG, Haupt TEXT(50))"
        Dim quelle As String = Db(T, "INSERT INTO KAT (KAT_AdrID, Haupt) VALUES (3, 'Kunde')"), ziel As String = Db(T)
        BPDBEngine.SetUpNonSELECT(quelle, "INSERT INTO KAT IN '" & ziel & "' SELECT HAUPT,7 as KAT_ADRID FROM KAT WHERE KAT_ID IN (1)")
        Assert.Equal({"Kunde", 7}, BPDBEngine.SetUpSELECT(ziel, "SELECT * FROM KAT").Select(Function(h) {h("HAUPT"), h("KAT_ADRID")}).Single())
        Dim fehlt As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".BP3DB")
        Assert.ThrowsAny(Of Exception)(Sub() BPDBEngine.SetUpNonSELECT(quelle, "INSERT INTO KAT IN '" & fehlt & "' SELECT KAT_AdrID, Haupt FROM KAT"))
        Assert.ThrowsAny(Of Exception)(Sub() BPDBEngine.SetUpSELECT(fehlt, "SELECT * FROM KAT"))
        Assert.False(IO.File.Exists(fehlt))
    End Sub

    <Fact>
    Public Sub FeldUndIndex()
        Dim f As String = Db("CREATE TABLE Kategorien (ID LONG, Name TEXT(50))")
        Assert.True(BPDBEngine.FieldExist(f, "Kategorien", "name"))
        Assert.False(BPDBEngine.FieldExist(f, "Kategorien", "IBAN"))
        BPDBEngine.CreateIndex(f, "Kategorien", "[ID]", "PrimaryKey", True)
        BPDBEngine.SetUpNonSELECT(f, "INSERT INTO Kategorien (ID) VALUES (1)")
        Assert.ThrowsAny(Of Exception)(Sub() BPDBEngine.SetUpNonSELECT(f, "INSERT INTO Kategorien (ID) VALUES (1)"))
    End Sub
End Class
