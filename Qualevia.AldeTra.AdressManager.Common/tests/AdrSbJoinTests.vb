''' <summary>
''' Checks, each test on its own new address database file, that table rows map onto the data
''' classes and that AdrSbJoin combines an address with its current contact person. The first test
''' fills one row with every column in ADR, SB and KAT, maps each row with Abbilden and expects each
''' non-key property to equal Muster for its type. The second test inserts three addresses and two
''' SB rows, runs the address-list join and wraps each row in AdrSbJoin. It then checks which rows
''' and SBs come back, how setters reach the inner objects and raise events, and which grid columns
''' the type offers.
''' </summary>
Public Class AdrSbJoinTests

    <Fact>
    Public Sub SpaltenKommenTypgleichInDieEigenschaften()
        ' A GUID file name under Ordner gives every test its own database, so no rows from another
        ' test are seen.
        Dim db As String = Anlegen("adressen", IO.Path.Combine(Ordner, Guid.NewGuid().ToString("N") & ".BP3AD"))
        ZeileMitAllenSpalten(Of ADDRESS)(db, "ADR", "ID")
        ZeileMitAllenSpalten(Of Sachbearbeiter)(db, "SB", "SB_ID")
        ZeileMitAllenSpalten(Of Kategorien)(db, "KAT", "KAT_ID")
        Dim a As ADDRESS = Abbilden(Of ADDRESS)(DatabaseWrapper.Instance.ExecuteSelectSQL(db, "SELECT * FROM ADR")(0))
        Dim s As Sachbearbeiter = Abbilden(Of Sachbearbeiter)(DatabaseWrapper.Instance.ExecuteSelectSQL(db, "SELECT * FROM SB")(0))
        Dim k As Kategorien = Abbilden(Of Kategorien)(DatabaseWrapper.Instance.ExecuteSelectSQL(db, "SELECT * FROM KAT")(0))
        For Each o As Object In {a, s, k}
            ' Keys are left out of the sample comparison; each key is checked against 1
            ' afterwards.
            For Each p In o.GetType().GetProperties().Where(Function(x) Not {"ID", "SB_ID", "KAT_ID"}.Contains(x.Name))
                Assert.Equal(Muster(p.PropertyType), p.GetValue(o))
            Next
        Next
        Assert.Equal({1, 1, 1}, {a.ID, s.SB_ID, k.KAT_ID})
    End Sub

    <Fact>
    Public Sub AdresseMitIhremAktuellenSB()
        Dim db As String = Anlegen("adressen", IO.Path.Combine(Ordner, Guid.NewGuid().ToString("N") & ".BP3AD"))
        ' The addresses get IDs 1 to 3 and the SB rows 1 and 2. MUSTER points at SB 2, while both
        ' SB rows carry SB_AdrID 1.
        For Each s In {"INSERT INTO ADR (Suchname, Name1, Akt_SB_ID) VALUES ('MUSTER', 'Muster GmbH', 2)", "INSERT INTO ADR (Suchname) VALUES ('OHNE')",
                       "INSERT INTO ADR (Suchname, TypAdrID) VALUES ('FILIALE', 1)",
                       "INSERT INTO SB (SB_AdrID, SB_Name) VALUES (1, 'Herr A')", "INSERT INTO SB (SB_AdrID, SB_Name) VALUES (1, 'Frau B')"}
            DatabaseWrapper.Instance.ExecuteNonSelectSQL(db, s)
        Next
        ' DAL.GetListViewADR: the main addresses, each with its current SB
        Dim sSQL As String = "SELECT ADR.ID, ADR.Edit, ADR.Code, ADR.AdrNr, ADR.Suchname, ADR.Bezeichnung, ADR.Name1, ADR.Name2, ADR.Strasse, ADR.Postfach, ADR.Land, ADR.PLZ, ADR.Ort, ADR.Telefon1, ADR.Ansprechpartner, ADR.Telefon2, ADR.Mobil, ADR.EMail, ADR.Internet, ADR.BLZ, ADR.Bank, ADR.Konto, ADR.Bankeinzug, ADR.Briefanrede, ADR.Hinweis, ADR.GebDat, ADR.BemerkungHoch, ADR.SKZ1, ADR.SKZ2, ADR.SKZ3, ADR.SKZ4, ADR.dosbem, ADR.Aktualisierung, ADR.LastUser, ADR.Akt_SB_ID, ADR.Farbkennung, ADR.ASID, ADR.ASVersion, ADR.ASGewerk, ADR.Feld1, ADR.Feld2, ADR.Feld3, ADR.Feld4, ADR.Telefax, ADR.Steuernummer, ADR.TypAdrID, ADR.Bemerkung_Text, ADR.TypBezeichnung, SB.SB_ID, SB.SB_AdrID, SB.SB_Titel, SB.SB_Name, SB.SB_Strasse, SB.SB_Postfach, SB.SB_Land, "
        sSQL &= "SB.SB_PLZ, SB.SB_Ort, SB.SB_Telefon1, SB.SB_Telefon2, SB.SB_Telefax, SB.SB_Mobil, SB.SB_Email, SB.SB_Internet, "
        sSQL &= "SB.SB_BriefAnrede, SB.SB_Abteilung, SB.SB_GebDat, SB.SB_Hinweis, SB.SB_BemerkungHoch, "
        sSQL &= "ADR.IBAN, ADR.BIC "
        sSQL &= "FROM ADR LEFT JOIN SB ON ADR.Akt_SB_ID = SB.SB_ID WHERE TypAdrID is null or TypAdrID=0"
        ' An SB object is built only when the joined SB_ID is not NULL, so OHNE, which matched no
        ' SB, gets Nothing. Both objects are read from the same Hashtable.
        Dim zeilen As List(Of AdrSbJoin) = DatabaseWrapper.Instance.ExecuteSelectSQL(db, sSQL).
            Select(Function(ht) New AdrSbJoin(Abbilden(Of ADDRESS)(ht), If(IsDBNull(ht("SB_ID")), Nothing, Abbilden(Of Sachbearbeiter)(ht)))).ToList()
        Assert.Equal({"MUSTER", "OHNE"}, zeilen.Select(Function(z) z.Suchname))
        ' MUSTER gets Frau B, the second SB row, because the join follows Akt_SB_ID 2 and not
        ' SB_AdrID, which both SB rows share.
        Assert.Equal({2, 1, "Frau B", 2}, {zeilen(0).SB_ID, zeilen(0).SB_AdrID, zeilen(0).SB_Name, zeilen(0).Akt_SB_ID})
        ' The property must hand back the same instance on each read.
        Assert.Same(zeilen(0).Sachbearbeiter, zeilen(0).Sachbearbeiter)
        Assert.Null(zeilen(1).Sachbearbeiter)
        Assert.Equal(0, zeilen(1).SB_ID)
        Assert.Null(zeilen(1).SB_Name)

        ' A column set on the row is set on its address: the tracker sees the old value first, the grid the change.
        Dim alt As String = Nothing, geaendert As New List(Of String)
        ' Read during PropertyChanging, Name1 must still hold its old value, so the address raises
        ' the event before it stores the new one.
        AddHandler DirectCast(zeilen(0).ADDRESS, INotifyPropertyChanging).PropertyChanging, Sub(o, e) alt = zeilen(0).ADDRESS.Name1
        AddHandler zeilen(0).PropertyChanged, Sub(o, e) geaendert.Add(e.PropertyName)
        zeilen(0).Name1 = "Neu"
        Assert.Equal({"Muster GmbH", "Neu"}, {alt, zeilen(0).ADDRESS.Name1})
        Assert.Equal({"Name1"}, geaendert)

        ' An SB column on a row without SB asks for one first (Logic attaches a new SB there).
        AddHandler zeilen(1).InnerNullReference, Sub(o, e) DirectCast(o, AdrSbJoin).Sachbearbeiter = New Sachbearbeiter
        zeilen(1).SB_Name = "Neuer Sachbearbeiter"
        Assert.Equal("Neuer Sachbearbeiter", zeilen(1).Sachbearbeiter.SB_Name)
        ' Without an InnerNullReference handler, the SB value is dropped without an exception and
        ' no Sachbearbeiter appears.
        Dim ohne As New AdrSbJoin(New ADDRESS, Nothing)
        ohne.SB_AdrID = 5
        Assert.Null(ohne.Sachbearbeiter)

        ' Grid columns and sort names (Logic: BindingSource on GetType(AdrSbJoin)): every address and SB column, not the inner objects.
        Dim spalten = New BindingSource With {.DataSource = GetType(AdrSbJoin)}.GetItemProperties(Nothing).Cast(Of PropertyDescriptor).Select(Function(p) p.Name).ToList()
        ' xUnit's Subset takes the superset first, so every IADDRESS and ISachbearbeiter property
        ' name must be among the grid columns.
        Assert.Subset(New HashSet(Of String)(spalten), New HashSet(Of String)(GetType(IADDRESS).GetProperties().Concat(GetType(ISachbearbeiter).GetProperties()).Select(Function(p) p.Name)))
        Assert.DoesNotContain("ADDRESS", spalten)
        Assert.DoesNotContain("Sachbearbeiter", spalten)
    End Sub
End Class
