' Form logic for the address database and the contact-person panel. The contact-person handlers
' keep three check boxes in step with the name, address and address fields: which contact person
' is current, whether it shares the address's location, and whether it is the contact. Most
' database actions follow one order: close the connection, change the Addresses path, run
' AdrKonvertierung where used, then call Logic.Instance.ReOpenDatabase and refresh the status bar.
' clsPost_PostReceive lets other programs query, open, reposition and close this form through
' bp_Runtime post messages. The remaining handlers launch sibling programs, run restore and
' Outlook import, and forward colour-marker clicks.
Imports bp_Export7
Imports bp_Runtime
Imports bp_GetMailAddress
Imports bp_Restore
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Ribbon
Imports bp_AdrKatWahl
Imports C1.Win.C1List
Imports C1.C1Excel
Imports C1.Win.C1Command
Imports C1.Win.C1Input
Imports bp_Backup
Imports bp_Schnelldruck
Imports bp_AdressVorgaben
Imports bp_ADR_Import
Imports bp_Etikettendruck
Imports bpTapi
Imports bp_AS_Import
Imports briteRo
Imports Qualevia.AldeTra.Allgemein.BechFlex
Imports BPCoreLib
Imports Qualevia.AldeTra.AdressManager.Common
Imports Qualevia.AldeTra.AdressManager.Common.CustomBusinessObjects

