''' <summary>
''' Computes and checks IBANs in a Windows Forms control. The calc button reads country, bank code
''' and account number from the properties and builds the IBAN with IBANCalc. It stores the result
''' in sIBAN, shows a disclaimer or a failure message, then raises myIBANberechnet. The check button
''' instead validates the existing sIBAN with IBANOK. Both routines reduce a long digit string
''' modulo 97 through ModuloBig. bIcon4Pruefung picks at layout time which of the two buttons is
''' visible, and mouse-down on either is forwarded as myMouseDown.
''' </summary>
Public Class ucIBAN

    ''' <summary>
    ''' Raised after every calc click, including when the result is empty.
    ''' </summary>
    Public Event myIBANberechnet As System.EventHandler
    Public Event myMouseDown As System.EventHandler

    Private _bIcon4Pruefung As Boolean
    Public Property bIcon4Pruefung() As Boolean
        Get
            Return _bIcon4Pruefung
        End Get
        Set(ByVal value As Boolean)
            _bIcon4Pruefung = value
        End Set
    End Property

    Private _sIBAN As String = ""
    Public Property sIBAN() As String
        Get
            Return _sIBAN
        End Get
        Set(ByVal value As String)
            _sIBAN = value
        End Set
    End Property
    ''' <summary>
    ''' Also restored to "DE" by the calc click whenever it has been cleared.
    ''' </summary>
    Private _sLand As String = "DE"
    Public Property sLand() As String
        Get
            Return _sLand
        End Get
        Set(ByVal value As String)
            _sLand = value
        End Set
    End Property
    Private _sBLZ As String = ""
    Public Property sBLZ() As String
        Get
            Return _sBLZ
        End Get
        Set(ByVal value As String)
            _sBLZ = value
        End Set
    End Property
    Private _sKtoNr As String = ""
    Public Property sKtoNr() As String
        Get
            Return _sKtoNr
        End Get
        Set(ByVal value As String)
            _sKtoNr = value
        End Set
    End Property

    Private Sub btnIBAN_Click(sender As Object, e As System.EventArgs) Handles btnIBAN.Click

        'Land nicht angegeben -> DE annehmen
        If _sLand = "" Then _sLand = "DE"

        Dim s As String = IBANCalc(_sLand, _sBLZ, _sKtoNr)

        sIBAN = s

        ' "" als Übergabe, wenn fehlerhaft
        IBANMessage(Not sIBAN = "")

        RaiseEvent myIBANberechnet(Me, e)

    End Sub

    ''' <summary>
    ''' IBAN für das ISO-Standardverfahren korrekt bei Deutsche Bank, Commerzbank u. Berliner Bank
    '''        -- ohne Gewähr --
    '''         Unterkontonummern für Commerzbank u. Berliner Bank müssen eingegeben werden, sonst stimmt IBAN 
    '''         nicht
    ''' </summary>
    ''' <param name="parLand">2 Stellen -- z.B. "DE"</param>
    ''' <param name="parBLZ">BLZ</param>
    ''' <param name="parKtoNr">KTO</param>
    ''' <remarks>Standard für Deutschland siehe 
    ''' http://www.iso.org/iso/country_codes/iso_3166_code_lists/country_names_and_code_elements.htm
    ''' </remarks>
    Public Function IBANCalc(parLand As String, parBLZ As String, parKtoNr As String,
                             Optional ByVal nBLZMaxLen As Integer = 8, Optional ByVal nKTOMaxLen As Integer = 10) As String
        ' Any runtime error jumps to L0 and returns Nothing, leaving Me.sIBAN as it was.
        On Error GoTo L0

        ' An empty country, bank code or account number gives "" without changing Me.sIBAN.
        If parLand = "" Or parBLZ = "" Or parKtoNr = "" Then
            Return ""
        End If

        Dim sIBAN As String = ""
        Dim sChar As String = ""
        Dim sVorzifferDes As String = ""
        Dim i As Integer = 0
        Dim sVorziffer As String = ""
        Dim sNzero As String = New String("0", nBLZMaxLen)
        Dim sKzero As String = New String("0", nKTOMaxLen)

        Ersetz(parBLZ, " ", "", CompareMethod.Text)
        Ersetz(parKtoNr, " ", "", CompareMethod.Text)

        ' Country plus placeholder check digits "00", bank code padded with trailing zeros (or
        ' cut) to 8 places, account right-aligned with leading zeros to 10. Example
        ' DE/37040044/532013000 gives "DE00370400440532013000".
        sIBAN = parLand & "00" & _Left(parBLZ & sNzero, nBLZMaxLen) & _Right(sKzero & parKtoNr, nKTOMaxLen)
        ' Moves the first four characters to the end: "370400440532013000DE00".
        sIBAN = _Right(sIBAN, Len(sIBAN) - 4) & _Left(sIBAN, 4)

        For i = 1 To Len(sIBAN)
            sChar = _Mid(sIBAN, i, 1)

            ' Only uppercase A-Z (codes 65-90) become 10-35, so D becomes 13 and E becomes 14,
            ' giving "370400440532013000131400"; digits pass through.
            If Asc(sChar) > 64 And Asc(sChar) < 91 Then sChar = CStr(CInt(Asc(sChar)) - 55)
            sVorziffer = sVorziffer & sChar

        Next


        Dim dividend As Object = sVorziffer

        Dim quotient As Object
        Dim rest As Object

        ' Check digits are 98 minus the remainder, so they range from 2 to 98; the example gives
        ' 89.
        quotient = 98 - ModuloBig(dividend, 97)
        ' Pads a one-digit result, e.g. 5 becomes "05".
        rest = _Right("0" & quotient, 2)
        ' Replaces the trailing "00" placeholder with the computed check digits.
        sVorziffer = _Left(sVorziffer, Len(sVorziffer) - 2) & rest
        ' Moves the last six digits (the country as two number pairs plus the check digits) back
        ' to the front: "131489370400440532013000".
        sVorziffer = _Right(sVorziffer, 6) & _Left(sVorziffer, Len(sVorziffer) - 6)


        ' Turns the first two number pairs back into letters by adding 55 (13 to D, 14 to E),
        ' giving "DE89370400440532013000".
        sVorzifferDes = Chr(Val(_Left(sVorziffer, 2)) + 55) & Chr(Val(Mid(sVorziffer, 3, 2)) + 55) & _Right(sVorziffer, Len(sVorziffer) - 4)

        ' The built value is re-validated; a failing value returns "" and clears the property.
        If IBANOK(sVorzifferDes) Then
            IBANCalc = sVorzifferDes
            Me.sIBAN = sVorzifferDes
        Else
            IBANCalc = ""
            Me.sIBAN = ""
        End If
        Exit Function

