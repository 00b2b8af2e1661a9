''' <summary>
''' Dialog that lets the user pick up to four search-key values, each from its own combo box that is
''' switched on by a matching checkbox, and hands them back as one delimited string. Loading fills
''' the four combos from DAL.Fill_Mic_Combo with the keys "SKZ1" to "SKZ4". Each checkbox's Click
''' handler enables or disables its combo. OK builds the result into SKZtext, sets Tag to "OK" and
''' ends the dialog through DialogResult. Cancel clears Tag and closes, so callers should check Tag
''' or DialogResult before reading SKZtext.
''' </summary>
Public Class frmMehrfachAuswahlSuchKZ

    ''' <summary>
    ''' sText has four slots, indices 0 to 3, one per search key, which cmdOK_Click fills and then
    ''' joins in index order.
    ''' </summary>
    Private sText(3) As String, lZaehler As Long, strfSKZtext As String

    Public Property SKZtext() As String
        Get
            SKZtext = strfSKZtext
        End Get
        Set(ByVal Value As String)
            strfSKZtext = Value
        End Set
    End Property

    Private Sub frmMehrfachAuswahlSuchKZ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Tag starts empty, so a caller sees "OK" only after the OK button was used.
        Me.Tag = ""

        TransForm(Me, Nothing)

        cmbSKZ1.DataSource = DAL.Fill_Mic_Combo("SKZ1")
        cmbSKZ2.DataSource = DAL.Fill_Mic_Combo("SKZ2")
        cmbSKZ3.DataSource = DAL.Fill_Mic_Combo("SKZ3")
        cmbSKZ4.DataSource = DAL.Fill_Mic_Combo("SKZ4")

        Try
            ' When GetDPIFaktor is not 1, each combo's width is raised by one and set back, so it
            ' goes through a width change but ends at its old size. Any exception here is
            ' swallowed and loading carries on.
            If GetDPIFaktor() <> 1 Then
                cmbSKZ1.Width = cmbSKZ1.Width + 1
                cmbSKZ1.Width = cmbSKZ1.Width - 1
                cmbSKZ2.Width = cmbSKZ2.Width + 1
                cmbSKZ2.Width = cmbSKZ2.Width - 1
                cmbSKZ3.Width = cmbSKZ3.Width + 1
                cmbSKZ3.Width = cmbSKZ3.Width - 1
                cmbSKZ4.Width = cmbSKZ4.Width + 1
                cmbSKZ4.Width = cmbSKZ4.Width - 1
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub chkSuchK0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSuchK0.Click
        With cmbSKZ1
            ' Checking enables, focuses and lightens the combo. Unchecking disables and grays it
            ' and clears its text.
            If chkSuchK0.Checked Then
                .Enabled = True
                .Focus()
                .BackColor = Color.WhiteSmoke
            Else
                .Enabled = False
                .Text = ""
                .BackColor = Color.Gray
            End If
        End With
    End Sub

    Private Sub chkSuchK1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSuchK1.CheckedChanged

    End Sub

    Private Sub chkSuchK1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSuchK1.Click
        With cmbSKZ2
            If chkSuchK1.Checked Then
                .Enabled = True
                .Focus()
                .BackColor = Color.WhiteSmoke
            Else
                .Enabled = False
                .Text = ""
                .BackColor = Color.Gray
            End If
        End With
    End Sub

    Private Sub chkSuchK2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSuchK2.CheckedChanged

    End Sub

    Private Sub chkSuchK2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSuchK2.Click
        With cmbSKZ3
            If chkSuchK2.Checked Then
                .Enabled = True
                .Focus()
                .BackColor = Color.WhiteSmoke
            Else
                .Enabled = False
                .Text = ""
                .BackColor = Color.Gray
            End If
        End With
    End Sub

    Private Sub chkSuchK3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSuchK3.CheckedChanged

    End Sub

    Private Sub chkSuchK3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSuchK3.Click
        With cmbSKZ4
            If chkSuchK3.Checked Then
                .Enabled = True
                .Focus()
                .BackColor = Color.WhiteSmoke
            Else
                .Enabled = False
                .Text = ""
                .BackColor = Color.Gray
            End If
        End With
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' An unchecked key gets the placeholder "-X-", so every key keeps its position in the
        ' joined result.
        If chkSuchK0.Checked Then
            sText(0) = cmbSKZ1.Text
        Else
            sText(0) = "-X-"
        End If

        If chkSuchK1.Checked Then
            sText(1) = cmbSKZ2.Text
        Else
            sText(1) = "-X-"
        End If

        If chkSuchK2.Checked Then
            sText(2) = cmbSKZ3.Text
        Else
            sText(2) = "-X-"
        End If

        If chkSuchK3.Checked Then
            sText(3) = cmbSKZ4.Text
        Else
            sText(3) = "-X-"
        End If

        Me.Tag = "OK"

        ' Every slot is followed by Chr(158). If only chkSuchK1 is checked with "A", the result is
        ' "-X-", sep, "A", sep, "-X-", sep, "-X-", sep. The text is appended to the current
        ' SKZtext, so any earlier value stays in front.
        For iZaehler As Integer = 0 To 3
            SKZtext = SKZtext & sText(iZaehler) & Chr(158)
        Next
        Me.DialogResult = DialogResult.OK ' ends ShowDialog hidden as Hide does; after Hide Mono leaves the other windows disabled

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Cancel resets Tag and leaves SKZtext unchanged.
        Me.Tag = ""
        Me.Close()

    End Sub

End Class