Partial Public Class frmAdressManager
    Inherits C1.Win.C1Ribbon.C1RibbonForm


    ' Übergabe-Parameter

    Private Sub TextBox_SB_Name_LostFocus(sender As Object, e As EventArgs) Handles TextBox_SB_Name.LostFocus

        ' When IsDesignNET() returns False, On Error Resume Next makes any error in the lines
        ' below skip silently to the next statement instead of leaving this handler.
        If IsDesignNET() = False Then On Error Resume Next

        ' The name is copied into the contact field only while that check box is ticked and the
        ' name is non-empty, so clearing the name never wipes the contact.
        If CheckBox_SB_Ansprechpartner.Checked And TextBox_SB_Name.Text <> "" Then TextBoxAnspr.Text = TextBox_SB_Name.Text

        If CheckBox_SB_AktSB.Checked Then
            ' The SB_NAME cell of the current grid row is written only when its value differs, so
            ' leaving the field unchanged puts no new value into the grid.
            If MyBechFlex.GetData(MyBechFlex.Row, MyBechFlex.Cols("SB_NAME").Index) <> TextBox_SB_Name.Text Then MyBechFlex.SetData(MyBechFlex.GetCellRange(MyBechFlex.Row, MyBechFlex.Cols("SB_NAME").Index), TextBox_SB_Name.Text)
        End If

        ' Changes are saved only for a real name: an empty field or the translated placeholder
        ' "Neuer Sachbearbeiter" is not saved.
        If TextBox_SB_Name.Text <> "" And TextBox_SB_Name.Text <> Trt("Neuer Sachbearbeiter") Then Logic.Instance.SaveChanges()
    End Sub

    ''' <summary>
    ''' Re-derives the contact check box on every edit so it shows whether the name still matches
    ''' TextBoxAnspr; while the name is empty the box keeps its previous state.
    ''' </summary>
    Private Sub TextBox_SB_Name_TextChanged(sender As Object, e As EventArgs) Handles TextBox_SB_Name.TextChanged
        If TextBox_SB_Name.Text <> "" Then
            If TextBoxAnspr.Text = TextBox_SB_Name.Text Then
                CheckBox_SB_Ansprechpartner.Checked = True
            Else
                CheckBox_SB_Ansprechpartner.Checked = False
            End If
        End If
    End Sub

    Private Sub TabEdit_Click(sender As Object, e As EventArgs) Handles TabEdit.Click
        ' A current address with id 0 gets the contact check box cleared; any other id re-applies
        ' the name-to-contact copy when that box is ticked.
        If CLng(Logic.Instance.BindingSourceAdrSB.Current.id) <> 0 Then
            If CheckBox_SB_Ansprechpartner.Checked And TextBox_SB_Name.Text <> "" Then TextBoxAnspr.Text = TextBox_SB_Name.Text
        Else
            CheckBox_SB_Ansprechpartner.Checked = False
        End If

        ' The bank-code, bank and BIC combo boxes are filled only when one of these two tabs is
        ' shown. Each list is filled only while it is still empty, so later visits do not reload
        ' it.
        If TabEdit.SelectedTab Is TabPageZusAngaben Or TabEdit.SelectedTab Is TabPageZusAdresse Then
            If cBox_BLZ.ListCount = 0 Then FillComboBox_BLZ()
            If cBox_Bank.ListCount = 0 Then FillComboBox_Bank()
            If cBox_BIC.ListCount = 0 Then FillComboBox_BIC()
        End If
    End Sub

    ''' <summary>
    ''' Sets the "current contact person" check box by comparing the selected item of
    ''' BindingSourceSB with the AKT_SB_ID of the current address. It does nothing when no address
    ''' is current.
    ''' </summary>
    Private Sub SetHakenAktuellerSB()

        Dim SBHome As Integer
        Dim SB As ISachbearbeiter

        If Logic.Instance.BindingSourceAdrSB.Current IsNot Nothing Then

            SBHome = Logic.Instance.BindingSourceAdrSB.Current.id
            SB = Logic.Instance.BindingSourceSB.Current

            ' Wenn Sachbearbeiter NOTHING ist
            If SB Is Nothing Then
                ' With no selected item, all state tied to the current contact person is reset,
                ' including the contact check box set earlier by SetHakenGleicheAdresse.
                lb_Akt_SB_ID.Text = "0"
                CheckBox_SB_AktSB.Checked = False
                CheckBox_SB_Ansprechpartner.Checked = False
                Exit Sub
            End If

            Dim intSBID As Integer = SB.SB_ID

            ' Example: SB_ID 7 with AKT_SB_ID 7 ticks the box. With AKT_SB_ID 3 the box is cleared
            ' and lb_Akt_SB_ID is set back to "0".
            If SB.SB_ID > 0 AndAlso SB.SB_ID = Logic.Instance.BindingSourceAdrSB.Current.AKT_SB_ID Then ' a new SB (0) is not the current one of an address without (0)
                CheckBox_SB_AktSB.Checked = True
            Else
                CheckBox_SB_AktSB.Checked = False

                If lb_Akt_SB_ID.Text <> "0" Then lb_Akt_SB_ID.Text = "0"
            End If
        End If
    End Sub

    'Prüft, welche Felder für einen SB mit der Adresse identisch sind.
    Private Sub SetHakenGleicheAdresse()

        Dim s As String = TextBox_SB_BemerkungHoch.Text

        ' The box is ticked only when all three fields match exactly, text for text; a difference
        ' in any one of postcode, place or street clears it.
        If cmbSB_PLZ.Text = cmbPLZ.Text And cmbSB_Ort.Text = cmbOrt.Text And TextBox_SB_Strasse.Text = TextBoxStrasse.Text Then
            CheckBox_SB_GleicheAdresse.Checked = True
        Else
            CheckBox_SB_GleicheAdresse.Checked = False
        End If

        ' Ticked only when contact and name are equal and the name is non-empty, so two empty
        ' fields do not count as a match.
        CheckBox_SB_Ansprechpartner.Checked = (TextBoxAnspr.Text = TextBox_SB_Name.Text And TextBox_SB_Name.Text <> "")
    End Sub

    Private Sub ListBoxSB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBoxSB.SelectedIndexChanged
        ' The order matters: SetHakenAktuellerSB runs second and can clear the contact check box
        ' that SetHakenGleicheAdresse has just set.
        SetHakenGleicheAdresse()
        SetHakenAktuellerSB()
    End Sub

    Private Sub TextBox_SB_BemerkungHoch_TextChanged(sender As Object, e As EventArgs) Handles TextBox_SB_BemerkungHoch.TextChanged
        SetHakenGleicheAdresse()
    End Sub

    Private Sub TextBoxStrasse_LostFocus(sender As Object, e As EventArgs) Handles TextBoxStrasse.LostFocus
        ' The id of the current address is passed to DAL.Instance.Pruef_SB_GleicheAdresse after
        ' the street field loses focus.
        Dim idSB As Integer = 0

        idSB = Logic.Instance.BindingSourceAdrSB.Current.id
        DAL.Instance.Pruef_SB_GleicheAdresse(idSB)

    End Sub

    ''' <summary>
    ''' Handles post messages; only those whose receiver subtype is "ADRESSMANAGER" are acted on.
    ''' IF_RUNNING answers through bSendBack, STARTSHOW shows the form and may switch the database
    ''' and move to an address, and CLOSE or CLOSEALL from the program that opened the form
    ''' schedules its closing.
    ''' </summary>
    Private Sub clsPost_PostReceive(ByRef eSenderType As bp_Runtime.enumPOST_SenderType, ByRef sSenderSubType As String, ByRef lSenderID As Integer, ByRef eReceiverType As bp_Runtime.enumPOST_ReceiverType, ByRef sReceiverSubType As String, ByRef lReceiverID As Integer, ByRef eMessageType As bp_Runtime.enumPOST_MessageType, ByRef lMessageID As Integer, ByRef bMessageToNetwork As Boolean, ByRef sDB_Source As String, ByRef sDB_IDList As String, ByRef vTag As Object, ByRef eCLIP_StorageArea As bp_Runtime.enumCLIP_StorageArea, ByRef bSendBack As Boolean)
        If sReceiverSubType = "ADRESSMANAGER" Then
            If (vTag.ToString() = "IF_RUNNING") Then
                ' Setting the ByRef bSendBack flag is the reply that tells the sender this form is
                ' running.
                bSendBack = True
            ElseIf (vTag.ToString() = "STARTSHOW") Then
                ' The sender's subtype becomes Modulkennung. A later CLOSE or CLOSEALL is honoured
                ' only when it comes from that same subtype.
                Modulkennung = sSenderSubType
                If sDB_Source Is Nothing OrElse sDB_Source.Length = 0 Then

                    ' An empty sDB_Source carries no database or address, so the form is only
                    ' brought to the front and given the module name as caption.
                    Call Start_Timer("FORM_SETACTIVEWINDOWTHREAD")
                    Caption = Modulkennung
                    ShowCaption()
                Else
                    ' sDB_Source must hold at least five fields separated by Chr(158): module,
                    ' address id, database path, view mode and wanted contact-person id, plus an
                    ' optional sixth field for the caption. With fewer than five fields the index
                    ' lookups below raise an exception.
                    Dim list() As String = sDB_Source.Split(Chr(158))
                    Modulkennung = list(0)
                    AdressID = list(1) ' Zum Positionieren
                    DatabasePath = list(2) ' Zum Wechseln der Datenbank
                    ViewMode = list(3)
                    SBIDwanted = list(4)
                    If list.Length > 5 Then Caption = list(5)

                    Dim strDbPath = list(2)
                    Dim strActDbPath = DbPath.GetDbPath(DbPath.DatabaseEnum.Addresses)
                    ' The paths are compared case-insensitively, so "C:\Daten\A.BP3AD" and
                    ' "c:\daten\a.bp3ad" count as the same file and nothing is reloaded. Only a
                    ' real change closes the connection, switches the path, converts and reopens
                    ' the data.
                    If UCase(strActDbPath) <> UCase(strDbPath) Then
                        DatabaseWrapper.Instance.CloseDbConnection()
                        Qualevia.AldeTra.AdressManager.Common.DbPath.ChangeDbPath(Qualevia.AldeTra.AdressManager.Common.DbPath.DatabaseEnum.Addresses, strDbPath)
                        AdrKonvertierung()
                        Logic.Instance.ReOpenDatabase()
                        bFlex_Filter = False
                        SetStatusBarLabels()
                    End If

                    ShowCaption()

                    ' positionieren
                    Dim Positioniere_Vordergrund As New System.Threading.Thread(AddressOf PositioniereId)
                    ' PositioniereId runs on a separate thread and receives AdressID as its start
                    ' argument, so this handler goes on to start the activation timer without
                    ' waiting for it.
                    Positioniere_Vordergrund.Start(AdressID)
                    Start_Timer("FORM_SETACTIVEWINDOWTHREAD")
                End If

            ElseIf (eSenderType = bp_Runtime.enumPOST_SenderType.enumPostSender_Program AndAlso eReceiverType = bp_Runtime.enumPOST_ReceiverType.enumPostReceiver_Program AndAlso (vTag.ToString() = "CLOSE" Or vTag.ToString() = "CLOSEALL") AndAlso Me.Modulkennung = sSenderSubType) Then

                ' Closing is not done inside this callback. Timer1 is armed with a 300 ms
                ' interval, and its tag ends as "CLOSE" after it has been enabled.
                Timer1.Tag = ""
                Timer1.Interval = 300
                Timer1.Enabled = True
                Timer1.Tag = "CLOSE"
            End If
        End If
    End Sub

    Private Sub menuBtn_OpenDB_Click(sender As Object, e As EventArgs) Handles menuBtn_OpenDB.Click, RibbonButton_OpenDB.Click
        Dim strDb As String
        Using ofdOpenDb As New System.Windows.Forms.OpenFileDialog
            With ofdOpenDb
                .InitialDirectory = WinPfad("Adressen", False)
                .Filter = Trt("Adress-Datenbank") & " *.BP3AD|*.BP3AD|" & Trt("Adress-Datenbank") & " *.BP3DB|*.BP3DB|" & Trt("alle Dateien") & " (*.*)|*.*"
                ' Cancelling the dialog leaves the handler before the connection is closed, so the
                ' open database stays untouched.
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    strDb = .FileName
                Else
                    Exit Sub
                End If
            End With
        End Using
        ' The order is close connection, switch path, convert, then reopen. ReOpenDatabase must
        ' come after ChangeDbPath so it loads the newly chosen file.
        Qualevia.AldeTra.AdressManager.Common.DatabaseWrapper.Instance.CloseDbConnection()
        Qualevia.AldeTra.AdressManager.Common.DbPath.ChangeDbPath(Qualevia.AldeTra.AdressManager.Common.DbPath.DatabaseEnum.Addresses, strDb)
        AdrKonvertierung()
        ' Veranlassen, dass auch Mac-Module über die Datenbank-Änderung informiert werden
        Call Setze_UserverwLeseStatus(strDb)
        Call SETAdressEditierStatus()
        Logic.Instance.ReOpenDatabase()
        Dim clsPost As bp_Post = Nothing
        If clsPost Is Nothing Then clsPost = New bp_PostClass
        Dim sParameter As Object
        Dim sSenderSubType As String
        sParameter = Modulkennung
        ' The notification carries the new Addresses path as its parameter and "bp_DB_Path" as the
        ' receiver subtype, with the user as sender and subtype "ADR".
        sParameter = Qualevia.AldeTra.AdressManager.Common.DbPath.GetDbPath(Qualevia.AldeTra.AdressManager.Common.DbPath.DatabaseEnum.Addresses)
        sSenderSubType = Modulkennung
        Call clsPost.PostSend(enumPOST_SenderType.enumPostSender_User, "ADR", 0, enumPOST_ReceiverType.enumPostReceiver_Program, "bp_DB_Path", 0, _
                                enumPOST_MessageType.enumPostMsgTyp_Notification, 0, False, sSenderSubType, "", sParameter, enumCLIP_StorageArea.enumCLIP_STORAGEAREA_NULL, False, False)
        bFlex_Filter = False
        SetStatusBarLabels()
        ' bp_PostClass is released with ReleaseComObject when it is a COM object, so the reference
        ' is freed at once rather than at a later garbage collection.
        If System.Runtime.InteropServices.Marshal.IsComObject(clsPost) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(clsPost)
    End Sub

    Private Sub menuBtn_OpenOrigDB_Click(sender As Object, e As EventArgs) Handles menuBtn_OpenOrigDB.Click, RibbonButton_OpenOrigDB.Click
        Dim strDb As String
        Qualevia.AldeTra.AdressManager.Common.DatabaseWrapper.Instance.CloseDbConnection()
        ' Switches back to ADRESSEN.BP3DB in the Adressen folder returned by WinPfad, with no file
        ' dialog.
        strDb = WinPfad("Adressen", False) & "ADRESSEN.BP3DB"
        Qualevia.AldeTra.AdressManager.Common.DbPath.ChangeDbPath(Qualevia.AldeTra.AdressManager.Common.DbPath.DatabaseEnum.Addresses, strDb)
        Logic.Instance.ReOpenDatabase()
        bFlex_Filter = False
        SetStatusBarLabels()
    End Sub

    Private Sub menuBtn_NewDB_Click(sender As Object, e As EventArgs) Handles menuBtn_NewDB.Click, RibbonButton_NeueDB.Click
        Dim strDb As String

        Using clsSave As New SaveFileDialog
            clsSave.Title = Trt("Neue Zusatz-Adressdatenbank anlegen unter")
            clsSave.InitialDirectory = WinPfad("Adressen", False)
            clsSave.Filter = Trt("Adress-Datenbank") & " *.BP3AD|*.BP3AD|" & Trt("alle Dateien") & " (*.*)|*.*"
            If clsSave.ShowDialog = Windows.Forms.DialogResult.OK Then
                strDb = clsSave.FileName
            Else
                Exit Sub
            End If
        End Using

        ' DateiVorhandenOrStruktur is called with the chosen file and "ADRSTRUK.BP3DB" before the
        ' path is switched to the new file.
        Call DateiVorhandenOrStruktur(strDb, "ADRSTRUK.BP3DB")

        Qualevia.AldeTra.AdressManager.Common.DbPath.ChangeDbPath(Qualevia.AldeTra.AdressManager.Common.DbPath.DatabaseEnum.Addresses, strDb)
        Logic.Instance.ReOpenDatabase()
        SetStatusBarLabels()
    End Sub

    Private Sub menuBtn_SaveAddresses_Click(sender As Object, e As EventArgs) Handles menuBtn_SaveAddresses.Click, RibbonButton_AdressenSpeichernUnter.Click
        Dim strIDList As String = ""
        Dim strDBneu = ""

        Using clsSave As New SaveFileDialog
            ' With no rows selected the whole database is saved. With exactly one selected row the
            ' user decides. With two or more, only the selected rows are saved. The dialog's Tag
            ' holds the current database path when saving all and an empty string when saving a
            ' selection.
            If MyBechFlex.Rows.Selected.Count = 0 Then
                clsSave.Title = Trt("Adressdatei speichern unter")
                clsSave.Tag = Qualevia.AldeTra.AdressManager.Common.DbPath.GetDbPath(Qualevia.AldeTra.AdressManager.Common.DbPath.DatabaseEnum.Addresses)
            Else
                If MyBechFlex.Rows.Selected.Count = 1 Then
                    ' Any result other than 1, 2 or 3 matches no case, so the dialog keeps its
                    ' defaults, the ID list stays empty and CreateNewAdrDatabase is still called.
                    Select Case Alle_Markierte_OrCancel()
                        Case 1 ' alle speichern
                            clsSave.Title = Trt("Adressdatei speichern unter")
                            clsSave.Tag = Qualevia.AldeTra.AdressManager.Common.DbPath.GetDbPath(Qualevia.AldeTra.AdressManager.Common.DbPath.DatabaseEnum.Addresses)
                        Case 2 ' nur markierte speichern
                            clsSave.Title = Trt("Selektierte Adressen speichern in neue Datei")
                            clsSave.Tag = ""
                            Dim strRechnungDBtemp = Qualevia.AldeTra.AdressManager.Common.DbPath.GetDbPath(Qualevia.AldeTra.AdressManager.Common.DbPath.DatabaseEnum.Addresses)
                            ' The ids of the selected rows are joined with "," into strIDList,
                            ' which CreateNewAdrDatabase receives below.
                            strIDList = Logic.Instance.MakeIDListAdressen_with_Sep(MyBechFlex.Rows.Selected, False, ",")
                        Case 3 ' Abbruch
                            Exit Sub
                    End Select
                Else
                    clsSave.Title = Trt("Selektierte Adressen speichern in neue Datei")
                    clsSave.Tag = ""
                    Dim strRechnungDBtemp = Qualevia.AldeTra.AdressManager.Common.DbPath.GetDbPath(Qualevia.AldeTra.AdressManager.Common.DbPath.DatabaseEnum.Addresses)
                    strIDList = Logic.Instance.MakeIDListAdressen_with_Sep(MyBechFlex.Rows.Selected, False, ",")
                End If
            End If
            ' strDBneu starts empty and is only handed to CreateNewAdrDatabase before this line,
            ' so it can become non-empty only through that call. A False result forces it back to
            ' empty.
            If Not Logic.Instance.CreateNewAdrDatabase(strDBneu, clsSave, strIDList) Then strDBneu = ""

        End Using

        ' Wenn ok.
        If strDBneu.Length > 0 Then
            ' The form switches to the newly written file only when CreateNewAdrDatabase reported
            ' success and left a path.
            Qualevia.AldeTra.AdressManager.Common.DbPath.ChangeDbPath(Qualevia.AldeTra.AdressManager.Common.DbPath.DatabaseEnum.Addresses, strDBneu)
            Logic.Instance.ReOpenDatabase()
        End If
    End Sub

    ''' <summary>
    ''' Shows a three-button question and returns the button number. The caller treats 1 as save
    ''' all, 2 as save the marked address and 3 as cancel, matching the "#"-separated button labels.
    ''' </summary>
    Private Function Alle_Markierte_OrCancel() As Integer
        ' The default of 3 means cancel, so a failure in the bp_Misc call is treated like the
        ' Abbruch button.
        Dim lRes As Integer = 3
        Dim objBPMisc As bp_Runtime.bp_Misc = Nothing
        Try
            objBPMisc = New bp_Runtime.bp_MiscClass
            lRes = objBPMisc.Message(Trt("Es ist nur eine Adresse markiert. Wollen Sie alle Adressen speichern?") &
                                     "#" & Trt("Ja") &
                                     "#" & Trt("markierte Adresse") &
                                     "#" & Trt("Abbruch"),
                                     Trt("Adressen speichern"), vbQuestion, "", False)
        Catch ex As Exception
            'Nö
        Finally
            ' The bp_Misc object is released in Finally, so it is freed whether Message returned
            ' or threw.
            If Not objBPMisc Is Nothing Then
                If Runtime.InteropServices.Marshal.IsComObject(objBPMisc) Then Runtime.InteropServices.Marshal.ReleaseComObject(objBPMisc)
            End If
            objBPMisc = Nothing
        End Try
        Return lRes
    End Function

    ''' <summary>
    ''' Each colour button passes itself as sender, so RibbonMenu_SetColorMarkers receives the
    ''' button that was clicked.
    ''' </summary>
    Private Sub RibbonButton_Orange_Click(sender As Object, e As EventArgs) Handles RibbonButton_Orange.Click
        RibbonMenu_SetColorMarkers(sender, e)
    End Sub

    Private Sub RibbonButton_Gelb_Click(sender As Object, e As EventArgs) Handles RibbonButton_Gelb.Click
        RibbonMenu_SetColorMarkers(sender, e)
    End Sub

    Private Sub RibbonButton_Blau_Click(sender As Object, e As EventArgs) Handles RibbonButton_Blau.Click
        RibbonMenu_SetColorMarkers(sender, e)
    End Sub

    Private Sub RibbonButton_Gruen_Click(sender As Object, e As EventArgs) Handles RibbonButton_Gruen.Click
        RibbonMenu_SetColorMarkers(sender, e)
    End Sub

    Private Sub RibbonButton_Rot_Click(sender As Object, e As EventArgs) Handles RibbonButton_Rot.Click
        RibbonMenu_SetColorMarkers(sender, e)
    End Sub

    Private Sub RibbonButton_DeleteColor_Click(sender As Object, e As EventArgs) Handles RibbonButton_DeleteColor.Click
        RibbonMenu_SetColorMarkers(sender, e)
    End Sub

#Region "Ribbon Buttons Extras"
    Private Sub RibbonMenuBtn_RuecklesenDatensicherung_Click(sender As Object, e As EventArgs) Handles RibbonMenuBtn_RuecklesenDatensicherung.Click
        ' Runs only while bUserVerwLeseStatus is False. The connection is closed before RestoreADR
        ' and opened again only after conversion, so the database file is not held open during the
        ' restore.
        If bUserVerwLeseStatus = False Then
            ' Die Zugriffstests wurden ausgelassen, da die Datenbank(Dateiname) geändert wird
            DatabaseWrapper.Instance.CloseDbConnection()
            Dim objRestoreApp As RestoreApp = New RestoreAppClass
            objRestoreApp.RestoreADR()
            If objRestoreApp IsNot Nothing Then
                If System.Runtime.InteropServices.Marshal.IsComObject(objRestoreApp) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objRestoreApp)
                objRestoreApp = Nothing
            End If
            'Wird bei Zugriffstest konvertiert
            Me.Cursor = Cursors.WaitCursor
            ' The restored file goes through AdrKonvertierung before the connection is reopened
            ' and the data reloaded.
            AdrKonvertierung()
            ' Standalone:
            DatabaseWrapper.Instance.OpenDbConnection(Qualevia.AldeTra.AdressManager.Common.DbPath.DatabaseEnum.Addresses)
            Logic.Instance.ReOpenDatabase()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub RibbonMenuBtn_SperrkennzeichenLoeschen_Click(sender As Object, e As EventArgs) Handles RibbonMenuBtn_SperrkennzeichenLoeschen.Click
        DAL.Instance.Sperrkennzeichen_Reset()
    End Sub

    Private Sub RibbonMenuBtn_AdressübernahmeOutlookALL_Click(sender As Object, e As EventArgs) Handles RibbonMenuBtn_AdressübernahmeOutlookALL.Click
        Dim clsAdr As clsGetMailAddressClass
        If bUserVerwLeseStatus = False Then
            clsAdr = New clsGetMailAddressClass
            ' The importer writes into the database currently set for Addresses, and
            ' ReOpenDatabase afterwards reloads it with the imported entries.
            clsAdr.AdressDateiName = Qualevia.AldeTra.AdressManager.Common.DbPath.GetDbPath(Qualevia.AldeTra.AdressManager.Common.DbPath.DatabaseEnum.Addresses)
            clsAdr.Replicate_Outlook()
            Logic.Instance.ReOpenDatabase()
        End If
    End Sub

    Private Sub RibbonButtonXXXModuleModulstart_Click(sender As Object, e As EventArgs) Handles RibbonButton_StartProjektOrg.Click, RibbonButton_StartAVA.Click, RibbonButton_StartKoMa.Click, RibbonButton_StartRB.Click, RibbonButton_StartKoPla.Click, RibbonButton_StartProjKosAusw.Click, RibbonButton_StartDokumanager.Click, RibbonButton_StartDataNorm.Click, RibbonButton_StartAdressen.Click, RibbonButton_StartListGen.Click, RibbonButton_StartStammtexte.Click, RibbonButton_StartEleKat.Click
        Dim Parameter As String = ""
        ' The Tag of the clicked ribbon item selects which program to start. A tag not listed
        ' below leaves ProgrammPfad empty, and nothing is started.
        Dim StartTag As String = DirectCast(sender, RibbonItem).Tag.ToString()
        Dim ProgrammPfad As String = ""
        Dim pProg2gen As String = ""

        Select Case StartTag
            Case "PROORG"
                ProgrammPfad = WinPfad("PROGRAMM", False) & "Projektverwaltung.exe"
                ' Parameter is never changed from "", so every branch starts its program with no
                ' command-line arguments.
                pProg2gen = Parameter
            Case "AVA"
                ProgrammPfad = WinPfad("PROGRAMM", False) & "ava.exe"
                pProg2gen = Parameter
            Case "KOMA"
                ProgrammPfad = WinPfad("PROGRAMM", False) & "obj.exe"
                pProg2gen = Parameter
            Case "RAUMBUCH"
                ProgrammPfad = WinPfad("PROGRAMM", False) & "Raumbuch.exe"
                pProg2gen = Parameter
            Case "KPL"
                ' Kostenplanung and bpEleStarter are located through GetEXEmitPfad; the other
                ' programs are looked up in the PROGRAMM folder from WinPfad.
                ProgrammPfad = GetEXEmitPfad("Kostenplanung.exe")
                pProg2gen = Parameter
            Case "PROKOS"
                ProgrammPfad = WinPfad("PROGRAMM", False) & "ProKos.exe"
                pProg2gen = Parameter
            Case "DOKU"
                ProgrammPfad = WinPfad("PROGRAMM", False) & "BechTexte32.exe"
                pProg2gen = Parameter
            Case "DATANORM"
                ProgrammPfad = WinPfad("PROGRAMM", False) & "Datanorm.exe"
                pProg2gen = ""
            Case "ADR"
                ProgrammPfad = WinPfad("PROGRAMM", False) & "AdrLoader.exe"
                pProg2gen = ""
            Case "DESGEN"
                ProgrammPfad = WinPfad("PROGRAMM", False) & "DesGen32.exe"
                pProg2gen = ""
            Case "STAMMTEXTE"
                ProgrammPfad = WinPfad("PROGRAMM", False) & "stammtext32.exe"
                pProg2gen = ""
            Case "ELEKAT"
                ProgrammPfad = GetEXEmitPfad("bpEleStarter.exe")
                pProg2gen = ""
        End Select

        If ProgrammPfad <> "" Then
            ' A missing executable only produces a message box showing the full path; no start is
            ' attempted.
            If System.IO.File.Exists(ProgrammPfad) = False Then
                MsgBox(Trt("Programm nicht verfügbar!") & vbLf & ProgrammPfad, vbInformation + vbSystemModal, Trt(GlobalAppName))
            Else
                Dim pinfo As New ProcessStartInfo(ProgrammPfad, pProg2gen)
                ' UseShellExecute set to True makes the shell start the executable.
                pinfo.UseShellExecute = True
                System.Diagnostics.Process.Start(pinfo)
            End If
        End If
    End Sub

#End Region

    Private Sub RibbonCheckBox_HierarchiebaumSortierung_Click(sender As Object, e As EventArgs) Handles RibbonCheckBox_HierarchiebaumSortierung.Click
        ' A ticked box opens the left pane to a width of 292; an unticked box narrows it to 1,
        ' which hides the pane in effect without removing it.
        If (RibbonCheckBox_HierarchiebaumSortierung.Checked) Then
            splitLeftRight.SplitterDistance = 292
        Else
            splitLeftRight.SplitterDistance = 1
        End If
    End Sub


End Class
