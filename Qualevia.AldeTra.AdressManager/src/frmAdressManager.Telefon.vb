' Handles the telephone-related actions of the address manager form: dialing the numbers from the
' address, contact-person and additional-address fields, saving long text when a name field loses
' focus, showing context menus on right-click, and enabling the IBAN controls by country. Each
' dial button creates a new Tapi object from one textbox's text and calls makeCall, so no call
' object is kept between clicks. txtZName1.LostFocus is handled twice: one handler saves modified
' additional-address long text, the other creates a first additional address.
Imports System.Net.WebRequestMethods
Imports bpTapi

Partial Public Class frmAdressManager
    Inherits C1.Win.C1Ribbon.C1RibbonForm

#Region "Globale Variablen"

#End Region



#Region "Delegaten"

    Private Delegate Sub SetTopMostDelegate(parDo10msXtimes As Integer)
    Private Delegate Sub ShowCaptionDelegate()

#End Region


#Region "BeginEdit"

    ''' <summary>
    ''' Saves only when the modified flag is set and the current record exists with an id above
    ''' zero. The id is also stored in the ZusAdrID field before SaveZusAdrLangtext is called.
    ''' </summary>
    Private Sub SpeicherZusLangtextIfModified()
        If bZusAdrLangtextModified Then
            If Logic.Instance.BindingSourceZusAdr.Current IsNot Nothing Then
                If Logic.Instance.BindingSourceZusAdr.Current.id > 0 Then
                    ZusAdrID = Logic.Instance.BindingSourceZusAdr.Current.id


                    SaveZusAdrLangtext(ZusAdrID)

                End If
            End If
        End If
    End Sub


#End Region


#Region "Verbinden Komponenten mit User Eingabe_Verlassen"


    Private Sub briteRo_LostFocus() Handles TextBoxName1.LostFocus
        SpeicherLangtextIfModified()

    End Sub

    ''' <summary>
    ''' txtZName1_LostFocus below subscribes to the same event, so both handlers run on each focus
    ''' loss.
    ''' </summary>
    Private Sub briteRo_ZusAdr_LostFocus() Handles txtZName1.LostFocus
        SpeicherZusLangtextIfModified()
    End Sub
#End Region

#Region "Anzeige Kontext Menu"
    Private Sub GroupBox1_MouseUp(sender As Object, e As MouseEventArgs) Handles GroupBox1.MouseUp
        If e.Button = MouseButtons.Right Then

            ' The mouse position comes from GroupBox1's event, but the menu is shown relative to
            ' ListBoxSB.
            Me.ctxMenuSB.Show(ListBoxSB, e.Location)

        End If

    End Sub
    Private Sub txtZName1_LostFocus(sender As Object, e As EventArgs) Handles txtZName1.LostFocus
        ' Runs only when a name was typed and the additional-address list is still empty. The name
        ' is kept in strName1 and written back after AddNewZusAdress, so it survives whatever that
        ' call does to the field.
        If txtZName1.Text <> "" And ListBoxZusAdress.Items.Count = 0 Then
            Dim strName1 As String = txtZName1.Text
            Logic.Instance.AddNewZusAdress()
            txtZName1.Text = strName1
        End If
    End Sub

    Private Sub GroupBox9_MouseUp(sender As Object, e As MouseEventArgs) Handles GroupBox9.MouseUp
        If e.Button = MouseButtons.Right Then

            Me.ctxMenuZusAdress.Show(ListBoxZusAdress, e.Location)
        End If

    End Sub

#End Region

#Region "Länderabhängig"

    Private Sub cmbZLand_TextChanged(sender As Object, e As EventArgs) Handles cmbZLand.TextChanged

        Try


            ' The IBAN field and its check control are enabled only when LandIsGermany returns
            ' true for the country text. On an exception the empty Catch leaves both Enabled
            ' states as they were.
            UcZIBAN1.Enabled = LandIsGermany(cmbZLand.Text)
            UcZIBANpruef.Enabled = UcZIBAN1.Enabled

        Catch




        End Try


    End Sub

#End Region


#Region "ButtonClick"


    Private Sub ButtonAnschriftDialTel1_Click(sender As Object, e As EventArgs) Handles ButtonAnschriftDialTel1.Click


        Dim z As String = TextBoxTelefon1.Text
        ' The textbox text goes to Tapi unchanged, even when empty. The other dial handlers follow
        ' the same pattern with their own field.
        Dim tapi As New Tapi(z)
        tapi.makeCall()

    End Sub

    Private Sub ButtonAnschriftDialTel2_Click(sender As Object, e As EventArgs) Handles ButtonAnschriftDialTel2.Click


        Dim z As String = TextBoxTelefon2.Text

        Dim tapi As New Tapi(z)
        tapi.makeCall()


    End Sub

    Private Sub ButtonAnschriftDialMobile_Click(sender As Object, e As EventArgs) Handles ButtonAnschriftDialMobil.Click


        Dim z As String = TextBoxMobil.Text

        Dim tapi As New Tapi(z)
        tapi.makeCall()

    End Sub

    Private Sub ButtonSachDialTel1_Click(sender As Object, e As EventArgs) Handles ButtonSachDialTel1.Click

        Dim z As String = TextBox_SB_Telefon1.Text

        Dim tapi As New Tapi(z)
        tapi.makeCall()


    End Sub

    Private Sub ButtonSachDialTel2_Click(sender As Object, e As EventArgs) Handles ButtonSachDialTel2.Click

        Dim z As String = TextBox_SB_Telefon2.Text
        Dim tapi As New Tapi(z)
        tapi.makeCall()

    End Sub


    Private Sub ButtonSachDialMobil_Click(sender As Object, e As EventArgs) Handles ButtonSachDialMobil.Click

        Dim z As String = TextBox_SB_Mobil.Text

        Dim tapi As New Tapi(z)
        tapi.makeCall()

    End Sub


    Private Sub ButtonZusatzDialTel1_Click(sender As Object, e As EventArgs) Handles ButtonZusatzDialTel1.Click


        Dim z As String = txtZTelefon1.Text

        Dim tapi As New Tapi(z)
        tapi.makeCall()


    End Sub

    Private Sub ButtonZusatzDialTel2_Click(sender As Object, e As EventArgs) Handles ButtonZusatzDialTel2.Click

        Dim tapi As New Tapi(txtZTelefon2.Text)

        tapi.makeCall()


    End Sub

    Private Sub ButtonZusatzDialMobil_Click(sender As Object, e As EventArgs) Handles ButtonZusatzDialMobil.Click

        Dim tapi As New Tapi(txtZMobil.Text)
        tapi.makeCall()

    End Sub

#End Region

    ''' <summary>
    ''' Both handlers are empty, so these events have no effect here.
    ''' </summary>
    Private Sub frmAdressManager_ControlAdded(sender As Object, e As ControlEventArgs) Handles Me.ControlAdded
    End Sub

    Private Sub MyBechFlex_Enter(sender As Object, e As EventArgs) Handles MyBechFlex.Enter
    End Sub

End Class
