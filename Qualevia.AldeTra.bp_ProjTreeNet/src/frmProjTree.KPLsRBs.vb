' Fills the project selection grid C1FlexGrid1 from the database in three ways. The first shows
' projects with their BKBNet cost plannings in three levels: project, group head and version. The
' second hangs projects that have TabProRb rows under the structure rows of the grid. The third
' lists those projects flat in TreeAuswahl and at grid level 0. All three build a SELECT, append
' the filter from wHEREvonVars, load every row as a Hashtable through BPDBEngine.SetUpSELECT, and
' check each row's read rights before adding it. Each row gets UserData "PR", "DI" or "KO" plus
' its id or group head, and a picture from ImageList1 or ImageList2.
Imports Qualevia.Allgemein
Imports Qualevia.Allgemein.DB
Imports Qualevia.Allgemein.Log
Imports BPStrukturIdReturn
Imports Qualevia.AldeTra.BPBaupreisDatenNet
Imports BPSearchDialogNET
Imports C1.Win.C1FlexGrid

Partial Public Class frmProjTree
    Inherits System.Windows.Forms.Form

    ' **************************************************
    ' **************************************************

#Region "Methode buildTree_ProjekteMitKPLsOnly"
    ''' <summary>
    ''' Walks the sorted query result once and detects a new level by comparing each row's key with
    ''' the last key added. The key is the project number for a project and project number plus
    ''' group head for a group. Each row that passes both rights checks becomes a version row under
    ''' the last group row.
    ''' </summary>
    Private Sub buildTree_ProjekteMitKPLsOnly()

        ' **************************************************
        '
        ' Baut den Tree auf
        ' **************************************************

        ' Zeige Vergleichsprojekte ?
        Dim showVergl As Boolean = False
        ' Schalter, um die Füllung des Trees und des Grids zu
        ' steuern
        Dim IstWatchDoghier As Boolean
        ' The two switches are always opposite. With IstWatchDoghier set to True below, only the
        ' grid branches run and the TreeAuswahl branches are skipped.
        Dim IstWatchDogNichthier As Boolean

        ' These hold the values of the row being processed. They are reassigned from each row
        ' before use, so the starting values only matter until the first row is read.
        Dim ProjektId = -1
        Dim ProjektNummer = ""
        Dim ProjektBezeichnung = ""
        Dim KPLNetId = -1
        Dim GrpHead = ""
        Dim GrpHeadLfdNr = -1
        Dim KPLNetAktiveSchaetzung = False
        Dim KPLNetBearbeitungsstati = ""
        Dim bKPLNetIsVergl As Boolean = False
        Dim bProjBerechtigt As Boolean

        ' **************************************************
        ' Vergleichsprojekte auswerten
        ' **************************************************
        showVergl = CBool(Bechwin_Eintrag("Kostenplanung", "ShowVergleichsprojekte", 0))

        ' **************************************************
        ' watch_dogs setzen
        ' **************************************************
        IstWatchDoghier = True
        ' Setting these two flags picks the grid as the output for every level added below.
        IstWatchDogNichthier = Not IstWatchDoghier

        ' **************************************************
        ' Temp Projektdatenobjekt
        ' **************************************************
        Dim TempProjekt As New BasisDesign.cBaseProjekt

        ' the datareader
        Dim TempList As List(Of Hashtable) = Nothing

        ' **************************************************

        ' the sql-String

        ' Basis Query
        Dim QueryString As String = "SELECT Projekt.ID AS PROJEKTID, " _
                                    & "Projekt.ProNr AS PROJEKTNR, " _
                                    & "Projekt.Probez AS PROJEKTBEZ, " _
                                    & "Projekt.StrukturID, " _
                                    & "BKBNet.ID AS BKBNETID, " _
                                    & "BKBNet.NachLBoderDIN AS BKBNETNACHLBODERDIN, " _
                                    & "BKBNet.LfdNr AS BKBNETLFDNR, " _
                                    & "BKBNet.Bezeichnung AS BKBNETBEZEICHNUNG, " _
                                    & "BKBNet.AktiveSchaetzung AS BKBNETAKTIVESCHAETZUNG, " _
                                    & "BKBNet.Phase AS BKBNETPHASE, " _
                                    & "BKBNet.bVergl AS BKBNETBVERGL " _
                                    & "FROM Projekt " _
                                    & "INNER JOIN BKBNet ON BKBNet.ProjektID = Projekt.ID " _
                                    & "WHERE (1 = 1) "
        ' Filterkram - und Eigenschaften (Kurs/Langtext)
        ' anpassen
        QueryString = QueryString & wHEREvonVars()
        ' Because of this order, all rows of a project are contiguous, and within a project all
        ' rows of a group head are contiguous. Only then is comparing with the previous key enough
        ' to create each project and group row once. Within a group, rows follow bVergl and then
        ' LfdNr. WHERE (1 = 1) keeps the statement valid even if the appended filter is empty.
        QueryString = QueryString & "ORDER BY Projekt.ProNr, " _
                                    & "BKBNet.NachLBoderDIN, " _
                                    & "BKBNet.bVergl, " _
                                    & "BKBNet.LfdNr "

        ' **************************************************

        Try

            ' Every row is loaded into memory before the loop starts, one Hashtable per row, keyed
            ' by the upper-case aliases of the SELECT.
            TempList = BPDBEngine.SetUpSELECT(TempProjekt.FullDatabaseName, QueryString)

            ' Both keys start empty, so the first row always opens a project and a group.
            Dim OldProjektNr As String = ""
            Dim OldGrpHeadSuchbegriff As String = ""

            ' Each row is one BKBNet version. It may open a project row and a group row before it
            ' is added itself.
            For Each CurrentDict As Hashtable In TempList

                ' The project row is only created when the project number changes from the last
                ' project added.
                If OldProjektNr <> CurrentDict("PROJEKTNR").ToString() Then

                    bProjBerechtigt = False

                    ' If this right is missing, OldProjektNr is not updated, so the check repeats
                    ' for each further row of the same project.
                    If UserHatLeseBerechtigungFromDic("PR", CurrentDict("PROJEKTNR").ToString(), Nothing, bProjBerechtigt) Then

                        ProjektId = CInt(CurrentDict("PROJEKTID"))
                        ProjektNummer = CurrentDict("PROJEKTNR").ToString
                        ProjektBezeichnung = ""
                        If Not IsDBNull(CurrentDict("PROJEKTBEZ")) AndAlso
                              Not CurrentDict("PROJEKTBEZ") Is Nothing Then
                            ProjektBezeichnung = CurrentDict("PROJEKTBEZ").ToString
                        End If
                        ' GrpHead is read here without being cleared first, but the project level
                        ' does not use it.
                        If Not IsDBNull(CurrentDict("BKBNETNACHLBODERDIN")) AndAlso
                                Not CurrentDict("BKBNETNACHLBODERDIN") Is Nothing Then
                            GrpHead = CurrentDict("BKBNETNACHLBODERDIN").ToString
                        End If

                        ' This branch never runs while IstWatchDoghier is True.
                        If Not IstWatchDoghier Then
                            ' in den TV
                            TreeAuswahl.Nodes.Add("PR" & ProjektId, ProjektNummer & "   " & ProjektBezeichnung, 4, 3).Tag = "PR" & ProjektId
                        End If
                        ' AddNode(0) appends a level 0 outline row at the end of the grid. Count -
                        ' 1 therefore addresses the row just added.
                        If Not IstWatchDogNichthier Then
                            ' und ins Grid
                            C1FlexGrid1.Rows.AddNode(0)
                            C1FlexGrid1.Item(C1FlexGrid1.Rows.Count() - 1, treeColumnInGrid) = ProjektNummer & "   " & ProjektBezeichnung
                            C1FlexGrid1.Rows(C1FlexGrid1.Rows.Count - 1).UserData = "PR" & ProjektId
                            C1FlexGrid1.SetCellImage(C1FlexGrid1.Rows.Count - 1, treeColumnInGrid, ImageList1.Images(4))
                        End If

                        ' Remembering the project number stops later rows of the same project from
                        ' adding another project row.
                        OldProjektNr = ProjektNummer

                        ' The project number alone never equals project number plus a non-empty
                        ' group head, so the first row of each project opens its group. If the
                        ' group head is empty, the two keys are equal and no group row is added.
                        OldGrpHeadSuchbegriff = ProjektNummer

                    End If

                End If

                ' A missing group head gives an empty string from ToString. Example: project 4711
                ' with "DIN06" gives the key "4711DIN06".
                If OldGrpHeadSuchbegriff <> CurrentDict("PROJEKTNR").ToString() & CurrentDict("BKBNETNACHLBODERDIN").ToString() Then

                    bProjBerechtigt = False

                    ' Group rows need the separate ".BP3KS" right on the project number, not the
                    ' plain project right.
                    If UserHatLeseBerechtigungFromDic("PR", CurrentDict("PROJEKTNR").ToString() & ".BP3KS", Nothing, bProjBerechtigt) Then

                        ProjektId = CInt(CurrentDict("PROJEKTID"))
                        ProjektNummer = CurrentDict("PROJEKTNR").ToString
                        ProjektBezeichnung = ""
                        If Not IsDBNull(CurrentDict("PROJEKTBEZ")) AndAlso
                              Not CurrentDict("PROJEKTBEZ") Is Nothing Then
                            ProjektBezeichnung = CurrentDict("PROJEKTBEZ").ToString
                        End If
                        ' GrpHead is reset so that a NULL column does not keep the previous row's
                        ' group head.
                        GrpHead = ""
                        If Not IsDBNull(CurrentDict("BKBNETNACHLBODERDIN")) AndAlso
                                Not CurrentDict("BKBNETNACHLBODERDIN") Is Nothing Then
                            GrpHead = CurrentDict("BKBNETNACHLBODERDIN").ToString
                        End If

                        If Not IstWatchDoghier Then
                            ' in den TV
                            TreeAuswahl.Nodes(TreeAuswahl.Nodes.Count - 1).Nodes.Add("DI" & ProjektId & GrpHead, cKoKostenGrpHead.GetAnzeigeNameFromName(GrpHead), 4, 3).Tag = "DI" & GrpHead
                        End If
                        If Not IstWatchDogNichthier Then
                            ' und ins Grid
                            C1FlexGrid1.Rows.AddNode(1)
                            C1FlexGrid1.Item(C1FlexGrid1.Rows.Count() - 1, treeColumnInGrid) = cKoKostenGrpHead.GetAnzeigeNameFromName(GrpHead)
                            C1FlexGrid1.Rows(C1FlexGrid1.Rows.Count - 1).UserData = "DI" & GrpHead
                            ' The picture index follows the order of the group heads, so the icons
                            ' match the sort of the grid. Unknown group heads get index 1.
                            Dim DINImageIndex As Integer = 1

                            Select Case GrpHead
                                ' Die Images sollen nun der Sortierung des Grids entsprechen!!!
                                Case "AKS"
                                    DINImageIndex = 0
                                Case "DIN06"
                                    DINImageIndex = 2
                                Case "DIN81"
                                    DINImageIndex = 3
                                Case "DIN93"
                                    DINImageIndex = 4
                                Case "$_ELEMENTE_$"
                                    DINImageIndex = 5
                                Case "LB"
                                    DINImageIndex = 6
                                Case Else
                                    DINImageIndex = 1
                            End Select

                            C1FlexGrid1.SetCellImage(C1FlexGrid1.Rows.Count - 1, treeColumnInGrid, ImageList2.Images(DINImageIndex))

                        End If
                        ' Storing the combined key makes the next rows of the same group skip this
                        ' block.
                        OldGrpHeadSuchbegriff = ProjektNummer & GrpHead

                        OldProjektNr = ProjektNummer

                    End If

                End If

                ' Each version row is checked against both rights again, even when its project and
                ' group rows were added for earlier rows.
                bProjBerechtigt = False

                ' Version rows are checked against the plain project right again and against the
                ' BP3KS right of their group.
                If UserHatLeseBerechtigungFromDic("PR", CurrentDict("PROJEKTNR").ToString(), Nothing, bProjBerechtigt) AndAlso
                       UserHatLeseBerechtigungFromDic("PR", CurrentDict("PROJEKTNR").ToString() & ".BP3KS", Nothing, bProjBerechtigt) Then

                    ProjektId = CInt(CurrentDict("PROJEKTID"))
                    ProjektNummer = CurrentDict("PROJEKTNR").ToString
                    ProjektBezeichnung = ""
                    If Not IsDBNull(CurrentDict("PROJEKTBEZ")) AndAlso
                          Not CurrentDict("PROJEKTBEZ") Is Nothing Then
                        ProjektBezeichnung = CurrentDict("PROJEKTBEZ").ToString
                    End If
                    GrpHead = ""
                    If Not IsDBNull(CurrentDict("BKBNETNACHLBODERDIN")) AndAlso
                            Not CurrentDict("BKBNETNACHLBODERDIN") Is Nothing Then
                        GrpHead = CurrentDict("BKBNETNACHLBODERDIN").ToString
                    End If
                    KPLNetBearbeitungsstati = ""
                    If Not IsDBNull(CurrentDict("BKBNETBEZEICHNUNG")) AndAlso
                            Not CurrentDict("BKBNETBEZEICHNUNG") Is Nothing Then
                        KPLNetBearbeitungsstati = CurrentDict("BKBNETBEZEICHNUNG").ToString
                    End If
                    ' LfdNr defaults to 1 when it is NULL, which picks the same icon as version 1.
                    GrpHeadLfdNr = 1
                    If Not IsDBNull(CurrentDict("BKBNETLFDNR")) AndAlso
                           Not CurrentDict("BKBNETLFDNR") Is Nothing Then
                        GrpHeadLfdNr = CInt(CurrentDict("BKBNETLFDNR"))
                    End If
                    KPLNetAktiveSchaetzung = False
                    If Not IsDBNull(CurrentDict("BKBNETAKTIVESCHAETZUNG")) AndAlso
                            Not CurrentDict("BKBNETAKTIVESCHAETZUNG") Is Nothing Then
                        KPLNetAktiveSchaetzung = CBool(CurrentDict("BKBNETAKTIVESCHAETZUNG"))
                    End If
                    bKPLNetIsVergl = False
                    If Not IsDBNull(CurrentDict("BKBNETBVERGL")) AndAlso
                            Not CurrentDict("BKBNETBVERGL") Is Nothing Then
                        bKPLNetIsVergl = CBool(CurrentDict("BKBNETBVERGL"))
                    End If
                    KPLNetId = CInt(CurrentDict("BKBNETID"))

                    ' Comparison versions are only shown when the ShowVergleichsprojekte setting
                    ' read above is non-zero.
                    If Not bKPLNetIsVergl OrElse showVergl Then
                        If Not IstWatchDoghier Then
                            ' in den TV
                            Dim LastprojektNode = TreeAuswahl.Nodes(TreeAuswahl.Nodes.Count - 1)
                            Dim LastGrpHeadNode = LastprojektNode.Nodes(LastprojektNode.Nodes.Count - 1)
                            LastGrpHeadNode.Nodes.Add("KO" & KPLNetId, KPLNetBearbeitungsstati, 4, 3)
                            LastGrpHeadNode.Tag = "KO" & KPLNetId
                        End If
                        If Not IstWatchDogNichthier Then
                            ' und ins Grid
                            C1FlexGrid1.Rows.AddNode(2)
                            C1FlexGrid1.Item(C1FlexGrid1.Rows.Count() - 1, treeColumnInGrid) = KPLNetBearbeitungsstati
                            C1FlexGrid1.Rows(C1FlexGrid1.Rows.Count - 1).UserData = "KO" & KPLNetId
                            ' The icon is picked in three steps: first from LfdNr, then shifted
                            ' for an active estimate, and finally overridden for a comparison
                            ' version.
                            Dim ImageListIndex As Integer = 1
                            ' Zuerst Austausch gegen Icons mit Stiftchen
                            Select Case GrpHeadLfdNr
                                Case 1
                                    ImageListIndex = 7
                                Case 2
                                    ImageListIndex = 8
                                Case 3
                                    ImageListIndex = 9
                                Case 4
                                    ImageListIndex = 10
                                Case 5
                                    ImageListIndex = 11
                                Case 6
                                    ImageListIndex = 12
                                Case 7
                                    ImageListIndex = 13
                                Case 8
                                    ImageListIndex = 14
                                Case 9
                                    ImageListIndex = 15
                                Case Else
                                    ' LfdNr 10 to 59 maps to indices 42 to 91. For example, LfdNr
                                    ' 12 gives 44. Zero, negative values and 60 or more all get
                                    ' 92.
                                    If GrpHeadLfdNr > 9 _
                                                AndAlso GrpHeadLfdNr < 60 Then
                                        ImageListIndex = GrpHeadLfdNr + 32
                                    Else
                                        ImageListIndex = 92
                                    End If
                            End Select
                            ' The active estimate shifts each range to its own block. Indices 7 to
                            ' 15 become 32 to 40, indices 42 to 91 become 93 to 142, and 92
                            ' becomes 143. For example, LfdNr 3 gives 9, then 34; LfdNr 12 gives
                            ' 44, then 95.
                            If KPLNetAktiveSchaetzung Then
                                If ImageListIndex >= 7 AndAlso
                                       ImageListIndex <= 15 Then
                                    ImageListIndex += 25
                                ElseIf ImageListIndex >= 42 AndAlso
                                          ImageListIndex <= 91 Then
                                    ImageListIndex += 51
                                ElseIf ImageListIndex = 92 Then
                                    ImageListIndex = 143
                                Else
                                    ImageListIndex = 16
                                End If
                            End If
                            ' A comparison version always shows picture 29, whatever its number or
                            ' estimate state.
                            If bKPLNetIsVergl Then
                                ImageListIndex = 29
                            End If

                            C1FlexGrid1.SetCellImage(C1FlexGrid1.Rows.Count - 1, treeColumnInGrid, ImageList2.Images(ImageListIndex))
                        End If

                        ' The keys are only updated when the version row is actually shown. A
                        ' hidden comparison version leaves them unchanged.
                        OldProjektNr = ProjektNummer
                        OldGrpHeadSuchbegriff = ProjektNummer & GrpHead
                    End If

                End If

            Next

        Catch ex As Exception
            ' Ansonsten Raus jetzt
            MessageBox.Show(ex.Message)
            ' On any error, the message is shown and the method stops. Rows added before the error
            ' stay in the grid.
            Exit Sub
        End Try


    End Sub

