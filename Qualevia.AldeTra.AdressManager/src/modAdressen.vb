' Holds startup and maintenance routines for the address database and its companion config files,
' plus a few helpers used by the address manager. It upgrades the ADR table, creates missing
' database files, seeds the config database's filter tree and compacts the address file. It also
' renders address records to the clipboard, works out whether the logged-in user is read-only, and
' opens web sites. Most file-level steps run only when BPDBEngine.GETDBMode() returns 1, where DAO
' and JRO act on the database file directly; other modes skip them. AdrKonvertierung relies on
' GetFieldProperty and SetFieldProperty to read and write the Name1 default value.
Imports Qualevia.AldeTra.AdressManager.Common
Imports Qualevia.Allgemein.DB
Imports System.Runtime.InteropServices
Module modAdressen

#Region "Declarations et al."
    ''' <summary>
    ''' True means the logged-in user gets read-only access to the address data.
    ''' Setze_UserverwLeseStatus resets it to False and then sets it.
    ''' </summary>
    Public bUserVerwLeseStatus As Boolean
    Public GlobalAppName As String = "AdressManager.exe"
    Public GlobalUpdateFlag As Boolean = True
#End Region

#Region "Konvertierungs-Orgien! (Bekloppte Kunden...!)"

    ''' <summary>
    ''' Returns True unless the IBAN upgrade is judged to have failed. On Error Resume Next makes
    ''' every later runtime error fall through to the next statement, so failed updates or DAO calls
    ''' give no signal and do not change the result.
    ''' </summary>
    Public Function AdrKonvertierung() As Boolean

        On Error Resume Next

        ' Only the failure branch below changes this default.
        AdrKonvertierung = True

        Dim oAdrBase As cBaseADR
        Dim strADRDBName As String
        Dim strSQL As String

        strADRDBName = Common.DbPath.GetDbPath(DbPath.DatabaseEnum.ADR)

        If BPDBEngine.GETDBMode() = 1 Then
            If BPDBEngine.FieldExist(strADRDBName, "ADR", "IBAN") = False Then
                oAdrBase = New cBaseADR
                oAdrBase.FullDatabaseName = strADRDBName
                oAdrBase.ID = -1
                ' Cleared before the load so that the check after it reflects only this
                ' Laden_NoMsg call.
                oAdrBase.LastBaseClass_LadenError = 0
                oAdrBase.Laden_NoMsg()
                ' A load error alone is not treated as failure. The result turns False, with a
                ' message, only if the IBAN column is still absent afterwards.
                If oAdrBase.LastBaseClass_LadenError Then
                    If BPDBEngine.FieldExist(strADRDBName, "ADR", "IBAN") = False Then
                        AdrKonvertierung = False
                        MsgBox(Trt("Die Adress-Tabellen-Konvertierung ist nicht gelungen"), MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, strADRDBName)
                    End If
                End If
                oAdrBase = Nothing
            End If
        End If
        ' TypAdrID ist dann NULL, wenn die Datenbankstruktur älter ist
        strSQL = "UPDATE ADR SET TypAdrID = 0 WHERE TypAdrID IS NULL "
        ' Runs in every DB mode, unlike the mode-1 blocks around it.
        BPDBEngine.SetUpNonSELECT(strADRDBName, strSQL)

        strSQL = ""
        ' NULL Name1 values become empty strings, also in every DB mode.
        strSQL = "UPDATE ADR SET Name1 = '' WHERE Name1 Is NULL "
        BPDBEngine.SetUpNonSELECT(strADRDBName, strSQL)


        If BPDBEngine.GETDBMode() = 1 Then
            Dim oProp As DAO.Property = Nothing
            ' A private DAO engine opens the file only to read the property. The database must be
            ' closed before SetFieldProperty opens the same file itself, which is why it is closed
            ' before that call.
            Dim oDBE As New DAO.DBEngine
            Dim oDB As DAO.Database = Nothing
            oDB = oDBE.OpenDatabase(strADRDBName)
            oDBE = Nothing
            If oDB IsNot Nothing Then
                oProp = GetFieldProperty(oDB, "ADR", "Name1", "DefaultValue")
                If oProp.Value IsNot Nothing Then
                    Dim sValue As String
                    sValue = oProp.Value.ToString()
                    ' VB string comparison treats Nothing and "" as equal, so an empty default is
                    ' replaced. The new default is two double-quote characters, which Jet reads as
                    ' an empty-string expression.
                    If sValue = Nothing Then
                        oDB.Close()
                        oDB = Nothing
                        SetFieldProperty(strADRDBName, "ADR", "Name1", "DefaultValue", Chr(34) + Chr(34), DAO.DataTypeEnum.dbText)
                    End If
                End If
            End If
            ' Closes the database when the branch above did not already close it.
            If oDB IsNot Nothing Then
                oDB.Close()
                oDB = Nothing
            End If
        End If

    End Function


    ''' <summary>
    ''' Opens the file with its own DAO engine and walks table, then field, then property. When
    ''' PropertyValue compares equal to Nothing, the property is deleted; otherwise it is set, and
    ''' created and appended if setting it fails with error 3270. All errors are suppressed, so the
    ''' caller cannot tell whether anything changed. Called with only three arguments, it sets
    ''' Format to "Standard" as text.
    ''' </summary>
    Public Sub SetFieldProperty(ByVal AccessDBName As String, ByVal TableName As String, ByVal FieldName As String, Optional ByVal PropertyName As String = "Format", Optional ByVal PropertyValue As Object = "Standard", Optional ByVal PropertyType As DAO.DataTypeEnum = DAO.DataTypeEnum.dbText)

        On Error Resume Next

        '-----------------------------------------
        '/// Attribut der Spalte/Feldes setzen ///
        '-----------------------------------------
        Dim db As DAO.Database
        Dim tdf As DAO.TableDef
        Dim fld As DAO.Field
        Dim prp As DAO.Property

        Dim sAccessDBName As String
        sAccessDBName = AccessDBName
        Dim DBE As New DAO.DBEngine
        db = DBE.OpenDatabase(sAccessDBName)
        tdf = db.TableDefs(TableName)
        fld = tdf.Fields(FieldName)

        If PropertyValue = Nothing Then
            fld.Properties.Delete(PropertyName)
        Else
            fld.Properties(PropertyName).Value = PropertyValue
            ' Reached even after the assignment fails, because On Error Resume Next continues
            ' here. Err.Number still holds that failure's code.
            If Err.Number = 3270 Then
                ' Property not found => neu anlegen
                Err.Clear()
                prp = fld.CreateProperty(PropertyName, PropertyType, PropertyValue)
                fld.Properties.Append(prp)
            End If
        End If

        ' Closes the file so that other code can open it again.
        db.Close()
        db = Nothing
        DBE = Nothing

    End Sub

    ''' <summary>
    ''' Works on a database the caller has already opened and leaves it open; the caller owns and
    ''' closes it. Returns Nothing for a Nothing database. After On Error Resume Next, a missing
    ''' table makes the field lookup fail, and a missing field makes the property lookup fail, so
    ''' oProp stays Nothing in either case.
    ''' </summary>
    Public Function GetFieldProperty(oAccessDB As DAO.Database, TableName As String, FieldName As String, Optional ByVal PropertyName As String = "Format") As DAO.Property
        If oAccessDB Is Nothing Then
            Return Nothing
        End If

        Dim oProp As DAO.Property = Nothing
        Dim TheDB As DAO.Database = oAccessDB
        Dim db As DAO.Database
        Dim tdf As DAO.TableDef
        Dim fld As DAO.Field

        db = TheDB
        tdf = Nothing
        fld = Nothing
        On Error Resume Next

        tdf = db.TableDefs(TableName)
        fld = tdf.Fields(FieldName)
        oProp = fld.Properties(PropertyName)

        Return oProp

    End Function

    ''' <summary>
    ''' In mode 1, creates a primary index named PrimaryKey on [ID] of the Kategorien table in the
    ''' file that cBaseKategorien reports. Any error from CreateIndex is ignored, so calling this
    ''' again does not stop startup.
    ''' </summary>
    Public Sub AdrVorgabeKonvertierung()

        Dim oKat As cBaseKategorien

        ' Für die MS-SQL Variante wurde der PrimaryKey Index auf [ID] gesetzt
        If BPDBEngine.GETDBMode() = 1 Then
            oKat = New cBaseKategorien()

            On Error Resume Next
            BPDBEngine.CreateIndex(oKat.FullDatabaseName, "Kategorien", "[ID]", "PrimaryKey", True)

        End If
    End Sub

    ''' <summary>
    ''' In mode 1, when UexistNet reports that ADRESSEN.BP3DB is absent from the Adressen folder,
    ''' passes that path and the structure file ADRSTRUK.BP3DB to DateiVorhandenOrStruktur. It then
    ''' points the ADR database path at that file before reopening, so that later access goes to it.
    ''' </summary>
    Public Sub CheckOutADRDatabase()
        If BPDBEngine.GETDBMode() = 1 Then
            If (FunktionenNET.UexistNet(ModBpIniNET.WinPfad("Adressen", False) + "ADRESSEN.BP3DB", False, True).Equals(False)) Then
                Dim sADRDB As String
                sADRDB = ModBpIniNET.WinPfad("Adressen", False) + "ADRESSEN.BP3DB"
                FunktionenNET.DateiVorhandenOrStruktur(sADRDB, "ADRSTRUK.BP3DB")
                Common.DbPath.ChangeDbPath(Common.DbPath.DatabaseEnum.ADR, sADRDB)
                Logic.Instance.ReOpenDatabase()
            End If
        End If
    End Sub

