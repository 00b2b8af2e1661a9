''' <summary>
''' Editor of a multi-field filter: a name and a list of conditions, each joined to the one before by AND or OR.
''' With Filter set it changes that filter in place (FilterChanged tells whether anything changed); without, OK
''' leaves a new filter in Filter.
''' </summary>
Friend Class frmMFFedit : Inherits Form
    Private ReadOnly txtName As New TextBox, lstKriterien As New ListBox, cboVerknuepfung As New ComboBox
    Private ReadOnly cboFeld As New ComboBox, cboVergleich As New ComboBox, txtWert As New TextBox
    ''' <summary>
    ''' Working copy of the conditions; Filter.Liste is only replaced on OK, so Cancel leaves an
    ''' existing filter as it was.
    ''' </summary>
    Private ReadOnly lKriterien As New List(Of cKriterium)

    Public Property Filter As cMFF
    Public Property FilterChanged As Boolean

    Public Sub New()
        Text = Trt("Erweiterte Filter")
        cboVerknuepfung.Items.AddRange({"AND", "OR"})
        cboFeld.Items.AddRange(cKriterium.Felder())
        cboVergleich.Items.AddRange(cKriterium.Vergleiche)
        ' Each Zeile call places its row at y and returns the y of the next row, so the rows stack
        ' in the order written; the condition list is given a fixed height of 95.
        Dim y As Integer = FormBau.Zeile(Me, 10, Trt("Name"), txtName)
        y = FormBau.Zeile(Me, y, Trt("Bedingungen"), lstKriterien, 95)
        y = FormBau.Zeile(Me, y, Trt("Verknüpfung"), cboVerknuepfung)
        y = FormBau.Zeile(Me, y, Trt("Feld"), cboFeld)
        y = FormBau.Zeile(Me, y, Trt("Vergleich"), cboVergleich)
        y = FormBau.Zeile(Me, y, Trt("Wert"), txtWert)
        Dim btnNeu As New Button With {.Text = Trt("Hinzufügen"), .Location = New Point(110, y), .AutoSize = True}
        Dim btnWeg As New Button With {.Text = Trt("Entfernen"), .Location = New Point(210, y), .AutoSize = True}
        AddHandler btnNeu.Click, AddressOf btnNeu_Click
        AddHandler btnWeg.Click, AddressOf btnWeg_Click
        Controls.AddRange({btnNeu, btnWeg})
        ' OK and Cancel sit 35 below the add and remove buttons, which do not advance y; OK closes
        ' the dialog only after btnOK_Click sets DialogResult.
        AddHandler FormBau.Knoepfe(Me, y + 35).Click, AddressOf btnOK_Click
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        If Filter IsNot Nothing Then
            txtName.Text = Filter.Name
            ' Clones, so that adding or removing conditions here does not touch the filter's own
            ' list before OK.
            lKriterien.AddRange(Filter.Liste.Select(Function(k) k.Clone()))
        End If
        cboVerknuepfung.SelectedIndex = 0
        ' Zeigen with an empty field selects a field only if some item is empty or ends in a dot;
        ' "=" is looked up in Vergleiche, with the first entry as fallback.
        FormBau.Zeigen(New cKriterium With {.Feld = "", .Vergleich = "="}, cboFeld, cboVergleich, txtWert)
        Anzeigen()
        MyBase.OnLoad(e)
    End Sub

    Private Sub Anzeigen()
        lstKriterien.Items.Clear()
        For i As Integer = 0 To lKriterien.Count - 1
            ' The first condition's connective is hidden because nothing comes before it, e.g.
            ' "ADR.Ort = Bonn" then "OR SB.SB_Name = Frau Schulz"; list rows keep the indexes of
            ' lKriterien, which btnWeg_Click relies on.
            lstKriterien.Items.Add(If(i = 0, "", lKriterien(i).Verknuepfung & " ") & lKriterien(i).ToString())
        Next
    End Sub

    Private Sub btnNeu_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim k As cKriterium = FormBau.Lesen(cboFeld, cboVergleich, txtWert)
        If k Is Nothing Then Return
        ' The connective chosen when the condition is added is stored with it and does not change
        ' later.
        k.Verknuepfung = CStr(cboVerknuepfung.SelectedItem)
        lKriterien.Add(k)
        Anzeigen()
    End Sub

    Private Sub btnWeg_Click(ByVal sender As Object, ByVal e As EventArgs)
        If lstKriterien.SelectedIndex < 0 Then Return
        ' Removing the first row makes the next condition first, and its stored connective is then
        ' no longer shown.
        lKriterien.RemoveAt(lstKriterien.SelectedIndex)
        Anzeigen()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        If lKriterien.Count = 0 Then
            MsgBox(Trt("Bitte mindestens eine Bedingung hinzufügen."), MsgBoxStyle.Exclamation)
            Return
        End If
        ' An empty or blank name falls back to the text of the first condition.
        Dim sName As String = If(txtName.Text.Trim() = "", lKriterien(0).ToString(), txtName.Text.Trim())
        If Filter Is Nothing Then
            Filter = New cMFF(lKriterien) With {.Name = sName}
        Else
            ' Whether anything changed is judged by comparing the name and dbEntry.Tag, joined by
            ' a line feed, before and after the update.
            Dim sAlt As String = Filter.Name & vbLf & Filter.dbEntry.Tag
            Filter.Name = sName
            Filter.Liste.Clear() : Filter.Liste.AddRange(lKriterien)
            FilterChanged = sAlt <> sName & vbLf & Filter.dbEntry.Tag
        End If
        DialogResult = DialogResult.OK
    End Sub
End Class
