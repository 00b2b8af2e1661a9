''' <summary>
''' Editor of a single-field filter. With Filter set it changes that filter in place (FilterChanged tells whether
''' anything changed); without, OK leaves a new filter in Filter. FilterFeld preselects a field by its name
''' without table prefix.
''' </summary>
Friend Class frmSFFedit : Inherits Form
    Private ReadOnly txtName As New TextBox, cboFeld As New ComboBox, cboVergleich As New ComboBox, txtWert As New TextBox

    Public Property Filter As cSFF
    Public Property FilterChanged As Boolean
    Public Property FilterFeld As String

    Public Sub New()
        Text = Trt("Filter nach Feld")
        cboFeld.Items.AddRange(cKriterium.Felder())
        cboVergleich.Items.AddRange(cKriterium.Vergleiche)
        Dim y As Integer = FormBau.Zeile(Me, 10, Trt("Name"), txtName)
        y = FormBau.Zeile(Me, y, Trt("Feld"), cboFeld)
        y = FormBau.Zeile(Me, y, Trt("Vergleich"), cboVergleich)
        y = FormBau.Zeile(Me, y, Trt("Wert"), txtWert)
        AddHandler FormBau.Knoepfe(Me, y).Click, AddressOf btnOK_Click
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Dim k As cKriterium = If(Filter Is Nothing, New cKriterium With {.Feld = FilterFeld, .Vergleich = "="}, Filter.Kriterium)
        txtName.Text = If(Filter Is Nothing, "", Filter.Name)
        FormBau.Zeigen(k, cboFeld, cboVergleich, txtWert)
        MyBase.OnLoad(e)
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim k As cKriterium = FormBau.Lesen(cboFeld, cboVergleich, txtWert)
        If k Is Nothing Then Return
        Dim sName As String = If(txtName.Text.Trim() = "", k.ToString(), txtName.Text.Trim())
        If Filter Is Nothing Then
            Filter = New cSFF(k) With {.Name = sName}
        Else
            Dim sAlt As String = Filter.Name & vbLf & Filter.Kriterium.Text()
            Filter.Name = sName : Filter.Kriterium = k
            FilterChanged = sAlt <> sName & vbLf & k.Text()
        End If
        DialogResult = DialogResult.OK
    End Sub
End Class

''' <summary>Layout and field handling that both filter editors share.</summary>
Friend Module FormBau
    ''' <summary>A label and ctl in the row at y; gives the y of the next row.</summary>
    Friend Function Zeile(ByVal f As Form, ByVal y As Integer, ByVal sText As String, ByVal ctl As Control, Optional ByVal iHoehe As Integer = 0) As Integer
        f.Controls.Add(New Label With {.Text = sText, .Location = New Point(10, y + 3), .AutoSize = True})
        If TypeOf ctl Is ComboBox Then DirectCast(ctl, ComboBox).DropDownStyle = ComboBoxStyle.DropDownList
        ctl.SetBounds(110, y, 320, If(iHoehe > 0, iHoehe, ctl.Height))
        f.Controls.Add(ctl)
        Return y + ctl.Height + 8
    End Function

    ''' <summary>OK and Cancel in the row at y, and the dialog sized to them. OK closes once its handler sets DialogResult.</summary>
    Friend Function Knoepfe(ByVal f As Form, ByVal y As Integer) As Button
        Dim ok As New Button With {.Text = Trt("OK"), .Location = New Point(274, y + 4)}
        Dim abbrechen As New Button With {.Text = Trt("Abbrechen"), .Location = New Point(355, y + 4), .DialogResult = DialogResult.Cancel}
        f.Controls.AddRange({ok, abbrechen})
        f.AcceptButton = ok : f.CancelButton = abbrechen
        f.FormBorderStyle = FormBorderStyle.FixedDialog : f.MaximizeBox = False : f.MinimizeBox = False
        f.StartPosition = FormStartPosition.CenterParent
        f.ClientSize = New Size(440, y + 38)
        Return ok
    End Function

    ''' <summary>Shows k; its field is found with or without table prefix.</summary>
    Friend Sub Zeigen(ByVal k As cKriterium, ByVal cboFeld As ComboBox, ByVal cboVergleich As ComboBox, ByVal txtWert As TextBox)
        cboFeld.SelectedIndex = cboFeld.Items.Cast(Of String).ToList().FindIndex(
            Function(s) String.Equals(s, k.Feld, StringComparison.OrdinalIgnoreCase) OrElse s.EndsWith("." & k.Feld, StringComparison.OrdinalIgnoreCase))
        cboVergleich.SelectedIndex = Math.Max(0, Array.IndexOf(cKriterium.Vergleiche, k.Vergleich))
        txtWert.Text = k.Wert
    End Sub

    ''' <summary>The condition entered, or Nothing (with a message) while no field is chosen.</summary>
    Friend Function Lesen(ByVal cboFeld As ComboBox, ByVal cboVergleich As ComboBox, ByVal txtWert As TextBox) As cKriterium
        If cboFeld.SelectedIndex < 0 Then
            MsgBox(Trt("Bitte ein Feld auswählen."), MsgBoxStyle.Exclamation)
            Return Nothing
        End If
        Return New cKriterium With {.Feld = CStr(cboFeld.SelectedItem), .Vergleich = CStr(cboVergleich.SelectedItem), .Wert = txtWert.Text}
    End Function
End Module