#End Region

#Region "Check for Aufteilungs-Files"

    ''' <summary>
    ''' Both AdrConfig.BP3DB and AdrVorgabe.BP3DB in the System folder are passed with their
    ''' structure files when absent. Only an AdrConfig file that already existed gets its filter
    ''' tree brought up to date by WorkOnQuickSpecial.
    ''' </summary>
    Public Sub CheckOutADRConfig()

        Dim sDB As String

        If FunktionenNET.UexistNet(ModBpIniNET.WinPfad("System", False) + "AdrConfig.BP3DB", False, True).Equals(False) Then
            sDB = ModBpIniNET.WinPfad("System", False) + "AdrConfig.BP3DB"
            FunktionenNET.DateiVorhandenOrStruktur(sDB, "AdrConfigStruk.BP3DB")
        Else
            WorkOnQuickSpecial()
        End If
        If FunktionenNET.UexistNet(ModBpIniNET.WinPfad("System", False) + "AdrVorgabe.BP3DB", False, True).Equals(False) Then
            sDB = ModBpIniNET.WinPfad("System", False) + "AdrVorgabe.BP3DB"
            FunktionenNET.DateiVorhandenOrStruktur(sDB, "AdrVorgabeStruk.BP3DB")
        End If


    End Sub

    ''' <summary>
    ''' Ensures that Tree_Filter has a Filter root node with Quick, Special and Suchwort beneath it.
    ''' The first query returns those keyed nodes that have a parent, plus every row whose ParentId
    ''' is NULL. NULL sorts first in ascending order, so an up-to-date tree gives exactly four rows
    ''' with a non-NULL ParentId in the first row. Any other count, or a NULL first, starts the
    ''' repair.
    ''' </summary>
    Private Sub WorkOnQuickSpecial()
        Dim sSQL As String = ""
        Dim iRootID As Integer = 0
        sSQL = "SELECT ID, [Key], ParentId  FROM Tree_Filter WHERE (([KEY]='Filter' or [KEY] = 'Quick' or [KEY] ='Special' or [KEY] ='Suchwort') and not ParentId is NULL) or ParentID is null order by ParentId, ID"
        Dim lstResult As List(Of Hashtable) = DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADRConfig), sSQL)
        If lstResult.Count <> 4 OrElse IsDBNull(lstResult.First.Item("PARENTID")) Then
            sSQL = "SELECT ID AS ROOTID FROM Tree_Filter WHERE [KEY]='Filter'"
            ' This query runs twice: once to test for a row, then again to read that row's ID as
            ' the new root.
            If DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADRConfig), sSQL).Count > 0 Then
                iRootID = Convert.ToInt32(DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADRConfig), sSQL)(0).Item("ROOTID"))
            Else
                ' iRootID is still 0 here, so the new Filter node gets ParentID 0. Its ID is then
                ' taken as MAX(ID), which assumes the insert produced the highest ID. If either
                ' step throws, the error is swallowed and iRootID stays 0.
                sSQL = "INSERT INTO Tree_Filter([ParentID],[KEY],[Text],[Tag],[Image]) VALUES (" & iRootID.ToString() & ",""Filter"",""Filter nach Feld"",""Filter"",""FILTER.ROOT"")"
                Try
                    DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADRConfig), sSQL)
                    sSQL = "SELECT MAX(ID) AS MAXID FROM Tree_Filter"
                    iRootID = Convert.ToInt32(DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADRConfig), sSQL)(0).Item("MAXID"))
                Catch ex As Exception

                End Try
            End If
            ' Each child key is inserted under iRootID only if no row with that key exists, so
            ' running the repair again adds no duplicates. These inserts have no Try, so their
            ' exceptions reach the caller.
            sSQL = "SELECT [KEY] FROM Tree_Filter WHERE [KEY] ='Quick'"
            If DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADRConfig), sSQL).Count <= 0 Then
                sSQL = "INSERT INTO Tree_Filter([ParentID],[KEY],[Text],[Tag],[Image]) VALUES (" & iRootID.ToString() & ",""Quick"",""Änderbare Filter"",""+QUICK"",""FILTER.QUICK"")"
                DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADRConfig), sSQL)
            End If
            sSQL = "SELECT [KEY] FROM Tree_Filter WHERE [KEY] ='Special'"
            If DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADRConfig), sSQL).Count <= 0 Then
                sSQL = "INSERT INTO Tree_Filter([ParentID],[KEY],[Text],[Tag],[Image]) VALUES (" & iRootID.ToString() & ",""Special"",""Mehrfach-Filter"",""+Special"",""FILTER.SPECIAL"")"
                DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADRConfig), sSQL)
            End If
            sSQL = "SELECT [KEY] FROM Tree_Filter WHERE [KEY] ='Suchwort'"
            If DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADRConfig), sSQL).Count <= 0 Then
                sSQL = "INSERT INTO Tree_Filter([ParentID],[KEY],[Text],[Tag],[Image]) VALUES (" & iRootID.ToString() & ",""Suchwort"",""Filtern im Langtext"",""Suchwort;"",""FILTER.QUICK"")"
                DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADRConfig), sSQL)
            End If
            ' Übergangsregelung: Alles was parentID = NULl hat, auf den neuen Rootordner eintragen
            sSQL = "UPDATE Tree_Filter SET [ParentID]=0 WHERE [ParentID] is null"
            ' A failure of the NULL-to-0 update is ignored.
            Try
                DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADRConfig), sSQL)
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Acts only when the ini entry ConfigInProgPath under Adress-Manager\AdrList converts to True;
    ''' the default "0" gives False. If AdrConfig.BP3DB is then absent from the program folder, it
    ''' is copied from the System folder. When that copy reports a non-zero lForRet, the empty
    ''' structure file AdrConfigStruk.BP3DB is copied there instead.
    ''' </summary>
    Public Sub AdrConfigPathGeschiebe()
        Dim sSection As String = ""
        Dim lForRet As Long

        sSection = "Adress-Manager\AdrList"
        If CBool(ModBpIniNET.Bechwin_Eintrag(sSection, "ConfigInProgPath", "0")) Then
            If FunktionenNET.UexistNet(ModBpIniNET.WinPfad("PROGRAMM", False) + "AdrConfig.BP3DB", False, False).Equals(False) Then
                FunktionenNET.UFileCopyNET(ModBpIniNET.WinPfad("SYSTEM", False) + "AdrConfig.BP3DB", ModBpIniNET.WinPfad("PROGRAMM", False) + "AdrConfig.BP3DB", lForRet, True, False, False, False, False)
                If Not lForRet = 0 Then
                    FunktionenNET.UFileCopyNET(ModBpIniNET.WinPfad("STRUKTUREN", False) + "AdrConfigStruk.BP3DB", ModBpIniNET.WinPfad("PROGRAMM", False) + "AdrConfig.BP3DB", lForRet, False, False, False, False, False)
                End If
            End If
        End If
    End Sub

