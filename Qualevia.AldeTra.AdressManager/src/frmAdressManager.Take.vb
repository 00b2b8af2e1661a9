' Ribbon and grid handlers for the address manager form, all working on the shared MyBechFlex grid
' and the Logic.Instance and DatabaseWrapper.Instance singletons. The central path sends the
' selected address IDs and the database path to the calling module as bp_Runtime post messages.
' The other handlers cover clipboard copy and paste, mailto launch, view switching, database
' repair, contact person and additional address editing, filter removal, printing and saving or
' restoring the form layout. Many handlers first check that the grid has rows beyond row 0.
' Methods that may be called from other threads re-post themselves to the UI thread with
' BeginInvoke.
Imports Qualevia.AldeTra.AdressManager.Allgemeines
Imports Qualevia.AldeTra.AdressManager.Common
Imports Qualevia.AldeTra.Allgemein
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Ribbon

Partial Public Class frmAdressManager
    Inherits C1.Win.C1Ribbon.C1RibbonForm


    ''' <summary>
    ''' Handles both Take and TakeExit. It saves pending edits and, for a single selection,
    ''' reconnects the database and re-selects the row. It then posts the database path and a
    ''' comma-separated ID list of the selected rows, and closes the form only for TakeExit.
    ''' </summary>
    Private Sub RibbonButton_Take_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonButton_Take.Click, RibbonButton_TakeExit.Click
        ' Outside design mode, runtime errors below are skipped rather than raised. The Err.Number
        ' check after reopening the connection relies on this.
        If IsDesignNET() = False Then On Error Resume Next

        ' A grid with only row 0 holds no address, so there is nothing to hand over.
        If MyBechFlex.Rows.Count <= 1 Then
            MsgBox(Trt("Keine aktuelle Adresse gewählt") & "!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal)
            Exit Sub
        End If
        Logic.Instance.SaveChanges()

        ' DoEvents lets messages queued by SaveChanges be processed before DoSpeichern runs.
        System.Windows.Forms.Application.DoEvents()
        DoSpeichern()

        Dim liSelRow As Integer = MyBechFlex.Row

        ' With several rows selected, the reconnect and re-select step is skipped, because moving
        ' the current row would reduce the selection to one row.
        If MyBechFlex.Rows.Selected.Count > 1 Then
        Else
            ' Clearing first means Err.Number at the check below reflects only the close and open
            ' calls.
            Err.Clear()
            DatabaseWrapper.Instance.CloseDbConnection()

            DatabaseWrapper.Instance.OpenDbConnection(DbPath.GetDbPath(DbPath.DatabaseEnum.AdressDatabase))

            ' If opening the address database by path failed, Logic falls back to its own reopen
            ' routine.
            If Err.Number <> 0 Then
                Logic.Instance.ReOpenDatabase()
            End If

            ' Moving to row 0 and then back to liSelRow makes the grid enter the saved row anew
            ' after the reconnect. The DoEvents calls and short sleeps let the resulting messages
            ' be handled before the ID list is built.
            MyBechFlex.Row = 0
            System.Windows.Forms.Application.DoEvents()
            MyBechFlex.Row = liSelRow
            System.Windows.Forms.Application.DoEvents()
            MyBechFlex.Rows(MyBechFlex.Row).Selected = True
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
            System.Windows.Forms.Application.DoEvents()
        End If

        Dim ribTempBtn As RibbonButton = Nothing
        ' When called from MyBechFlex_DoubleClick, the sender is the grid, not a RibbonButton. The
        ' fallback to RibbonButton_Take then means a double-click hands over the addresses but
        ' never closes the form.
        If sender.GetType Is GetType(RibbonButton) Then
            ribTempBtn = CType(sender, RibbonButton)
        End If
        If ribTempBtn Is Nothing Then
            ribTempBtn = RibbonButton_Take
        End If

        Dim clsPost As bp_Runtime.bp_Post = Nothing
        Dim strSelIds As String = ""
        ' View modes "2" and "3" pass True as the second argument of MakeIDListAdressen_with_Sep.
        ' Every other mode passes False. In both cases the IDs are joined with ",".
        If ViewMode = "2" Or ViewMode = "3" Then
            strSelIds = Logic.Instance.MakeIDListAdressen_with_Sep(MyBechFlex.Rows.Selected, True, ",")
        Else
            strSelIds = Logic.Instance.MakeIDListAdressen_with_Sep(MyBechFlex.Rows.Selected, False, ",")
        End If
        ' clsPost is always Nothing at this point, so a new post object is created on each call.
        If clsPost Is Nothing Then clsPost = New bp_Runtime.bp_PostClass
        ' The database path goes first as a command to "bp_DB_Path". The selected IDs follow as
        ' info to "bp_AddressWrapper", each tagged with this module's Modulkennung.
        clsPost.PostSend(CType(1, bp_Runtime.enumPOST_SenderType), "ADR", 0, bp_Runtime.enumPOST_ReceiverType.rt_Specified, "bp_DB_Path", 0, bp_Runtime.enumPOST_MessageType.mt_Command, 0, False, Modulkennung, "", DbPath.GetDbPath(DbPath.DatabaseEnum.AdressDatabase))
        clsPost.PostSend(bp_Runtime.enumPOST_SenderType.st_Adress, "ADR", 0, bp_Runtime.enumPOST_ReceiverType.rt_Specified, "bp_AddressWrapper", 0, bp_Runtime.enumPOST_MessageType.mt_Info, 0, False, Modulkennung, strSelIds, DbPath.GetDbPath(DbPath.DatabaseEnum.AdressDatabase))
        ' Releases the COM reference right away instead of waiting for garbage collection.
        If System.Runtime.InteropServices.Marshal.IsComObject(clsPost) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(clsPost)

        If ribTempBtn.Name = "RibbonButton_TakeExit" Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Pending edits are saved before copying. Selected rows are copied as records. Otherwise the
    ''' grid is turned into text, and the clipboard is left untouched when that text is empty.
    ''' </summary>
    Private Sub RibbonButton_Kopieren_Click(sender As Object, e As EventArgs) Handles RibbonButton_Kopieren.Click
        Dim strRet As String = ""

        Logic.Instance.SaveChanges()

        If MyBechFlex.Rows.Selected.Count > 0 Then
            ctxMenuGrid_CopyGridRecords(sender, e)
        Else
            strRet = Flex_2_Clip_New(MyBechFlex)
            If strRet = "" Then Exit Sub
            ' Clear before SetText so no other clipboard formats remain next to the new text.
            Clipboard.Clear()
            Clipboard.SetText(strRet)
        End If
    End Sub

    Private Sub RibbonButton_Einfuegen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonButton_Einfuegen.Click
        Dim strRet As String
        'wenn _Post "Info" aktiv ist, da ist CUT&PASTE ohne Fehlermeldung möglich.
        If clsClip Is Nothing Then
            ' clsClip is created lazily and kept in the form field for later pastes.
            clsClip = New bp_Runtime.bp_ClipClass
        End If
        If Not clsClip Is Nothing Then
            ' If the address clip area holds "ADR", whole address records are pasted. Otherwise
            ' plain clipboard text goes into the current cell, only when data rows exist and the
            ' text is not empty.
            If clsClip.GetData(bp_Runtime.enumCLIP_StorageArea.adress) = "ADR" Then
                ctxMenuGrid_PasteGridRecords(sender, e)
            Else
                If MyBechFlex.Rows.Count > 1 Then
                    strRet = Clipboard.GetText
                    If strRet = "" Then Exit Sub
                    ' The pasted text replaces the value of the current cell in the current row
                    ' only. No rows are added.
                    MyBechFlex.Rows(MyBechFlex.Row)(MyBechFlex.Col) = strRet
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' All three view toggles pass their own sender on, so RibbonToggleButton_SwitchView can tell
    ''' which view was chosen.
    ''' </summary>
    Private Sub RibbonToggleButton_AnsichtAdresse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonToggleButton_AnsichtAdresse.Click
        RibbonToggleButton_SwitchView(sender, e)
    End Sub

    Private Sub RibbonToggleButton_AnsichtSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonToggleButton_AnsichtSB.Click
        RibbonToggleButton_SwitchView(sender, e)
    End Sub

    Private Sub RibbonToggleButton_AnsichtKomplett_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonToggleButton_AnsichtKomplett.Click
        RibbonToggleButton_SwitchView(sender, e)
    End Sub

    ''' <summary>
    ''' Builds a mailto target from the EMAIL or SB_EMAIL grid column and starts it through the
    ''' shell. A double-click on either e-mail text box is mapped to the matching ribbon button.
    ''' </summary>
    Private Sub RibbonButton_SendMailAdresse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxEmail.DoubleClick, RibbonButton_SendMailAdresse.Click, RibbonButton_SendMailSachbearbeiter.Click, TextBox_SB_EMail.DoubleClick
        Dim strEmailaddress As String = ""
        Dim strSubject As String = ""
        Dim strBody As String = ""
        Dim s As String
        Dim ribbBtn As RibbonButton

        If MyBechFlex.Rows.Count > 1 Then
            Dim rr As Row

            s = "EMAIL"
            ribbBtn = Nothing
            If sender.GetType Is GetType(RibbonButton) Then
                ribbBtn = CType(sender, RibbonButton)
            End If
            If ribbBtn Is Nothing Then
                'Wenn auf TextBox_Email doppelgeklickt wird:
                If sender Is TextBox_SB_EMail Then
                    ribbBtn = RibbonButton_SendMailSachbearbeiter
                Else
                    ribbBtn = RibbonButton_SendMailAdresse
                End If
            End If
            If ribbBtn Is RibbonButton_SendMailSachbearbeiter Then s = "SB_EMAIL"

            ' With several rows selected, each non-empty value is followed by ";". For example,
            ' rows holding "a@x", "" and "b@y" give "a@x;b@y;".
            If MyBechFlex.Rows.Selected.Count > 1 Then
                For Each rr In MyBechFlex.Rows.Selected
                    If MyBechFlex(rr.Index, s) <> "" Then
                        strBody = strBody & MyBechFlex(rr.Index, s) & ";"
                    End If
                Next
            Else
                ' Without a multi-selection, only the current row is read. Case Else covers the
                ' contact person button.
                Select Case ribbBtn.Name
                    Case "RibbonButton_SendMailAdresse"
                        strBody = CStr(MyBechFlex.GetData(MyBechFlex.Row, MyBechFlex.Cols("EMAIL").Index))

                    Case Else ' RibbonButton_SendMailSachbearbeiter
                        strBody = CStr(MyBechFlex.GetData(MyBechFlex.Row, MyBechFlex.Cols("SB_EMAIL").Index))

                        ' On the contact person tab, non-empty text box content takes precedence
                        ' over the grid value, so a typed but unsaved address is used.
                        If Me.TabEdit.SelectedTab Is TabPageSB Then
                            If Me.TextBox_SB_EMail.Text <> "" Then
                                strBody = Me.TextBox_SB_EMail.Text
                            End If
                        End If

                End Select
            End If

            ' For example, "a@x;b@y;" becomes "mailto:a@x;b@y;". The empty strSubject is passed as
            ' the Arguments of the start info.
            strEmailaddress = "mailto:" & strBody

            System.Diagnostics.Process.Start(ShellStartInfo(New ProcessStartInfo(strEmailaddress, strSubject) With {.UseShellExecute = True}))
        End If
    End Sub

    ''' <summary>
    ''' Sets the window title and shows or hides RibbonGroup_Adresse. That group's visibility later
    ''' decides whether a double-click in column 0 hands addresses over.
    ''' </summary>
    Private Sub ShowCaption()
        If Me.InvokeRequired Then
            Me.BeginInvoke(New ShowCaptionDelegate(AddressOf ShowCaption))
            Exit Sub
        End If

        ' In Visual Basic, comparing a String with Nothing also matches the empty string. So an
        ' empty Modulkennung is treated like the loader case.
        If (Modulkennung = "LOADER" Or Modulkennung = Nothing) Then
            ' -----------------------
            ' Loader-Aufruf bzw. Keine Modulkennung
            ' -----------------------
            Me.Text = "QUALEVIA " & Trt("Adress Manager")
            RibbonGroup_Adresse.Visible = False
        Else
            ' -----------------------
            ' Modulkennung erkannt
            ' -----------------------
            Me.Text = Trt("Aufruf") & ": " & Caption
            RibbonGroup_Adresse.Visible = True
        End If
        ' A minimized window is brought back maximized, not restored to its previous size.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub

    ''' <summary>
    ''' Closes and reopens the connection, runs RepairAccessDatabase and SperrKZ_Loeschen, then
    ''' starts ConvTX9RTF.exe with the database path and waits for it. Finally it reopens the
    ''' database.
    ''' </summary>
    Private Sub RibbonMenuBtn_DatenbankRepair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonMenuBtn_DatenbankRepair.Click
        Dim bRepair As Boolean = False
        Dim si As ProcessStartInfo
        Dim sp As Process
        Dim strDb As String

        If IsDesignNET() = False Then On Error Resume Next

        Cursor.Current = Cursors.WaitCursor
        DatabaseWrapper.Instance.CloseDbConnection()
        Logic.Instance.ReOpenDatabase()
        If RepairAccessDatabase(False) Then bRepair = True
        Cursor.Current = Cursors.WaitCursor
        SperrKZ_Loeschen()
        'Repair findet serverseitig statt. Also nur das CONVTX9..EXE aufrufen
        strDb = DbPath.GetDbPath(DbPath.DatabaseEnum.AdressDatabase)
        ' When no address database path is configured, the default ADRESSEN.BP3DB in the
        ' "Adressen" folder is used.
        If strDb = "" Then strDb = WinPfad("Adressen") & "ADRESSEN.BP3DB"

        si = New ProcessStartInfo
        si.FileName = WinPfad("Programm") & "ConvTX9RTF.exe"
        si.Arguments = strDb
        sp = Process.Start(si)
        ' Both waits block the UI thread until the external program has finished. With On Error
        ' Resume Next active, a failed start just skips these calls.
        sp.WaitForInputIdle()
        sp.WaitForExit()
        ' The message depends only on RepairAccessDatabase's result, not on how the external
        ' program ended.
        If bRepair Then
            MsgBox(Trt("Datenbank Repair erfolgreich"), MsgBoxStyle.Information + MsgBoxStyle.SystemModal)
        Else
            MsgBox(Trt("Datenbank Repair fehlgeschlagen") & "!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal)
        End If
        Logic.Instance.ReOpenDatabase()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Editing a contact person only switches to its tab and focuses the first field. No data is
    ''' changed here.
    ''' </summary>
    Private Sub RibbonButton_SBbearbeiten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonButton_SBbearbeiten.Click
        If MyBechFlex.Rows.Count <= 1 Then Exit Sub
        If Not Me.TabEdit.SelectedTab Is TabPageSB Then
            Me.TabEdit.SelectedTab = TabPageSB
        End If
        cmbSB_Titel.Focus()
    End Sub

    Private Sub RibbonButton_SBneu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonButton_SBneu.Click
        If MyBechFlex.Rows.Count <= 1 Then Exit Sub
        If Not Me.TabEdit.SelectedTab Is TabPageSB Then
            Me.TabEdit.SelectedTab = TabPageSB
        End If
        ' The new contact person is added by Logic after the tab is shown, so focus lands on the
        ' new record's fields.
        Logic.Instance.AddNewSachbearbeiter()
        cmbSB_Titel.Focus()
    End Sub

    Private Sub RibbonButton_SBloeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonButton_SBloeschen.Click
        If MyBechFlex.Rows.Count <= 1 Then Exit Sub
        ' Deletion needs the contact person tab to be shown already, so the user sees which record
        ' is removed. Otherwise only a hint appears.
        If Me.TabEdit.SelectedTab Is TabPageSB Then
            Logic.Instance.DeleteCurrentSachbearbeiter()
        Else
            MsgBox(Trt("Bitte positionieren Sie sich auf einen Sachbearbeiter"), MsgBoxStyle.SystemModal)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the contact person handlers for additional addresses, using TabPageZusAdresse and
    ''' its first fields.
    ''' </summary>
    Private Sub RibbonButton_ZusAdrNeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonButton_ZusAdrNeu.Click
        If MyBechFlex.Rows.Count <= 1 Then Exit Sub
        If Me.TabEdit.SelectedTab IsNot TabPageZusAdresse Then
            Me.TabEdit.SelectedTab = TabPageZusAdresse
        End If
        Logic.Instance.AddNewZusAdress()
        cmbZBezeichnung.Focus()
    End Sub

    Private Sub RibbonButton_ZusAdrWork_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonButton_ZusAdrWork.Click
        If MyBechFlex.Rows.Count <= 1 Then Exit Sub
        If Me.TabEdit.SelectedTab IsNot TabPageZusAdresse Then
            Me.TabEdit.SelectedTab = TabPageZusAdresse
        End If
        txtZName1.Focus()
    End Sub

    Private Sub RibbonButton_ZusAdrDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonButton_ZusAdrDelete.Click
        If MyBechFlex.Rows.Count <= 1 Then Exit Sub
        ' As with contact persons, deletion happens only when the additional address tab is
        ' already shown.
        If Me.TabEdit.SelectedTab Is TabPageZusAdresse Then
            Logic.Instance.DeleteCurrentZusAdress()
        Else
            MsgBox(Trt("Bitte positionieren Sie sich auf eine Zusatzadresse"), MsgBoxStyle.SystemModal)
        End If
    End Sub

    ''' <summary>
    ''' Asks a running start menu to take focus via a type 10 post and closes this form. If the post
    ''' leaves bStartmenueVerfügbar False, it starts Startmenue.exe instead.
    ''' </summary>
    Private Sub RibbonButton_ZurueckStartMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonButton_ZurueckStartMenu.Click
        Dim poSend As New bp_Runtime.bp_Post
        Dim bStartmenueVerfügbar As Boolean = False
        Dim strApp As String
        Dim strArgs As String

        poSend.PostSend(bp_Runtime.enumPOST_SenderType.st_Adress, "adressen", 0, bp_Runtime.enumPOST_ReceiverType.rt_Specified, "STARTMENUE", 0, CType(10, bp_Runtime.enumPOST_MessageType), 0, False, Nothing, Nothing, "STARTMENUE_SETFOCUS", , bStartmenueVerfügbar)
        ' poSend was created with New and is never set to Nothing before this check, so the form
        ' is always closed here. Close returns, and the code below still runs.
        If Not poSend Is Nothing Then
            If Runtime.InteropServices.Marshal.IsComObject(poSend) Then Runtime.InteropServices.Marshal.ReleaseComObject(poSend)
            poSend = Nothing
            Me.Close()
        End If

        'Haupt-Startmenü wird nun nur dann automatisch gestartet, wenn kein anderes Programm (Startmenü oder beliebiges anderes Qualevia-Programm) offen ist!
        If bStartmenueVerfügbar = False Then

            strApp = ""
            strArgs = ""
            strApp = WinPfad("PROGRAMM") & "Startmenue.exe"
            strArgs = ""
            ' strApp always ends in "Startmenue.exe" and is never empty. The existence check below
            ' is what actually guards the start.
            If strApp <> "" Then
                If Not IO.File.Exists(strApp) Then
                    MsgBox(Trt("Programm nicht verfügbar!") & vbLf & strApp, MsgBoxStyle.SystemModal Or MsgBoxStyle.Information, Trt(GlobalAppName))

                    Exit Sub
                End If
                Process.Start(New ProcessStartInfo(strApp, strArgs) With {.UseShellExecute = True})
                Me.Close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Skips saving while minimized so the stored bounds keep the last normal or maximized layout.
    ''' LoadSetting_FRMStartLocationSize reads the same key back.
    ''' </summary>
    Private Sub SaveSetting_FRMStartLocationSize()
        Dim strSettings As String
        ' -----------------------------------------------
        ' START, LOCATION, SIZE abspeichern
        ' -----------------------------------------------
        If Me.WindowState <> FormWindowState.Minimized Then
            strSettings = BuildSettingsStringOfForm(Me)
            Call Bechwin_Schreiben(GlobalAppName, "frmAdressenLocationSize", strSettings)
        End If
    End Sub

    ''' <summary>
    ''' Restores bounds, the details pane, tree sorting and ribbon state from the settings store.
    ''' The click handlers are then called directly so the controls match the restored check states.
    ''' </summary>
    Private Sub LoadSetting_FRMStartLocationSize()
        Dim s As String
        Dim section As String

        If IsDesignNET() = False Then On Error Resume Next
        ' -----------------------------------------------
        ' START, LOCATION, SIZE aus Qualevia.win einlesen
        ' -----------------------------------------------
        s = Bechwin_Eintrag(GlobalAppName, "frmAdressenLocationSize")
        Call LoadSettingStringToForm(Me, s)

        s = Bechwin_Eintrag(GlobalAppName, "AdressenDetails")
        ' Any value other than "0", including a missing entry, turns the details pane on.
        RibbonCheckBox_AdressenDetails.Checked = s <> "0"
        RibbonCheckBox_AdressenDetails_Click(Nothing, Nothing)

        s = Bechwin_Eintrag(GlobalAppName, "Hierarchiebaum")
        RibbonCheckBox_HierarchiebaumSortierung.Checked = s <> "0"
        RibbonCheckBox_HierarchiebaumSortierung_Click(Nothing, Nothing)

        s = Bechwin_Eintrag(GlobalAppName, "RibbonMinimized")
        ' Val turns a missing or non-numeric entry into 0, which leaves the ribbon expanded and
        ' the quick access toolbar above it.
        C1Ribbon1.Minimized = Val(s) <> 0
        s = Bechwin_Eintrag(GlobalAppName, "RibbonBelow")
        C1Ribbon1.Qat.BelowRibbon = Val(s) <> 0

        DPI_Anpassung()         'Unterschiedliche DPIs in MultiMonitor

        'eigener Reiter, da Gesamteinstellung ist
        section = "Adress-Manager\AdrEdit"
        ' Read from a shared section with "1" as the default when no entry exists.
        lDefaultFieldForSearchName = Bechwin_Eintrag(section, "DefaultFieldForSearchName", "1")
    End Sub

    Private Delegate Sub Start_TimerDelegate(ByVal parWhatToDo As String)
    ''' <summary>
    ''' Runs on the UI thread. It stores parWhatToDo in Timer1.Tag and starts Timer1 with a 300 ms
    ''' interval, so the requested action happens when the timer fires.
    ''' </summary>
    Private Sub Start_Timer(ByVal parWhatToDo As String)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Start_TimerDelegate(AddressOf Start_Timer), parWhatToDo)
            Exit Sub
        End If

        Timer1.Interval = 300
        Timer1.Tag = parWhatToDo
        Timer1.Start()
    End Sub

    ''' <summary>
    ''' Frozen columns are released for printing and restored in Finally, even if printing throws.
    ''' Errors from printing are swallowed.
    ''' </summary>
    Private Sub RibbonButton_VorschauSchnelldruck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonButton_VorschauSchnelldruck.Click, menuBtn_PreviewQuickPrint.Click
        Dim lNeueFixierung As Integer
        lNeueFixierung = MyBechFlex.Cols.Frozen
        MyBechFlex.Cols.Frozen = 0

        Try
            Call C1FlexSchnelldruckNET(Me, MyBechFlex, "", "", "")
        Catch ex As Exception
        Finally
            MyBechFlex.Cols.Frozen = lNeueFixierung
        End Try
    End Sub

    ''' <summary>
    ''' Same behaviour as the preview handler: unfreeze, print, and restore the frozen column count.
    ''' </summary>
    Private Sub RibbonButton_Schnelldruck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonButton_Schnelldruck.Click
        Dim lNeueFixierung As Integer
        lNeueFixierung = MyBechFlex.Cols.Frozen
        MyBechFlex.Cols.Frozen = 0

        Try
            Call C1FlexSchnelldruckNET(Me, MyBechFlex, "", "", "")
        Catch ex As Exception
        Finally
            MyBechFlex.Cols.Frozen = lNeueFixierung
        End Try
    End Sub

    ''' <summary>
    ''' The checkbox state maps directly onto the visibility of the lower split panel holding the
    ''' details.
    ''' </summary>
    Private Sub RibbonCheckBox_AdressenDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonCheckBox_AdressenDetails.Click
        If RibbonCheckBox_AdressenDetails.Checked Then
            Me.splitGridEdit.Panel2Collapsed = False
        Else
            Me.splitGridEdit.Panel2Collapsed = True
        End If
    End Sub

    ''' <summary>
    ''' Removes the tree filter, clears the grid filter flag and refreshes the status bar counts.
    ''' </summary>
    Private Sub RibbonButton_FilterAus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonButton_FilterAus.Click
        Call FilterTree1_DeactivateFilter("")
        bFlex_Filter = False
        Call SetStatusBarLabels()
    End Sub

    ''' <summary>
    ''' Remembers the current address ID, removes the filter, then moves back to that address.
    ''' Without a current record or ID, it only removes the filter.
    ''' </summary>
    Private Sub RibbonButton_FilterRaus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonButton_FilterRaus.Click
        ' Filter aus und bleibt hier
        Dim idAdr As Integer = 0
        If Not Logic.Instance.BindingSourceAdrSB.Current Is Nothing Then
            If Logic.Instance.BindingSourceAdrSB.Current.id Is Nothing Then
                RibbonButton_FilterAus_Click(sender, e)
                Exit Sub
            Else
                idAdr = Logic.Instance.BindingSourceAdrSB.Current.id
            End If
        Else
            RibbonButton_FilterAus_Click(sender, e)
            Exit Sub
        End If
        RibbonButton_FilterAus_Click(sender, e)

        PositioniereId(idAdr)
    End Sub
    Private Delegate Sub PositioniereIdDelegate(ByVal Id As Integer)
    ''' <summary>
    ''' Runs on the UI thread. The lookup is called twice: once to test for -1 (not found, position
    ''' unchanged) and once to set the position.
    ''' </summary>
    Private Sub PositioniereId(ByVal Id As Integer)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New PositioniereIdDelegate(AddressOf PositioniereId), Id)
            Exit Sub
        End If

        If Logic.Instance.FindFirstAdrRecordWhereIDlikeWhatEver(Id) <> -1 Then
            Logic.Instance.BindingSourceAdrSB.Position = Logic.Instance.FindFirstAdrRecordWhereIDlikeWhatEver(Id)
        End If
    End Sub

    ''' <summary>
    ''' A double-click in column 0 hands over addresses when the address group is visible or in
    ''' design mode. Otherwise it opens the details pane. In other columns it enables editing unless
    ''' the user has read-only status; editing is not switched off again here.
    ''' </summary>
    Private Sub MyBechFlex_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBechFlex.DoubleClick
        Dim iCol As Integer

        iCol = MyBechFlex.HitTest().Column
        If iCol = 0 Then  ' Erste Spalte ist Cursor-Spalte?
            If RibbonGroup_Adresse.Visible Or IsDesignNET() Then
                Call RibbonButton_Take_Click(sender, e)
            Else
                If Not RibbonCheckBox_AdressenDetails.Checked Then
                    ' Dokumentation wird auf- bzw. zugeklappt
                    Me.splitGridEdit.Panel2Collapsed = False
                    Me.RibbonCheckBox_AdressenDetails.Checked = True
                End If
            End If
        Else
            If bUserVerwLeseStatus = False Then
                ' Bearbeitung ist möglich
                MyBechFlex.AllowEditing = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Presses the toggle first so RibbonToggleButton_SwitchView sees it as the active view sender.
    ''' </summary>
    Private Sub RibbonButton_SBView_Click(sender As Object, e As EventArgs) Handles RibbonButton_SBView.Click
        RibbonToggleButton_SBview.Pressed = True
        RibbonToggleButton_SwitchView(RibbonToggleButton_SBview, e)
    End Sub
End Class
