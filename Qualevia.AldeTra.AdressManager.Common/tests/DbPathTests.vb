''' <summary>
''' Checks which database file each DbPath name resolves to inside the temporary working folder, and
''' how DatabaseWrapper reports failures. The first test reads the default paths, then writes an ini
''' key with Bechwin_Schreiben to move the system-data path, then repoints the address and config
''' names with ChangeDbPath. DbPath is used through shared members, so its paths stay changed for
''' later tests unless they are reset. For that reason the Finally block restores them, and the
''' assembly runs its tests one after another.
''' </summary>
Public Class DbPathTests

    <Fact>
    Public Sub NamenEinerDatenbankTeilenIhrenPfad()
        Dim adr As String = IO.Path.Combine(Ordner, "Adressen", "ADRESSEN.BP3DB")
        For Each n In {DbPath.DatabaseEnum.ADR, DbPath.DatabaseEnum.Adressen, DbPath.DatabaseEnum.Addresses, DbPath.DatabaseEnum.AdressDatabase,
                       DbPath.DatabaseEnum.Adressverwaltung, DbPath.DatabaseEnum.Full, DbPath.DatabaseEnum.Daten, DbPath.DatabaseEnum.LangtextDB}
            Assert.Equal(adr, DbPath.GetDbPath(n))
        Next
        Dim config As String = IO.Path.Combine(Ordner, "System", "AdrConfig.BP3DB")
        Assert.Equal(config, DbPath.GetDbPath(DbPath.DatabaseEnum.ADRConfig))
        ModBpIniNET.Bechwin_Schreiben("Adress-Manager\AdrList", "ConfigInProgPath", "True")
        ' With ConfigInProgPath set to "True", the system-data name resolves under PROGRAMM
        ' instead of System.
        Assert.Equal(IO.Path.Combine(Ordner, "PROGRAMM", "AdrConfig.BP3DB"), DbPath.GetDbPath(DbPath.DatabaseEnum.Adressverwaltungs_Systemdaten))
        ' Sets the key back so that later tests resolve the config path under System again.
        ModBpIniNET.Bechwin_Schreiben("Adress-Manager\AdrList", "ConfigInProgPath", "0")
        Assert.Equal(IO.Path.Combine(Ordner, "PROJEKT", "PROJEKT.BP3DB"), DbPath.GetDbPath(DbPath.DatabaseEnum.ADR_HISTORIE))

        ' Opening another address file (OpenDB changes "Addresses") switches every name of the address database.
        Dim kunden As String = Anlegen("adressen", IO.Path.Combine(Ordner, "Kunden.BP3AD"))
        DbPath.ChangeDbPath(DbPath.DatabaseEnum.Addresses, kunden)
        DbPath.ChangeDbPath(DbPath.DatabaseEnum.Adressverwaltungs_Systemdaten, IO.Path.Combine(Ordner, "AdrConfig.BP3DB"))
        Try
            DatabaseWrapper.Instance.ExecuteNonSelectSQL(kunden, "INSERT INTO ADR (Suchname) VALUES ('KUNDE')")
            ' The row was written through the file path and is read back through the ADR name, so
            ' both reach the same file.
            Assert.Equal("KUNDE", DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), "SELECT * FROM ADR")(0)("SUCHNAME"))
            Assert.Equal(kunden, DbPath.GetDbPath(DbPath.DatabaseEnum.AdressDatabase))
            Assert.Equal(IO.Path.Combine(Ordner, "AdrConfig.BP3DB"), DbPath.GetDbPath(DbPath.DatabaseEnum.ADRConfig))
            Assert.Equal(IO.Path.Combine(Ordner, "System", "AdrVorgabe.BP3DB"), DbPath.GetDbPath(DbPath.DatabaseEnum.Vorgaben))
        Finally
            DbPath.ChangeDbPath(DbPath.DatabaseEnum.ADR, adr)
            DbPath.ChangeDbPath(DbPath.DatabaseEnum.ADRConfig, config)
        End Try
    End Sub

    <Fact>
    Public Sub FehlerGebenLeereListeOderMinusEins()
        Dim fehlt As String = IO.Path.Combine(Ordner, "fehlt.BP3AD")
        Dim adr As String = DbPath.GetDbPath(DbPath.DatabaseEnum.ADR)
        ' Selecting a column that does not exist gives an empty list, not an exception.
        Assert.Empty(DatabaseWrapper.Instance.ExecuteSelectSQL(adr, "SELECT Gibtsnicht FROM ADR"))
        Assert.Equal(-1, DatabaseWrapper.Instance.ExecuteNonSelectSQL(fehlt, "DELETE FROM ADR"))
        Assert.True(DatabaseWrapper.Instance.OpenDbConnection(DbPath.DatabaseEnum.ADR))
        Assert.False(DatabaseWrapper.Instance.OpenDbConnection(fehlt))
        Assert.False(IO.File.Exists(fehlt))
    End Sub
End Class