#End Region

#Region "FileRepair Section"
    ''' <summary>
    ''' In mode 1, compacts the ADR file in three steps. It copies the file to a temp file, deletes
    ''' the original, then has JRO compact the temp copy back to the original path, because
    ''' CompactDatabase needs a destination that does not yet exist. It returns True only when all
    ''' three steps succeed. It returns False when the mode is not 1, when the copy reports a
    ''' non-zero status, or when either later step throws. Messages appear only when bWithMsg is
    ''' set.
    ''' </summary>
    Function RepairAccessDatabase(Optional bWithMsg As Boolean = True) As Boolean
        Dim bForRet As Integer
        Dim bReturnValue As Boolean = False

        If BPDBEngine.GETDBMode() = 1 Then
            Dim jetEngine As JRO.JetEngine = New JRO.JetEngineClass()

            Dim partitionDatabasePath As String = Common.DbPath.GetDbPath(Common.DbPath.DatabaseEnum.ADR)
            'Get a temp file name
            Dim temporaryFileName As String = My.Computer.FileSystem.GetTempFileName

            FunktionenNET.UFileCopyNET(partitionDatabasePath, temporaryFileName, bForRet, False, False, True, False, True)

            ' Zero from UFileCopyNET is taken as a successful copy. Any other value skips the
            ' repair and only deletes the temp file.
            If bForRet = 0 Then
                Try
                    IO.File.Delete(partitionDatabasePath)
                Catch e As Exception
                    If bWithMsg Then
                        MsgBox(Trt("Datenbank Repair fehlgeschlagen") & "!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal)
                    End If
                    ' cleanup of the temporary copy and the engine
                    IO.File.Delete(temporaryFileName)
                    Marshal.ReleaseComObject(jetEngine)
                    jetEngine = Nothing
                    Return False
                End Try
                Try
                    ' The placeholder in one Jet OLEDB template is replaced twice: once to name
                    ' the temp copy as the source, once to name the original path as the
                    ' destination.
                    Const connectionStringTemplate As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=ACTUAL_ACCESS_DB_NAME;"
                    Dim temporaryConnectionString As String = connectionStringTemplate.Replace("ACTUAL_ACCESS_DB_NAME", temporaryFileName)
                    Dim actualConnectionString As String = connectionStringTemplate.Replace("ACTUAL_ACCESS_DB_NAME", partitionDatabasePath)
                    jetEngine.CompactDatabase(temporaryConnectionString, actualConnectionString)
                Catch ex As Exception
                    If bWithMsg Then
                        MsgBox(Trt("Datenbank Repair fehlgeschlagen"))
                    End If
                    ' Restores the original file from the temp copy when compaction throws. The
                    ' Finally block still releases the COM engine before the return.
                    FunktionenNET.UFileCopyNET(temporaryFileName, partitionDatabasePath, bForRet, False, False, True, False, False)
                    Return False
                Finally
                    If jetEngine IsNot Nothing Then
                        Marshal.ReleaseComObject(jetEngine)
                        jetEngine = Nothing
                    End If
                End Try
                If bWithMsg Then
                    MsgBox(Trt("Datenbank Repair erfolgreich"))
                End If
                bReturnValue = True
            End If
            ' The temporary copy is removed only on paths that reach here. The early return after
            ' a failed delete removes it itself.
            IO.File.Delete(temporaryFileName)
        End If
        Return bReturnValue
    End Function

#End Region

#Region "Tools"
    Public Sub SperrKZ_Loeschen()
        ' Errors are suppressed only outside design mode, so they still surface when running from
        ' the design environment.
        If modDebug.IsDesignNET() = False Then
            On Error Resume Next
        End If

        If BPDBEngine.GETDBMode() = 1 Then
            Dim strADRDBName As String
            Dim strSQL As String

            ' The existence check uses the Adressen folder path, while the update below goes to
            ' whatever path DbPath currently holds for ADR.
            If FunktionenNET.UexistNet(ModBpIniNET.WinPfad("Adressen", False) + "ADRESSEN.BP3DB", False, True).Equals(False) Then
                Exit Sub
            End If

            strADRDBName = Common.DbPath.GetDbPath(DbPath.DatabaseEnum.ADR)

            ' WHERE 1=1 matches every row, so EDIT becomes 0 throughout the ADR table.
            strSQL = "UPDATE ADR SET EDIT = 0 WHERE 1=1 "
            BPDBEngine.SetUpNonSELECT(strADRDBName, strSQL)
        End If
    End Sub


    ''' <summary>
    ''' Returns the lIndex-th entry, counting from 1, of a separated list, with the separator
    ''' matched case-insensitively. For "a,b,c" with mode 0: index 2 gives "b", index 3 gives "c",
    ''' and index 5 gives "". With mode &gt; 0, index 2 gives "b,c". With mode &lt; 0, index 2 gives
    ''' "a,b". Trailing spaces are trimmed from every result.
    ''' </summary>
    Public Function String_ExtractFromList(sList As String, lIndex As Long, Optional sSeperator As String = ",", Optional iRestMode As Integer = 0) As String

        ' sList         =   Quellstring mit den zu ermittelnden Werten
        ' lIndex        =   gewünschte Position
        ' sSeperator    =   Trennzeichen im String (Normalerweise Komma)
        ' iRestMode     =   Fall der lIndex die Anzahl der Listeneinträge übersteigt oder negativ ist:
        '                   0   =   Rückgabe von "" (leerer String);
        '                   >0  =   Rückgabe des Rests der Liste (lIndex wird auf den 1. Index gesetzt);
        '                   <0  =   Rückgabe eines Teils der Liste

        Dim sFR As String = ""
        Dim lStart As Long, lNext As Long
        Dim lAct As Long

        String_ExtractFromList = ""

        If sList = "" Then
            Exit Function
        End If

        ' A list without a separator is returned whole for index 1, whatever the mode.
        If lIndex = 1 And InStr(1, sList, sSeperator) = 0 Then
            String_ExtractFromList = sList
            Exit Function
        End If

        lStart = 1
        If iRestMode < 0 Then
            ' In negative mode the loop stops one entry further on. Left up to lStart - 2 then
            ' cuts off that entry and its leading separator, which assumes a one-character
            ' separator. Tracing "a,b,c" with index 2 gives lStart 5 and Left(…, 3) = "a,b".
            lIndex = lIndex + 1
        End If

        Do
            lAct = lAct + 1
            lNext = InStr(lStart, sList, sSeperator, vbTextCompare)

            If lIndex = lAct Then

                ' And binds tighter than Or, so this branch covers the last entry in mode 0 and
                ' any position in positive mode.
                If lNext = 0 And iRestMode = 0 Or iRestMode > 0 Then
                    sFR = RTrim(Mid(sList, lStart))
                    Exit Do
                ElseIf iRestMode < 0 Then
                    sFR = RTrim(ModBpIniNET.Left(sList, lStart - 2))
                    Exit Do
                End If

                sFR = RTrim(Mid(sList, lStart, lNext - lStart))
                Exit Do
            End If

            lStart = lNext + 1
        Loop While lNext <> 0

        String_ExtractFromList = sFR

    End Function


    ''' <summary>
    ''' Fills the clipboard with one rendered mask per record. Type 1 reads ADR rows by ID; type 2
    ''' reads SB rows by SB_ID, joined to their address. Any other type leaves the mask empty and
    ''' returns at once. Placeholders {Field} or {Table.Field} become column values, and {13}, {10}
    ''' and {9} become CR, LF and tab.
    ''' </summary>
    Public Sub Adr2Clip(ByVal iAdrType As Integer, ByVal sIds As String)

        Dim sReturn As String = ""
        On Error GoTo MyErr
        Dim c As Long
        Dim sFeld As String = ""
        Dim sFeld2 As String
        Dim v As Object
        Dim L As Long
        Dim X As Long, X1 As Long
        Dim xMaske As String
        Dim sSelect As String = ""
        Dim PfadCfg As String = "Adress-Manager\ExtendedOptions"
        Dim Maske As String = ""
        Dim AdrFields As String
        Dim SBFields As String
        Dim AllAdrFields As String

        AdrFields = "ID,Edit,Code,AdrNr,Suchname,Bezeichnung,Name1,Name2,Strasse,Postfach,Land,PLZ,Ort,Ansprechpartner,Telefon1,Telefon2,Mobil,EMail,Internet,BLZ,Bank,Konto,Bankeinzug,Briefanrede,Hinweis,GebDat,BemerkungHoch,SKZ1,SKZ2,SKZ3,SKZ4,dosbem,Akt_SB_ID,Farbkennung,ASID,ASVersion,ASGewerk,Feld1,Feld2,Feld3,Feld4,Telefax,Steuernummer,TypBezeichnung,TypAdrID"
        AdrFields = AdrFields & ",IBAN,BIC"
        SBFields = "SB_ID,SB_AdrID,SB_Titel,SB_Name,SB_Strasse,SB_Postfach,SB_Land,SB_PLZ,SB_Ort,SB_Telefon1,SB_Telefon2,SB_Telefax,SB_Mobil,SB_Email,SB_Internet,SB_BriefAnrede,SB_Abteilung,SB_GebDat,SB_BemerkungHoch,SB_Hinweis"
        AllAdrFields = AdrFields & "," & SBFields

        ' nur numerische IDs in die Abfrage übernehmen
        For Each sId As String In Split(sIds, ",")
            ' The IDs are pasted straight into the SQL text, so any non-numeric entry aborts the
            ' whole call. Empty entries pass this check.
            If sId <> "" AndAlso Not IsNumeric(sId) Then Exit Sub
        Next

        ' Maske holen
        ' Sql-String zusammensetzen
        Select Case iAdrType
            Case 1
                Maske = ModBpIniNET.Bechwin_Eintrag(PfadCfg, "AdrToClipMask", "")
                sSelect = "SELECT " + AdrFields + " FROM ADR "
                sSelect = sSelect + " WHERE ID IN (" + sIds + ")"
            Case 2
                Maske = ModBpIniNET.Bechwin_Eintrag(PfadCfg, "SBToClipMask", "")
                sSelect = "SELECT " + AllAdrFields + " FROM ADR INNER JOIN SB ON ADR.ID = SB.SB_AdrID"
                sSelect = sSelect + " WHERE SB_ID IN (" + sIds + ")"
        End Select

        ' Returning before Clipboard.Clear leaves the clipboard untouched when no mask is
        ' configured.
        If Maske = "" Then
            Exit Sub
        End If

        Clipboard.Clear()

        v = Split(sIds, ",")
        sIds = ""
        For z As Long = LBound(v) To UBound(v)
            ' Zero IDs are dropped. L is the count that remains and caps how many result rows are
            ' rendered.
            If CLng(v(z)) <> 0 Then
                sIds = sIds & v(z) & ","
            End If
        Next
        If sIds = "" Then Exit Sub
        ' Drops the trailing comma. The query text was built earlier from the original list, so
        ' zeros still reach it; only L shrinks. For "5,0,7" the query uses IN (5,0,7) while L
        ' becomes 2.
        sIds = ModBpIniNET.Left(sIds, Len(sIds) - 1)
        If InStr(1, sIds, ",") = 0 Then
            L = 1
        Else
            Dim arrTemp As String() = sIds.Split(","c)
            L = arrTemp.Count
        End If

        xMaske = Maske


        Dim allDataList As List(Of Hashtable) = DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSelect)
        If allDataList.Count < 1 Then
            Exit Sub
        End If

        'List buffer auswerten
        For z As Integer = 1 To CInt(Math.Min(L, allDataList.Count))
            c = 0
            Maske = xMaske

            Maske = Replace(Maske, "{" & 13 & "}", Chr(13))
            Maske = Replace(Maske, "{" & 10 & "}", Chr(10))
            Maske = Replace(Maske, "{" & 9 & "}", Chr(9))


            ' Each pass resolves the first brace pair. Replace then substitutes every occurrence
            ' of that same placeholder. A "{" with no later "}" ends the loop and leaves the rest
            ' of the mask as literal text.
            While 1
                X = InStr(1, Maske, "{", 0)
                If X = 0 Then Exit While
                X1 = InStr(X, Maske, "}", 1)
                If X1 = 0 Then Exit While

                ' es ist eine Adr-Zeile
                sFeld = Mid(Maske, X + 1, (X1 - X - 1))

                Dim xFeld1 As Long = 0
                Dim sRet As String

                ' Text up to the first dot is dropped. The rest is looked up in upper case, since
                ' row keys are read in upper case elsewhere in this module too.
                xFeld1 = InStr(sFeld, ".")
                If xFeld1 > 0 Then
                    sFeld2 = Mid(sFeld, xFeld1 + 1)
                Else
                    sFeld2 = sFeld
                End If
                sRet = allDataList.Item(z - 1)(sFeld2.ToUpper).ToString()
                Maske = Replace(Maske, "{" & sFeld & "}", If(sRet, ""))
            End While


            ' Records are separated by CR followed by LF.
            sReturn = sReturn & Maske & vbCrLf
        Next
        Clipboard.SetText(sReturn, TextDataFormat.Text)
        Exit Sub
