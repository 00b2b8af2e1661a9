Imports System.Reflection
Imports C1.Win.C1Ribbon

''' <summary>
''' Database files, copy and paste, hand-over to the caller, backup, export and maintenance, from the ribbon's
''' buttons on; the clip and post messages go through bp_Runtime's stand-ins (files in the temp folder).
''' </summary>
Public Class DataJobsTests
    ''' <summary>A copy of the address database without rows (as one made from the structure file).</summary>
    Private Shared Function LeereDatenbank(parDb As String) As String
        ' ChangeExtension only swaps the extension to BP3AD, so the empty copy lands in the same
        ' folder as the working database; File.Copy throws if that file already exists, so a test
        ' can build only one such copy per working database.
        Dim s As String = IO.Path.ChangeExtension(parDb, "BP3AD")
        IO.File.Copy(parDb, s)
        ' Only ADR and SB are emptied; every other table of the copy, KAT for instance, keeps
        ' whatever rows the source had.
        BPDBEngine.SetUpNonSELECT(s, "DELETE FROM ADR")
        BPDBEngine.SetUpNonSELECT(s, "DELETE FROM SB")
        Return s
    End Function

    ''' <summary>The rows of "SELECT a, b.c … FROM …", each as "a|c|…" (long texts as text, NULL as "").</summary>
    Private Shared Function Zeilen(parDb As String, parSql As String) As String()
        ' The column names are taken from between "SELECT " (seven characters) and the first "
        ' FROM ". They are split at commas, stripped of any table prefix and upper-cased to match
        ' the keys of SetUpSELECT's hashtables; e.g. "SELECT ADR.ID, SB.SB_Name FROM …" gives
        ' {"ID", "SB_NAME"}. The list must therefore hold plain column names, without commas
        ' inside calls or aliases.
        Dim spalten As String() = parSql.Substring(7, parSql.IndexOf(" FROM ") - 7).Split(","c).Select(Function(x) x.Split("."c).Last().Trim().ToUpperInvariant()).ToArray()
        ' Values are joined in the order of the SELECT list. DBNull becomes "", and a byte array
        ' (a long text such as Bemerkung) is read with code page 28591, which maps each byte to
        ' one character. Anything else goes through CStr, so a Boolean reads "True" or "False".
        Return BPDBEngine.SetUpSELECT(parDb, parSql).Select(Function(h) String.Join("|", spalten.Select(
            Function(k) If(IsDBNull(h(k)), "", If(TypeOf h(k) Is Byte(), Text.Encoding.GetEncoding(28591).GetString(CType(h(k), Byte())), CStr(h(k))))))).ToArray()
    End Function

    ''' <summary>Sends a message to the AdressManager as another program would, pumping the form's messages meanwhile; returns bSendBack.</summary>
    Private Shared Function Sende(parTag As String, parSender As String, Optional parQuelle As String = "") As Boolean
        ' PostSend runs on a pool thread so that the UI thread, which owns the form receiving the
        ' post, stays free to dispatch its messages meanwhile; b, the last argument, is what the
        ' task returns.
        Dim t As Task(Of Boolean) = Task.Run(Function()
                                                 Dim b As Boolean
                                                 Dim p As New bp_Runtime.bp_PostClass
                                                 p.PostSend(bp_Runtime.enumPOST_SenderType.enumPostSender_Program, parSender, 0, bp_Runtime.enumPOST_ReceiverType.enumPostReceiver_Program, "ADRESSMANAGER", 0,
                                                            bp_Runtime.enumPOST_MessageType.mt_Command, 0, False, parQuelle, "", parTag, bp_Runtime.enumCLIP_StorageArea.enumCLIP_STORAGEAREA_NULL, b)
                                                 Return b
                                             End Function)
        ' Until the task finishes, the UI thread keeps dispatching messages so the form can act on
        ' the post and answer it.
        Do Until t.IsCompleted
            Application.DoEvents()
        Loop
        ' 20 passes of 30 ms give about 600 ms, twice the timer's interval, with messages
        ' dispatched between the sleeps.
        For i As Integer = 1 To 20 ' the 300 ms timer of CLOSE and the positioning thread
            Application.DoEvents()
            Threading.Thread.Sleep(30)
        Next
        ' Result does not block here, since the loop above has already waited for the task to
        ' complete.
        Return t.Result
    End Function

    ''' <summary>
    ''' Copies BETA through the ribbon into an empty database opened by a second form, then switches
    ''' back with OpenOrigDB.
    ''' </summary>
    <Fact>
    Public Sub KopierenUndEinfuegenBringtDieAdresseMitSbInEineAndereDatenbankUndOriginalOeffnetDieErste()
        Dim db As String = Arbeitsordner()
        Dim ziel As String = LeereDatenbank(db)
        Dim f As frmAdressManager = Starte()
        f.MyBechFlex.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        ' Row 0 is the header, so rows 1 and 2 hold ALPHA and BETA; BETA is made both the current
        ' and the marked row.
        f.MyBechFlex.Row = 2 ' BETA
        f.MyBechFlex.Rows(2).Selected = True
        Klicke(f.RibbonButton_Kopieren)
        ' A new form is started on the empty copy, so the paste happens in a different instance
        ' from the copy.
        f.Close()
        f = Starte(parDatabasePath:=ziel)
        Klicke(f.RibbonButton_Einfuegen)
        ' The target had no addresses, so the pasted one is its first data row.
        Assert.Equal("BETA", f.MyBechFlex(1, "Suchname"))
        ' The join requires both that the SB row came along with the new address's ID and that the
        ' new ADR row's Akt_SB_ID points at it.
        Assert.Equal({"Hans Beta"}, Zeilen(ziel, "SELECT SB_Name FROM SB INNER JOIN ADR ON ADR.Akt_SB_ID = SB.SB_ID AND ADR.ID = SB.SB_AdrID"))
        Klicke(f.RibbonButton_OpenOrigDB)
        Assert.Equal(db, DbPath.GetDbPath(DbPath.DatabaseEnum.ADR))
        ' The header plus ALPHA and BETA of the original database.
        Assert.Equal(3, f.MyBechFlex.Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub KopieBehaeltSbKategorieZusatzadresseUndLangtexteUndGibtEinerVorhandenenAdrNrDieNaechste()
        Dim db As String = Arbeitsordner("STRUKTUREN=.")
        Dim ziel As String = LeereDatenbank(db)
        ' The file is copied while the target is still empty (OMEGA is inserted afterwards), so
        ' CreateNewAdrDatabase further down starts from a file without rows.
        IO.File.Copy(ziel, IO.Path.Combine(IO.Path.GetDirectoryName(db), "ADRSTRUK.BP3DB"))
        ' lt wraps a text in a minimal RTF group and encodes it with the same code page that
        ' Zeilen decodes with, so the assertions compare the literal "{\rtf1 …}".
        Dim lt As Func(Of String, Byte()) = Function(s) Text.Encoding.GetEncoding(28591).GetBytes("{\rtf1 " & s & "}")
        ' OMEGA already holds ID 40000 and AdrNr 2 in the target, so the copied rows must get new
        ' IDs above it, and ALPHA, whose number is also 2, must be renumbered.
        BPDBEngine.SetUpNonSELECT(ziel, "INSERT INTO ADR (ID, AdrNr, Suchname, Name1) VALUES (40000, 2, 'OMEGA', 'Omega Bau')")
        BPDBEngine.SetUpNonSELECT(db, "UPDATE ADR SET Bemerkung = @p0 WHERE ID = 1", lt("Beta"))
        ' TypAdrID 1 ties this additional address to BETA's ID 1. It is not in the list "1,2", yet
        ' the expected rows show it copied and its link rewritten to BETA's new ID 40001.
        BPDBEngine.SetUpNonSELECT(db, "INSERT INTO ADR (ID, AdrNr, Suchname, Name1, TypAdrID, Bemerkung) VALUES (3, 1, 'BETA', 'Beta Lager', 1, @p0)", lt("Lager"))
        BPDBEngine.SetUpNonSELECT(db, "INSERT INTO KAT (KAT_AdrID, KAT_HauptKategorie) VALUES (1, 'Bieter')")
        Dim neu As Integer
        ' "1,2" are the IDs of BETA and ALPHA; neu receives an ID through its last argument.
        DAL.Instance.CopySelectdedDataIntoDB("1,2", ziel, db, neu)
        ' Trace: BETA gets 40001 and keeps AdrNr 1, which is free in the target. ALPHA gets 40002,
        ' and since its 2 is taken by OMEGA it gets the highest number plus one: max(2, 1) + 1 =
        ' 3. The additional address follows last as 40003.
        Assert.Equal({"40000|2|OMEGA|0|", "40001|1|BETA|0|{\rtf1 Beta}", "40002|3|ALPHA|0|", "40003|1|BETA|40001|{\rtf1 Lager}"},
                     Zeilen(ziel, "SELECT ID, AdrNr, Suchname, TypAdrID, Bemerkung FROM ADR ORDER BY ID"))
        Assert.Equal(40002, neu) ' the last copied address
        Assert.Equal({"40001|Hans Beta"}, Zeilen(ziel, "SELECT ADR.ID, SB.SB_Name FROM ADR INNER JOIN SB ON ADR.Akt_SB_ID = SB.SB_ID AND ADR.ID = SB.SB_AdrID"))
        Assert.Equal({"40001|Bieter"}, Zeilen(ziel, "SELECT KAT_AdrID, KAT_HauptKategorie FROM KAT"))
        ' The source is left unchanged; ALPHA (ID 2) never had a long text.
        Assert.Equal({"{\rtf1 Beta}", "", "{\rtf1 Lager}"}, Zeilen(db, "SELECT Bemerkung FROM ADR ORDER BY ID"))
        Dim neuDb As String = IO.Path.ChangeExtension(db, "NEU.BP3AD")
        Assert.True(Logic.Instance.CreateNewAdrDatabase(neuDb, Nothing, "2")) ' without a dialog: the structure file, then ALPHA
        Assert.Equal({"ALPHA"}, Zeilen(neuDb, "SELECT Suchname FROM ADR"))
        ' The folder of this path does not exist; the ADR path checked next must still be db.
        Assert.False(Logic.Instance.CreateNewAdrDatabase(db & ".fehlt/NEU.BP3AD", Nothing, "2")) ' the file copy fails
        Assert.Equal(db, DbPath.GetDbPath(DbPath.DatabaseEnum.ADR))
        ' The ADR path is moved to ziel first; the check after the call shows it stays there.
        DbPath.ChangeDbPath(DbPath.DatabaseEnum.ADR, ziel)
        DAL.Instance.CopySelectdedDataIntoDB("", ziel, db, neu) ' all: the file copy alone, nothing to add
        Assert.Equal(ziel, DbPath.GetDbPath(DbPath.DatabaseEnum.ADR))
    End Sub

    <Fact>
    Public Sub AnschriftKopierenSetztDieFelderDerMaskeEin()
        ' The masks take fields with or without a table prefix. Per the expected text, {13}{10}
        ' yields a line break inside one address, and each address ends with one more CRLF.
        Arbeitsordner("[Adress-Manager\ExtendedOptions]" & vbLf & "AdrToClipMask={ADR.Name1}{13}{10}{Suchname}, {ADR.Name1}" & vbLf &
                      "SBToClipMask={SB.SB_Name} ({ADR.Suchname})")
        ' The IDs are given as ALPHA, BETA, yet the expected text has BETA first.
        Adr2Clip(1, "2,1")
        Assert.Equal("Beta Bau GmbH" & vbCrLf & "BETA, Beta Bau GmbH" & vbCrLf & "Alpha Holz KG" & vbCrLf & "ALPHA, Alpha Holz KG" & vbCrLf, Clipboard.GetText())
        ' Kind 2 uses the SB mask on address 1, giving BETA's contact person with BETA's Suchname.
        Adr2Clip(2, "1")
        Assert.Equal("Hans Beta (BETA)" & vbCrLf, Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub UebernehmenUndBeendenMeldetDemAufruferDatenbankUndAdresse()
        Dim db As String = Arbeitsordner()
        ' Each received post is stored as the handler's sR, sSrc, sIds and vTag joined with "|".
        Dim post As New List(Of String)
        Dim empf As New bp_Runtime.bp_PostClass
        ' The handler must take every parameter ByRef to match the delegate type of PostReceive.
        Dim h As bp_Runtime.__bp_Post_PostReceiveEventHandler =
            Sub(ByRef eS, ByRef sS, ByRef lS, ByRef eR, ByRef sR, ByRef lR, ByRef eM, ByRef lM, ByRef bN, ByRef sSrc, ByRef sIds, ByRef vTag, ByRef eA, ByRef bBack)
                post.Add(sR & "|" & sSrc & "|" & sIds & "|" & CStr(vTag))
            End Sub
        AddHandler empf.PostReceive, h
        ' The expected posts show the answers going to KALK with the ID 1 given here.
        Dim f As frmAdressManager = Starte("KALK", "1")
        Klicke(f.RibbonButton_TakeExit)
        ' The loop waits at most 50 × 20 ms, about one second, for the three posts, dispatching
        ' messages so that they can arrive.
        For i As Integer = 1 To 50
            Application.DoEvents()
            If post.Count = 3 Then Exit For
            Threading.Thread.Sleep(20)
        Next
        RemoveHandler empf.PostReceive, h
        ' The order is fixed: database path, then address 1, then ADRLIST_CLOSED; the form is
        ' disposed afterwards.
        Assert.Equal({"bp_DB_Path|KALK||" & db, "bp_AddressWrapper|KALK|1|" & db, "ALLG|KALK||ADRLIST_CLOSED"}, post)
        Assert.True(f.IsDisposed)
        f = Starte("KALK", "1")
        Klicke(f.C1Ribbon1.Qat.Items(1)) ' the same button on the quick access toolbar
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub StartshowWechseltDatenbankUndAdresseIfRunningAntwortetCloseSchliesst()
        Dim db As String = Arbeitsordner()
        ' A second database whose ALPHA row (ID 2) is renamed, so a switch of database shows in
        ' the Suchname field.
        Dim andere As String = IO.Path.ChangeExtension(db, "BP3AD")
        IO.File.Copy(db, andere)
        BPDBEngine.SetUpNonSELECT(andere, "UPDATE ADR SET Suchname = 'ANDERE' WHERE ID = 2")
        Dim f As frmAdressManager = Starte()
        ' A running AdressManager answers IF_RUNNING with True.
        Assert.True(Sende("IF_RUNNING", "AVA"))
        ' The fields of the source string are separated by Chr(158); "2" is ALPHA's ID, and
        ' "Ausschreibung" reappears in the title.
        Sende("STARTSHOW", "AVA", String.Join(Chr(158), "AVA", "2", andere, "1", "0", "Ausschreibung"))
        Assert.Equal("Aufruf: Ausschreibung", f.Text)
        Assert.Equal(andere, DbPath.GetDbPath(DbPath.DatabaseEnum.ADR))
        Assert.Equal("ANDERE", f.TextBoxSuchname.Text)
        ' The pause at the end of Sende gives the form time to close before the check.
        Sende("CLOSE", "AVA")
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub DatensicherungSchreibtEineKopieDerDatenbank()
        Dim db As String = Arbeitsordner()
        Dim f As frmAdressManager = Starte()
        ' Antworte answers the dialogs the backup opens.
        Antworte(Sub() Klicke(f.RibbonMenuBtn_Datensicherung))
        ' Single throws unless the Sicherung folder holds exactly one file, so the backup must
        ' write one copy and nothing else.
        Dim kopie As String = IO.Directory.GetFiles(IO.Path.Combine(IO.Path.GetDirectoryName(db), "Sicherung")).Single()
        Assert.Equal(Zeilen(db, "SELECT ID, Suchname, Name1 FROM ADR"), Zeilen(kopie, "SELECT ID, Suchname, Name1 FROM ADR"))
        f.Close()
    End Sub

    <Fact>
    Public Sub ExportSchreibtDieSichtbarenSpaltenNachAsciiAdressenTxt()
        ' The extra line is passed to Arbeitsordner for the export target.
        Dim db As String = Arbeitsordner("ASCII=.")
        Dim f As frmAdressManager = Starte()
        ' The hidden Code column must not appear in the export.
        f.MyBechFlex.Cols("Code").Visible = False
        Antworte(Sub() Klicke(f.RibbonMenuBtn_ExportCopy))
        Dim txt As String() = IO.File.ReadAllLines(IO.Path.Combine(IO.Path.GetDirectoryName(db), "Adressen.txt"))
        ' One header line and one line per address.
        Assert.Equal(3, txt.Length)
        Assert.Contains("Suchname", txt(0).Split(vbTab(0)))
        Assert.DoesNotContain("Code", txt(0).Split(vbTab(0)))
        Assert.Contains("BETA", txt(2).Split(vbTab(0)))
        f.Close()
    End Sub

    <Fact>
    Public Sub AdressNrReorgNummeriertNachDerSortierungUndSperrkennzeichenLoeschenGibtAlleFrei()
        Dim db As String = Arbeitsordner()
        ' Both numbers are pushed up by 10 (BETA 11, ALPHA 12), and Edit is set to -1 on every row
        ' so the clearing step has something to reset.
        BPDBEngine.SetUpNonSELECT(db, "UPDATE ADR SET AdrNr = AdrNr + 10, Edit = -1")
        ' TypAdrID 1 makes this row an additional address of BETA (ID 1); after the reorganisation
        ' it shares BETA's number.
        BPDBEngine.SetUpNonSELECT(db, "INSERT INTO ADR (AdrNr, Suchname, Name1, TypAdrID) VALUES (11, 'BETA', 'Beta Lager', 1)")
        Dim f As frmAdressManager = Starte()
        Antworte(Sub() Klicke(f.RibbonMenuBtn_AdressNrReorg), "Yes") ' sorted by Suchname
        ' Numbered by Suchname: ALPHA 1, then BETA 2 for both BETA rows.
        Assert.Equal({"1|ALPHA", "2|BETA", "2|BETA"}, Zeilen(db, "SELECT AdrNr, Suchname FROM ADR ORDER BY AdrNr, ID"))
        Antworte(Sub() Klicke(f.RibbonMenuBtn_SperrkennzeichenLoeschen), "Yes") ' hidden in the ribbon
        ' Zeilen reads the Boolean through CStr, hence "False".
        Assert.All(Zeilen(db, "SELECT Edit FROM ADR"), Sub(x) Assert.Equal("False", x))
        f.Close()
    End Sub
End Class
