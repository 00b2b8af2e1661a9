''' <summary>
''' Round-trip tests of the SingleDBObj table classes, each on its own fresh database file from
''' NeueDb: save, reload by primary or secondary key, delete, and copy rows into a second file. Each
''' test writes through one instance and checks what a second instance reads back with Laden or the
''' engine's list queries. When Laden finds no row, ID stays 0 and LastBaseClass_LadenError is 1; a
''' found row gives 0. Values of cBaseBKBNetDetail pass through its setters, so some load back
''' rounded.
''' </summary>
Public Class BaseTablesTests

    <Fact>
    Public Sub BKBNet_SpeichernAktualisiertLaedtUndLoescht()
        Dim db As String = NeueDb()
        Dim k As New cBaseBKBNet With {.FullDatabaseName = db, .ProjektID = 7, .NachLBoderDIN = "DIN276", .bVergl = 1, .LfdNr = 2.5,
            .Bezeichnung = "Schätzung", .Erstellungsdatum = #3/5/2024 10:30:00 AM#, .ShowInUebersicht = True, .Phase = 3}
        k.Speichern()
        Assert.True(k.ID > 0)
        k.Bezeichnung = "Geändert"
        k.Speichern()
        ' The second Speichern updates the row the first one inserted, because ID is now set, so
        ' the table holds one row.
        Assert.Equal(1, BPDBEngine.SetUpSELECT(db, "SELECT COUNT(*) AS N FROM BKBNet")(0)("N"))

        Dim g As New cBaseBKBNet With {.FullDatabaseName = db, .ID = k.ID}
        g.Laden()
        Assert.Equal(0, g.LastBaseClass_LadenError)
        Assert.Equal("Geändert", g.Bezeichnung)
        Assert.Equal(CShort(1), g.bVergl)
        Assert.Equal(2.5, g.LfdNr)
        Assert.Equal(#3/5/2024 10:30:00 AM#, g.Erstellungsdatum)
        ' IndexDatum was never set, so it loads as Date.MinValue.
        Assert.Equal(Date.MinValue, g.IndexDatum)
        Assert.True(g.ShowInUebersicht)
        Assert.False(g.Abgeschlossen)

        g.Loeschen()
        Dim weg As New cBaseBKBNet With {.FullDatabaseName = db, .ID = k.ID}
        weg.Laden()
        Assert.Equal(0, weg.ID)
        Assert.Equal(1, weg.LastBaseClass_LadenError)
    End Sub

    <Fact>
    Public Sub BKBNetDetail_BlobUndBetraegeGehenDurchDieSetterDerKlasse()
        Dim db As String = NeueDb()
        Dim d As New cBaseBKBNetDetail With {.FullDatabaseName = db, .KoID = 1, .Kennung = "L", .Nr = "01.001", .LfdNr = 1,
            .Menge = 12.3456, .EP = 10.555D, .Hide = True, .Langtext = New Byte() {1, 2, 3}}
        d.Speichern()
        Dim g As New cBaseBKBNetDetail With {.FullDatabaseName = db, .ID = d.ID}
        g.Laden()
        Assert.Equal(New Byte() {1, 2, 3}, g.Langtext)
        Assert.Null(g.ELEHinweistext)
        ' 12.3456 loads as 12.346 and 10.555 as 10.56, because the values pass through the class's
        ' setters.
        Assert.Equal(12.346, g.Menge)
        Assert.Equal(10.56D, g.EP)
        Assert.True(g.Hide)
        ' Loaded in declaration order: EPZuschlag 0 arrives after EP and EPFaktor, so its setter fills EP * EPFaktor.
        Assert.Equal(10.56D, g.EPZuschlag)
    End Sub

    <Fact>
    Public Sub Beschriftung_ExistUndLadenUeberDenNebenschluessel()
        Dim db As String = NeueDb()
        Dim b As New cBaseBeschriftung With {.FullDatabaseName = db, .Original = "Adresse", .Uebersetzt2 = "Address"}
        ' Exist gives 0 while no row has this Original, and the found row's ID otherwise.
        Assert.Equal(0, b.Exist())
        b.Speichern()
        Dim s As New cBaseBeschriftung With {.FullDatabaseName = db, .Original = "Adresse"}
        Assert.Equal(b.ID, s.Exist())
        s.Laden()
        Assert.Equal(b.ID, s.ID)
        Assert.Equal("Address", s.Uebersetzt2)
        s.Loeschen()
        Assert.Equal(0, New cBaseBeschriftung With {.FullDatabaseName = db, .Original = "Adresse"}.Exist())
    End Sub

    <Fact>
    Public Sub ObjektListenUndKopieInEineAndereDatei()
        Dim quelle As String = NeueDb(), ziel As String = NeueDb()
        For Each t As String In {"Anfang", "Bau"}
            Call New cBaseBeschriftung With {.FullDatabaseName = quelle, .Original = t}.Speichern()
        Next
        ' Jet's * wildcard: "Anfang" matches 'A*' and "Bau" does not, so one object comes back,
        ' keyed "I" and its ID.
        Dim c As Collection = BPDBEngine.GetObjectResultColl(quelle, GetType(cBaseBeschriftung), "Original LIKE 'A*'", "", Nothing, Nothing)
        Assert.Equal(1, c.Count)
        Dim kopie As cBaseBeschriftung = c("I1").Clone()
        kopie.FullDatabaseName = ziel
        kopie.ID = 0
        Dim neu As New Collection From {kopie}
        BPDBEngine.InsertSingleDBObjColl(neu, False)
        Assert.True(kopie.ID > 0)
        ' With bNurNeue the copy, whose ID is no longer 0, is skipped, so ziel still holds exactly
        ' the one row that Single checks.
        BPDBEngine.InsertSingleDBObjColl(neu, True)
        Dim l As List(Of SingleDBObj) = BPDBEngine.GetObjectResultList(ziel, GetType(cBaseBeschriftung), "", "ID", Nothing, Nothing)
        Assert.Equal("Anfang", DirectCast(l.Single(), cBaseBeschriftung).Original)
    End Sub
End Class