' When a field lookup throws and sFeld2 still contains a dot, the part up to that dot is removed
' and Resume retries the failing statement. For example, {ADR.SB.Name} retries first with
' "SB.Name", then with "Name". c caps the retries at 50 per record, because it is reset for each
' record. Any other error shows a message, and the clipboard stays cleared.
MyErr:
        c = c + 1
        If c < 50 And InStr(sFeld2, ".") > 0 Then
            sFeld2 = Mid(sFeld2, InStr(sFeld2, ".") + 1)
            Resume
        End If
        MsgBox(Trt("Fehler beim Zugriff auf die Datenbank") & vbNewLine & "System: " & Err.Description, MsgBoxStyle.Critical)


    End Sub

    ''' <summary>
    ''' When no user ID is set, tries LoginOkNET first; if the ID is still not positive, the flag
    ''' stays False. A user without the ADR_EDIT right is read-only. Per-database "AD" rights are
    ''' then read, keyed by the file name without its path, whenever the user is not yet read-only
    ''' or the file is not ADRESSEN.BP3DB. These checks can only set the flag to True, never back to
    ''' False.
    ''' </summary>
    Public Sub Setze_UserverwLeseStatus(ByVal sDb As String)

        bUserVerwLeseStatus = False

        If lLoggedInUserId = 0 Then
            LoginOkNET("")
        End If
        If lLoggedInUserId > 0 Then
            'zuerst prüfen, ob diesem User überhaupt das Ändern von Datensätzen erlaubt ist!
            If UserHatRechtNET(lLoggedInUserId, "ADR_EDIT", False, "") = False Then
                bUserVerwLeseStatus = True
            End If
            'Wenn nicht, dann Berechtigungen vorhanden ?
            If Not bUserVerwLeseStatus Or InStr(UCase(sDb), "ADRESSEN.BP3DB") = 0 Then
                Dim bRIns As Boolean = False
                Dim bRAndUpdate As Boolean = False
                Dim bRDel As Boolean = False
                GetBerechtigungen(lLoggedInUserId, "AD", FunktionenNET.OhnePfad(sDb, False), bRIns, bRAndUpdate, bRDel, False)
                'nur ins=1 oder ins=0 & upd=0 & del=0 ist erlaubt !!
                If InStr(UCase(sDb), "ADRESSEN.BP3DB") = 0 Then
                    'bei anderen DBs: es gibt nur ins:=0 & upd:=1 & del:=1
                    If bRAndUpdate = False Then
                        bUserVerwLeseStatus = True
                    End If
                Else
                    ' For the address file, a user who may insert but may neither update nor
                    ' delete is read-only.
                    If bRIns = True And Not (bRAndUpdate = True Or bRDel) Then
                        bUserVerwLeseStatus = True
                    End If

                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the horizontal screen DPI relative to 96, so 144 DPI gives 1.5 and 96 DPI gives 1.
    ''' </summary>
    Public Function GetDPIFaktor() As Single
        Dim REG_HKY_CURRENT_USER As String = "HKCU\Control Panel\Desktop\WindowMetrics\AppliedDPI"

        Dim dpi As Long
        Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero) : dpi = g.DpiX : End Using ' the screen's DPI, as AppliedDPI holds it

        Return dpi / 96.0
    End Function

    ''' <summary>
    ''' Runs the caller's SQL against the history database when the field name is exactly "ADRID",
    ''' and against the ADR database for any other name. It joins that column's values with commas,
    ''' so rows with 3 and 8 give "3,8". An empty result returns "0" rather than "", so the caller
    ''' always gets at least one ID.
    ''' </summary>
    Public Function getAdrIdFromSQL(ByVal parSQL As String, ByVal parFeldName As String) As String
        '-----------------------------------------------------------------------
        ' 02.09.2014
        ' Neue Routine, die aus dem SQL-String die Liste der AdrIDs übergibt.
        ' anhand des Feldname is klar, wie die ids geholt werden sollen.
        '-----------------------------------------------------------------------
        Dim ret As String = ""
        Dim dtResultTable As List(Of Hashtable) = New List(Of Hashtable)
        If (parFeldName = "ADRID") Then
            ' Datenbank mit HISTORIE
            dtResultTable = DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR_HISTORIE), parSQL)
        Else
            ' Datenbank ohne HISTORIE
            dtResultTable = DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), parSQL)
        End If

        For Each row As Hashtable In dtResultTable
            ret = ret & row.Item(parFeldName) & ","
        Next row
        'Hier das Komma am Ende rausschieben:
        If (Not String.IsNullOrEmpty(ret)) Then
            If ret.EndsWith(",") Then
                ret = ret.Substring(0, ret.Length - 1)
            End If
        Else
            ret = "0"
        End If

        Return ret
    End Function
