''' <summary>
''' Lets the user edit extended options of the address manager and writes them back only when the
''' dialog is closed through OK. The central settings are two text masks, one for addresses and one
''' that also allows SB fields. In them, field names stand in braces, and line breaks and tabs are
''' stored as {13}, {10} and {9}. The load handler fills both field lists before LoadData reads the
''' masks, check boxes, four column names and the default search field, decoding the masks to
''' control characters and replacing invalid ones with built-in defaults. One text box shows either
''' mask, the option buttons swap its content with the two mask fields, and SaveData encodes the
''' masks again, splitting any over 254 characters into numbered entries.
''' </summary>
Public Class frmErwOptionen

#Region "Name-Deklaration"

    Private bUnload As Boolean
    Private sAdrToClipMask As String
    Private sSBToClipMask As String
    ''' <summary>
    ''' Tells which mask the text box currently shows: 0 for the address mask, 1 for the SB mask; it
    ''' starts at 0 because LoadData puts the address mask into the box.
    ''' </summary>
    Private iOLD_FieldListMask As Integer
    ''' <summary>
    ''' Set only by the OK button; FormClosing saves only when it is True, so Cancel or closing the
    ''' window otherwise discards all edits.
    ''' </summary>
    Private bSave As Boolean
    ''' <summary>
    ''' Shared key path that LoadData and SaveData set before each group of reads or writes;
    ''' sGetClipMaskFromINI and SaveDataMoreThan254Zeichen use it without setting it, so it must
    ''' already point to the ExtendedOptions key when they run.
    ''' </summary>
    Private sRegKey As String
    ''' <summary>
    ''' Comma-separated list of allowed field names, filled in the load handler before LoadData,
    ''' because mask validation compares each braced name against this list and sSBFieldList.
    ''' </summary>
    Private sAdrFieldList As String
    Private sSBFieldList As String

    Private Const MSG_NORMAL_CLIPBOARD As String = "Felder aktivieren zur Übernahme in die Zwischenablage / Word"
    Private Const MSG_ERROR_CLIPBOARD As String = "Fehlerhafte Feldangabe..."

    ''' <summary>
    ''' True until the SB mask is shown for the first time, so its validation and default
    ''' replacement happen once and later switches keep the user's edits.
    ''' </summary>
    Private bTestSBEinstellung As Boolean

#End Region


#Region "Daten laden / Speichern"

    Private Sub LoadData()
        sRegKey = "Adress-Manager\ExtendedOptions"
        Dim sAdrToClipMaskDefault As String
        Dim iDefaultFieldForSearchName As Integer

        ' Built-in address mask used when the stored one contains an unknown field name; its
        ' {13}{10} codes are decoded below like a stored mask.
        sAdrToClipMaskDefault = "{ADR.Bezeichnung}{13}{10}{ADR.Name1}{13}{10}{ADR.Name2}{13}{10}{ADR.Strasse}{13}{10}{13}{10}{ADR.PLZ} {ADR.Ort}{13}{10}{13}{10}{ADR.Telefon1}{13}{10}{ADR.Telefax}{13}{10}{ADR.Mobil}{13}{10}"
        sAdrToClipMask = sGetClipMaskFromINI(True)
        sSBToClipMask = sGetClipMaskFromINI(False)

        bTestSBEinstellung = True

        ' "{" & 13 & "}" builds the text {13}, so each code is turned into the control character
        ' it names; SaveData does the reverse before writing.
        sAdrToClipMask = Replace(sAdrToClipMask, "{" & 13 & "}", vbCr)
        sAdrToClipMask = Replace(sAdrToClipMask, "{" & 10 & "}", vbLf)
        sAdrToClipMask = Replace(sAdrToClipMask, "{" & 9 & "}", vbTab)

        sSBToClipMask = Replace(sSBToClipMask, "{" & 13 & "}", vbCr)
        sSBToClipMask = Replace(sSBToClipMask, "{" & 10 & "}", vbLf)
        sSBToClipMask = Replace(sSBToClipMask, "{" & 9 & "}", vbTab)

        tbFieldListMask.Text = sAdrToClipMask

        ' Runs the check in check-only mode because the form is not visible yet during loading;
        ' only the address mask is checked here, the SB mask is checked on its first selection.
        If Not CallOK_tbFieldListMask_Change(True) Then
            sAdrToClipMask = sAdrToClipMaskDefault

            sAdrToClipMask = Replace(sAdrToClipMask, "{" & 13 & "}", vbCr)
            sAdrToClipMask = Replace(sAdrToClipMask, "{" & 10 & "}", vbLf)
            sAdrToClipMask = Replace(sAdrToClipMask, "{" & 9 & "}", vbTab)

            tbFieldListMask.Text = sAdrToClipMask
        End If


        sRegKey = "Adress-Manager\AdrList"
        ' CBool converts the stored text, so "1" gives a checked box and "0" an unchecked one; "1"
        ' or "0" is passed as the third argument of each read.
        Me.chkAutoColViewBySort.Checked = CBool(Bechwin_Eintrag(sRegKey, "AutoColViewBySort", "1"))
        Me.chkAutoColViewByFilter.Checked = CBool(Bechwin_Eintrag(sRegKey, "AutoColViewByFilter", "1"))
        Me.chkFlexToolTip.Checked = CBool(Bechwin_Eintrag(sRegKey, "FlexToolTip", "1"))
        Me.chkDynamicResize.Checked = CBool(Bechwin_Eintrag(sRegKey, "ResizeDynamic", "1"))


        Me.chkConfigInProgPath.Checked = CBool(Bechwin_Eintrag(sRegKey, "ConfigInProgPath", "0"))
        Me.chkZusatzSpaltenZeigen.Checked = CBool(Bechwin_Eintrag(sRegKey, "ZusatzSpaltenZeigen", "0"))
        Me.CheckBoxTapi.Checked = CBool(Bechwin_Eintrag(sRegKey, "TapiAktiv", "0"))

        Dim sZwischenspeicher As String = ""

        ' The four column names come back joined by Chr(158); SaveData writes each name followed
        ' by Chr(158), so the split yields five parts, the last one empty, and the code needs at
        ' least four.
        sZwischenspeicher = DAL.Instance.ReadSpaltenNamen1_4()

        If sZwischenspeicher.Length > 0 Then
            Dim sFieldnames() As String = sZwischenspeicher.Split(Chr(158))
            Me.txtFeldName1.Text = sFieldnames(0)
            Me.txtFeldName2.Text = sFieldnames(1)
            Me.txtFeldName3.Text = sFieldnames(2)
            Me.txtFeldName4.Text = sFieldnames(3)
        End If

        sRegKey = "Adress-Manager\AdrEdit"
        iDefaultFieldForSearchName = Bechwin_Eintrag(sRegKey, "DefaultFieldForSearchName", "1")

        ' A True comparison is -1 in VB, so multiplying by -1 gives 1 and a checked box; a stored
        ' 1 checks the first box, 2 the second, and 0 or any other value leaves both unchecked.
        cbDefaultFieldForSearchName0.Checked = (iDefaultFieldForSearchName = 1) * -1

        cbDefaultFieldForSearchName1.Checked = (iDefaultFieldForSearchName = 2) * -1

    End Sub

    Private Sub SaveData()

        sRegKey = "Adress-Manager\ExtendedOptions"

        ' The text box holds only the mask of the selected option button, so its current text is
        ' copied back into that mask before both are encoded.
        If obFieldListMaskSelection0.Checked Then
            sAdrToClipMask = tbFieldListMask.Text
        Else
            sSBToClipMask = tbFieldListMask.Text
        End If

        sAdrToClipMask = Replace(sAdrToClipMask, vbCr, "{" & 13 & "}")
        sAdrToClipMask = Replace(sAdrToClipMask, vbLf, "{" & 10 & "}")
        sAdrToClipMask = Replace(sAdrToClipMask, vbTab, "{" & 9 & "}")


        sSBToClipMask = Replace(sSBToClipMask, vbCr, "{" & 13 & "}")
        sSBToClipMask = Replace(sSBToClipMask, vbLf, "{" & 10 & "}")
        sSBToClipMask = Replace(sSBToClipMask, vbTab, "{" & 9 & "}")

        ' Masks over 254 characters go into numbered pieces; a short mask still clears the second
        ' entry, because the reader stops at the first empty piece and would otherwise append
        ' leftover text from an earlier long mask.
        If Len(sAdrToClipMask) > 254 Then
            Call SaveDataMoreThan254Zeichen(True, sAdrToClipMask)
        Else
            Bechwin_Schreiben(sRegKey, "AdrToClipMask", sAdrToClipMask)
            Bechwin_Schreiben(sRegKey, "AdrToClipMask2", "")
        End If

        If Len(sSBToClipMask) > 254 Then
            Call SaveDataMoreThan254Zeichen(False, sSBToClipMask)
        Else
            Bechwin_Schreiben(sRegKey, "SBToClipMask", sSBToClipMask)
            Bechwin_Schreiben(sRegKey, "SBToClipMask2", "")
        End If


        sRegKey = "Adress-Manager\AdrList"
        Bechwin_Schreiben(sRegKey, "AutoColViewBySort", Me.chkAutoColViewBySort.Checked)
        Bechwin_Schreiben(sRegKey, "AutoColViewByFilter", Me.chkAutoColViewByFilter.Checked)
        Bechwin_Schreiben(sRegKey, "FlexToolTip", Me.chkFlexToolTip.Checked)
        Bechwin_Schreiben(sRegKey, "ResizeDynamic", Me.chkDynamicResize.Checked)

        Bechwin_Schreiben(sRegKey, "ConfigInProgPath", Me.chkConfigInProgPath.Checked)
        Bechwin_Schreiben(sRegKey, "ZusatzSpaltenZeigen", Me.chkZusatzSpaltenZeigen.Checked)
        Bechwin_Schreiben(sRegKey, "TapiAktiv", Me.CheckBoxTapi.Checked)


        ' Four names, each followed by Chr(158), including after the last one, which is the format
        ' LoadData splits.
        Dim datenspeicher As System.Text.StringBuilder = New System.Text.StringBuilder

        datenspeicher.Append(txtFeldName1.Text.ToString)
        datenspeicher.Append(Chr(158))
        datenspeicher.Append(txtFeldName2.Text.ToString)
        datenspeicher.Append(Chr(158))
        datenspeicher.Append(txtFeldName3.Text.ToString)
        datenspeicher.Append(Chr(158))
        datenspeicher.Append(txtFeldName4.Text.ToString)
        datenspeicher.Append(Chr(158))

        DAL.Instance.WriteSpaltenNamen1_4(datenspeicher.ToString)

        sRegKey = "Adress-Manager\AdrEdit"

        Dim iDefaultFieldForSearchName As Long

        ' 0 means neither box is checked; if both were checked, 2 would win, but the two click
        ' handlers keep at most one checked.
        iDefaultFieldForSearchName = 0
        If cbDefaultFieldForSearchName0.Checked Then iDefaultFieldForSearchName = 1
        If cbDefaultFieldForSearchName1.Checked Then iDefaultFieldForSearchName = 2

        Bechwin_Schreiben(sRegKey, "DefaultFieldForSearchName", iDefaultFieldForSearchName)

    End Sub

    ''' <summary>
    ''' Splits the encoded mask into 254-character pieces: the first goes under the plain key name,
    ''' the rest under the name plus 2, 3 and so on. A 600-character mask gives pieces of 254, 254
    ''' and 92 characters under AdrToClipMask, AdrToClipMask2 and AdrToClipMask3, and AdrToClipMask4
    ''' is written empty.
    ''' </summary>
    Public Sub SaveDataMoreThan254Zeichen(ByVal bAdr As Boolean, ByVal sTextToClipMask As String)

        Dim iCount As Long
        Dim sTextAbschnitt As String
        Dim sINI_Key As String

        sTextAbschnitt = sTextToClipMask

        If bAdr Then
            sINI_Key = "AdrToClipMask"
        Else
            sINI_Key = "SBToClipMask"
        End If


        Do While sTextAbschnitt <> ""
            iCount = iCount + 1

            If Len(sTextAbschnitt) > 254 Then
                ' Mid is 1-based, so characters 1 to 254 form this piece and Mid(..., 255) keeps
                ' the rest for the next pass.
                sTextToClipMask = Mid(sTextAbschnitt, 1, 254)
                sTextAbschnitt = Mid(sTextAbschnitt, 255)
            Else
                sTextToClipMask = sTextAbschnitt
                sTextAbschnitt = ""
            End If

            If iCount = 1 Then
                Bechwin_Schreiben(sRegKey, sINI_Key, sTextToClipMask)
            Else
                Bechwin_Schreiben(sRegKey, sINI_Key & iCount, sTextToClipMask)
            End If

        Loop
        ' An empty piece after the last one ends the mask, so pieces of a longer earlier mask are
        ' not read back.
        Bechwin_Schreiben(sRegKey, sINI_Key & (iCount + 1), "")

    End Sub

    ''' <summary>
    ''' Joins the pieces written by SaveDataMoreThan254Zeichen: the plain key first, then key2, key3
    ''' and so on until a piece is empty. If the plain key is empty, the result is empty and no
    ''' further pieces are read.
    ''' </summary>
    Private Function sGetClipMaskFromINI(ByVal bAdr As Boolean) As String

        Dim iCount As Long
        Dim sTextAbschnitt As String
        Dim sTextToClipMask As String = ""
        Dim sINI_Key As String

        If bAdr Then
            sINI_Key = "AdrToClipMask"
        Else
            sINI_Key = "SBToClipMask"
        End If

        ' Zunächst testen, ob als erster Absatz noch etwas eingetragen ist
        sTextToClipMask = Bechwin_Eintrag(sRegKey, sINI_Key, sTextToClipMask)

        If sTextToClipMask <> "" Then
            iCount = 1
            ' Any non-empty start value lets the loop run; the real end is the Exit Do on the
            ' first empty piece.
            sTextAbschnitt = "TEST"

            Do While sTextAbschnitt <> ""
                iCount = iCount + 1
                sTextAbschnitt = Bechwin_Eintrag(sRegKey, sINI_Key & iCount, "")

                If sTextAbschnitt = "" Then
                    Exit Do
                End If

                sTextToClipMask = sTextToClipMask & sTextAbschnitt
            Loop

        End If

        sGetClipMaskFromINI = sTextToClipMask

    End Function

    ''' <summary>
    ''' Checks every braced name in the text box against both field lists. Check-only mode returns
    ''' False on the first unknown name. Otherwise the name is selected and an error message is
    ''' shown, while the result stays True. When the form is hidden and not in check-only mode, it
    ''' returns False without checking.
    ''' </summary>
    Private Function CallOK_tbFieldListMask_Change(Optional ByVal bNurPruefen As Boolean = False) As Boolean

        Dim sFieldsContent As String
        Dim lStart As Long
        Dim lEnd As Long
        Dim sLastFieldName As String
        Dim bOK As Boolean

        bOK = False

        If Not (Me.Visible Or bNurPruefen) Then
            CallOK_tbFieldListMask_Change = bOK
            Exit Function
        End If

        bOK = True

        sFieldsContent = tbFieldListMask.Text

        lStart = 1

        Do While True
            lStart = InStr(lStart, sFieldsContent, "{", CompareMethod.Text)
            ' The closing brace is looked for after the opening one; without it, the name runs to
            ' the end of the text.
            lEnd = InStr(lStart + 1, sFieldsContent, "}", CompareMethod.Text)
            If lStart = 0 Then
                Exit Do
            End If
            If lEnd = 0 Then
                sLastFieldName = Mid(sFieldsContent, lStart + 1)
            Else
                sLastFieldName = Mid(sFieldsContent, lStart + 1, lEnd - lStart - 1)
            End If

            ' Wrapping the joined lists and the name in commas matches whole entries only. For
            ' "{ADR.Ort} {Foo}", ADR.Ort is found and Foo is not, so the check stops at Foo.
            ' Address and SB names are accepted in either mask.
            If InStr(1, "," & sAdrFieldList & "," & sSBFieldList & ",", "," & sLastFieldName & ",") = 0 Then

                If bNurPruefen Then
                    bOK = False
                Else
                    ' SelectionStart is 0-based while InStr is 1-based; the selection covers the
                    ' opening brace and the name but not the closing brace.
                    tbFieldListMask.SelectionStart = lStart - 1
                    tbFieldListMask.SelectionLength = Len(sLastFieldName) + 1
                    ' Keeps the previous message text in the Tag before the error text replaces
                    ' it.
                    lbMessage.Tag = lbMessage.Text
                    ' A stored language value below 2 shows the German text unchanged; any other
                    ' value passes it through Trt.
                    If CInt(Bechwin_Eintrag("Programm Version", "Sprache", "1")) < 2 Then
                        lbMessage.Text = MSG_ERROR_CLIPBOARD
                    Else
                        lbMessage.Text = Trt(MSG_ERROR_CLIPBOARD)
                    End If

                    tbFieldListMask.Focus()
                    Beep()
                End If
                CallOK_tbFieldListMask_Change = bOK
                Exit Function
            End If
            If lEnd = 0 Then
                Exit Do
            End If
            lStart = lEnd
        Loop

        ' Reached only when every name is known, which resets the message and its background even
        ' in check-only mode.
        If CInt(Bechwin_Eintrag("Programm Version", "Sprache", "1")) < 2 Then
            lbMessage.Text = MSG_NORMAL_CLIPBOARD
        Else
            lbMessage.Text = Trt(MSG_NORMAL_CLIPBOARD)
        End If

        lbMessage.BackColor = Color.LightGray

        CallOK_tbFieldListMask_Change = bOK

    End Function

