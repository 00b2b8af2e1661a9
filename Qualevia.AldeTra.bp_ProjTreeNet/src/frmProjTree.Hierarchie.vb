' Handles the hierarchy part of the project tree form: adding a sub-hierarchy under the selected
' structure row, deleting an empty leaf hierarchy, saving and restoring window geometry, and
' reacting to the structure checkbox and to grid double-clicks. Both toolbar handlers read the
' selected C1FlexGrid row, whose UserData holds a key made of "ST" plus the structure ID. They
' check the user's rights, write to the Projektverwaltung table, then call fensterNeuaufbau to
' rebuild the grid and positionToNode to reselect a row by such a key. Any key needed for
' reselection is captured before the rebuild.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Windows.Forms
Imports Qualevia.Allgemein.AppLogging
Imports BPStrukturIdReturn
Imports C1.Win.C1FlexGrid
Imports Qualevia.Allgemein.DB

Partial Public Class frmProjTree
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates a child hierarchy below the selected structure row, after the rights check, the row
    ''' checks and the name dialog, and then reselects the new node in the rebuilt grid.
    ''' </summary>
    Private Sub ToolStripButtonNeueUnterhierarchie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonNeueUnterhierarchie.Click

        With C1FlexGrid1
            If UserHatRechtNET(lLoggedInUserId, "PH_STRUKEDIT", True, Trt("Hierarchien berarbeiten")) Then
                ' Accepts only a data row; indexes below Rows.Fixed are header rows and carry no
                ' key.
                If .Row >= .Rows.Fixed And .Row <= .Rows.Count - 1 Then
                    Dim row = .Row
                    Dim exactRow = .Rows(CInt(row))
                    Dim ganzerNode = exactRow.Node
                    Dim strId As String = exactRow.UserData.ToString()

                    If strId IsNot Nothing Then
                        ' Only structure rows qualify, e.g. "ST17"; rows with any other prefix are
                        ' rejected.
                        If (strId.Substring(0, 2) <> "ST") Then  'Wenn es keine Struktur ist
                            MsgBox(Trt("Positionieren Sie sich auf eine Hierarchiestufe unterhalb der eingefügt werden soll!"), vbInformation Or vbSystemModal, Trt("Hinweis"))
                            Exit Sub
                        End If
                        ' A root node is accepted only when it sits in the first data row; any
                        ' later root row is the "Nicht zugeordnete Projekte" node, which may not
                        ' get children.
                        If ganzerNode.Parent Is Nothing AndAlso exactRow.Index > .Rows.Fixed Then
                            MsgBox(Trt("Unterhalb der Hierarchie 'Nicht zugeordnete Projekte' können keine Hierarchien erzeugt werden!"), vbInformation Or vbSystemModal, Trt("Hinweis"))
                            Exit Sub
                        End If

                        Dim bechForm As New frmNeueHierarchie
                        bechForm.BinNeueHierarchieEinfuegen = False
                        bechForm.ShowDialog(Me)

                        If bechForm.OkPressed Then
                            Dim nameHierarchie = bechForm.HierarchieBez

                            ' The digits after the prefix become the parent key ("ST17" gives 17),
                            ' and the new node's depth is one below the selected node's level.
                            Dim int_Parentkey As Integer = CInt(strId.Substring(2))
                            Dim tiefstufe As Int16 = CShort(ganzerNode.Level + 1)

                            'Rechnet die Lfdnummer aus
                            Dim dMaxLFDNR As Double = 0
                            Dim strSQL_Berechnung As String = ""
                            ' The new entry is numbered after its siblings: the highest LFDNR
                            ' among rows sharing this ParentKey.
                            strSQL_Berechnung = "SELECT MAX(LFDNR) AS MAXLFDNR FROM Projektverwaltung WHERE ParentKey = " & int_Parentkey
                            Dim resultList_Berechnung As List(Of Hashtable) = Nothing
                            resultList_Berechnung = BPDBEngine.SetUpSELECT(New cBaseProjekt().FullDatabaseName(), strSQL_Berechnung)
                            If resultList_Berechnung IsNot Nothing AndAlso resultList_Berechnung.Count > 0 Then
                                Dim hashT As Hashtable = resultList_Berechnung(0)
                                ' A NULL maximum (no siblings yet) or a value of 0 or less leaves
                                ' dMaxLFDNR at 0, so the first child gets 1.
                                If Not (IsDBNull(hashT("MAXLFDNR".ToUpper))) Then
                                    Dim dWert As Double = hashT("MAXLFDNR".ToUpper)
                                    If dWert > 0 Then
                                        dMaxLFDNR = dWert  'Manchmal kam sonst Exception!
                                    End If
                                End If
                            End If
                            ' For example, siblings numbered 1 to 3 give a maximum of 3, so the
                            ' new entry gets 4.
                            Dim int_Lfdnummer As Double = dMaxLFDNR + 1
                            Dim bool_hasProjekt As Boolean = False
                            Dim date_now = Now
                            Dim long_LastUser As Integer = lLoggedInUserId

                            Dim bpProjVerw As New cBaseProjektverwaltung

                            bpProjVerw.StrukturBez = nameHierarchie
                            bpProjVerw.ParentKey = int_Parentkey
                            bpProjVerw.StrukturTiefe = tiefstufe
                            bpProjVerw.LFDNR = int_Lfdnummer
                            bpProjVerw.ProjektVorhanden = bool_hasProjekt
                            bpProjVerw.Aktualisierung = date_now
                            bpProjVerw.LastUser = long_LastUser

                            'prüft ob es Identisch ist (einfügen ist nicht erlaubt)
                            If bpProjVerw.Exist() > 0 Then
                                MsgBox(Trt("Hiererchiebezeichnung schon vorhanden in dieser Stufe.") & vbCrLf &
                                                             Trt("Weiteres anlegen nicht möglich"), vbSystemModal, Trt("Hinweis"))
                                Exit Sub
                            End If

                            ' Reached only when Exist reported no entry matching the prepared
                            ' values, so no duplicate name is written at this level.
                            bpProjVerw.Speichern()

                            ' Speichern sets ID; if it is not positive, the key stays empty and
                            ' positionToNode receives "".
                            Dim neueHierarchie_ID As Integer = bpProjVerw.ID
                            Dim positionstring As String = ""
                            If neueHierarchie_ID > 0 Then
                                positionstring = "ST" & neueHierarchie_ID.ToString
                            End If

                            ' The rebuild must come first so that the row for the new ID exists
                            ' when positionToNode looks for it.
                            fensterNeuaufbau()
                            positionToNode(positionstring)
                        End If
                        bechForm.Dispose()
                    End If
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Deletes the selected structure row, but only if it is not a root, has no child nodes and no
    ''' projects reference it, and the user confirms.
    ''' </summary>
    Private Sub ToolStripButtonLoescheHierarchie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonLoescheHierarchie.Click

        With C1FlexGrid1
            If UserHatRechtNET(lLoggedInUserId, "PH_STRUKDEL", True, Trt("Hierarchien löschen")) Then
                If .Row >= .Rows.Fixed And .Row <= .Rows.Count - 1 Then
                    Dim row = .Row
                    Dim exactRow = .Rows(CInt(row))
                    Dim ganzerNode = exactRow.Node
                    Dim strId As String = exactRow.UserData.ToString()

                    If strId IsNot Nothing Then
                        If (strId.Substring(0, 2) <> "ST") Then  'Wenn es keine Struktur ist
                            MsgBox(Trt("Positionieren Sie sich auf eine Hierarchiestufe die gelöscht werden soll!"), vbInformation Or vbSystemModal, Trt("Hinweis"))
                            Exit Sub
                        End If
                        ' Besides the global "PH_STRUKDEL" right, the user also needs write
                        ' permission on this specific structure ID.
                        Dim int_StrukturID As Integer = CInt(strId.Substring(2))
                        If Not (UserHatSchreibBerechtigung(lLoggedInUserId, "ST", int_StrukturID.ToString)) Then
                            MsgBox(Trt("Sie haben keine Schreib-Berechtigung auf diese Hierarchie. Löschen nicht möglich."), vbInformation Or vbSystemModal, Trt("Hinweis"))
                            Exit Sub
                        End If

                        If ganzerNode.Parent Is Nothing Then
                            MsgBox(Trt("Wurzelhierarchien können nicht gelöscht werden!"), vbInformation Or vbSystemModal, Trt("Hinweis"))
                            Exit Sub
                        End If
                        ' Only childless nodes can be deleted here; nodes with children are
                        ' refused with a message.
                        If ganzerNode.Children > 0 Then
                            MsgBox(Trt("Hierarchien mit Unterknoten können nur in der Projektorganisation gelöscht werden!"), vbInformation Or vbSystemModal, Trt("Hinweis"))
                            Exit Sub
                        End If

                        'Wenn in eine Hierarchiestufe noch ein Projekt reingelegt wurde, kann man sie auch nicht löschen, wenn man mal den Filter ausschaltet
                        If int_StrukturID > 0 Then
                            ' The grid may hide projects behind a filter, so the Projekt table is
                            ' counted directly; any project with this StrukturID blocks the
                            ' delete.
                            Dim resultList As List(Of Hashtable) = Nothing
                            Dim strSQL As String = ""
                            strSQL = "SELECT COUNT(*) AS PROANZ FROM Projekt WHERE StrukturID = " &
                                int_StrukturID.ToString()
                            resultList = BPDBEngine.SetUpSELECT(New cBaseProjekt().FullDatabaseName(), strSQL)
                            If resultList IsNot Nothing AndAlso resultList.Count > 0 Then
                                Dim _PROANZ As Integer = CInt(resultList(0)("PROANZ".ToUpper))
                                If _PROANZ > 0 Then
                                    MsgBox(Trt("Hierarchien mit Unterknoten können nur in der Projektorganisation gelöscht werden!") & vbCrLf &
                                                             Trt("Projektfilter ist eingeschalten."), vbInformation Or vbSystemModal, Trt("Hinweis"))
                                    Exit Sub
                                End If

                            End If
                        End If

                        If (MsgBox(Trt("Soll die Hiererchie gelöscht werden: ") & "'" & ganzerNode.Row(treeColumnInGrid).ToString & "'",
                            vbYesNo Or vbSystemModal, Trt("Löschen Hiererchie")) = vbYes) Then

                            ' The parent's key is read before the delete and rebuild, so the
                            ' parent can be reselected afterwards.
                            Dim reloadedString = exactRow.Node.Parent.Row.UserData.ToString()

                            Dim lfdnrToDelete As Integer = int_StrukturID
                            Dim strSQL As String = ""

                            ' Removes one Projektverwaltung row by its ID; the checks above made
                            ' sure it has no child nodes and no projects.
                            strSQL = "DELETE FROM Projektverwaltung WHERE ID = " & lfdnrToDelete.ToString

                            BPDBEngine.SetUpNonSELECT(New cBaseProjekt().FullDatabaseName(), strSQL)

                            ' After the rebuild, the cursor is moved to the parent of the deleted
                            ' node.
                            fensterNeuaufbau()
                            positionToNode(reloadedString)

                            'Abschließend testen ob der Row noch existiert(desshalb wichtig!)
                            'Das Problem, wenn der Node der gelöscht wurde nicht expanded ist, dann wurde bei einem späteren löschen kein
                            'Anker vorhnden sein
                            If .Row >= .Rows.Fixed And .Row <= .Rows.Count - 1 Then
                                ' If the reselected parent still has children, it is expanded so
                                ' that a later delete in this branch has a visible row to start
                                ' from.
                                Dim exactRow2 = .Rows(CInt(.Row))
                                Dim ganzerNode2 As Node = exactRow2.Node
                                If ganzerNode2.Children > 0 Then
                                    ganzerNode2.Expanded = True
                                End If
                            End If

                        End If
                    End If
                End If

            End If


        End With
    End Sub
    ''' <summary>
    ''' Saves the form's geometry under the bp_ProjTreeNet section, but skips this while the form is
    ''' minimized, so the minimized geometry never replaces the stored one.
    ''' </summary>
    Private Sub SaveSetting_FRMStartLocationSize()
        'Speichert die aktuellen (konfigurierten) Größeneinstellungen
        If Me.WindowState <> FormWindowState.Minimized Then
            Dim s As String = ModBpIniNET.BuildSettingsStringOfForm(Me)
            ModBpIniNET.Bechwin_Schreiben("bp_ProjTreeNet", "FRMStartLocationSize", s)
        End If
    End Sub
    ''' <summary>
    ''' Restores the geometry saved above; when no entry exists, the empty default string is passed
    ''' to LoadSettingStringToForm.
    ''' </summary>
    Private Sub LoadSetting_FRMStartLocationSize()
        'Last saved settings
        Dim s As String = ModBpIniNET.Bechwin_Eintrag("bp_ProjTreeNet", "FRMStartLocationSize", "")
        ModBpIniNET.LoadSettingStringToForm(Me, s)
    End Sub
    Private Sub chkShowStruktur_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowStruktur.CheckedChanged
        ' While comeFromLoad is True, setting the checkbox during load must not trigger a rebuild,
        ' so the change is ignored.
        If comeFromLoad = True Then
            Exit Sub
        End If

        ' The flag is stored before the rebuild, so fensterNeuaufbau sees the new setting.
        mvarShowStruktur = chkShowStruktur.Checked
        fensterNeuaufbau()
    End Sub

    ''' <summary>
    ''' A double-click on the grid runs the same handler as the OK button.
    ''' </summary>
    Private Sub C1FlexGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1FlexGrid1.DoubleClick
        cmdOK_Click(sender, e)
    End Sub
End Class
