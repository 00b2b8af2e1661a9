Imports Qualevia.Allgemein.clsFreigeb
Imports Qualevia.Allgemein.DB
Imports Qualevia.AldeTra.AdressManager.Common
Imports Qualevia.AldeTra.AdressManager.Common.CustomBusinessObjects
Imports Qualevia.AldeTra.AdressManager.Common.CustomBusinessObjects.DataObjects
Imports Qualevia.AldeTra.AdressManager.Common.Misc
Imports bp_Runtime

Imports C1.Win.C1FlexGrid

Imports System.Data.OleDb
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Text


''' <summary>
''' Loads address rows (table ADR) into ADDRESS objects and contact-person rows (table SB) into
''' Sachbearbeiter objects, and writes tracked changes back as INSERT or UPDATE statements. Both
''' directions work by reflection: each public property is matched, by its upper-cased name, to a
''' column key in the Hashtable rows that DatabaseWrapper returns. ConnectChangeTracker wires change
''' trackers to dbCommitADR, dbCommitSB and dbCommitZusADR. The ADR and SB handlers share two
''' fields, so a new or edited address whose current contact is still unsaved (Akt_SB_ID = -1) is
''' completed only after the SB insert yields the contact's key. Shared caches keep postal-code and
''' bank lists after their first load. A copy routine moves selected addresses with their contacts,
''' catalogue rows and additional addresses into another database file, pairing old and new IDs by
''' their position in parallel lists.
''' </summary>
Friend Class DAL
    ''' <summary>
    ''' Cache of PLZ_Ort rows, filled by the first Fill_PLZ_Ort call and reused afterwards; nothing
    ''' here reloads it, so later changes to that table are not seen until the process restarts.
    ''' </summary>
    Shared PlzOrtList As List(Of Hashtable)
    ''' <summary>
    ''' Cache of BLZ_Bank rows with a BIC, filled by the first Fill_BLZ_Bank call and never reloaded
    ''' here.
    ''' </summary>
    Shared BlzBankList As List(Of Hashtable)
    ''' <summary>
    ''' Backing field for Instance; it stays Nothing until Instance is first read.
    ''' </summary>
    Private Shared _Instance As DAL

    ''' <summary>
    ''' Chooses which commit handler ConnectChangeTracker attaches. ADR is 1, so SB is 2 and ZusADR
    ''' is 3.
    ''' </summary>
    Public Enum DatabaseEnum
        ADR = 1
        SB
        ZusADR
    End Enum

    ''' <summary>
    ''' Creates the DAL on first access and returns that same object on every later read. The
    ''' constructor does no database work, so this access is cheap.
    ''' </summary>
    Public Shared ReadOnly Property Instance As DAL
        Get
            ' Persistierendes Objekt für die Verwaltung der Datenbank erzeugen:
            If (_Instance Is Nothing) Then
                _Instance = New DAL
            End If

            Return _Instance
        End Get
    End Property


    Friend Shared Sub Init()

    End Sub


    ''' <summary>
    ''' Loads every main address (TypAdrID NULL or 0, which excludes additional addresses),
    ''' left-joined with its current contact person through Akt_SB_ID. It refills the caller's
    ''' ListADR in place and returns address/contact pairs wrapped in a DataListAdrSB. An address
    ''' without a current contact is still returned, paired with Nothing.
    ''' </summary>
    Public Function GetListViewADR(ByVal ListADR As IList(Of IADDRESS)) As DataListAdrSB
        Dim sSQL As String = "SELECT * FROM ADR LEFT JOIN SB ON ADR.Akt_SB_ID = SB.SB_ID"
        ' The column names must equal ADDRESS and Sachbearbeiter property names, because the
        ' mapping loop looks each property up under its upper-cased name. A column without a
        ' matching property is ignored.
        sSQL = "SELECT ADR.ID, ADR.Edit, ADR.Code, ADR.AdrNr, ADR.Suchname, ADR.Bezeichnung, ADR.Name1, ADR.Name2, ADR.Strasse, ADR.Postfach, ADR.Land, ADR.PLZ, ADR.Ort, ADR.Telefon1, ADR.Ansprechpartner, ADR.Telefon2, ADR.Mobil, ADR.EMail, ADR.Internet, ADR.BLZ, ADR.Bank, ADR.Konto, ADR.Bankeinzug, ADR.Briefanrede, ADR.Hinweis, ADR.GebDat, ADR.BemerkungHoch, ADR.SKZ1, ADR.SKZ2, ADR.SKZ3, ADR.SKZ4, ADR.dosbem, ADR.Aktualisierung, ADR.LastUser, ADR.Akt_SB_ID, ADR.Farbkennung, ADR.ASID, ADR.ASVersion, ADR.ASGewerk, ADR.Feld1, ADR.Feld2, ADR.Feld3, ADR.Feld4, ADR.Telefax, ADR.Steuernummer, ADR.TypAdrID, ADR.Bemerkung_Text, ADR.TypBezeichnung, SB.SB_ID, SB.SB_AdrID, SB.SB_Titel, SB.SB_Name, SB.SB_Strasse, SB.SB_Postfach, SB.SB_Land, "
        sSQL &= "SB.SB_PLZ, SB.SB_Ort, SB.SB_Telefon1, SB.SB_Telefon2, SB.SB_Telefax, SB.SB_Mobil, SB.SB_Email, SB.SB_Internet, "
        sSQL &= "SB.SB_BriefAnrede, SB.SB_Abteilung, SB.SB_GebDat, SB.SB_Hinweis, SB.SB_BemerkungHoch, "

        ' The pieces are plain string concatenation, so each piece needs its trailing ", " or
        ' space to keep the statement valid when the next piece is appended.
        sSQL &= "ADR.IBAN, ADR.BIC "

        sSQL &= "FROM ADR LEFT JOIN SB ON ADR.Akt_SB_ID = SB.SB_ID WHERE TypAdrID is null or TypAdrID=0"
        Dim LocListSbAdr As List(Of AdrSbJoin) = New List(Of AdrSbJoin)
        ' StartStopWatch4 and EndStopWatch4 bracket the query, and ProgDebugOut logs the elapsed
        ' msec. The same pair later times the mapping loop.
        StartStopWatch4()
        Dim ListHash As List(Of Hashtable) = DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL)
        ProgDebugOut("____________________frmAdressManagerLoad -> ExecuteSelectSQL auf ADR und SB (alle) in Query rein: " & GetStringOfDuration(EndStopWatch4, "msec"), False)

        Dim nextADR As ADDRESS
        Dim nextSB As Sachbearbeiter
        Dim objtmp As Object
        ' The property arrays are read once, before the row loop, so reflection runs once per type
        ' and not once per row.
        Dim AdressProperties = GetType(ADDRESS).GetProperties()
        Dim SbProperties = GetType(Sachbearbeiter).GetProperties()
        ' The caller's list is emptied first, so afterwards it holds exactly this query's rows in
        ' result order. The same ADDRESS instances also sit inside the returned pairs.
        ListADR.Clear()
        StartStopWatch4()
        For Each ht As Hashtable In ListHash

            nextADR = New ADDRESS()
            For Each prop As PropertyInfo In AdressProperties
                ' Rows are keyed by upper-cased column names, so the property Name1 is read as
                ' "NAME1". A DBNull column is skipped and the property keeps its constructor
                ' default. A property with no column at all gets Nothing, because the missing key
                ' returns Nothing and IsDBNull(Nothing) is False.
                objtmp = ht.Item(prop.Name.ToUpper)
                If Not IsDBNull(objtmp) Then
                    prop.SetValue(nextADR, objtmp, Nothing)
                End If
            Next
            ' A DBNull SB_ID means the left join found no contact person, and no Sachbearbeiter is
            ' created. With the join in place, SB_ID is present in every row.
            If Not IsDBNull(ht.Item("SB_ID")) Then
                nextSB = New Sachbearbeiter()
                For Each prop As PropertyInfo In SbProperties
                    objtmp = ht.Item(prop.Name.ToUpper)
                    If Not IsDBNull(objtmp) Then
                        prop.SetValue(nextSB, objtmp, Nothing)
                    End If
                Next
            Else
                nextSB = Nothing
            End If
            ' The pair and ListADR share the same ADDRESS object, so an edit made through either
            ' one is visible in both.
            LocListSbAdr.Add(New AdrSbJoin(nextADR, nextSB))
            ListADR.Add(nextADR)
        Next
        ProgDebugOut("____________________frmAdressManagerLoad -> Alle Adressen und Sachbearbeiter in ListADR rein: " & GetStringOfDuration(EndStopWatch4, "msec"), False)

        Return New DataListAdrSB(LocListSbAdr)


    End Function

    ''' <summary>
    ''' Reloads only the addresses whose IDs are in sIDList. The list is inserted verbatim into
    ''' IN(...), so it must be a comma-separated list of numbers such as "12,57,90". The mapping and
    ''' the returned structure are the same as in GetListViewADR.
    ''' </summary>
    Public Function GetListViewADR_Langtext_Filter(ByVal ListADR As IList(Of IADDRESS), ByVal sIDList As String) As DataListAdrSB
        Dim sSQL As String = ""
        sSQL = "SELECT * FROM ADR WHERE ID IN(" & sIDList & ")"
        Dim ListHash As List(Of Hashtable) = DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL)
        Dim LocListSbAdr As List(Of AdrSbJoin) = New List(Of AdrSbJoin)

        Dim nextADR As ADDRESS
        Dim nextSB As Sachbearbeiter
        Dim objtmp As Object
        Dim AdressProperties = GetType(ADDRESS).GetProperties()
        Dim SbProperties = GetType(Sachbearbeiter).GetProperties()
        ListADR.Clear()
        For Each ht As Hashtable In ListHash

            nextADR = New ADDRESS()
            For Each prop As PropertyInfo In AdressProperties
                objtmp = ht.Item(prop.Name.ToUpper)
                If Not IsDBNull(objtmp) Then
                    prop.SetValue(nextADR, objtmp, Nothing)
                End If
            Next
            ' Only ADR columns are selected here, so the row has no SB_ID key and ht.Item returns
            ' Nothing, for which IsDBNull is False. A Sachbearbeiter is therefore created for
            ' every row, and its properties are set only where an ADR column shares its name; the
            ' rest are set to Nothing.
            If Not IsDBNull(ht.Item("SB_ID")) Then
                nextSB = New Sachbearbeiter()
                For Each prop As PropertyInfo In SbProperties
                    objtmp = ht.Item(prop.Name.ToUpper)
                    If Not IsDBNull(objtmp) Then
                        prop.SetValue(nextSB, objtmp, Nothing)
                    End If
                Next
            Else
                nextSB = Nothing
            End If
            LocListSbAdr.Add(New AdrSbJoin(nextADR, nextSB))
            ListADR.Add(nextADR)
        Next

        Return New DataListAdrSB(LocListSbAdr)
    End Function


    ''' <summary>
    ''' Climbs Parent links until it reaches a node with no parent, and returns that root. A node
    ''' that already has no parent returns itself, so both branches end at the same kind of node.
    ''' </summary>
    Private Function GetLastParentNode(CurrentNode As TreeNode) As TreeNode
        If CurrentNode.Parent Is Nothing Then
            GetLastParentNode = CurrentNode
        Else
            Do Until CurrentNode.Parent Is Nothing
                CurrentNode = CurrentNode.Parent
            Loop
            GetLastParentNode = CurrentNode
        End If
    End Function

    ''' <summary>
    ''' Builds a SELECT from the applied filter's FROM and WHERE texts, shaped by the filter name
    ''' and the current view, and adds the last sort order. It runs the statement against the ADR
    ''' database and maps the rows as GetListViewADR does, refilling ListADR in place.
    ''' </summary>
    Public Function GetListViewADR_Universal_Filter(ByVal ListADR As IList(Of IADDRESS), ByVal e As Components.AdrFilt.FilterEventArgs, ByVal sender As Object, ByVal CurrentView As Logic.ViewEnum) As DataListAdrSB
        Dim sSQL As String = ""
        Dim sSQLFrom As String = ""
        Dim sFilterName As String = ""
        Dim sFilterNames As String = ""
        Dim slastFilterNode As String

        sSQL = e.AppliedFilter.SqlWhereExpression.ToString
        ' Turns each '*' in the filter text into the SQL wildcard '%', so a pattern such as
        ' 'Meier*' becomes 'Meier%'. The replacement covers the whole expression, not just LIKE
        ' patterns.
        sSQL = sSQL.Replace("*", "%")

        sSQLFrom = e.AppliedFilter.SqlFromExpression.ToString
        sFilterName = e.AppliedFilter.Name.ToString
        ' sender may be Nothing. Any other value is cast with DirectCast, so it must be a
        ' FilterTree or an InvalidCastException is thrown.
        If sender IsNot Nothing Then
            slastFilterNode = DirectCast(sender, Components.AdrFilt.FilterTree).TopNode.FullPath.ToString
        End If


        Dim sFinalSelectSql = ""

        ' Colour filters, and every filter whose name lacks "Auftragnehmer_", take the
        ' view-dependent branch. Only a name containing "Auftragnehmer_" and not "COLOR_FILTER"
        ' reaches the Else branch.
        If (sFilterName.Contains("COLOR_FILTER") = True) Or (sFilterName.Contains("Auftragnehmer_") = False) Then
            Select Case CurrentView
                Case Logic.ViewEnum.AddressView
                    ' Bei COLOR_FILTER ist die aufgerufene SQL bereits korrekt zusammen gesetzt
                    sFinalSelectSql = "SELECT * FROM " & sSQLFrom & " WHERE " & sSQL
                    ' A name containing "]_UK[" keeps the raw FROM/WHERE statement. Otherwise
                    ' getAdrIdFromSQL first collects the matching IDs, and the final query reads
                    ' ADR alone by that ID list, so columns from joined tables do not reach the
                    ' rows.
                    If sFilterName.Contains("]_UK[") = True Then Exit Select
                    Dim ADRID_List = modAdressen.getAdrIdFromSQL(sFinalSelectSql, "ID")
                    sFinalSelectSql = "SELECT * FROM ADR WHERE ID IN (" & ADRID_List & ")"
                Case Logic.ViewEnum.SachbearbeiterView
                    ' When the FROM text already contains an INNER join it is used as is.
                    ' Otherwise SB is inner-joined, so only addresses with at least one contact
                    ' appear, one row per contact.
                    If Not sSQLFrom.Contains("INNER") Then
                        sFinalSelectSql = "SELECT * FROM " & sSQLFrom & " INNER JOIN SB ON ADR.ID = SB.SB_AdrID WHERE " & sSQL
                    Else
                        sFinalSelectSql = "SELECT * FROM " & sSQLFrom & " WHERE " & sSQL
                    End If
                Case Logic.ViewEnum.CompleteView
                    ' The left join keeps addresses without contacts. An address with three
                    ' contacts yields three rows, and so three ADDRESS objects.
                    If Not sSQLFrom.Contains("INNER") Then
                        sFinalSelectSql = "SELECT * FROM " & sSQLFrom & " LEFT JOIN SB ON ADR.ID = SB.SB_AdrID WHERE " & sSQL
                    Else
                        sFinalSelectSql = "SELECT * FROM " & sSQLFrom & " WHERE " & sSQL
                    End If
            End Select
        Else
            'Bei Auftragnehmer_ -> muss die SQL erst zusammen gesetzt werden
            If sSQLFrom.Length > 0 Then
                ' For Auftragnehmer filters that carry a FROM part, the statement is assembled in
                ' the usual way, without any SB join.
                sFinalSelectSql = "SELECT * FROM " & sSQLFrom & " WHERE " & sSQL
            Else
                ' Without a FROM part, the WHERE text is itself a complete SELECT. Its ADRID
                ' column supplies the address IDs for the final ADR query.
                sFinalSelectSql = sSQL
                Dim ADRID_List = modAdressen.getAdrIdFromSQL(sFinalSelectSql, "ADRID")
                sFinalSelectSql = "SELECT * FROM ADR WHERE ID IN (" & ADRID_List & ")"
            End If
        End If

        ' Appends Logic.Instance.LastSort unless the statement already contains ORDER BY (checked
        ' case-insensitively) or no sort is set. For example, LastSort "Suchname" adds " ORDER BY
        ' Suchname".
        If InStr(UCase(sFinalSelectSql), "ORDER BY") = 0 And Logic.Instance.LastSort <> "" Then sFinalSelectSql = sFinalSelectSql & " ORDER BY " & Logic.Instance.LastSort

        Dim ListHash As List(Of Hashtable) = DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sFinalSelectSql)
        Dim LocListSbAdr As List(Of AdrSbJoin) = New List(Of AdrSbJoin)

        Dim nextADR As ADDRESS
        Dim nextSB As Sachbearbeiter
        Dim objtmp As Object
        Dim AdressProperties = GetType(ADDRESS).GetProperties()
        Dim SbProperties = GetType(Sachbearbeiter).GetProperties()
        ListADR.Clear()
        For Each ht As Hashtable In ListHash

            nextADR = New ADDRESS()
            For Each prop As PropertyInfo In AdressProperties
                objtmp = ht.Item(prop.Name.ToUpper)
                If Not IsDBNull(objtmp) Then
                    prop.SetValue(nextADR, objtmp, Nothing)
                End If
            Next
            ' Whether SB_ID exists depends on the branch taken above. The joined Sachbearbeiter
            ' and complete views carry it; the ID-list queries read only ADR columns, and then the
            ' rule described for the Langtext filter applies.
            If Not IsDBNull(ht.Item("SB_ID")) Then
                nextSB = New Sachbearbeiter()
                For Each prop As PropertyInfo In SbProperties
                    objtmp = ht.Item(prop.Name.ToUpper)
                    If Not IsDBNull(objtmp) Then
                        prop.SetValue(nextSB, objtmp, Nothing)
                    End If
                Next
            Else
                nextSB = Nothing
            End If
            LocListSbAdr.Add(New AdrSbJoin(nextADR, nextSB))
            ListADR.Add(nextADR)
        Next

        Return New DataListAdrSB(LocListSbAdr)
    End Function

    ''' <summary>
    ''' Loads every ADR row, main and additional addresses alike, as new ADDRESS objects without
    ''' contacts. DBNull columns leave the property default.
    ''' </summary>
    Public Function GetListADDRESS() As List(Of IADDRESS)
        Dim sSQL As String = "SELECT * FROM ADR"
        Dim ListHash As List(Of Hashtable) = DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL)
        Dim LocListADDRESS As List(Of IADDRESS) = New List(Of IADDRESS)

        Dim nextADDRESS As ADDRESS
        Dim objtmp As Object
        Dim AdressProperties = GetType(ADDRESS).GetProperties()
        For Each ht As Hashtable In ListHash

            nextADDRESS = New ADDRESS()
            For Each prop As PropertyInfo In AdressProperties
                objtmp = ht.Item(prop.Name.ToUpper)
                If Not IsDBNull(objtmp) Then
                    prop.SetValue(nextADDRESS, objtmp, Nothing)
                End If
            Next
            LocListADDRESS.Add(nextADDRESS)
        Next
        Return LocListADDRESS
    End Function

    ''' <summary>
    ''' Refreshes the passed object in place from its database row. Unlike the loaders, a DBNull
    ''' column clears the property here. If no row has that ID, the loop body never runs and the
    ''' object is left unchanged.
    ''' </summary>
    Public Sub UpdateADDRESS(ByRef CurrentAddress As ADDRESS)

        Dim sSQL As String = "SELECT * FROM ADR where ID=" & CurrentAddress.ID.ToString
        Dim ListHash As List(Of Hashtable) = DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL)

        Dim AdressProperties = GetType(ADDRESS).GetProperties()
        Dim objtmp As Object
        For Each ht As Hashtable In ListHash
            For Each prop As PropertyInfo In AdressProperties
                objtmp = ht.Item(prop.Name.ToUpper)
                If Not IsDBNull(objtmp) Then
                    prop.SetValue(CurrentAddress, objtmp, Nothing)
                Else
                    ' Passing Nothing through reflection sets a reference property to Nothing and
                    ' a value-type property to its default, for example 0 for an Integer.
                    prop.SetValue(CurrentAddress, Nothing, Nothing)
                End If
            Next
        Next
    End Sub


    ''' <summary>
    ''' Returns the additional addresses of the address currently selected in
    ''' Logic.Instance.BindingSourceAdrSB, that is, the rows whose TypAdrID equals the selected ID.
    ''' </summary>
    Public Function GetListZusatzADDRESS() As List(Of IADDRESS)
        Dim LocListZusADDRESS As List(Of IADDRESS) = New List(Of IADDRESS)
        If Logic.Instance.BindingSourceAdrSB.Current Is Nothing Then Return LocListZusADDRESS
        Dim intMasterADR_ID As Long = Logic.Instance.BindingSourceAdrSB.Current.id
        ' With no selection, or an ID of 0 or less (an address not yet saved), no query runs and
        ' the list is empty.
        If intMasterADR_ID <= 0 Then Return LocListZusADDRESS

        Dim sSQL As String = "SELECT * FROM ADR WHERE TypAdrID=" & intMasterADR_ID.ToString
        Dim ListHash As List(Of Hashtable) = DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL)

        Dim nextADDRESS As ADDRESS
        Dim objtmp As Object
        Dim AdressProperties = GetType(ADDRESS).GetProperties()
        For Each ht As Hashtable In ListHash

            nextADDRESS = New ADDRESS()
            For Each prop As PropertyInfo In AdressProperties
                objtmp = ht.Item(prop.Name.ToUpper)
                If Not IsDBNull(objtmp) Then
                    prop.SetValue(nextADDRESS, objtmp, Nothing)
                End If
            Next
            LocListZusADDRESS.Add(nextADDRESS)
        Next

        Return LocListZusADDRESS
    End Function


    ''' <summary>
    ''' Loads every contact person of every address, without the address data.
    ''' </summary>
    Public Function GetListSB() As List(Of ISachbearbeiter)
        Dim sSQL As String = "SELECT * FROM SB"
        Dim ListHash As List(Of Hashtable) = DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL)
        Dim LocListSB As List(Of ISachbearbeiter) = New List(Of ISachbearbeiter)

        Dim nextSB As Sachbearbeiter
        Dim objtmp As Object
        Dim SbProperties = GetType(Sachbearbeiter).GetProperties()
        For Each ht As Hashtable In ListHash
            nextSB = New Sachbearbeiter()
            For Each prop As PropertyInfo In SbProperties
                objtmp = ht.Item(prop.Name.ToUpper)
                If Not IsDBNull(objtmp) Then
                    prop.SetValue(nextSB, objtmp, Nothing)
                End If
            Next
            LocListSB.Add(nextSB)
        Next
        Return LocListSB
    End Function

    ''' <summary>
    ''' Returns the contacts of one address. excludeSB_ID 0 excludes nothing; any other value leaves
    ''' that contact out. For example, (5, 17) gives "(SB_AdrID=5) AND (SB_ID&lt;&gt;17)".
    ''' </summary>
    Public Function GetListSBForAdrID(ID As Integer, excludeSB_ID As Integer) As List(Of ISachbearbeiter)
        Dim sSQL As String
        If excludeSB_ID = 0 Then
            sSQL = "SELECT * FROM SB WHERE SB_AdrID=" & ID.ToString
        Else
            sSQL = "SELECT * FROM SB WHERE (SB_AdrID=" & ID.ToString & ") AND (SB_ID<>" & excludeSB_ID.ToString & ")"
        End If

        Dim ListHash As List(Of Hashtable) = DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL)
        Dim LocListSB As List(Of ISachbearbeiter) = New List(Of ISachbearbeiter)

        Dim nextSB As Sachbearbeiter
        Dim objtmp As Object
        Dim SbProperties = GetType(Sachbearbeiter).GetProperties()
        For Each ht As Hashtable In ListHash
            nextSB = New Sachbearbeiter()
            For Each prop As PropertyInfo In SbProperties
                objtmp = ht.Item(prop.Name.ToUpper)
                If Not IsDBNull(objtmp) Then
                    prop.SetValue(nextSB, objtmp, Nothing)
                End If
            Next
            LocListSB.Add(nextSB)
        Next
        Return LocListSB
    End Function

    ''' <summary>
    ''' bindet die Database Schnittstellen in die Gui ein.
    ''' </summary>
    ''' <param name="changeTracking"></param>
    ''' <param name="database"></param>
    Public Sub ConnectChangeTracker(ByVal changeTracking As ChangeTracker, ByVal database As DatabaseEnum)
        ' Each call adds one more handler and removes none. Calling it twice for the same tracker
        ' and database runs that commit twice per event. A value matching none of the three cases
        ' attaches nothing.
        If database = DatabaseEnum.ADR Then AddHandler changeTracking.ChangeTrackingAction, AddressOf Me.dbCommitADR
        If database = DatabaseEnum.SB Then AddHandler changeTracking.ChangeTrackingAction, AddressOf Me.dbCommitSB
        If database = DatabaseEnum.ZusADR Then AddHandler changeTracking.ChangeTrackingAction, AddressOf Me.dbCommitZusADR
    End Sub


    ''' <summary>
    ''' Holds an ADR update event whose Akt_SB_ID is -1, meaning the contact is still unsaved.
    ''' dbCommitSB sets the real SB_ID on it after the contact insert, re-runs it, and clears it. A
    ''' second such event before that point replaces the first.
    ''' </summary>
    Private deferredAdrCommit As ChangeTrackingActionEventArgs = Nothing
    ''' <summary>
    ''' Holds the new address that was inserted while its current contact was still unsaved.
    ''' dbCommitSB uses it to fill the contact's SB_AdrID and afterwards writes the contact's key
    ''' into this address's Akt_SB_ID.
    ''' </summary>
    Private UpdateAktSB_IDinMe As ADDRESS = Nothing

    ''' <summary>
    ''' In dieser Subroutine wird jede Datenansicht zum Datenbankobjekt Adresse kategorisiert und mit der Datenbank zusammengeführt.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>

    Public Sub dbCommitADR(sender As System.Object, e As ChangeTrackingActionEventArgs)
        ' Only Commit actions are handled. The properties listed in e.Properties are written, with
        ' Aktualisierung always added and set to the current time. An ID of 0 means insert; any
        ' other ID means update by ID.
        Dim myAddress As ADDRESS

        If e.ActionType <> ChangeTrackingActionEventArgs.ActionTypeEnum.Commit Then Exit Sub
        Dim sb As System.Text.StringBuilder = New StringBuilder
        Dim ADRSql As Boolean
        ' Works on a copy, so adding Aktualisierung or AdrNr, or removing Akt_SB_ID, does not
        ' change the array held by the event.
        Dim modifiedProps As List(Of String) = New List(Of String)(e.Properties)

        'Check if Inserting new Address or Updating existing one
        'then care for "Aktualisierung"
        myAddress = e.CommittedObject
        ' Name1 is never sent as NULL: Nothing becomes an empty string before the statement is
        ' built.
        If IsNothing(myAddress.Name1) Then myAddress.Name1 = ""
        modifiedProps.Add("Aktualisierung")
        myAddress.Aktualisierung = Now()
        If myAddress.ID = 0 Then
            ADRSql = True
            ' A new address that points at an unsaved contact (-1) is inserted without Akt_SB_ID
            ' and remembered. Once dbCommitSB knows the contact's ID, it links both records.
            If modifiedProps.Contains("Akt_SB_ID") AndAlso myAddress.Akt_SB_ID = -1 Then
                'mySB is new, ADR is in no manner modified !
                'Do not add but remember this value, because ID of SB() is unknown so far
                UpdateAktSB_IDinMe = myAddress
                modifiedProps.Remove("Akt_SB_ID")
            End If
            ' An insert with AdrNr 0 or less takes the next free number (the current maximum plus
            ' 1, so 41 becomes 42). AdrNr is then added to the written fields if it is not already
            ' listed.
            If myAddress.AdrNr <= 0 Then
                myAddress.AdrNr = GetNextUnassignedAdrNr()
                If modifiedProps.Contains("AdrNr") = False Then
                    modifiedProps.Add("AdrNr")
                End If
            End If
        Else
            ADRSql = False
            'Check if Insert is called within SB() Insert else defer execution!
            If modifiedProps.Contains("Akt_SB_ID") AndAlso myAddress.Akt_SB_ID = -1 _
                    AndAlso sender IsNot Me Then
                ' An existing address that points at an unsaved contact is parked when a tracker
                ' raised the event. dbCommitSB later calls this method again with sender Me and a
                ' real SB_ID, which skips this check.
                deferredAdrCommit = e
                Exit Sub
            End If

        End If
        If ADRSql Then
            ' Collects the written field names as text such as "[Name1],[Ort]". Shortening the
            ' length by one drops the final comma.
            sb.Append("SQL-INSERT[ADR]:")
            sb.AppendLine()
            sb.Append("Inserted Fields: ")
            For Each s As String In modifiedProps
                sb.Append("["c)
                sb.Append(s)
                sb.Append("],")
            Next
            sb.Length -= 1
            ' The insert uses dosbem as its GUID column: a fresh GUID is written there so the new
            ' ID can be read back by exact match. ID itself is left out of the field list.
            dbInsertObject("ADR", modifiedProps.ToArray(), "ID", "dosbem", e.CommittedObject)
        Else
            sb.Append("SQL-UPDATE[ADR]:")
            sb.AppendLine()
            sb.Append("Updated Fields: ")
            For Each s As String In modifiedProps
                sb.Append("["c)
                sb.Append(s)
                sb.Append("],")
            Next
            sb.Length -= 1
            ' The update's WHERE clause uses the ID property, so that value must already belong to
            ' an existing row.
            dbUpdateObject("ADR", modifiedProps.ToArray(), "ID", e.CommittedObject)
        End If
    End Sub

    ''' <summary>
    ''' Inserts or updates a contact person, then completes any address link left pending by
    ''' dbCommitADR.
    ''' </summary>
    Private Sub dbCommitSB(sender As System.Object, e As ChangeTrackingActionEventArgs)
        Dim bDirty As Boolean = False
        If e.ActionType <> ChangeTrackingActionEventArgs.ActionTypeEnum.Commit Then Exit Sub

        Dim sb As System.Text.StringBuilder = New StringBuilder

        'Check if Inserting new SB() or Updating existing one
        Dim SBsql As Boolean
        Dim mySB As Sachbearbeiter
        mySB = e.CommittedObject
        ' An SB_ID of 0 or less means the contact is not yet in the table, so an INSERT is built.
        If mySB.SB_ID <= 0 Then SBsql = True Else SBsql = False

        ' A new contact without an address (SB_AdrID 0) is attached to the address remembered by
        ' dbCommitADR. bDirty records that this address still needs Akt_SB_ID afterwards. SB_AdrID
        ' reaches the database only if e.Properties lists it.
        If mySB.SB_AdrID = 0 AndAlso UpdateAktSB_IDinMe IsNot Nothing Then
            mySB.SB_AdrID = UpdateAktSB_IDinMe.ID
            bDirty = True
        End If

        If SBsql Then
            sb.Append("SQL-INSERT[SB]:")
            sb.AppendLine()
            sb.Append("Inserted Fields: ")
            For Each s As String In e.Properties
                sb.Append("["c)
                sb.Append(s)
                sb.Append("],")
            Next
            sb.Length -= 1
            ' There is no GUID column for SB, so dbInsertObject reads the new key back as
            ' MAX(SB_ID) and stores it in mySB.SB_ID.
            dbInsertObject("SB", e.Properties, "SB_ID", Nothing, e.CommittedObject)
        Else
            sb.Append("SQL-UPDATE[SB]:")
            sb.AppendLine()
            sb.Append("Updated Fields: ")
            For Each s As String In e.Properties
                sb.Append("["c)
                sb.Append(s)
                sb.Append("],")
            Next
            sb.Length -= 1
            dbUpdateObject("SB", e.Properties, "SB_ID", e.CommittedObject)
        End If
        ' By this point mySB.SB_ID holds the real key. For example, a contact inserted as 318
        ' gives the deferred address Akt_SB_ID 318 before its update is re-run and the field is
        ' cleared.
        If deferredAdrCommit IsNot Nothing Then
            DirectCast(deferredAdrCommit.CommittedObject, ADDRESS).Akt_SB_ID = mySB.SB_ID
            dbCommitADR(Me, deferredAdrCommit)
            deferredAdrCommit = Nothing
        End If
        ' This is the second write of the address inserted earlier. It changes only Akt_SB_ID
        ' (plus the Aktualisierung that dbCommitADR adds) and runs as an update, because the
        ' insert already set the address ID.
        If bDirty = True Then
            UpdateAktSB_IDinMe.Akt_SB_ID = mySB.SB_ID
            dbCommitADR(Me, New ChangeTrackingActionEventArgs(ChangeTrackingActionEventArgs.ActionTypeEnum.Commit, UpdateAktSB_IDinMe, {"Akt_SB_ID"}))
            UpdateAktSB_IDinMe = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Inserts (ID 0 or less) or updates an additional address with exactly the tracked properties,
    ''' then has the form save its long text. Unlike dbCommitADR, it sets no Aktualisierung and
    ''' assigns no AdrNr.
    ''' </summary>
    Private Sub dbCommitZusADR(sender As System.Object, e As ChangeTrackingActionEventArgs)
        If e.ActionType <> ChangeTrackingActionEventArgs.ActionTypeEnum.Commit Then Exit Sub
        Dim sb As System.Text.StringBuilder = New StringBuilder

        'Check if Inserting new Address or Updating existing one
        Dim ADRSql As Boolean
        ' The choice rests only on the ID, so an additional address whose ID is not yet set is
        ' always inserted.
        If DirectCast(e.CommittedObject, ADDRESS).ID <= 0 Then ADRSql = True Else ADRSql = False

        If ADRSql Then
            sb.Append("SQL-INSERT[ADR]:")
            sb.AppendLine()
            sb.Append("Inserted Fields: ")
            For Each s As String In e.Properties
                sb.Append("["c)
                sb.Append(s)
                sb.Append("],")
            Next
            sb.Length -= 1
            dbInsertObject("ADR", e.Properties, "ID", Nothing, e.CommittedObject)
        Else
            sb.Append("SQL-UPDATE[ADR]:")
            sb.AppendLine()
            sb.Append("Updated Fields: ")
            For Each s As String In e.Properties
                sb.Append("["c)
                sb.Append(s)
                sb.Append("],")
            Next
            sb.Length -= 1
            dbUpdateObject("ADR", e.Properties, "ID", e.CommittedObject)
        End If
        ' Runs after both inserts and updates. After an insert, Id already holds the key that
        ' dbInsertObject read back.
        Logic.Instance.instForm.SaveZusAdrLangtext(e.CommittedObject.Id)

    End Sub

    ''' <summary>
    ''' Decodes the bytes with Encoding.Default; Nothing returns an empty string.
    ''' </summary>
    Private Shared Function ByteArrayToTextString(ByRef Barr() As Byte) As String
        Dim lEncod As System.Text.Encoding = System.Text.Encoding.Default
        If Barr Is Nothing Then Return ""
        Return lEncod.GetString(Barr)
    End Function

    ''' <summary>
    ''' Einstieg bei sp_Logic->UpdateAPLangtext
    ''' </summary>
    ''' <returns>Bemerkung als Byte-Array oder Nothing</returns>
    Friend Shared Function GetLangtext(ByVal AdrID As Integer) As Byte()
        ' Returns Nothing for ID 0, for an address whose Bemerkung is NULL (the query excludes
        ' those rows), and for any exception.
        Dim bLANGTEXT() As Byte = Nothing

        If AdrID = 0 Then Return Nothing
        Try
            Dim ListHash As List(Of Hashtable) = DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), "SELECT BEMERKUNG FROM ADR WHERE ID = " & AdrID & " and Bemerkung is not NULL")
            ' Only the first row is used; ID normally identifies a single row.
            If ListHash.Count > 0 Then bLANGTEXT = ListHash.First.Item("BEMERKUNG")
            GetLangtext = bLANGTEXT
        Catch e As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes the long text through its own OleDb connection obtained from BPDBEngine, not through
    ''' DatabaseWrapper. Returns True only when ExecuteNonQuery completed without an exception.
    ''' </summary>
    Friend Shared Function SetLangtext(ByVal AdrID As Integer, ByVal bA_LANGTXT() As Byte) As Boolean
        Dim DBconnectionLangT As OleDb.OleDbConnection
        Dim cmdSetLangtext = New OleDbCommand
        Dim erfolgLangtext = False

        If AdrID = 0 Then Return False

        'Verbindung zu Datenbank herstellen
        DBconnectionLangT = New OleDb.OleDbConnection()
        Try
            'BP3DB/Adressen.bp3db1
            Dim Db1Path = DbPath.GetDbPath(DbPath.DatabaseEnum.ADR)
            Dim nDS_Result As Integer = 0
            ' getConnection may return Nothing, and then the method returns False without opening
            ' anything.
            DBconnectionLangT = BPDBEngine.getConnection(Db1Path, nDS_Result)
            If (IsNothing(DBconnectionLangT)) Then
                Return False
            Else
                DBconnectionLangT.Open()

                With cmdSetLangtext
                    .Connection = DBconnectionLangT
                    .CommandText = "UPDATE Adr set Bemerkung =  @Bemerkung where id=@id"
                    ' OleDb binds parameters by position, not by name, so they must be added in
                    ' the order they appear in the statement: Bemerkung first, then id.
                    .Parameters.Add("@Bemerkung", OleDb.OleDbType.Binary).Value = bA_LANGTXT
                    .Parameters.Add("@id", OleDb.OleDbType.BigInt).Value = AdrID
                    .ExecuteNonQuery()
                    erfolgLangtext = True
                End With
            End If
        Catch ex As Exception
            ' A failure is shown in a message box only in development mode. Otherwise it is
            ' swallowed, and the method returns False.
            If FunktionenNET.bIstEntwicklungNET = True Then
                MsgBox(ErrorToString, MsgBoxStyle.SystemModal, "SetLangtext")
            End If
        Finally
            If DBconnectionLangT IsNot Nothing Then DBconnectionLangT.Close()
        End Try
        SetLangtext = erfolgLangtext
    End Function

    ''' <summary>
    ''' Saves the long text while DatabaseWrapper's connection is closed. It first tries the direct
    ''' OleDb path when GETDBMode is 1, and otherwise, or if that fails, saves through
    ''' cBaseADR_LangTXT.Speichern. Either way the wrapper's connection is reopened afterwards.
    ''' </summary>
    Friend Shared Function SaveLangtext(ByVal AdrID As Integer, ByVal bA_LANGTXT() As Byte) As Boolean
        Dim erfolgLangtext = False

        If AdrID = 0 Then Return False

        Try
            ' The wrapper's connection is closed before the separate write and reopened on every
            ' successful path.
            DatabaseWrapper.Instance.CloseDbConnection()

            If BPDBEngine.GETDBMode = 1 Then

                ' Schreibversuch gem. Modus
                If SetLangtext(AdrID, bA_LANGTXT) = True Then
                    'Reconnect synchronized DatabaseWrapper
                    DatabaseWrapper.Instance.OpenDbConnection(DbPath.DatabaseEnum.ADR)
                    Return True
                Else
                    'Hier muss davon ausgegangen werden, dass die OleDB Verbindung nicht geht
                    ProgDebugOut("______________AdressManager DAL SaveLangtext AdrID: " & CStr(AdrID) & " --- SetLangtext nicht gelungen ", False)
                    ' After a failed direct write, the connection is reopened and closed again, so
                    ' the fallback below starts with it closed.
                    DatabaseWrapper.Instance.OpenDbConnection(DbPath.DatabaseEnum.ADR)
                    DatabaseWrapper.Instance.CloseDbConnection()
                End If

            End If

            ' The fallback save targets the file DbPath currently gives for ADR, so callers that
            ' switch that path (as ZUS_Copy does) choose which database receives the text.
            Dim objAdrLT As New cBaseADR_LangTXT With {
                .FullDatabaseName = DbPath.GetDbPath(DbPath.DatabaseEnum.ADR),
                .ID = AdrID,
                .Bemerkung = bA_LANGTXT
            }
            objAdrLT.Speichern()
            'Reconnect synchronized DatabaseWrapper
            DatabaseWrapper.Instance.OpenDbConnection(DbPath.DatabaseEnum.ADR)
            erfolgLangtext = True
            Return erfolgLangtext

        Catch ex As Exception
            erfolgLangtext = False
        End Try

    End Function

    ''' <summary>
    ''' Der Task übernimmt den Inhalt der eingegebenen Daten ins Datenbankobjekt
    ''' </summary>
    ''' <param name="tableName">Name der Tabelle</param>
    ''' <param name="propertyNames">Die allgemeinen Property Namen</param>
    ''' <param name="propertyNamePrimaryIntKey">integerprimaryKey</param>
    ''' <param name="propertyNameSecondaryGUIDkey">abhängiger Key</param>
    ''' <param name="obj">Erstelltes Objekt</param>

    Private Sub dbInsertObject(ByVal tableName As String,
                                             ByVal propertyNames() As String,
                                             ByVal propertyNamePrimaryIntKey As String,
                                             ByVal propertyNameSecondaryGUIDkey As String,
                                             ByVal obj As Object)
        ' Builds one INSERT from the listed properties, leaving out the integer key, and then
        ' reads the new key back into obj. For example, fields {Name1, AdrNr} with key ID and GUID
        ' column dosbem give INSERT INTO ADR(Name1,AdrNr,dosbem) VALUES('Meier',42,'<new guid>').
        Dim sb As New StringBuilder
        Dim objType As Type = obj.GetType()
        Dim objProp As PropertyInfo
        Dim isStringOrDateTime As Boolean
        Dim GuidVal As String = Nothing
        Try

            'Generate field list
            If String.IsNullOrEmpty(propertyNameSecondaryGUIDkey) Then
                'Regular field list without GUID
                propertyNames = propertyNames.Except({propertyNamePrimaryIntKey}).ToArray
            Else
                'Field list mit GUID
                Dim objGuid As Guid
                ' A fresh GUID is written into the secondary column, so the new row can later be
                ' found by exact match instead of by MAX(key).
                objGuid = Guid.NewGuid
                GuidVal = objGuid.ToString
                ' The GUID column is removed from the loop's list because it is always appended
                ' last, after the listed fields.
                propertyNames = propertyNames.Except({propertyNamePrimaryIntKey, propertyNameSecondaryGUIDkey}).ToArray
            End If
            sb.Append("INSERT INTO ")
            sb.Append(tableName)
            sb.Append("("c)

            ' Insertfeldnamen produzieren
            For Each s As String In propertyNames
                sb.Append(s)
                sb.Append(","c)
            Next

            ' Without a GUID, the trailing comma is cut. With a GUID, that comma separates the
            ' last field from the GUID column name.
            If String.IsNullOrEmpty(propertyNameSecondaryGUIDkey) Then
                sb.Length -= 1
            Else
                sb.Append(propertyNameSecondaryGUIDkey)
            End If
            sb.Append(") VALUES(")

            'Felder mit Daten füllen
            For Each fieldName In propertyNames
                'Daten nur bei Strings mit Hochkommas in SQL

                objProp = objType.GetProperty(fieldName)

                'In alten VBA Datenbanken sind Name1 als NULL gespeichert
                'Damit wir beim C# Element von Name1 des Types string eine NULL-Referenz bekommen muessen wir hier wohl
                'oder ueberll anders C# Objektspeicherung den Name1 gefuellt haltne
                If fieldName.ToUpper = "NAME1" AndAlso objProp.GetValue(obj, Nothing) Is Nothing Then
                    ' Name1 is never inserted as NULL: an empty string is stored in the object and
                    ' then written.
                    objProp.SetValue(obj, "")
                End If

                ' Strings and Dates are wrapped in single quotes, while other types are written
                ' bare. A Date is written as its ToString text, so its format follows the current
                ' culture.
                If objProp.PropertyType Is GetType(String) OrElse
                objProp.PropertyType Is GetType(Date) Then
                    isStringOrDateTime = True
                    sb.Append("'")
                Else
                    isStringOrDateTime = False
                End If
                ' The value text passes through SetupSqlQuotes before it is placed into the
                ' statement.
                If objProp.GetValue(obj, Nothing) IsNot Nothing Then
                    sb.Append(SetupSqlQuotes(objProp.GetValue(obj, Nothing).ToString))
                End If
                If isStringOrDateTime Then
                    sb.Append("',")
                Else
                    sb.Append(","c)
                End If
            Next

            ' Mirrors the field list: without a GUID the trailing comma is cut, and with a GUID
            ' the quoted GUID value closes the VALUES list.
            If String.IsNullOrEmpty(propertyNameSecondaryGUIDkey) Then
                'Trennzeichen zwischen den Feldern entfernen
                sb.Length -= 1

                sb.Append(")"c)
            Else
                sb.Append("'"c)
                sb.Append(GuidVal)
                sb.Append("')")
            End If

            'SQL- Insert übergeben bzw. ausführen
            DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sb.ToString)

            ' und wieder Speicher freigeben
            sb.Length = 0

            ' Without a GUID, the key is read back as the table's MAX(key). With a GUID, the row
            ' carrying that GUID is selected and its key is aliased NEXT_ID.
            If String.IsNullOrEmpty(propertyNameSecondaryGUIDkey) Then
                sb.Append("SELECT MAX(")
                sb.Append(propertyNamePrimaryIntKey)
                sb.Append(") AS NEXT_")
                sb.Append(propertyNamePrimaryIntKey)
                sb.Append(" FROM ")
                sb.Append(tableName)
            Else
                sb.Append("SELECT ")
                sb.Append(propertyNamePrimaryIntKey)
                sb.Append(" AS NEXT_ID FROM ")
                sb.Append(tableName)
                sb.Append(" WHERE ")
                sb.Append(propertyNameSecondaryGUIDkey)
                sb.Append("='")
                sb.Append(GuidVal)
                sb.Append("'"c)
            End If

            ' The result is read as "NEXT_" & key, so on the GUID path the key property must be
            ' named ID to match the NEXT_ID alias.
            objProp = objType.GetProperty(propertyNamePrimaryIntKey)
            'Key zuweisen
            objProp.SetValue(obj, DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sb.ToString).Item(0).Item("NEXT_" & propertyNamePrimaryIntKey), Nothing)
            If String.IsNullOrEmpty(propertyNameSecondaryGUIDkey) Then

                Exit Sub
            Else
                ' Stores the same GUID on the object, so it matches its new row.
                objProp = objType.GetProperty(propertyNameSecondaryGUIDkey)
                'GUID an obj zugeordnet, nachdem obj erstellt worden ist
                objProp.SetValue(obj, GuidVal, Nothing)

            End If
        Catch ex As Exception When FunktionenNET.bIstEntwicklungNET()
            ' The When filter catches the error only in development mode. Anywhere else the
            ' exception is not caught and reaches the caller.
            MsgBox("Error: dbInsertObject" & vbCrLf & ex.Message, vbCritical Or vbSystemModal, "Entwicklung_NET")
        End Try
    End Sub

    Private Sub dbUpdateObject(ByVal tableName As String,
                               ByVal propertyNames() As String,
                               ByVal propertyNamePrimaryIntKey As String,
                               ByVal obj As Object)
        ' Builds UPDATE table SET field=value,... WHERE key=value from the listed properties,
        ' using the same quoting rules as the insert. For example, {"Ort","AdrNr"} on ID 7 gives
        ' UPDATE ADR SET Ort='Bonn',AdrNr=42 WHERE ID=7.
        Dim sb As New StringBuilder
        Dim objType As Type = obj.GetType
        Dim objProp As PropertyInfo
        Dim isStringOrDateTime As Boolean
        sb.Append("UPDATE ")
        sb.Append(tableName)
        sb.Append(" SET ")

        For Each fieldName In propertyNames
            ' GetProperty matches names exactly, including case. Every listed name must be a
            ' property of obj, or objProp is Nothing and the next access throws.
            objProp = objType.GetProperty(fieldName)

            'In einigen ALten VBA Datenbanken sind Name1 als NULL gespeichert
            'Damit wir beim C# Element von Name1 des Types string eine NULL-Referenz bekommen muessen wir hier wohl
            'oder ueberll anders C# Objektspeicherung den Name1 gefuellt haltne
            If fieldName.ToUpper = "NAME1" AndAlso objProp.GetValue(obj, Nothing) Is Nothing Then
                objProp.SetValue(obj, "")
            End If

            sb.Append(fieldName)
            sb.Append("="c)
            If objProp.PropertyType Is GetType(String) OrElse
                objProp.PropertyType Is GetType(Date) Then
                isStringOrDateTime = True
                sb.Append("'")
            Else
                isStringOrDateTime = False
            End If

            If objProp.GetValue(obj, Nothing) IsNot Nothing Then
                sb.Append(SetupSqlQuotes(objProp.GetValue(obj, Nothing).ToString))
            End If


            If isStringOrDateTime Then
                sb.Append("',")
            Else
                sb.Append(","c)
            End If
        Next
        ' Überzähliges Trennzeichen entfernen
        sb.Length -= 1

        sb.Append(" WHERE ")
        sb.Append(propertyNamePrimaryIntKey)
        sb.Append("="c)
        ' The key value is taken from obj, so it must not be Nothing.
        sb.Append(objType.GetProperty(propertyNamePrimaryIntKey).GetValue(obj, Nothing).ToString)

        DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sb.ToString)
    End Sub

    ''' <summary>
    ''' Returns the highest ADRNR plus 1, for example 121 when the maximum is 120. The optional path
    ''' makes the query run against another database file, as CopySelectdedDataIntoDB does for its
    ''' target.
    ''' </summary>
    Friend Shared Function GetNextUnassignedAdrNr(Optional ByVal sDirectADRPath As String = "") As Integer
        Dim maxAdrNr As Object = New Object()
        If sDirectADRPath.Length = 0 Then
            maxAdrNr = DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), "SELECT MAX(ADRNR) AS MAX_ADRNR FROM ADR")(0)("MAX_ADRNR")
        Else
            maxAdrNr = DatabaseWrapper.Instance.ExecuteSelectSQL(sDirectADRPath, "SELECT MAX(ADRNR) AS MAX_ADRNR FROM ADR")(0)("MAX_ADRNR")
        End If
        ' MAX over an empty table returns NULL, which arrives as DBNull, so the first number
        ' handed out is 1.
        If maxAdrNr IsNot DBNull.Value Then Return Convert.ToInt32(maxAdrNr) + 1
        Return 1
    End Function

    'Löschen von Neuer_SB
    Public Sub Delete_Neuer_SB()
        ' Deletes every contact whose name equals the translated placeholder text from Trt("Neuer
        ' Sachbearbeiter"), across all addresses.
        Dim sSQL As String = "DELETE FROM SB WHERE SB_Name = '" & Trt("Neuer Sachbearbeiter") & "'"
        DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL.ToString)
    End Sub

    Public Sub ReorgAdrNr4ZusatzAdr()
        Dim sSQL As String = ""
        ' Self-join through TypAdrID: each additional address takes the AdrNr of its master
        ' address, so all additional addresses of master 42 get 42.
        sSQL = "UPDATE ADR INNER JOIN ADR AS ADR_1 ON ADR.TypAdrID = ADR_1.ID SET ADR.AdrNr = ADR_1.AdrNr WHERE ADR.TypAdrID > 0 "
        DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL.ToString)
    End Sub

    ''' <summary>
    ''' Renumbers the main addresses 1..n in the requested sort order, with one UPDATE per row.
    ''' </summary>
    Public Sub ReorgAdrNr(ByVal sSortFeld1 As String, Optional ByVal sSortfeld2 As String = "")
        Dim sSQL As String = ""
        Dim lAdrNr As Long = 0

        If sSortfeld2 = "" Then
            If sSortFeld1 = "Suchname" Then
                sSortfeld2 = "Name1"
            Else
                sSortfeld2 = "Suchname"
            End If
            ' The default second sort is Suchname, or Name1 when sorting by Suchname, plus AdrNr
            ' when the first field does not mention it. For example, ("Ort") orders by
            ' Ort,Suchname,AdrNr.
            If InStr(sSortFeld1, "AdrNr") = 0 Then sSortfeld2 = sSortfeld2 & ",AdrNr"

        End If
        sSQL = "SELECT * FROM ADR WHERE TypAdrID is null or TypAdrID = 0 order by " & sSortFeld1 & "," & sSortfeld2
        DatabaseWrapper.Instance.OpenDbConnection(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR))

        Dim resultadr As List(Of Hashtable) = DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL)

        ' The numbers follow the result order, so ties in the sort fields are broken only by the
        ' added fields.
        For Each ht As Hashtable In resultadr
            lAdrNr = lAdrNr + 1
            sSQL = "Update ADR set AdrNr =" & lAdrNr & " where ID = " & ht.Item("ID")
            DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL.ToString)
        Next
    End Sub

    ''' <summary>
    ''' True when any row, main or additional, already uses that AdrNr.
    ''' </summary>
    Public Function IsAdrNrAlreadyAssigned(AdrNr As Integer) As Boolean
        Dim sSQL = "SELECT ADRNR FROM ADR WHERE ADRNR=" & AdrNr.ToString
        Return DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL).Count > 0
    End Function


    ''' <summary>
    ''' Returns postal code/place pairs from the cached table. For "ORT" each cPLZ_Ort is built as
    ''' (Ort, PLZ) and sorted by place; any other value builds (PLZ, Ort) in the SQL's PLZ order.
    ''' </summary>
    Friend Shared Function Fill_PLZ_Ort(ByVal sField As String) As List(Of cPLZ_Ort)
        If (PlzOrtList Is Nothing) Then
            Dim sql As String = "SELECT PLZ, Ort FROM PLZ_Ort ORDER BY PLZ"
            ' Hashtables of Columns will be returned as a List<Hashtable>
            ' Each Hashtable represents a single row of the queryresult.
            ' The key of the Hashtable is the Short DB Columnname. 
            ' The content of the row can be accessed with Bracketoperators
            PlzOrtList = DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(
                                             DbPath.DatabaseEnum.PLZ_Ort), sql)
        End If

        Try
            ' An exception while building the list returns Nothing, not an empty list.
            If sField = "ORT" Then
                Fill_PLZ_Ort = (From HastTableLine As Hashtable In PlzOrtList
                        Select New cPLZ_Ort(CStr(HastTableLine("ORT")), CStr(HastTableLine("PLZ")))).OrderBy(Function(PlzOrtElement) _
                                                                                                                        PlzOrtElement.ort).ToList
            Else
                Fill_PLZ_Ort = (From HastTableLine As Hashtable In PlzOrtList
                        Select New cPLZ_Ort(CStr(HastTableLine("PLZ")), CStr(HastTableLine("ORT")))).ToList
            End If
        Catch ex As Exception
            Fill_PLZ_Ort = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns bank entries from the cached table, limited to rows with a BIC above a blank. For
    ''' "BLZ" each item is built with BLZ first and sorted by bank name; otherwise the bank name
    ''' comes first, in the SQL's bank order.
    ''' </summary>
    Friend Shared Function Fill_BLZ_Bank(ByVal sField As String) As EnhancedBindingList(Of cBLZ_Bank)
        If Not modDebug.IsDesignNET() Then
            On Error Resume Next
        End If
        ' Outside design mode, On Error Resume Next lets a failed load set Err instead of
        ' throwing. The check below then skips building the list.
        If BlzBankList Is Nothing Then
            Dim sql As String = "SELECT BLZ, Bank, BIC, PLZ,Ort,Bezeichnung FROM BLZ_Bank where BIC > ' ' ORDER BY BANK"
            ' Hashtables of Columns will be returned as a List<Hashtable>
            ' Each Hashtable represents a single row of the queryresult.
            ' The key of the Hashtable is the Short DB Columnname. 
            ' The content of the row can be accessed with Bracketoperators
            BlzBankList = DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(
                                             DbPath.DatabaseEnum.BLZ_Bank), sql)
        End If
        ' When Err.Number is not 0 no list is built, and the function returns Nothing.
        If Err.Number = 0 Then

            If sField = "BLZ" Then
                Dim ListVal = (From ht As Hashtable In BlzBankList
                                Select New cBLZ_Bank(ht.Item("BLZ").ToString, ht.Item("BANK").ToString, ht.Item("BIC").ToString, ht.Item("PLZ").ToString, ht.Item("ORT").ToString, ht.Item("BEZEICHNUNG").ToString)).OrderBy(Function(y) _
                                                                                         y.Bank).ToList
                Fill_BLZ_Bank = New EnhancedBindingList(Of cBLZ_Bank)(ListVal)
            Else
                Dim ListVal = (From ht As Hashtable In BlzBankList
                                Select New cBLZ_Bank(ht.Item("BANK").ToString, ht.Item("BLZ").ToString, ht.Item("BIC").ToString, ht.Item("PLZ").ToString, ht.Item("ORT").ToString, ht.Item("BEZEICHNUNG").ToString)).ToList
                Fill_BLZ_Bank = New EnhancedBindingList(Of cBLZ_Bank)(ListVal)
            End If

        End If
    End Function
    ''' <summary>
    ''' Combines two project-database queries into one list. First come the LV assignments of the
    ''' address with a positive Aufsumme, ordered by ProNr and LVNr. Then come the participant
    ''' entries whose AdrTyp starts with "Auftrag:" and which have LvId 0.
    ''' </summary>
    Friend Shared Function Fill_LV_Adress(ByVal lAdrID As Long, ByVal sAdrSuchname As String) As List(Of cLV_Adress)
        ' A) Zuordnung als Kopf aus der LV Tabelle
        ' B) Zuordnung als Auftragnehmer aus LV-Tabelle, die aber bei A) schon als Kopf erscheint
        ' C) Zuordnung den Eintrag von Beteiligten (ProjADR) mit Aktion "Auftrag:" z.B. "Auftrag: Architekt"

        Dim sql As String = "" & "SELECT Projekt.ProNr, LVHeader.LVNr, LVHeader.LVBezeichnung, LVAdr.AnschreibeDatum, " &
                            "LVAdr.AngebotDatum, LVAdr.VergabeDatum, Aufsumme, Aufsumme as AufsummeReal, Waehrung, " &
                            "LVAdr.sKommentar, LVAdr.BieterID, AuftragnehmerId, " &
                            "LvAdr.AdrSuchname as Suchname,LvAdr.AdrId,LvAdr.nRang as Rang " &
                            "FROM Projekt INNER JOIN (LVHeader INNER JOIN LVAdr ON LVHeader.ID = LVAdr.LVID) ON Projekt.ID = LVHeader.ProjektID WHERE " &
                            "((LVAdr.AdrID)=" & lAdrID & " and Aufsumme > 0) order by ProNr,Lvnr"

        Dim ListHashLvAdresses As List(Of Hashtable) =
                           DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(
                           DbPath.DatabaseEnum.Projekt), sql)
        Dim acolLV As List(Of cLV_Adress) = New List(Of cLV_Adress)
        For Each cslineHash As Hashtable In ListHashLvAdresses
            acolLV.Add(New cLV_Adress(cslineHash))

        Next

        ' Einträge von Beteiligten mit Aktion "Auftrag:"

        sql = "SELECT Projekt.ProNr, '' AS LVNr, '' AS LVBezeichnung, " &
                        "NULL AS AnschreibeDatum, NULL AS AngebotDatum, NULL AS VergabeDatum, " &
                        "0 AS Aufsumme, 0 AS AufsummeReal, '' AS Waehrung, ProjAdr.AdrTyp AS sKommentar, " &
                        "0 AS BieterID, 0 AS AuftragnehmerId, '' AS Suchname, " &
                        "ProjAdr.AdrId, 0 AS Rang " &
                        "FROM Projekt INNER JOIN ProjAdr ON Projekt.ID = ProjAdr.ProjID" &
                        " WHERE AdrID=" & lAdrID & " and " & " AdrTyp LIKE 'Auftrag:%' and LvId = 0 ORDER BY ProNr, AdrTyp "


        ' The second query supplies constant placeholder columns so that cLV_Adress receives the
        ' same column names for both kinds of row.
        Dim ListHashProjektADR As List(Of Hashtable)
        ListHashProjektADR = DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(
                           DbPath.DatabaseEnum.Projekt), sql)
        If ListHashProjektADR IsNot Nothing Then
            For Each cslineHash As Hashtable In ListHashProjektADR

                acolLV.Add(New cLV_Adress(cslineHash))
            Next
        End If

        Fill_LV_Adress = acolLV
    End Function

    ''' <summary>
    ''' Creates one cZusAddress per address with a non-empty TypBezeichnung. Without DISTINCT,
    ''' repeated names appear once per row.
    ''' </summary>
    Friend Shared Function Fill_TypBezeichnung() As List(Of cZusAddress)
        Dim sql As String = "SELECT TypBezeichnung FROM ADR WHERE typbezeichnung<>''"

        Dim ListHashTableBez As List(Of Hashtable) = DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sql)
        Dim acolTypBez As List(Of cZusAddress) = New List(Of cZusAddress)
        For Each cslineHash As Hashtable In ListHashTableBez
            Dim lcZusAddress As cZusAddress = New cZusAddress()
            lcZusAddress.TypBezeichnung = cslineHash.Item("TYPBEZEICHNUNG").ToString
            acolTypBez.Add(lcZusAddress)
        Next
        Fill_TypBezeichnung = acolTypBez
    End Function


    ''' <summary>
    ''' The table and the column share the name sField in the Vorgaben database, so "Titel" gives
    ''' SELECT DISTINCT Titel FROM Titel ORDER BY Titel.
    ''' </summary>
    Friend Shared Function Fill_Mic_Combo(ByVal sField As String) As List(Of cTitel)
        Dim sql As String = "SELECT DISTINCT " & sField & " FROM " & sField & " ORDER BY " & sField
        Dim ListHash_C_Titel As List(Of Hashtable) = DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.Vorgaben), sql)
        Dim colMic_Combo As List(Of cTitel) = New List(Of cTitel)
        For Each cs_ht As Hashtable In ListHash_C_Titel
            colMic_Combo.Add(New cTitel(cs_ht.Item(sField).ToString))
        Next

        Fill_Mic_Combo = colMic_Combo

    End Function

    ''' <summary>
    ''' Reads AdrNr and Suchname of the chosen source addresses, then loads the target-database
    ''' addresses matching either value as cBaseADR objects.
    ''' </summary>
    Friend Shared Function Fill_ADR_Address(ByVal parTargetPath As String, ByVal parSourcePath As String, parIDList As String) As List(Of SingleDBObj)
        'Liefert eine Liste aller in parTargetPath schon vorhandenen Adressen, die den Adressen aus parIDList entsprechen
        'Filtert die Tabelle ADR mit Adrnr oder Suchname als uniq Auswahlkriterien
        Dim sSQL As String
        Dim adrNrCsl As New StringBuilder
        Dim SuchnameCsl As New StringBuilder

        sSQL = "SELECT ADRNR,SUCHNAME" & _
                    " FROM ADR" &
                    " WHERE ID IN (" & parIDList & ")"

        Dim Rec_ADR_AdrNr_i As String
        Dim Rec_ADR_CsSuchname As String
        Dim SList As List(Of Hashtable)
        SList = DatabaseWrapper.Instance.ExecuteSelectSQL(parSourcePath, sSQL)

        adrNrCsl.Append("(")
        SuchnameCsl.Append("(")
        For Each ht As Hashtable In SList
            ' Mit AdrNr oder Suchname als uniq Key werden die Adressen in der Targetdatenbank abgefragt

            Rec_ADR_AdrNr_i = CInt(ht("ADRNR")).ToString
            Rec_ADR_CsSuchname = ht("SUCHNAME").ToString

            adrNrCsl.Append(Rec_ADR_AdrNr_i)
            adrNrCsl.Append(",")
            ' Single quotes in Suchname are doubled for the SQL literal, so O'Hara becomes
            ' 'O''Hara'.
            SuchnameCsl.Append("'" & Rec_ADR_CsSuchname.Replace("'", "''") & "'")
            SuchnameCsl.Append(",")
        Next
        With adrNrCsl
            .Length -= 1
        End With
        With SuchnameCsl
            .Length -= 1
        End With
        adrNrCsl.Append(")")
        SuchnameCsl.Append(")")

        ' Produces a filter such as "ADRNR in (42,43) OR SUCHNAME IN ('MEIER','O''Hara')". It is
        ' passed as the WHERE text to GetObjectResultList.
        sSQL = "ADRNR in " & adrNrCsl.ToString & " OR SUCHNAME IN " & SuchnameCsl.ToString


        Fill_ADR_Address = Qualevia.Allgemein.DB.BPDBEngine.GetObjectResultList(parTargetPath, GetType(cBaseADR), sSQL, "", Nothing, Nothing)
        Return Fill_ADR_Address


    End Function
    ''' <summary>
    ''' Importiert die Adressen eines als Parameter übergebenen Datenbanksets
    ''' </summary>
    ''' <param name="dBpathExtDB">Die ExterneDatenbank als Quelle</param>
    ''' <param name="sTableName">Die zu importierende Tabelle aus der Quelldatenbank</param>
    ''' <param name="IDseq">Die Daten für die sql parameter</param>
    Public Sub ImportRecordsFromExternalDatabase(ByVal dBpathExtDB As String, ByVal sTableName As String, ByVal IDseq As IEnumerable(Of Integer))

    End Sub

    Public Sub ShowProps(ByVal txt As String)

        Using frm As New Form
            Dim txtbox As New TextBox

            frm.Controls.Add(txtbox)
            txtbox.Multiline = True
            txtbox.ScrollBars = System.Windows.Forms.ScrollBars.Both
            txtbox.Dock = DockStyle.Fill
        End Using

    End Sub

    ''' <summary>
    ''' Deletes addresses, additional addresses or contacts, depending on DeletionType. Outside
    ''' design mode, errors are resumed and the next statement runs.
    ''' </summary>
    Public Sub DeleteRecsADR(ByVal myADR_IDList As HashSet(Of Integer), ByVal mySB_IDList As HashSet(Of Integer), DeletionType As Logic.RecordDeletionTypeEnum)
        Dim sSQL As String = ""

        Dim Part1 As String = ""
        Dim Part2 As String = ""
        Dim Part3 As String = ""
        Dim SBstr As String = ""

        If Not modDebug.IsDesignNET() Then
            On Error Resume Next
        End If
        For Each adrID As Integer In myADR_IDList
            If adrID > 0 Then
                ' The positive IDs go into Part1 until its length reaches 30000 characters, then
                ' into Part2 until that does, and Part3 takes everything left, with no limit of
                ' its own.
                If Len(Part1) >= 30000 Then
                    If Len(Part2) >= 30000 Then
                        Part3 = Part3 & adrID.ToString & ","
                    Else
                        Part2 = Part2 & adrID.ToString & ","
                    End If
                Else
                    Part1 = Part1 & adrID.ToString & ","
                End If
            End If
        Next
        Dim sIDListADR As String = Part1


        ' Deleting addresses with no positive ID in the list ends here, before any statement runs.
        If DeletionType = Logic.RecordDeletionTypeEnum.ADDRESS And sIDListADR = "" Then
            If sIDListADR = "" Then Exit Sub
        End If

        If sIDListADR <> "" Then sIDListADR = sIDListADR.Substring(0, sIDListADR.Length - 1)
        If Part2 <> "" Then Part2 = Part2.Substring(0, Part2.Length - 1)
        If Part3 <> "" Then Part3 = Part3.Substring(0, Part3.Length - 1)

        ' Additional addresses are deleted only where TypAdrID is above 0, so main addresses in
        ' the same list stay untouched.
        If DeletionType = Logic.RecordDeletionTypeEnum.ZUSATZADRESSE Then
            sSQL = "DELETE FROM ADR WHERE ID IN (" & sIDListADR & ") and TYPADRID > 0"
            DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL.ToString)
            If Part2 <> "" Then
                sSQL = "DELETE FROM ADR WHERE ID IN (" & Part2 & ") and TYPADRID > 0"
                DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL.ToString)
            End If
            If Part3 <> "" Then
                sSQL = "DELETE FROM ADR WHERE ID IN (" & Part3 & ") and TYPADRID > 0"
                DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL.ToString)
            End If
            Exit Sub
        End If

        ' For each non-empty part, in order: the addresses, their contacts, their additional
        ' addresses and their catalogue rows. The loop stops at the first empty part.
        If DeletionType = Logic.RecordDeletionTypeEnum.ADDRESS Then
            Dim sList As String = ""
            For ListCtr As Integer = 1 To 3
                'Bei der Einschränkung auf 30000 Zeichen werden die Adressen auf max. drei Listen verteilt
                If ListCtr = 1 Then sList = sIDListADR
                If ListCtr = 2 Then
                    If Part2 = "" Then Exit Sub Else sList = Part2
                End If
                If ListCtr = 3 Then
                    If Part3 = "" Then Exit Sub Else sList = Part3
                End If
                sSQL = "DELETE FROM ADR WHERE ID IN (" & sList & ")"
                DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL.ToString)

                sSQL = "DELETE FROM SB WHERE SB_AdrID IN (" & sList & ")"
                DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL.ToString)

                'Die zus_Adressen werden auch geloescht
                sSQL = "DELETE FROM ADR WHERE TYPADRID IN (" & sList & ") and TYPADRID > 0"
                DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL.ToString)

                sSQL = "DELETE FROM KAT WHERE KAT_AdrID IN (" & sList & ")"
                DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL.ToString)
            Next
            Exit Sub
        End If

        ' Deletes every contact of the listed addresses, plus the contacts listed by SB_ID.
        If DeletionType = Logic.RecordDeletionTypeEnum.SACHBEARBEITER Then

            For Each SB_ID As Integer In mySB_IDList
                If SB_ID > 0 Then
                    SBstr = SBstr & SB_ID.ToString & ","
                End If
            Next

            ' Part1 still ends with a comma, because only its copy sIDListADR was trimmed; Part2
            ' and Part3 were already trimmed above.
            If Part1 <> "" Then
                Part1 = Part1.Substring(0, Part1.Length - 1)

                If Part2 <> "" Then
                    Part2.Substring(0, Part2.Length - 1)
                End If
                If Part3 <> "" Then
                    Part3.Substring(0, Part3.Length - 1)
                End If

                sSQL = "DELETE FROM SB WHERE SB_AdrID IN (" & Part1 & ")"
                DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL.ToString)

                If Part2 <> "" Then
                    sSQL = "DELETE FROM SB WHERE SB_AdrID IN (" & Part2 & ")"
                    DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL.ToString)
                End If
                If Part3 <> "" Then
                    sSQL = "DELETE FROM SB WHERE SB_AdrID IN (" & Part3 & ")"
                    DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL.ToString)
                End If
            End If

            If SBstr <> "" Then
                If SBstr <> "" Then
                    SBstr = SBstr.Substring(0, SBstr.Length - 1)
                End If

                sSQL = "DELETE FROM SB WHERE SB_ID IN (" & SBstr & ")"
                DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL.ToString)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Doubles single quotes, so a colour text containing ' is written literally.
    ''' </summary>
    Public Sub WriteColorItem2FarbKennung(ByVal myAdressID As Integer, ByVal sFarbKennung As String)
        Dim sSQL = ""

        sSQL = "UPDATE ADR SET FarbKennung='" & sFarbKennung.Replace("'", "''") & "' WHERE ID=" & myAdressID.ToString
        DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL.ToString)
    End Sub

    ''' <summary>
    ''' After the user confirms, resets the EDIT flag to 0 on every address row.
    ''' </summary>
    Public Sub Sperrkennzeichen_Reset()
        Dim sSQL As String = ""

        If MsgBox(Trt("Sollen wirklich alle Sperrkennzeichen zurückgesetzt werden?"), vbQuestion Or vbYesNo Or vbSystemModal, Trt("Sperrkenzeichen löschen")) = vbYes Then
            sSQL = "UPDATE ADR SET EDIT=0"
            DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Runs the external import on the current ADR database path and releases the import object
    ''' when it is a COM object. Errors are ignored through On Error Resume Next.
    ''' </summary>
    Public Sub ImportFrom()
        On Error Resume Next
        ' Daten in ANV-Datenbank Adressen Daten einspielen
        Dim strAdrPath As String
        Dim clss As bp_ADR_Import.clssADRImport = Nothing
        strAdrPath = DbPath.GetDbPath(DbPath.DatabaseEnum.ADR)
        clss = New bp_ADR_Import.clssADRImport
        With clss
            .StartImport(strAdrPath)
        End With
        If clss IsNot Nothing Then
            If System.Runtime.InteropServices.Marshal.IsComObject(clss) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(clss)
            clss = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Starts label printing for the given ID list and ADR database with a sort order.
    ''' </summary>
    Public Sub Etikettendruck(parIDList As String, Optional sOrderfield As String = "")
        Dim DB_Source As String = ""
        Dim sql As String = ""

        DB_Source = DbPath.GetDbPath(DbPath.DatabaseEnum.ADR)
        Dim clss As bp_Etikettendruck.clssEtikettendruck = Nothing
        ' With no explicit order, the last sort is used with Suchname appended when missing, so
        ' "Ort" becomes "Ort,Suchname". An empty last sort stays empty.
        If sOrderfield = "" Then
            sOrderfield = Logic.Instance.LastSort
            If sOrderfield <> "" Then
                If InStr(UCase(sOrderfield), "SUCHNAME") = 0 Then
                    sOrderfield = sOrderfield & ",Suchname"
                End If
            End If

        End If
        clss = New bp_Etikettendruck.clssEtikettendruck
        With clss
            .IDList = parIDList
            .DB_Source = DB_Source
            .sOrderField = sOrderfield
            .StartEtikettendruck()
        End With
        If clss IsNot Nothing Then
            If System.Runtime.InteropServices.Marshal.IsComObject(clss) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(clss)
            clss = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Exports the grid to Adressen.txt in the ASCII folder, leaving out columns that are hidden or
    ''' have width 0.
    ''' </summary>
    Public Sub ExportTo(parForm As Form, parBechflex As Qualevia.AldeTra.Allgemein.BechFlex.BechFlex)
        'Übertragen der Adressen in eine .txt Datei, ausgeblendete Spalten werden ausgeschlossen
        Dim exclFld As String = ""
        For ii As Integer = 0 To parBechflex.Cols.Count - 1
            ' The excluded names are joined as "EXCLUDEFELDER:Telefon2;Mobil" for two such
            ' columns. With none, the string stays empty.
            If ((parBechflex.Cols(ii).Visible = False) Or (parBechflex.Cols(ii).Width = 0)) Then
                If exclFld = "" Then
                    exclFld = "EXCLUDEFELDER:"
                Else
                    exclFld = exclFld & ";"
                End If
                exclFld = exclFld & parBechflex.Cols(ii).Name
            End If
        Next
        C1FlexExportierenNET(parForm, parBechflex, ModBpIniNET.WinPfad("ASCII", False), "Adressen.txt", exclFld)
    End Sub
    ''' <summary>
    ''' Runs the external search and import against ADRESSEN.BP3DB in the Adressen folder. bAbbruch
    ''' reports a cancel; after a normal run, Logic reopens the database before the object is
    ''' released.
    ''' </summary>
    Public Sub Import_AS_DATA(parForm As Form, parBechflex As Qualevia.AldeTra.Allgemein.BechFlex.BechFlex, ByRef bAbbruch As Boolean)
        Dim clss As bp_AS_Import.clssAS_Import = Nothing
        clss = New bp_AS_Import.clssAS_Import
        With clss
            .DatabasePath = ModBpIniNET.WinPfad("Adressen", False) + "ADRESSEN.BP3DB"
            .Start_ASSuche()
            If .Abbruch Then
                bAbbruch = True
                Exit Sub
            End If
            Logic.Instance.ReOpenDatabase()
            bAbbruch = False
        End With
        If clss IsNot Nothing Then
            If System.Runtime.InteropServices.Marshal.IsComObject(clss) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(clss)
            clss = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Sets the current address's Akt_SB_ID from the list selection when the box is checked, and to
    ''' 0 when it is unchecked. Checked with no selection changes nothing.
    ''' </summary>
    Public Sub SB_Update(parListbox As ListBox, par_checkbox As CheckBox)
        Dim sSQL As String
        Dim sbID As Integer
        Dim oldADRID As Integer = Logic.Instance.BindingSourceAdrSB.Current.id
        ' The current address's ID is read before the branch, so BindingSourceAdrSB must have a
        ' current item.
        If par_checkbox.Checked = True Then
            If parListbox.SelectedIndex < 0 Then
                Exit Sub
            End If
            sbID = CType(parListbox.SelectedItem, ISachbearbeiter).SB_ID
            sSQL = "UPDATE Adr SET Adr.Akt_SB_ID = " & sbID & " WHERE Adr.ID = " & oldADRID

        Else
            sbID = 0
            sSQL = "UPDATE Adr SET Adr.Akt_SB_ID = " & sbID & " WHERE Adr.ID = " & oldADRID
        End If
        DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), sSQL.ToString)

    End Sub
    ''' <summary>
    ''' Splits the multi-selection text on character 158. Entry ii sets column SKZ(ii+1), and "-X-"
    ''' leaves that column unchanged.
    ''' </summary>
    Public Sub SetMehrfachAuswahl2DB(ByVal parSKZList As String, parAdrID As Integer)
        'Die Einträge aus der Mehrfach_Auswahl Box werden erledigt
        Dim sSkZ_ArrayM() As String
        Dim strSql As String = ""
        sSkZ_ArrayM = parSKZList.Split(Chr(158))
        ' The last piece is skipped. For "A", "-X-", "C", "" as pieces, only SKZ1='A' and SKZ3='C'
        ' are written.
        For ii = 0 To UBound(sSkZ_ArrayM) - 1
            If sSkZ_ArrayM(ii) <> "-X-" Then
                If strSql <> "" Then
                    strSql = strSql & ", "
                End If
                strSql = strSql & "SKZ" & ii + 1 & "= '" & sSkZ_ArrayM(ii).Replace("'", "''") & "'"
            End If
        Next
        If strSql <> "" Then
            strSql = "Update Adr SET " & strSql & " where ID in (" & parAdrID & ")"
            DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), strSql.ToString)
        End If

    End Sub


    ''' <summary>
    ''' Copies PLZ, Ort and Strasse from the address into each of its contacts whose
    ''' SB_BemerkungHoch is below 0.
    ''' </summary>
    Public Sub Pruef_SB_GleicheAdresse(ByVal lAdrID As Long)
        Dim strSql As String = ""
        strSql = "Update SB inner join Adr on (SB.SB_AdrId =Adr.Id) set SB_PLZ = Adr.PLZ , SB_ORT = Adr.Ort,SB_Strasse = Adr.Strasse where SB_AdrId =" & lAdrID & " and SB_BemerkungHoch < 0 "
        DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), strSql.ToString)

    End Sub

    ''' <summary>
    ''' Kopiert die betroffenen Adress-Zeile(n) aus der Datenbank parSourcePath in die Datenbank parTargetPath
    ''' </summary>
    ''' <param name="parIDList">Die ID-Liste der zu bearbeitenden Adressen</param>
    ''' <param name="parTargetPath">die Ziel -DB</param>
    ''' <param name="parSourcePath">die Quell-DB</param>
    Public Sub CopySelectdedDataIntoDB(ByVal parIDList As String, parTargetPath As String, parSourcePath As String, ByRef NeuID As Integer)
        ' Copies the selected source addresses into parTargetPath. Addresses not yet in the target
        ' keep their AdrNr; addresses the target already holds (by AdrNr or Suchname) get new
        ' AdrNrs. Their contacts, catalogue rows and additional addresses follow, linked to the
        ' new IDs. NeuID receives the last new ID from the second group.
        Dim tmpPath As String
        Dim sSQL As String = ""
        Dim adrNr As String
        Dim Suchname As String
        Dim ID_Nummer As String
        Dim csFilter_Add_ADRNR As String = ""
        Dim csFilter_Existing_ADRNR As String = ""
        Dim intAdrNr As Integer
        Dim colAdrNr_Add_SourceTableList As List(Of SingleDBObj) = Nothing
        Dim colAdrNr_Add_SourceTableColl As Microsoft.VisualBasic.Collection = Nothing
        Dim colAdrNr_Existing_SourceTableListIDs As Microsoft.VisualBasic.Collection = Nothing
        Dim colADR As Microsoft.VisualBasic.Collection = New Microsoft.VisualBasic.Collection
        Dim colAltADRIDList As Microsoft.VisualBasic.Collection = New Microsoft.VisualBasic.Collection
        Dim csFilter_Add_AltIDs As String = ""
        Dim colAkt_SB_ID As Microsoft.VisualBasic.Collection = New Microsoft.VisualBasic.Collection
        Dim lngAkt_SB_ID As Integer = 0


        ' A runtime error jumps to L0. In design mode execution stops and the statement is
        ' retried; otherwise execution resumes at the statement after the failing one.
        On Error GoTo L0
        GetFieldNames("ID")

        tmpPath = DbPath.GetDbPath(DbPath.DatabaseEnum.ADR)
        'Quelldatenbank in Config Temp.Inifile eintragen
        DbPath.ChangeDbPath(DbPath.DatabaseEnum.ADR, parSourcePath)
        'Die Liste der Datensätze wird nur nach AdrNr und Suchname aus der Sourcetabelle abgefragt

        colAdrNr_Add_SourceTableList = Fill_ADR_Address(parTargetPath, parSourcePath, parIDList)
        ' The target lookup above has already run with the ID list. An empty list only restores
        ' the ADR path and leaves.
        If parIDList = "" Then
            DbPath.ChangeDbPath(DbPath.DatabaseEnum.ADR, tmpPath) : Exit Sub
        End If
        sSQL = "SELECT * FROM ADR WHERE ID IN (" & parIDList & ")"
        Dim SList As List(Of Hashtable)
        SList = DatabaseWrapper.Instance.ExecuteSelectSQL(parSourcePath, sSQL)
        'Die Parameter adrNr und Suchname sind uniq und werden hier zur Abfrage benötigt
        csFilter_Add_ADRNR = "ID IN ("

        csFilter_Existing_ADRNR = "ID IN ("

        Dim bExistiertAdrNrIDAlready As Boolean
        ' Each source ID goes into exactly one of two filters: new to the target, or already
        ' present there by AdrNr or Suchname.
        For Each ht As Hashtable In SList
            adrNr = CInt(ht("ADRNR")).ToString
            Suchname = ht("SUCHNAME").ToString
            ID_Nummer = CInt(ht("ID")).ToString

            bExistiertAdrNrIDAlready = Logic.Instance.AdrnrSuchExist(adrNr, Suchname, colAdrNr_Add_SourceTableList)
            If bExistiertAdrNrIDAlready = False Then
                csFilter_Add_ADRNR = csFilter_Add_ADRNR & ID_Nummer & ","
            Else
                'Die Adresse ist in der Targetdatenbank bereits vorhanden
                csFilter_Existing_ADRNR = csFilter_Existing_ADRNR & ID_Nummer & ","
            End If
        Next
        ' Trimming the last comma and closing the bracket turns an unused filter into "ID IN ()".
        ' The Contains("()") checks below then skip loading it.
        If csFilter_Add_ADRNR.EndsWith(",") Then csFilter_Add_ADRNR = csFilter_Add_ADRNR.Substring(0, csFilter_Add_ADRNR.Length - 1)
        If csFilter_Existing_ADRNR.EndsWith(",") Then csFilter_Existing_ADRNR = csFilter_Existing_ADRNR.Substring(0, csFilter_Existing_ADRNR.Length - 1)
        csFilter_Add_ADRNR = csFilter_Add_ADRNR & ")"
        csFilter_Existing_ADRNR = csFilter_Existing_ADRNR & ")"

        ' Loads the source addresses as cBaseADR objects through BPDBEngine with the ID filter as
        ' the WHERE text.
        If csFilter_Add_ADRNR.Contains("()") = False Then
            colAdrNr_Add_SourceTableColl = BPDBEngine.GetObjectResultColl(parSourcePath, GetType(cBaseADR), csFilter_Add_ADRNR, "", Nothing, Nothing)
        End If
        If csFilter_Existing_ADRNR.Contains("()") = False Then
            colAdrNr_Existing_SourceTableListIDs = BPDBEngine.GetObjectResultColl(parSourcePath, GetType(cBaseADR), csFilter_Existing_ADRNR, "", Nothing, Nothing)
        End If

        If (colAdrNr_Add_SourceTableColl IsNot Nothing) Then

            If colAdrNr_Add_SourceTableColl.Count > 0 Then
                'Iterate through all Add_SourceTable list items 
                For Each _addADR As cBaseADR In colAdrNr_Add_SourceTableColl
                    Dim TargetADR As cBaseADR

                    ' Each clone gets ID 0 and the target path, so InsertSingleDBObjColl creates
                    ' new rows there. AdrNr is carried over unchanged.
                    TargetADR = _addADR.Clone
                    TargetADR.FullDatabaseName = parTargetPath
                    TargetADR.ID = 0
                    If TargetADR.Name1 Is Nothing Then TargetADR.Name1 = ""
                    colADR.Add(TargetADR, vbNullString, vbNullString, vbNullString)


                    'Make list of all copied IDs from Default database
                    csFilter_Add_AltIDs = csFilter_Add_AltIDs & CStr(_addADR.ID) & ","
                Next
                If csFilter_Add_AltIDs.EndsWith(",") Then csFilter_Add_AltIDs = csFilter_Add_AltIDs.Substring(0, csFilter_Add_AltIDs.Length - 1)

                'Insert collection colADR in Included DatabaseObject
                BPDBEngine.InsertSingleDBObjColl(colADR, False)

                'Recreate array of Alt_IDs with NewID
                For Each ADR As cBaseADR In colADR
                    'adrNr ist bleibend beim Kopieren
                    intAdrNr = ADR.AdrNr
                    ' The new target ID is found by the retained AdrNr. Position i in
                    ' colAltADRIDList therefore matches position i in csFilter_Add_AltIDs.
                    ' Akt_SB_ID here is still the source contact's ID.
                    lngAkt_SB_ID = ADR.Akt_SB_ID
                    sSQL = "SELECT ID FROM ADR where ADRNr=" & intAdrNr
                    ID_Nummer = TryExecuting4Field(parTargetPath, sSQL, 0, "ID")
                    colAltADRIDList.Add(ID_Nummer, vbNullString, vbNullString, vbNullString)

                    'neue Zuordnung der Akt_SB_ID wird in Collection aufbewahrt
                    colAkt_SB_ID.Add(lngAkt_SB_ID, vbNullString, vbNullString, vbNullString)

                Next
            End If
        End If

        If colAdrNr_Existing_SourceTableListIDs IsNot Nothing Then
            If colAdrNr_Existing_SourceTableListIDs.Count > 0 Then
                ' Addresses already present are numbered from the target's maximum plus 1, so with
                ' maximum 120 they become 121, 122 and so on.
                intAdrNr = GetNextUnassignedAdrNr(parTargetPath)
                colADR = New Microsoft.VisualBasic.Collection
                ' The comma joins this group onto the first one, so the old-ID text and
                ' colAltADRIDList stay aligned across both groups.
                If csFilter_Add_AltIDs <> "" Then csFilter_Add_AltIDs = csFilter_Add_AltIDs & ","

                'Iterate through all existing_Target List items 
                For Each _ADR As cBaseADR In colAdrNr_Existing_SourceTableListIDs
                    Dim nextADR As cBaseADR
                    nextADR = _ADR.Clone
                    ' to avoid conflicts when filling an existing table with records
                    'Die bereits vorhandenen Datensätze erhalten eine neue AdrNr
                    nextADR.FullDatabaseName = parTargetPath
                    nextADR.ID = 0
                    nextADR.AdrNr = intAdrNr
                    intAdrNr = intAdrNr + 1
                    If nextADR.Name1 Is Nothing Then nextADR.Name1 = ""
                    colADR.Add(nextADR, vbNullString, vbNullString, vbNullString)

                    'Make list of all copied IDs from Default database
                    csFilter_Add_AltIDs = csFilter_Add_AltIDs & CStr(_ADR.ID) & ","
                Next
                If csFilter_Add_AltIDs.EndsWith(",") Then csFilter_Add_AltIDs = csFilter_Add_AltIDs.Substring(0, csFilter_Add_AltIDs.Length - 1)

                'Insert collection colADR in Included DatabaseObject
                BPDBEngine.InsertSingleDBObjColl(colADR, True)

                'Recreate array of Alt_IDs with NewID
                For Each ADR As cBaseADR In colADR
                    ID_Nummer = 0
                    ' die neue adrNr wird immer eine neue in der Targetdatenbank sein

                    intAdrNr = ADR.AdrNr
                    lngAkt_SB_ID = ADR.Akt_SB_ID
                    sSQL = "SELECT ID FROM ADR where ADRNr=" & intAdrNr
                    ID_Nummer = TryExecuting4Field(parTargetPath, sSQL, 0, "ID")
                    ' NeuID is overwritten in each pass, so it ends with the ID of the last
                    ' address inserted in this group.
                    NeuID = ID_Nummer
                    colAltADRIDList.Add(ID_Nummer, vbNullString, vbNullString, vbNullString)
                    'neue Zuordnung der Akt_SB_ID wird in Collection aufbewahrt
                    colAkt_SB_ID.Add(lngAkt_SB_ID, vbNullString, vbNullString, vbNullString)
                Next
            End If
        End If

        ' The three copy steps receive the same aligned lists. The ADR path still points at the
        ' source here, which ZUS_Copy relies on when it reads long texts.
        SB_Copy(parIDList, parTargetPath, parSourcePath, colAltADRIDList, csFilter_Add_AltIDs, colAkt_SB_ID)
        KAT_Copy(parIDList, parTargetPath, parSourcePath, colAltADRIDList, csFilter_Add_AltIDs)
        ZUS_Copy(parIDList, parTargetPath, parSourcePath, colAltADRIDList, csFilter_Add_AltIDs)

        ' Restores the ADR path that was active before the copy.
        DbPath.ChangeDbPath(DbPath.DatabaseEnum.ADR, tmpPath)

        Err.Clear()
