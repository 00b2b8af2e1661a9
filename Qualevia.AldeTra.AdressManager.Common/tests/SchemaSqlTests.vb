Imports Qualevia.AldeTra.AdressManager.Common.Misc

''' <summary>Databases made from data/schema answer the SQL of 007's DAL (the strings as DAL builds them).</summary>
Public Class SchemaSqlTests
    ' Touching Ordner sets up the working folder (ini, databases) before the first test of this class.
    Private ReadOnly W As DatabaseWrapper = If(Ordner IsNot Nothing, DatabaseWrapper.Instance, Nothing)

    ''' <summary>
    ''' The names are upper-cased before the filter, so ausser must be upper case. For a type with
    ''' properties Id and Name and ausser "ID", the result is "NAME".
    ''' </summary>
    Private Shared Function Felder(t As Type, ausser As String) As String
        Return String.Join(",", t.GetProperties().Select(Function(p) p.Name.ToUpper).Where(Function(n) n <> ausser))
    End Function

    <Fact>
    Public Sub AdressdatenbankSpeichernUndKopieren()
        ' Random file names give every run its own empty address files.
        Dim db As String = Anlegen("adressen", IO.Path.Combine(Ordner, Guid.NewGuid().ToString("N") & ".BP3AD"))
        Dim ziel As String = Anlegen("adressen", IO.Path.Combine(Ordner, Guid.NewGuid().ToString("N") & ".BP3AD"))
        ' dbInsertObject / dbUpdateObject / GetNextUnassignedAdrNr
        Assert.Equal(1, W.ExecuteNonSelectSQL(db, "INSERT INTO ADR(Name1,Suchname,PLZ,Ort,Bankeinzug,Aktualisierung,AdrNr,dosbem) VALUES('Muster GmbH','MUSTER','80331','München',True,'" & Now.ToString & "',4,'g-1')"))
        ' The first row of a new file gets ID 1, which the later statements use as the main
        ' address.
        Assert.Equal(1, W.ExecuteSelectSQL(db, "SELECT ID AS NEXT_ID FROM ADR WHERE dosbem='g-1'")(0)("NEXT_ID"))
        Assert.Equal(1, W.ExecuteNonSelectSQL(db, "INSERT INTO SB(SB_AdrID,SB_Name,SB_BemerkungHoch) VALUES(1,'Frau B',True)"))
        Assert.Equal(1, W.ExecuteSelectSQL(db, "SELECT MAX(SB_ID) AS NEXT_SB_ID FROM SB")(0)("NEXT_SB_ID"))
        Assert.Equal(1, W.ExecuteNonSelectSQL(db, "UPDATE ADR SET Akt_SB_ID=1,Aktualisierung='" & Now.ToString & "' WHERE ID=1"))
        ' The next address number is MAX + 1, so 4 + 1 = 5.
        Assert.Equal(5, W.ExecuteSelectSQL(db, "SELECT MAX(ADRNR) AS MAX_ADRNR FROM ADR")(0)("MAX_ADRNR") + 1)
        ' Pruef_SB_GleicheAdresse, a Zusatzadresse and ReorgAdrNr4ZusatzAdr, KAT, long text
        W.ExecuteNonSelectSQL(db, "Update SB inner join Adr on (SB.SB_AdrId =Adr.Id) set SB_PLZ = Adr.PLZ , SB_ORT = Adr.Ort,SB_Strasse = Adr.Strasse where SB_AdrId =1 and SB_BemerkungHoch < 0 ")
        ' A branch address refers to row 1 through TypAdrID and has no AdrNr of its own yet.
        W.ExecuteNonSelectSQL(db, "INSERT INTO ADR(TypAdrID,Name1,Suchname) VALUES(1,'Filiale','MUSTER')")
        W.ExecuteNonSelectSQL(db, "UPDATE ADR INNER JOIN ADR AS ADR_1 ON ADR.TypAdrID = ADR_1.ID SET ADR.AdrNr = ADR_1.AdrNr WHERE ADR.TypAdrID > 0 ")
        W.ExecuteNonSelectSQL(db, "INSERT INTO KAT(KAT_AdrID,KAT_HauptKategorie) VALUES(1,'Kunde')")
        ' Bemerkung is written as a byte-array parameter on row 2, the branch row.
        Qualevia.Allgemein.DB.BPDBEngine.SetUpNonSELECT(db, "UPDATE ADR SET Bemerkung = @p0 WHERE ID = 2", New Byte() {1, 2, 3})
        Assert.Equal({"80331", "München"}, W.ExecuteSelectSQL(db, "SELECT * FROM SB").Select(Function(h) {h("SB_PLZ"), h("SB_ORT")}).Single())
        Assert.Equal(4, W.ExecuteSelectSQL(db, "SELECT * FROM ADR WHERE TypAdrID=1")(0)("ADRNR"))
        Assert.Equal(New Byte() {1, 2, 3}, W.ExecuteSelectSQL(db, "SELECT BEMERKUNG FROM ADR WHERE ID = 2 and Bemerkung is not NULL").First()("BEMERKUNG"))
        ' CopySelectdedDataIntoDB: the column lists of GetFieldNames, copied into another file
        W.ExecuteNonSelectSQL(ziel, "INSERT INTO ADR (Suchname) VALUES ('ZIEL')")
        ' ID is left out so that ziel assigns its own ID. TYPADRID is replaced by the constant 1,
        ' which points the copied branch at ziel's 'ZIEL' row. Each copy inserts one row.
        Assert.Equal(1, W.ExecuteNonSelectSQL(db, "INSERT INTO ADR IN '" & ziel & "' SELECT " & Felder(GetType(ADDRESS), "ID").Replace("TYPADRID", "1 as TYPADRID") & " FROM ADR WHERE ID =2"))
        ' SB_ADRID is forced to 1 in the same way, so the contact person hangs on ziel's row 1.
        Assert.Equal(1, W.ExecuteNonSelectSQL(db, "INSERT INTO SB IN '" & ziel & "' SELECT " & Felder(GetType(Sachbearbeiter), "SB_ID").Replace("SB_ADRID", "1 as SB_ADRID") & " FROM SB WHERE SB_ID IN (1)"))
        Assert.Equal(1, W.ExecuteNonSelectSQL(db, "INSERT INTO KAT IN '" & ziel & "' SELECT " & Felder(GetType(Kategorien), "KAT_ID").Replace("KAT_ADRID", "1 as KAT_ADRID") & " FROM KAT WHERE KAT_ID IN (1)"))
        ' ziel holds the copied branch, exactly one contact person for address 1, and the
        ' category.
        Assert.Equal({"Filiale", 1, "Frau B", "Kunde"}, {W.ExecuteSelectSQL(ziel, "SELECT * from ADR WHERE TYPADRID in (1) and TYPADRID > 0")(0)("NAME1"),
                     W.ExecuteSelectSQL(ziel, "SELECT * FROM SB WHERE SB_AdrID=1").Count, W.ExecuteSelectSQL(ziel, "SELECT * FROM SB")(0)("SB_NAME"),
                     W.ExecuteSelectSQL(ziel, "SELECT * from KAT WHERE KAT_ADRID in (1)")(0)("KAT_HAUPTKATEGORIE")})
    End Sub

    <Fact>
    Public Sub NachschlageUndEinstellungsdatenbanken()
        ' Index 1 is the second postcode in PLZ order, so the plz schema must provide at least two
        ' rows.
        Assert.Equal("Hamburg", W.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.PLZ_Ort), "SELECT PLZ, Ort FROM PLZ_Ort ORDER BY PLZ")(1)("ORT"))
        ' BIC > ' ' leaves out rows with a NULL or blank BIC.
        Dim bank As Hashtable = W.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.BLZ_Bank), "SELECT BLZ, Bank, BIC, PLZ,Ort,Bezeichnung FROM BLZ_Bank where BIC > ' ' ORDER BY BANK")(0)
        ' ToString turns a NULL PLZ (DBNull) into "", the same as an empty text.
        Assert.Equal({"10000000", "Bundesbank", "MARKDEF1100", ""}, {bank("BLZ"), bank("BANK"), bank("BIC"), bank("PLZ").ToString})
        ' SaveInVorgabe, then Fill_Mic_Combo
        Dim vorgabe As String = DbPath.GetDbPath(DbPath.DatabaseEnum.Vorgaben)
        W.ExecuteNonSelectSQL(vorgabe, "INSERT INTO Titel(Titel) VALUES ('Dr.')")
        Assert.Single(W.ExecuteSelectSQL(vorgabe, "SELECT Titel FROM Titel WHERE Titel='Dr.'"))
        ' The list is DISTINCT and ordered, so after one insert "Dr." comes first.
        Assert.Equal("Dr.", New cTitel(W.ExecuteSelectSQL(vorgabe, "SELECT DISTINCT TITEL FROM TITEL ORDER BY TITEL")(0).Item("TITEL").ToString).Titel)
        ' WriteSpaltenNamen1_4 (insert, then update) and ReadSpaltenNamen1_4
        Dim betext As String = DbPath.GetDbPath(DbPath.DatabaseEnum.BeText2)
        W.ExecuteNonSelectSQL(betext, "INSERT INTO Settings (Gruppe, Bereich, Setting, isSystem, Aktualisierung) VALUES ('ADRESSEN', 'FeldNamen1_4','a', 0,'" & Now.ToString & "')")
        ' The update overwrites the 'a' written by the insert, so the single row now holds the new
        ' setting.
        W.ExecuteNonSelectSQL(betext, "UPDATE Settings SET Setting='Rang¤Region¤¤¤' WHERE Gruppe='ADRESSEN' AND Bereich='FeldNamen1_4'")
        Assert.Equal("Rang¤Region¤¤¤", W.ExecuteSelectSQL(betext, "SELECT Setting FROM Settings WHERE Gruppe='ADRESSEN' AND Bereich='FeldNamen1_4'").Single()("SETTING"))
        ' The filter tree's root rows need no repair (modAdressen.WorkOnQuickSpecial): 4 rows, the first with a ParentId.
        Dim wurzeln = W.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADRConfig), "SELECT ID, [Key], ParentId  FROM Tree_Filter WHERE (([KEY]='Filter' or [KEY] = 'Quick' or [KEY] ='Special' or [KEY] ='Suchwort') and not ParentId is NULL) or ParentID is null order by ParentId, ID")
        ' Rows come ordered by ParentId, then ID. The assertions show that no row has a NULL
        ' ParentId, and 'Filter' comes first with 0.
        Assert.Equal({"Filter", "Quick", "Special", "Suchwort"}, wurzeln.Select(Function(h) h("KEY")))
        ' The other three roots have ParentId 1.
        Assert.Equal({0, 1, 1, 1}, wurzeln.Select(Function(h) h("PARENTID")))
    End Sub

    <Fact>
    Public Sub ProjektdatenbankLVsEinerAdresse()
        Dim pr As String = Anlegen("projekt", IO.Path.Combine(Ordner, Guid.NewGuid().ToString("N") & ".BP3DB"))
        ' Each table is new, so its first row has ID 1. The ProjektID 1 and LVID 1 values refer to
        ' those rows.
        For Each s In {"INSERT INTO Projekt (ProNr, ProBez, AdrBauherr) VALUES ('P1', 'Neubau', 9)", "INSERT INTO LVHeader (ProjektID, LVNr, LVBezeichnung, AuftragnehmerId, Waehrung) VALUES (1, 'LV1', 'Rohbau', 1, 'EUR')",
                       "INSERT INTO LVAdr (LVID, AdrID, AdrSuchname, VergabeDatum, Aufsumme, nRang) VALUES (1, 5, 'MUSTER', '2024-05-17', 1250.5, 1)",
                       "INSERT INTO ProjAdr (ProjID, AdrID, AdrTyp, LvId) VALUES (1, 5, 'Auftrag: Architekt', 0)"}
            W.ExecuteNonSelectSQL(pr, s)
        Next
        ' DAL.Fill_LV_Adress, both queries
        Dim lAdrID As Long = 5
        ' Aufsumme > 0 keeps the LV row with 1250.5. The ProjAdr row with LvId 0 is read by the
        ' second query.
        Dim sql As String = "" & "SELECT Projekt.ProNr, LVHeader.LVNr, LVHeader.LVBezeichnung, LVAdr.AnschreibeDatum, " &
                            "LVAdr.AngebotDatum, LVAdr.VergabeDatum, Aufsumme, Aufsumme as AufsummeReal, Waehrung, " &
                            "LVAdr.sKommentar, LVAdr.BieterID, AuftragnehmerId, " &
                            "LvAdr.AdrSuchname as Suchname,LvAdr.AdrId,LvAdr.nRang as Rang " &
                            "FROM Projekt INNER JOIN (LVHeader INNER JOIN LVAdr ON LVHeader.ID = LVAdr.LVID) ON Projekt.ID = LVHeader.ProjektID WHERE " &
                            "((LVAdr.AdrID)=" & lAdrID & " and Aufsumme > 0) order by ProNr,Lvnr"
        ' Single also asserts that exactly one row matches.
        Dim lv As New cLV_Adress(W.ExecuteSelectSQL(pr, sql).Single())
        Assert.Equal({"P1", "LV1", 1250.5, 1, 1, "EUR", #5/17/2024#}, {lv.ProNr, lv.LVNr, lv.AufsummeReal, lv.BieterID, lv.AuftragnehmerID, lv.Waehrung, lv.VergabeDatum})
        ' Constant columns give these rows the same column names as the first query, so both fill
        ' cLV_Adress.
        sql = "SELECT Projekt.ProNr, '' AS LVNr, '' AS LVBezeichnung, " &
                        "NULL AS AnschreibeDatum, NULL AS AngebotDatum, NULL AS VergabeDatum, " &
                        "0 AS Aufsumme, 0 AS AufsummeReal, '' AS Waehrung, ProjAdr.AdrTyp AS sKommentar, " &
                        "0 AS BieterID, 0 AS AuftragnehmerId, '' AS Suchname, " &
                        "ProjAdr.AdrId, 0 AS Rang " &
                        "FROM Projekt INNER JOIN ProjAdr ON Projekt.ID = ProjAdr.ProjID" &
                        " WHERE AdrID=" & lAdrID & " and " & " AdrTyp LIKE 'Auftrag:%' and LvId = 0 ORDER BY ProNr, AdrTyp "
        Dim auftrag As New cLV_Adress(W.ExecuteSelectSQL(pr, sql).Single())
        ' The constant 0 comes back as 0.0 in Aufsumme.
        Assert.Equal({"P1", "Auftrag: Architekt", 5, 0.0}, {auftrag.ProNr, auftrag.Kommentar, auftrag.AdrID, auftrag.Aufsumme})
        ' The NULL VergabeDatum column leaves the property as Nothing.
        Assert.Null(auftrag.VergabeDatum)
        ' The assertion expects ProNr and LVNr as the first two properties, in that order.
        Assert.Equal({"ProNr", "LVNr"}, GetType(cLV_Adress).GetProperties().Take(2).Select(Function(p) p.Name))
        ' FilterTree's contractor and client filters (run on ADR_HISTORIE, the project database)
        Assert.Equal(5, W.ExecuteSelectSQL(pr, "SELECT DISTINCT LVADR.AdrID FROM LVAdr left join ProjAdr on LvAdr.AdrId = ProjAdr.AdrID WHERE LVADR.VergabeDatum > 0 OR ProjAdr.AdrTyp LIKE 'Auftrag:'").Single()("ADRID"))
        ' Only the project's AdrBauherr 9 is greater than 0.
        Assert.Equal(9, W.ExecuteSelectSQL(pr, "SELECT DISTINCT Projekt.AdrBauherr as ADRID FROM Projekt WHERE AdrBauherr > 0").Single()("ADRID"))
    End Sub
End Class