#End Region

    Private Sub frmErwOptionen_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If bSave Then
            Call SaveData()
        End If
    End Sub

    Private Sub frmErwOptionen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Must be filled before LoadData, which validates the stored mask against these lists.
        sAdrFieldList = "ADR.AdrNr,ADR.Suchname,ADR.Bezeichnung,ADR.Name1,ADR.Name2,ADR.Strasse,ADR.Postfach,ADR.Land,ADR.PLZ,ADR.Ort,ADR.Ansprechpartner,ADR.Telefon1,ADR.Telefon2,ADR.Mobil,ADR.EMail,ADR.Internet,ADR.BLZ,ADR.Bank,ADR.Konto,ADR.Bankeinzug,ADR.Briefanrede,ADR.Hinweis,ADR.GebDat,ADR.SKZ1,ADR.SKZ2,ADR.SKZ3,ADR.SKZ4,ADR.Aktualisierung,ADR.Feld1,ADR.Feld2,ADR.Feld3,ADR.Feld4,ADR.Telefax,ADR.Steuernummer,ADR.TypBezeichnung,ADR.TypAdrID"
        sAdrFieldList = sAdrFieldList & ",ADR.IBAN,ADR.BIC"

        sSBFieldList = "SB.SB_Titel,SB.SB_Name,SB.SB_Strasse,SB.SB_Postfach,SB.SB_Land,SB.SB_PLZ,SB.SB_Ort,SB.SB_Telefon1,SB.SB_Telefon2,SB.SB_Telefax,SB.SB_Mobil,SB.SB_Email,SB.SB_Internet,SB.SB_BriefAnrede,SB.SB_Abteilung,SB.SB_GebDat,SB.SB_Hinweis,SB.Aktualisierung"

        Dim iCount As Integer
        Dim sAdrFieldName, sSBFieldName As String

        iCount = 0

        Call TransForm(Me, Nothing)

        Do While True

            iCount = iCount + 1
            ' Takes entries by 1-based position until an empty result, so an empty entry in the
            ' list would end filling early.
            sAdrFieldName = String_ExtractFromList(sAdrFieldList, iCount, ",", 0)

            If sAdrFieldName = "" Then
                Exit Do
            End If

            Me.lstAdrFields.Items.Add(sAdrFieldName)

        Loop

        iCount = 0
        Do While True

            iCount = iCount + 1
            sSBFieldName = String_ExtractFromList(sSBFieldList, iCount, ",", 0)

            If sSBFieldName = "" Then
                Exit Do
            End If

            Me.lstSBFields.Items.Add(sSBFieldName)

        Loop

        ' Runs last because validation inside LoadData needs both field lists.
        Call LoadData()


    End Sub

    Private Sub tbFieldListMask_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tbFieldListMask.DragDrop

        Dim sFieldname As String

        If e.Data.GetDataPresent(DataFormats.StringFormat) Then
            ' A zero-length selection makes the drop insert at the caret set by DragOver instead
            ' of replacing text.
            tbFieldListMask.SelectionLength = 0
            sFieldname = CStr(e.Data.GetData(DataFormats.StringFormat))
            tbFieldListMask.SelectedText = "{" & sFieldname & "}"
        End If

    End Sub

    ''' <summary>
    ''' Accepts only string data, which is what the field list drag supplies.
    ''' </summary>
    Private Sub tbFieldListMask_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tbFieldListMask.DragEnter

        If e.Data.GetDataPresent(DataFormats.StringFormat) Then
            e.Effect = DragDropEffects.Copy Or DragDropEffects.Scroll
        Else
            e.Effect = DragDropEffects.None
        End If


    End Sub

    Private Sub tbFieldListMask_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tbFieldListMask.DragOver

        ' Moves the caret under the mouse while dragging, so the drop inserts where the pointer
        ' is.
        tbFieldListMask.SelectionStart = GetCaretIndexFromPoint(tbFieldListMask, e.X, e.Y)
        tbFieldListMask.SelectionLength = 0
        tbFieldListMask.Focus()


    End Sub

    ''' <summary>
    ''' The drag coordinates are screen coordinates and are converted to the box first.
    ''' GetCharIndexFromPosition cannot return the position after the last character, so a point
    ''' right of the last character's left edge moves the index one further. For "abc", such a point
    ''' gives 2, then 3, which appends at the end.
    ''' </summary>
    Private Function GetCaretIndexFromPoint(ByVal box As TextBox, ByVal x As Integer, ByVal y As Integer) As Integer

        Dim pos As Point

        pos = box.PointToClient(New Point(x, y))

        GetCaretIndexFromPoint = box.GetCharIndexFromPosition(pos)

        If GetCaretIndexFromPoint = box.Text.Length - 1 Then
            Dim loc As Point = box.GetPositionFromCharIndex(GetCaretIndexFromPoint)
            If pos.X > loc.X Then
                GetCaretIndexFromPoint = GetCaretIndexFromPoint + 1
            End If
        End If

    End Function

    Private Sub lstAdrFields_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstAdrFields.MouseDown

        ' Puts the selected field name into the drag data as a string, which DragEnter and
        ' DragDrop expect.
        Dim bSaveData As New DataObject

        If lstAdrFields.SelectedItem Is Nothing Then Exit Sub
        bSaveData.SetData(lstAdrFields.SelectedItem.ToString)
        lstAdrFields.DoDragDrop(bSaveData, DragDropEffects.Copy)

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        bSave = True
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Stores the shown text into the mask that was displayed, then shows the SB mask and enables
    ''' its field list. On the first switch, an SB mask that fails the check is replaced by a
    ''' default that mixes address and SB fields.
    ''' </summary>
    Private Sub obFieldListMaskSelection1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles obFieldListMaskSelection1.Click

        Dim sToClipMaskDefault As String

        Select Case iOLD_FieldListMask

            Case 0
                sAdrToClipMask = tbFieldListMask.Text
            Case 1
                sSBToClipMask = tbFieldListMask.Text

            Case 2

        End Select

        Me.lstSBFields.Enabled = True
        tbFieldListMask.Text = sSBToClipMask

        If bTestSBEinstellung And Not CallOK_tbFieldListMask_Change(True) Then
            sToClipMaskDefault = "{ADR.Bezeichnung}{13}{10}{ADR.Name1}{13}{10}{ADR.Name2}{13}{10}{ADR.Strasse}{13}{10}{13}{10}{ADR.PLZ} {ADR.Ort}{13}{10}{13}{10}Zu Hd. {SB.SB_Titel} {SB.SB_Name}{13}{10}"

            sSBToClipMask = sToClipMaskDefault

            sSBToClipMask = Replace(sSBToClipMask, "{" & 13 & "}", vbCr)
            sSBToClipMask = Replace(sSBToClipMask, "{" & 10 & "}", vbLf)
            sSBToClipMask = Replace(sSBToClipMask, "{" & 9 & "}", vbTab)

            tbFieldListMask.Text = sSBToClipMask
        End If

        bTestSBEinstellung = False
        iOLD_FieldListMask = 1

    End Sub

    ''' <summary>
    ''' Stores the shown text into the mask that was displayed, then shows the address mask; the SB
    ''' field list is disabled because this mask is filled from the address fields.
    ''' </summary>
    Private Sub obFieldListMaskSelection0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles obFieldListMaskSelection0.Click

        Select Case iOLD_FieldListMask

            Case 0
                sAdrToClipMask = tbFieldListMask.Text

            Case 1
                sSBToClipMask = tbFieldListMask.Text
            Case 2

        End Select
        Me.lstSBFields.Enabled = False
        tbFieldListMask.Text = sAdrToClipMask

        iOLD_FieldListMask = 0

    End Sub

    ''' <summary>
    ''' Keeps the two search-name boxes exclusive while still allowing both to be unchecked, which
    ''' SaveData writes as 0.
    ''' </summary>
    Private Sub cbDefaultFieldForSearchName0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDefaultFieldForSearchName0.Click

        If cbDefaultFieldForSearchName0.Checked Then
            cbDefaultFieldForSearchName1.Checked = False
        End If

    End Sub

    Private Sub cbDefaultFieldForSearchName1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDefaultFieldForSearchName1.Click

        If cbDefaultFieldForSearchName1.Checked Then
            cbDefaultFieldForSearchName0.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Toggling has no immediate effect; the box state is written to TapiAktiv by SaveData when the
    ''' form closes after OK.
    ''' </summary>
    Private Sub CheckBoxTapi_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxTapi.CheckedChanged

    End Sub
End Class