L0:
        ' Reached only through the error jump. The normal path clears Err just above, so this test
        ' is false then.
        If Err.Number <> 0 Then
            If modDebug.IsDesignNET() Then
                Stop
                Resume
            Else
                Resume Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the query and returns one field from the row at index RecIndex, counted from 0.
    ''' NumericString12 1 converts the value to Int32 (0 when nothing was found), 2 converts it to
    ''' text ("" when nothing was found), and any other value returns it unchanged.
    ''' </summary>
    Public Function TryExecuting4Field(ByVal parPath As String, sSQL As String, RecIndex As Integer, sField As String, _
                                       Optional ByVal NumericString12 As Integer = 1, Optional ByVal nTry As Integer = 20) As Object
        'Parameter NumericString12: 1=Numeric und 2=String
        Dim TryNum As Integer = 0
        Dim nRec As Integer = 0
        Dim Val2Recieve As Object = Nothing
        If Not modDebug.IsDesignNET() Then
            On Error Resume Next
        End If
        Dim ListOfHash As List(Of Hashtable) = DatabaseWrapper.Instance.ExecuteSelectSQL(parPath, sSQL)
        ' An empty result is retried up to nTry times, with message pumping between attempts, so a
        ' row written just before can become visible.
        Do While ((ListOfHash.Count < 1) And (TryNum < nTry))
            TryNum = TryNum + 1
            Windows.Forms.Application.DoEvents()
            ' On the second retry the connection for parPath is reopened, once.
            If TryNum = 2 Then
                DatabaseWrapper.Instance.OpenDbConnection(parPath)
            End If
            ListOfHash = DatabaseWrapper.Instance.ExecuteSelectSQL(parPath, sSQL)
        Loop

        If ListOfHash.Count = 0 Then
            If FunktionenNET.bIstEntwicklungNET Then MsgBox("TryExecuting4Field-failed", vbSystemModal)
        Else
            ' Stops once the row counter exceeds RecIndex. RecIndex 0 returns the first row's
            ' value, and a RecIndex beyond the last row returns the last row's value.
            For Each ht As Hashtable In ListOfHash
                Val2Recieve = ht.Item(sField)
                nRec = nRec + 1
                If nRec > RecIndex Then Exit For
            Next
        End If
        If NumericString12 = 1 Then
            If Val2Recieve Is Nothing Then
                Val2Recieve = 0
            Else
                Val2Recieve = Convert.ToInt32(Val2Recieve)
            End If
        ElseIf NumericString12 = 2 Then
            If Val2Recieve Is Nothing Then
                Val2Recieve = ""
            Else
                Val2Recieve = Val2Recieve.ToString
            End If
        End If

        Return Val2Recieve
    End Function

    ''' <summary>
    ''' Copies the catalogue rows of the listed source addresses into parTargetPath, with KAT_ADRID
    ''' pointing at the new target address. A row whose address is not in parALtIDList is skipped.
    ''' </summary>
    Public Sub KAT_Copy(ByVal parIDList As String, ByVal parTargetPath As String, ByVal parSourcePath As String, locIDNummColl As Microsoft.VisualBasic.Collection, parALtIDList As String)
        Dim sSQL As String
        Dim locKAT_ID As String = ""
        Dim locKAT_AdrID As String = ""
        Dim sFieldsList As StringBuilder
        Dim nKAT_AdrID As Integer = 0
        Dim nLocAdrID_Neu As Integer = 0
        On Error GoTo L0
        'Datensätze in die Katalogdatei schreiben
        If parIDList <> "" Then
            Dim arrAlt() As String
            arrAlt = parALtIDList.Split(",")

            ' The column list comes from the Kategorien properties minus KAT_ID, so the target
            ' assigns its own KAT_ID.
            sFieldsList = GetFieldNames("KAT_ID")

            sSQL = "SELECT * from KAT WHERE KAT_ADRID in (" & parIDList & ")"

            Dim SList As List(Of Hashtable)
            SList = DatabaseWrapper.Instance.ExecuteSelectSQL(parSourcePath, sSQL.ToString)

            For Each ht As Hashtable In SList
                locKAT_ID = ht.Item("KAT_ID").ToString
                nKAT_AdrID = CInt(ht("KAT_ADRID"))
                'arrAlt wird während der Loop nicht geändert, locIDNummColl enthält an gleicher Stelle die ID aus der neuen Datenbank
                nLocAdrID_Neu = 0

                ' Finds the position of the row's old address ID in the comma list. The new ID
                ' sits at that same position in locIDNummColl.
                For ii = 0 To UBound(arrAlt)

                    If arrAlt(ii) = nKAT_AdrID.ToString Then
                        'alternative ID ist identisch mit der Source-KAT_AdrID
                        nLocAdrID_Neu = Val(locIDNummColl(ii + 1))
                        Exit For
                    End If
                Next
                locKAT_AdrID = locKAT_ID

                If locKAT_AdrID.Length > 0 And nLocAdrID_Neu > 0 Then

                    Dim csFields = sFieldsList.ToString

                    ' Puts the new address ID as a literal in place of the column, so a list
                    ' ending in KAT_ADRID becomes "..., 815 as KAT_ADRID". Replace affects every
                    ' occurrence of that text in the list.
                    csFields = csFields.Replace("KAT_ADRID", nLocAdrID_Neu.ToString & " as KAT_ADRID")
                    sSQL = "INSERT INTO KAT IN '" & parTargetPath & "' "
                    sSQL = sSQL & "SELECT " & csFields & " FROM KAT "

                    sSQL = sSQL & "WHERE KAT_ID IN (" & locKAT_AdrID & ")"
                    ' The statement runs on the source database, and the IN 'path' clause directs
                    ' the inserted rows into the target file.
                    DatabaseWrapper.Instance.ExecuteNonSelectSQL(parSourcePath, sSQL.ToString)

                End If
            Next
        End If
        Err.Clear()
L0:
        ' Outside design mode nothing more happens after an error, so the remaining rows are not
        ' copied.
        If Err.Number <> 0 Then
            If modDebug.IsDesignNET() Then
                Stop
                Resume
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the additional addresses of the listed source addresses into parTargetPath, pointing
    ''' TypAdrID at the new master ID, and then copies each one's long text separately.
    ''' </summary>
    Public Sub ZUS_Copy(ByVal parIDList As String, ByVal parTargetPath As String, ByVal parSourcePath As String, locIDNummColl As Microsoft.VisualBasic.Collection, parALtIDList As String)
        Dim sSQL As String
        Dim nLocZusRecID = 0
        Dim nLocTypADRID = 0
        Dim nLocTypADRID_Neu = 0
        Dim locSUCNAME As String = ""
        Dim sFieldsList As StringBuilder
        Dim myLangtext() As Byte
        Dim nTypADRID As Integer

        On Error GoTo L0
        'Zusatzadressen in die Zieldatenbank schreiben
        If parIDList <> "" Then

            Dim arrAlt() As String
            arrAlt = parALtIDList.Split(",")

            ' Uses the ADDRESS properties minus ID as the column list, so the target assigns new
            ' IDs.
            sFieldsList = GetFieldNames("ID")

            ' Only rows with TypAdrID above 0 are additional addresses.
            sSQL = "SELECT * from ADR WHERE TYPADRID in (" & parIDList & ") and TYPADRID > 0"
            Dim SList As List(Of Hashtable)
            SList = DatabaseWrapper.Instance.ExecuteSelectSQL(parSourcePath, sSQL.ToString)
            For Each ht As Hashtable In SList
                nLocZusRecID = ht.Item("ID").ToString
                nLocTypADRID = CInt(ht("TYPADRID"))
                locSUCNAME = ""
                If ht.Item("NAME1") IsNot Nothing Then locSUCNAME = ht.Item("NAME1").ToString
                'arrAlt wird während der Loop nicht geändert, locIDNummColl enthält an gleicher Stelle die ID aus der neuen Datenbank
                nLocTypADRID_Neu = 0

                For ii = 0 To UBound(arrAlt)

                    If arrAlt(ii) = nLocTypADRID.ToString Then
                        'alternative ID ist identisch mit der Source-TypAdrID
                        nLocTypADRID_Neu = Val(locIDNummColl(ii + 1))
                        Exit For
                    End If
                Next
                ' Copies only when the row has an ID and its master was copied, meaning a new
                ' master ID was found.
                If nLocZusRecID > 0 And nLocTypADRID_Neu > 0 Then

                    Dim csFields = sFieldsList.ToString
                    ' Das Feld TYPADRID des Sets ersetzen durch den Ausdruck "neuer Wert as Feldname"
                    csFields = csFields.Replace("TYPADRID", nLocTypADRID_Neu.ToString & " as TYPADRID")

                    sSQL = "INSERT INTO ADR IN '" & parTargetPath & "' "
                    sSQL = sSQL & "SELECT " & csFields & " FROM ADR "

                    sSQL = sSQL & "WHERE ID =" & nLocZusRecID
                    DatabaseWrapper.Instance.ExecuteNonSelectSQL(parSourcePath, sSQL.ToString)


                    ' GetLangtext reads through the current ADR path, which
                    ' CopySelectdedDataIntoDB has pointed at the source database.
                    myLangtext = GetLangtext(nLocZusRecID)
                    If myLangtext IsNot Nothing Then
                        If UBound(myLangtext) > 1 Then
                            'changes into parSourcePath
                            sSQL = "Select ID from ADR where TYPADRID =" & nLocTypADRID_Neu.ToString & " And Name1 = '" & locSUCNAME.Replace("'", "''") & "'"
                            ' The copied row is found in the target by its new TypAdrID and Name1.
                            ' The ADR path is switched to the target for SaveLangtext and then
                            ' back to the source.
                            nTypADRID = TryExecuting4Field(parTargetPath, sSQL, 0, "ID")
                            If nTypADRID > 0 Then DbPath.ChangeDbPath(DbPath.DatabaseEnum.ADR, parTargetPath) : SaveLangtext(nTypADRID, myLangtext) : DbPath.ChangeDbPath(DbPath.DatabaseEnum.ADR, parSourcePath)
                        End If
                    End If

                End If
            Next
        End If
        Err.Clear()
L0:
        If Err.Number <> 0 Then
            If modDebug.IsDesignNET() Then
                Stop
                Resume
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies the contacts of the listed source addresses into parTargetPath, pointing SB_ADRID at
    ''' the new address. A copied contact that was its source address's current contact also becomes
    ''' the new address's Akt_SB_ID.
    ''' </summary>
    Public Sub SB_Copy(ByVal parIDListSource As String, ByVal parTargetPath As String, ByVal parSourcePath As String, locIDNummColl As Microsoft.VisualBasic.Collection, parALtIDList As String, Akt_SB_ID_Coll As Microsoft.VisualBasic.Collection)
        Dim sSQL As String
        Dim locSB_Name As String = ""
        Dim locSB_ID As String = ""

        Dim locSB_adrID As String = ""
        Dim sFieldsList As StringBuilder
        Dim nSB_adrID As Integer = 0
        Dim nLocAdrID_Neu As Integer = 0
        Dim Akt_SB_ID_NEU As Integer = 0

        On Error GoTo L0
        'Sachbearbeiter in die Zieldatenbank schreiben

        If parIDListSource <> "" Then
            Dim arrAlt() As String
            arrAlt = parALtIDList.Split(",")

            ' Uses the Sachbearbeiter properties minus SB_ID as the column list, so the target
            ' assigns new SB_IDs.
            sFieldsList = GetFieldNames("SB_ID")

            sSQL = "SELECT * from SB WHERE SB_ADRID in (" & parIDListSource & ")"

            Dim SList As List(Of Hashtable)
            SList = DatabaseWrapper.Instance.ExecuteSelectSQL(parSourcePath, sSQL.ToString)

            For Each ht As Hashtable In SList
                locSB_Name = ""
                If ht.Item("SB_NAME") IsNot Nothing Then locSB_Name = ht.Item("SB_NAME").ToString
                locSB_ID = ht.Item("SB_ID").ToString
                nSB_adrID = CInt(ht("SB_ADRID"))
                'arrAlt wird während der Loop nicht geändert, locIDNummColl enthält an gleicher Stelle die ID aus der neuen Datenbank
                nLocAdrID_Neu = 0

                For ii = 0 To UBound(arrAlt)

                    If arrAlt(ii) = nSB_adrID.ToString Then
                        'alternative ID ist identisch mit der Source-SB_AdrID
                        nLocAdrID_Neu = Val(locIDNummColl(ii + 1))
                        ' Takes the source Akt_SB_ID of the matched address from the same
                        ' position. It is compared with the source SB_ID below.
                        Akt_SB_ID_NEU = Val(Akt_SB_ID_Coll(ii + 1))

                        Exit For
                    End If
                Next

                locSB_adrID = locSB_ID

                If locSB_adrID.Length > 0 And nLocAdrID_Neu > 0 Then

                    Dim csFields = sFieldsList.ToString
                    ' Das Feld SB_ADRID des Sets ersetzen durch den Ausdruck "neuer Wert as Feldname"
                    csFields = csFields.Replace("SB_ADRID", nLocAdrID_Neu.ToString & " as SB_ADRID")

                    sSQL = "INSERT INTO SB IN '" & parTargetPath & "' "
                    sSQL = sSQL & "SELECT " & csFields & " FROM SB "
                    sSQL = sSQL & "WHERE SB_ID IN (" & locSB_adrID & ")"

                    DatabaseWrapper.Instance.ExecuteNonSelectSQL(parSourcePath, sSQL.ToString)
                    ' Compares the text SB_ID with the number; VB converts the values for the
                    ' comparison, so "318" equals 318.
                    If locSB_ID = Akt_SB_ID_NEU Then
                        ' The new contact is found in the target by its new address ID and
                        ' SB_Name, and that address's Akt_SB_ID is then set to it.
                        sSQL = "Select SB_ID from SB where SB_ADRID =" & nLocAdrID_Neu.ToString & " And SB_Name = '" & locSB_Name.Replace("'", "''") & "'"
                        Dim nSB_ID As Integer = TryExecuting4Field(parTargetPath, sSQL, 0, "SB_ID")
                        sSQL = "Update ADR set Akt_SB_ID =" & nSB_ID.ToString & " where ID = " & nLocAdrID_Neu.ToString
                        DatabaseWrapper.Instance.ExecuteNonSelectSQL(parTargetPath, sSQL.ToString)
                    End If
                End If
            Next
        End If
        Err.Clear()