#End Region

#Region "Suche/Navigation"

    ''' <summary>
    ''' A path equal, ignoring case, to ADRESSEN.BP3DB in the Adressen folder is stored as the bare
    ''' file name; other paths are stored in full. Found is always 1, so every call writes the
    ''' entry.
    ''' </summary>
    Public Sub AddLastWorkFileToStartMenu(ByVal sPath As String)

        Dim Found As Integer = 1

        'Modul, Adressen, oder noch was....:
        If UCase(sPath) = UCase(ModBpIniNET.WinPfad("ADRESSEN", False) & "ADRESSEN.BP3DB") Then
            sPath = "ADRESSEN.BP3DB"
        End If

        If Found Then
            FunktionenNET.WriteLastWorkFile(21, 0, sPath, 6, "")
        End If

    End Sub

#End Region

    ''' <summary>
    ''' An empty address shows a warning and returns. Otherwise the address goes to Process.Start as
    ''' the file name through ShellStartInfo. Any exception from the start is swallowed, so a
    ''' failure to open the site gives no message.
    ''' </summary>
    Public Sub GoToWeb(ByVal sWebSite As String)

        If sWebSite = "" Then
            MsgBox(Trt("Keine Website angegeben, Vorgang wird abgebrochen !") + Space(10), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Trt("Starte Internet-Browser..."))
            Exit Sub
        End If

        Dim oJump As bp_Runtime.bp_Misc = Nothing

        Try
            Process.Start(ShellStartInfo(New ProcessStartInfo() With {.FileName = sWebSite, .WindowStyle = ProcessWindowStyle.Normal}))
        Catch ex As Exception
        Finally
            If oJump IsNot Nothing Then
                If Marshal.IsComObject(oJump) Then Marshal.ReleaseComObject(oJump)
            End If
            oJump = Nothing
        End Try
    End Sub


End Module