L0:
    End Function

    ''' <summary>
    ''' Long division over a decimal string: each chunk is the previous remainder prefixed to the
    ''' next digits, so numbers beyond Long's range work. Example "12345" mod 97: 123 leaves 26, 264
    ''' leaves 70, 705 leaves 26. An empty string returns 0.
    ''' </summary>
    Private Function ModuloBig(ByVal ZahlString As String, ByVal Divisor As Long) As Long
        Dim Bereich As Long
        Dim BBorg As Long
        Dim BB As Long
        Dim Quotient As Long
        Dim Rest As Long
        Dim Buffer As String = ""

        Bereich = 1
        BBorg = 1

        While (BBorg <= Len(ZahlString))

            ' Rest starts at 0, so the first chunk is just the leading digits.
            BB = Val(Rest & Mid(ZahlString, Bereich, BBorg - Bereich + 1))
            ' Digits keep being added to the chunk until it reaches the divisor.
            If (BB >= Divisor) Then

                Quotient = Int(BB / Divisor)
                Rest = BB - (Quotient * Divisor)
                Buffer = Buffer & Quotient
                Bereich = BBorg + 1
                BBorg = Bereich

            Else

                If (Buffer <> "") Then
                    Buffer = Buffer & "0"
                End If

                BBorg = BBorg + 1

            End If
        End While

        ' Trailing digits that never reached the divisor form the final remainder, e.g. "5"
        ' returns 5.
        If (Bereich <= Len(ZahlString)) Then
            Rest = Val(Rest & Mid(ZahlString, Bereich))
        End If

        ModuloBig = Rest

    End Function

    'Funktion IBANOK
    Public Function IBANOK(ByVal parIBAN As String) As Boolean

        ' Spaces are ignored, and fewer than five remaining characters is invalid.
        Dim sIBAN As String = Replace(parIBAN, " ", "")
        If Len(sIBAN) < 5 Then
            IBANOK = False
            Exit Function
        End If
        ' Moves country and check digits to the end before conversion.
        sIBAN = Mid$(sIBAN, 5) + Mid$(sIBAN, 1, 4)
        For ibuch As Long = 65 To 90
            ' Text comparison also converts lowercase letters; A becomes 10 and Z becomes 35.
            sIBAN = Replace(sIBAN, Chr(ibuch), CStr(ibuch - 64 + 9), 1, -1, CompareMethod.Text)
        Next ibuch
        ' Valid when the whole number leaves remainder 1 modulo 97; no length or country rule is
        ' checked.
        IBANOK = (ModuloBig(sIBAN, 97) = 1)

    End Function


    ''' <summary>zeigt immer wieder MsgBox: "Haftungsausschluss"</summary>
    Private Sub IBANMessage(Optional ByVal bHatErrechnet As Boolean = True)

        ' The failure message is shown every time, and the disclaimer is skipped.
        If bHatErrechnet = False Then
            MsgBox("IBAN " & Trt("konnte nicht ermittelt werden!"), MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "IBAN " & Trt("errechnen"))
            Exit Sub
        End If
        ' A Static local in an instance method keeps its value per control instance between calls.
        Static bt As String
        ' Loaded only while still empty.
        If bt = "" Then
            bt = Bechwin_Eintrag("Allg-Opts", "IBAN-Hinweis", "")
        End If
        ' The disclaimer is suppressed only when the stored value equals today's date as
        ' yyyy/MM/dd.
        If bt <> Format(Today, "yyyy/MM/dd") Then
            Dim sTitel As String = ""
            Dim bCheckbox As Boolean = False
            sTitel = Trt("Hinweis gelesen") & " - " & Trt("heute nicht mehr anzeigen")

            clsMisc_Message(vbLf & Trt("Die ermittelte IBAN wurde nach dem Standardverfahren für Deutschland errechnet und muss vom Anwender geprüft werden!") & vbLf & vbLf & Trt("Unterkontonummern müssen eingegeben werden") & " " & Trt("z.B.") & " " & Trt("für") & " Commerzbank inkl. Ex-Dresdner Bank, Deutsche Bank", "OK", "", "", "", Trt("Haftungsausschluss") & " IBAN", MsgBoxStyle.Information, sTitel, bCheckbox, "")
            ' bCheckbox is passed by reference; if it comes back True, today's date is saved and
            ' cached so the disclaimer stays hidden until the next day.
            If bCheckbox = True Then
                Bechwin_Schreiben("Allg-Opts", "IBAN-Hinweis", Format(Today, "yyyy/MM/dd"))
                bt = Format(Today, "yyyy/MM/dd")
            End If
        End If

    End Sub

    Private Function clsMisc_Message(ByVal sMsg As String, sButton1 As String, sButton2 As String, sButton3 As String, sButton4 As String, ByVal sCaption As String, Optional ByVal nQuestionIcon As Integer = vbOKOnly + vbQuestion, Optional ByVal sChk As String = "", Optional ByRef bChecked As Boolean = False, Optional ByVal sButton5 As String = "") As Integer
        ' If the late-bound object cannot be created, nothing is shown and 0 is returned.
        On Error Resume Next

        Dim objMisc As Object = CreateObject("bp_Runtime.bp_Misc")
        If objMisc IsNot Nothing Then
            ' The first two buttons are always appended, even when empty, e.g. "OK" and "" give
            ' "#OK#"; buttons three to five only when not empty.
            Dim sButtons As String = "#" & sButton1 & "#" & sButton2
            If sButton3 <> "" Then sButtons = sButtons & "#" & sButton3
            If sButton4 <> "" Then sButtons = sButtons & "#" & sButton4
            If sButton5 <> "" Then sButtons = sButtons & "#" & sButton5
            clsMisc_Message = objMisc.Message(sMsg & sButtons, sCaption, nQuestionIcon, sChk, bChecked)
            objMisc = Nothing
        End If
    End Function


    'NET-Version
    '   SubString holt Strings innerhalb der klammer, beginnen bei 0 statt 1
    '   ansonsten alles 1:1 übernommen
    ''' <summary>
    ''' Nach Code aus Bedingungsgenerator_neu
    ''' Liefert sText rechts abgeschnitten mit nLen Zeichen.
    ''' </summary>
    ''' <param name="sText">Text, der links abgeschnitten werden soll.</param>
    ''' <param name="nLen">Zeichenanzahl die abgeschnitten werden soll.</param>
    ''' <returns>String</returns>
    Private Function _Left(ByVal sText As String, ByVal nLen As Integer) As String
        ' A length beyond the text returns the whole text.
        If nLen > sText.Length Then nLen = sText.Length
        Return sText.Substring(0, nLen)
    End Function

    ''' <summary>
    ''' Nach Code aus Bedingungsgenerator_neu
    ''' Liefert sText rechts abgeschnitten mit nLen Zeichen.
    ''' </summary>
    ''' <param name="sText">Text, der rechts abgeschnitten werden soll.</param>
    ''' <param name="nLen">Zeichenanzahl die abgeschnitten werden soll.</param>
    ''' <returns>String</returns>
    Private Function _Right(ByVal sText As String, ByVal nLen As Integer) As String
        ' Returns the last nLen characters, or the whole text when nLen is too large.
        If nLen > sText.Length Then nLen = sText.Length
        Return sText.Substring(sText.Length - nLen)
    End Function

    ''' <summary>
    ''' Liefert einen Teiltext aus sText.
    ''' </summary>
    ''' <param name="sText">Text, aus dem ein Teil zurückgegeben werden soll.</param>
    ''' <param name="nStart">Startindex (1-basiert).</param>
    ''' <param name="nLen">Zeichenanzahl die zurückgegeben werden soll.</param>
    ''' <returns>Object</returns>
    Private Function _Mid(ByVal sText As String, ByVal nStart As Integer, Optional ByVal nLen As Integer = 0) As Object
        ' nStart is 1-based, and a start past the end gives "".
        If nStart > sText.Length Then Return ""
        ' An overlong request returns everything from nStart, e.g. _Mid("ABC", 2, 5) gives "BC".
        If nStart + nLen - 1 > sText.Length Then Return sText.Substring(nStart - 1)
        ' nLen 0 means up to the end of the text.
        If nLen = 0 Then nLen = sText.Length - nStart + 1
        Return sText.Substring(nStart - 1, nLen)
    End Function

    Private Sub ucIBAN_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        ToolTip1.Hide(btnIBAN)
    End Sub

    Private Sub ucIBAN_Layout(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        ' Exactly one of the two buttons is visible at any time.
        If _bIcon4Pruefung Then
            btnIBAN.Visible = False
        Else
            btnIBAN.Visible = True
        End If
        btnIBANPruef.Visible = Not btnIBAN.Visible

    End Sub

    Private Sub btnIBANPruef_Click(sender As Object, e As System.EventArgs) Handles btnIBANPruef.Click
        If IBANOK(sIBAN) Then
            Dim s As String = ""
            ' Only a bank code of at least five characters that does not appear in the IBAN adds
            ' the note.
            If Len(sBLZ) >= 5 Then
                If InStr(sIBAN, sBLZ) = 0 Then
                    s = vbLf & Trt("Hinweis") & ": " & vbLf & Trt("Die BLZ ist jedoch nicht enthalten") & ": " & sBLZ
                End If
            End If
            MsgBox(Trt("Prüfung erfolgreich:") & vbLf & sIBAN & s, vbOKOnly + vbInformation + vbSystemModal, Trt("Korrektes IBAN-Format"))
        Else
            MsgBox(Trt("Kein korrektes IBAN-Format!") & vbLf & sIBAN, vbOKOnly + vbCritical + vbSystemModal, Trt("IBAN-Format"))
        End If
    End Sub
    Private Sub btnIBAN_MouseEnter(sender As Object, e As EventArgs) Handles btnIBAN.MouseEnter, btnIBANPruef.MouseEnter
        ' The tooltip follows the mode, so it appears on whichever button is visible.
        If bIcon4Pruefung Then
            ToolTip1.Show(Trt("IBAN-Format prüfen"), btnIBANPruef)
        Else
            ToolTip1.Show(Trt("IBAN errechnen nach Standardverfahren - ohne Gewähr"), btnIBAN)
        End If
    End Sub
    Private Sub btnIBAN_MouseLeave(sender As Object, e As EventArgs) Handles btnIBAN.MouseLeave, btnIBANPruef.MouseLeave
        ' Hides the tooltip of the button actually left.
        ToolTip1.Hide(DirectCast(sender, System.Windows.Forms.Control))
    End Sub
    Private Sub btnIBANPruef_MouseLeave(sender As Object, e As EventArgs) Handles btnIBAN.MouseLeave
        ToolTip1.Hide(btnIBAN)
    End Sub

    Private Sub btnIBAN_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnIBAN.MouseDown
        ' Forwards the original MouseEventArgs, but with the control itself as sender.
        RaiseEvent myMouseDown(Me, e)
    End Sub
    Private Sub btnIBANPruef_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnIBANPruef.MouseDown
        RaiseEvent myMouseDown(Me, e)
    End Sub

End Class