L0:
        ' Outside design mode, execution resumes at the statement after the failing one, so the
        ' remaining contacts are still processed.
        If Err.Number <> 0 Then
            If modDebug.IsDesignNET() Then
                Stop
                Resume
            Else
                Resume Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the upper-cased property names of ADDRESS, Sachbearbeiter or Kategorien, chosen by
    ''' the excluded key name, joined by commas. These names serve directly as SQL column lists.
    ''' </summary>
    Private Function GetFieldNames(ByVal sExceptFielName As String) As StringBuilder
        ' Liefert alle Feldnamen des Typs ausser dem übergebenen Feldnamen, durch Komma getrennt
        Dim SbCsl As New StringBuilder
        Dim csFieldName As String
        Dim prop As PropertyInfo() = Nothing

        ' Only "ID", "SB_ID" and "KAT_ID" select a type. Any other name leaves prop as Nothing,
        ' and the loop below throws.
        Select Case sExceptFielName
            Case "ID"
                prop = GetType(ADDRESS).GetProperties()

            Case "SB_ID"
                prop = GetType(Sachbearbeiter).GetProperties()

            Case "KAT_ID"
                prop = GetType(Kategorien).GetProperties()

        End Select
        ' Names keep the order GetProperties returns. Only the key itself is left out.
        For Each p As PropertyInfo In prop
            csFieldName = p.Name.ToUpper
            If csFieldName <> sExceptFielName Then
                SbCsl.Append(csFieldName)
                SbCsl.Append(",")
            End If
        Next
        With SbCsl
            .Length -= 1
        End With
        Return SbCsl
    End Function

    ''' <summary>
    ''' Adds the value to the single-column table of the same name in the Vorgaben database when it
    ''' is not already there. Returns True only when a row was inserted, and False for an empty
    ''' value.
    ''' </summary>
    Public Function SaveInVorgabe(ByVal parFieldName As String, ByVal parValueText As String) As Object
        'Speichert den Feldwert in der gleichnamigen Tabelle der Vorgabendatei ab
        Dim sSQL As String
        Dim NewVal2Save As Boolean = False


        If parValueText.Length > 0 Then

            sSQL = "SELECT " & parFieldName & " FROM " & parFieldName & " WHERE " & parFieldName & "='" & parValueText.Replace("'", "''") & "'"

            ' The existence check makes the insert happen once. A second call with "Dr." for Titel
            ' finds the row and returns False.
            If DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.Vorgaben), sSQL).Count < 1 Then
                sSQL = "INSERT INTO " & parFieldName & "(" & parFieldName & ") " &
                "VALUES ('" & parValueText.Replace("'", "''") & "')"
                DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.Vorgaben), sSQL.ToString)
                NewVal2Save = True
            End If
        End If
        Return NewVal2Save
    End Function
    ''' <summary>
    ''' Reads the stored names of the free fields 1-4 from the Settings table. With several rows the
    ''' last one wins; with none, an empty string is returned.
    ''' </summary>
    Public Function ReadSpaltenNamen1_4() As String
        Dim sSQL As String = ""
        Dim csSpaltenNamen As String = ""

        sSQL = "SELECT Setting FROM Settings WHERE Gruppe='ADRESSEN' AND Bereich='FeldNamen1_4'"
        Dim SList As List(Of Hashtable)

        SList = DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.BeText2), sSQL)
        For Each ht As Hashtable In SList

            csSpaltenNamen = ht.Item("SETTING").ToString
        Next
        Return csSpaltenNamen
    End Function
    ''' <summary>
    ''' Inserts or updates the Settings row holding the names of the free fields 1-4. An empty text
    ''' changes nothing.
    ''' </summary>
    Public Sub WriteSpaltenNamen1_4(ByVal parSpaltenNamen As String)
        Dim sSQL As String = ""

        If parSpaltenNamen.Length > 0 Then
            sSQL = "SELECT Setting FROM Settings WHERE Gruppe='ADRESSEN' AND Bereich='FeldNamen1_4'"

            ' A new row is stamped with the current time as text. An update changes only Setting
            ' and leaves Aktualisierung as it was.
            If DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.BeText2), sSQL.ToString).Count < 1 Then
                sSQL = "INSERT INTO Settings (Gruppe, Bereich, Setting, isSystem, Aktualisierung) " &
                "VALUES ('ADRESSEN', 'FeldNamen1_4','" & parSpaltenNamen.Replace("'", "''") & "', 0,'" & Now.ToString & "')"
                DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.BeText2), sSQL.ToString)
            Else

                sSQL = "UPDATE Settings SET " &
                 "Setting='" & parSpaltenNamen.Replace("'", "''") & "' WHERE Gruppe='ADRESSEN' AND Bereich='FeldNamen1_4'"

                DatabaseWrapper.Instance.ExecuteNonSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.BeText2), sSQL.ToString)
            End If

        End If
    End Sub

End Class
