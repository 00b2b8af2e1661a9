''' <summary>
''' Paths of the databases the address manager works on. The callers use several names for one
''' database; those names share one enum value and so one stored path. A path changed with
''' ChangeDbPath holds for this process; otherwise the default below is taken.
''' </summary>
Public NotInheritable Class DbPath
    Public Enum DatabaseEnum
        ' the address database (ADRESSEN.BP3DB or an opened *.BP3AD); the long text is its ADR.Bemerkung
        ADR = 1
        Adressen = 1
        Addresses = 1
        AdressDatabase = 1
        Adressverwaltung = 1
        Full = 1
        Daten = 1
        LangtextDB = 1
        ' the configuration database (filter tree)
        ADRConfig = 2
        Adressverwaltungs_Systemdaten = 2
        ' the default values (SKZ, Titel, Briefanrede …, category templates)
        Vorgaben = 3
        PLZ_Ort = 4
        BLZ_Bank = 5
        ' the project database (projects, LVs, bidders, contractors)
        Projekt = 6
        ADR_HISTORIE = 6
        AdrCommon = 6
        ' the suite's settings
        BeText2 = 7
    End Enum

    Private Shared ReadOnly dictPfade As New Dictionary(Of DatabaseEnum, String)

    Private Sub New()
    End Sub

    ''' <summary>Folder key of the suite's ini ([Pfade]) and file name of each database.</summary>
    Private Shared Function DefaultPath(parDb As DatabaseEnum) As String
        Select Case parDb
            Case DatabaseEnum.ADR : Return ModBpIniNET.WinPfad("Adressen") & "ADRESSEN.BP3DB"
            Case DatabaseEnum.ADRConfig
                ' as the options dialog sets it: in PROGRAMM when [Adress-Manager\AdrList] ConfigInProgPath is on
                Return ModBpIniNET.WinPfad(If(CBool(ModBpIniNET.Bechwin_Eintrag("Adress-Manager\AdrList", "ConfigInProgPath", "0")), "PROGRAMM", "System")) & "AdrConfig.BP3DB"
            Case DatabaseEnum.Vorgaben : Return ModBpIniNET.WinPfad("System") & "AdrVorgabe.BP3DB"
            Case DatabaseEnum.PLZ_Ort : Return ModBpIniNET.WinPfad("System") & "PLZ.BP3DB"
            Case DatabaseEnum.BLZ_Bank : Return ModBpIniNET.WinPfad("System") & "BLZ.BP3DB"
            Case DatabaseEnum.Projekt : Return ModBpIniNET.WinPfad("PROJEKT") & "PROJEKT.BP3DB"
            Case DatabaseEnum.BeText2 : Return ModBpIniNET.WinPfad("System") & "BETEXT2.BP3DB"
        End Select
        Throw New ArgumentOutOfRangeException(NameOf(parDb))
    End Function

    Public Shared Function GetDbPath(ByVal parDb As DatabaseEnum) As String
        SyncLock dictPfade
            Dim sPfad As String = Nothing
            If dictPfade.TryGetValue(parDb, sPfad) Then Return sPfad
        End SyncLock
        Return DefaultPath(parDb)
    End Function

    ''' <summary>Points every name of that database at parPath (for the rest of this process).</summary>
    Public Shared Sub ChangeDbPath(ByVal parDb As DatabaseEnum, ByVal parPath As String)
        SyncLock dictPfade
            dictPfade(parDb) = parPath
        End SyncLock
    End Sub
End Class