#End Region


#Region "Methode buildTree_ProjekteMitRBs"

    ''' <summary>
    ''' Builds the structure rows first, then hangs each project with TabProRb rows under its
    ''' structure row. Projects without a structure, or whose structure row is not found, go under
    ''' the row with UserData "ST-1".
    ''' </summary>
    Private Sub buildTree_ProjekteMitRBs()

        Dim TempProjekt As New BasisDesign.cBaseProjekt

        ' the datareader
        Dim TempList As List(Of Hashtable) = Nothing

        ' the sql-String
        Dim QueryString As String = "SELECT Projekt.ID AS PROJEKTID, " _
                                    & "Projekt.ProNr AS PROJEKTNR, " _
                                    & "Projekt.Probez AS PROJEKTBEZ, " _
                                    & "Projekt.StrukturID, " _
                                    & "TabProRb.ProjektID AS TABPRORBPROJEKTID " _
                                    & "FROM Projekt " _
                                    & "INNER JOIN TabProRb ON TabProRb.ProjektID = Projekt.ID " _
                                    & "WHERE (1 = 1) "
        ' Filterkram - und Eigenschaften (Kurs/Langtext)
        ' anpassen
        QueryString = QueryString & wHEREvonVars()
        ' The join returns one row per TabProRb entry, so a project can appear several times.
        QueryString = QueryString & "ORDER BY Projekt.ProNr "

        Try
            ' This must run before the loop, because the loop looks up parent rows by their "ST"
            ' UserData and expects the "ST-1" row to exist.
            Call fill_Struktur(False)

            TempList = BPDBEngine.SetUpSELECT(TempProjekt.FullDatabaseName, QueryString)
            ' Duplicate rows are skipped, so a project with several TabProRb rows is added
            ' only once.
            Dim AddedProjekte As New HashSet(Of Integer)
            ' A project is added only if the user has the project right, the "RB" right on
            ' ".BP3RB", and the project is not already in AddedProjekte.
            For Each CurrentDict As Hashtable In TempList
                If UserHatLeseBerechtigungFromDic("PR", CurrentDict("PROJEKTNR").ToString(), Nothing, False) Then
                    ' The rights are checked before HashSet.Add. A project that fails the rights
                    ' is not recorded, so its later rows are checked again. Add returns False for
                    ' an id already added, which skips the duplicate.
                    If UserHatLeseBerechtigungFromDic("RB", CurrentDict("PROJEKTNR").ToString() & ".BP3RB", Nothing, False) AndAlso
                           AddedProjekte.Add(CInt(CurrentDict("PROJEKTID"))) Then
                        Dim ProjektId As Integer = CInt(CurrentDict("PROJEKTID"))
                        Dim ProjektNummer As String = CurrentDict("PROJEKTNR").ToString
                        Dim ProjektBezeichnung As String = ""
                        If Not IsDBNull(CurrentDict("PROJEKTBEZ")) AndAlso
                              Not CurrentDict("PROJEKTBEZ") Is Nothing Then
                            ProjektBezeichnung = CurrentDict("PROJEKTBEZ").ToString
                        End If
                        ' NULL, zero and negative structure ids all count as no structure and keep
                        ' the default parent.
                        Dim StrukturID As Integer = 0
                        If Not IsDBNull(CurrentDict("STRUKTURID")) AndAlso
                               CInt(CurrentDict("STRUKTURID")) > 0 Then
                            StrukturID = CInt(CurrentDict("STRUKTURID"))
                        End If

                        ' "ST-1" is the default parent for projects without a usable structure.
                        Dim currentRow As Row = C1FlexGrid1.Rows(FindRowInUserData(C1FlexGrid1, "ST-1"))
                        ' The structure row replaces the default parent only when the lookup
                        ' returns a row.
                        If StrukturID > 0 Then
                            ' In die Struktur einhängen
                            Dim currentStruktur As Row = C1FlexGrid1.Rows(FindRowInUserData(C1FlexGrid1, "ST" & StrukturID.ToString))
                            If Not currentStruktur Is Nothing Then
                                currentRow = currentStruktur
                            End If
                        End If

                        ' Auf dem lokalen Root einhängen
                        Dim NewNode As Node = currentRow.Node.AddNode(NodeTypeEnum.LastChild, ProjektNummer & "   " & ProjektBezeichnung)
                        ' The new node's row index is used because a child inserted under a
                        ' structure row is not necessarily the last row of the grid.
                        C1FlexGrid1.Rows(NewNode.Row.Index).UserData = "PR" & ProjektId
                        C1FlexGrid1.SetCellImage(NewNode.Row.Index, treeColumnInGrid, ImageList1.Images(4))
                    End If
                End If

            Next

            ' This runs once, after every project has been hung in, so it sees the final children
            ' of each structure row.
            DeleteEmptyStruktures()

        Catch ex As Exception
            ' Ansonsten Raus jetzt
            MessageBox.Show(ex.Message)
            ' On error, the structure rows from fill_Struktur and any projects already added
            ' remain in the grid.
            Exit Sub
        End Try


    End Sub


#End Region


#Region "Methode buildTree_ProjekteMitRBsOnly"
    ''' <summary>
    ''' Uses the same query and the same rights and duplicate checks as buildTree_ProjekteMitRBs.
    ''' Each project is appended flat, both as a root node of TreeAuswahl and as a level 0 grid row,
    ''' without structure rows.
    ''' </summary>
    Private Sub buildTree_ProjekteMitRBsOnly()

        ' **************************************************
        '
        ' Macht den TV erstmal auf
        '
        ' **************************************************

        Dim TempProjekt As New BasisDesign.cBaseProjekt

        ' the datareader
        Dim TempList As List(Of Hashtable) = Nothing

        ' the sql-String
        Dim QueryString As String = "SELECT Projekt.ID AS PROJEKTID, " _
                                    & "Projekt.ProNr AS PROJEKTNR, " _
                                    & "Projekt.Probez AS PROJEKTBEZ, " _
                                    & "Projekt.StrukturID, " _
                                    & "TabProRb.ProjektID AS TABPRORBPROJEKTID " _
                                    & "FROM Projekt " _
                                    & "INNER JOIN TabProRb ON TabProRb.ProjektID = Projekt.ID " _
                                    & "WHERE (1 = 1) "
        ' Filterkram - und Eigenschaften (Kurs/Langtext)
        ' anpassen
        QueryString = QueryString & wHEREvonVars()
        QueryString = QueryString & "ORDER BY Projekt.ProNr "

        Try
            ' The query result is sorted by project number, so the nodes appear in that order.
            TempList = BPDBEngine.SetUpSELECT(TempProjekt.FullDatabaseName, QueryString)
            ' Duplicate join rows of the same project id are skipped through HashSet.Add.
            Dim AddedProjekte As New HashSet(Of Integer)
            For Each CurrentDict As Hashtable In TempList
                ' A project without the plain read right is skipped entirely, even if it has the
                ' ".BP3RB" right.
                If UserHatLeseBerechtigungFromDic("PR", CurrentDict("PROJEKTNR").ToString(), Nothing, False) Then
                    If UserHatLeseBerechtigungFromDic("RB", CurrentDict("PROJEKTNR").ToString() & ".BP3RB", Nothing, False) AndAlso
                           AddedProjekte.Add(CInt(CurrentDict("PROJEKTID"))) Then
                        Dim ProjektId As Integer = CInt(CurrentDict("PROJEKTID"))
                        Dim ProjektNummer As String = CurrentDict("PROJEKTNR").ToString
                        Dim ProjektBezeichnung As String = ""
                        If Not IsDBNull(CurrentDict("PROJEKTBEZ")) AndAlso
                              Not CurrentDict("PROJEKTBEZ") Is Nothing Then
                            ProjektBezeichnung = CurrentDict("PROJEKTBEZ").ToString
                        End If

                        ' Extra nochn Pflegen für Leute ohne Strukturberechtigung
                        ' in den TV
                        TreeAuswahl.Nodes.Add("PR" & ProjektId, ProjektNummer & "   " & ProjektBezeichnung, 4, 3).Tag = "PR" & ProjektId
                        ' The grid row gets the same text and "PR" UserData as the tree node, so
                        ' either control identifies the project by the same value.
                        C1FlexGrid1.Rows.AddNode(0)
                        C1FlexGrid1.Item(C1FlexGrid1.Rows.Count() - 1, treeColumnInGrid) = ProjektNummer & "   " & ProjektBezeichnung
                        C1FlexGrid1.Rows(C1FlexGrid1.Rows.Count - 1).UserData = "PR" & ProjektId
                        C1FlexGrid1.SetCellImage(C1FlexGrid1.Rows.Count - 1, treeColumnInGrid, ImageList1.Images(4))
                    End If
                End If
            Next

        Catch ex As Exception
            ' Ansonsten Raus jetzt
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try

    End Sub

#End Region


End Class
