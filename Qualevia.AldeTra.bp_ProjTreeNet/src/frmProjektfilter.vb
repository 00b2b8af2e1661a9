Imports Qualevia.Allgemein.DB

''' <summary>
''' Filter dialog of the project tree: the project-number filter (the saved list in the ini key
''' [Projektfilter] ALLGEMEIN, Chr(158)-separated; entries can be deleted), the hierarchy level whose
''' projects are shown, and "hide closed projects" ([Projektfilter] NurAktivStatus, written on OK).
''' </summary>
Public Class frmProjektfilter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The combo keeps its default editable style, so the user can type a new prefix; cmdOK_Click
    ''' reads its Text rather than the selected item.
    ''' </summary>
    Friend WithEvents cmbFilter As New ComboBox With {.Location = New Point(8, 28), .Width = 300}
    Friend WithEvents btnEintragLoeschen As New Button With {.Text = "Eintrag löschen", .Location = New Point(316, 27), .Width = 96}
    Friend WithEvents btnListeLoeschen As New Button With {.Text = "Liste löschen", .Location = New Point(316, 54), .Width = 96}
    ''' <summary>
    ''' DropDownList allows only listed entries, so every index stays a valid position in
    ''' _StrukturIDs.
    ''' </summary>
    Friend WithEvents cmbStruktur As New ComboBox With {.Location = New Point(8, 82), .Width = 300, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents chkAbgeschlosseneProsAusbleneden As New CheckBox With {.Text = "Abgeschlossene Projekte ausblenden", .Location = New Point(8, 114), .AutoSize = True}
    Friend WithEvents cmdOK As New Button With {.Text = "&OK", .Location = New Point(236, 150)}
    ''' <summary>
    ''' Cancel closes through DialogResult alone, so OkPressed stays False and none of the result
    ''' properties or the ini are touched.
    ''' </summary>
    Friend WithEvents cmdCancel As New Button With {.Text = "&Abbrechen", .Location = New Point(322, 150), .DialogResult = DialogResult.Cancel}

    ''' <summary>
    ''' Runs parallel to cmbStruktur.Items: the id at index i belongs to combo entry i. Items and
    ''' ids must always be added together, and index 0 holds -1 for "no level filter".
    ''' </summary>
    Private _StrukturIDs As New List(Of Integer)
    ''' <summary>
    ''' The NurAktivStatus setting as it was when the dialog opened, so OK can report whether the
    ''' checkbox was changed.
    ''' </summary>
    Private _bAbgeschlosseneAusblendenAlt As Boolean

    ''' <summary>
    ''' These are set only through their backing fields, in the click handlers below.
    ''' </summary>
    Public ReadOnly Property OkPressed As Boolean
    Public ReadOnly Property ChoosenStrukturID As Integer = -1
    Public ReadOnly Property ChoosenFilter As String = ""
    Public ReadOnly Property ListDeleted As Boolean
    Public ReadOnly Property ListChanged As Boolean
    Public ReadOnly Property ChkAbgeschlosseneProjekteAusblendenChanged As Boolean

    ''' <summary>
    ''' A disabled combo still keeps the selection made in New, so OK returns that id unchanged.
    ''' </summary>
    Public WriteOnly Property MakeStrukturfilterEinstellbar As Boolean
        Set(value As Boolean)
            cmbStruktur.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' parAlleFilter: the entries of the caller's filter combo, each followed by Chr(158); the first is the
    ''' no-filter entry. parSelIndex is selected when parFilterOn.
    ''' </summary>
    Public Sub New(ByVal parFilterOn As Boolean, ByVal parAlleFilter As String, ByVal parSelIndex As Integer, ByVal parStrukId As Integer)
        Text = "Projektfilter"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(420, 184)
        AcceptButton = cmdOK
        CancelButton = cmdCancel
        Controls.AddRange({New Label With {.Text = "Projektnummer beginnt mit:", .Location = New Point(8, 10), .AutoSize = True}, cmbFilter,
                           btnEintragLoeschen, btnListeLoeschen,
                           New Label With {.Text = "Hierarchiestufe:", .Location = New Point(8, 64), .AutoSize = True}, cmbStruktur,
                           chkAbgeschlosseneProsAusbleneden, cmdOK, cmdCancel})

        ' The caller's string ends with Chr(158), so Split yields a trailing empty piece. Blank
        ' pieces are skipped: "A" & Chr(158) & "P3" & Chr(158) gives two items.
        For Each s As String In parAlleFilter.Split(Chr(158))
            If s.Trim <> "" Then cmbFilter.Items.Add(s.Trim)
        Next
        ' If the filter is off or the index is out of range, the first entry, the no-filter one,
        ' is selected.
        If parFilterOn AndAlso parSelIndex >= 0 AndAlso parSelIndex < cmbFilter.Items.Count Then
            cmbFilter.SelectedIndex = parSelIndex
        ElseIf cmbFilter.Items.Count > 0 Then
            cmbFilter.SelectedIndex = 0
        End If

        _StrukturIDs.Add(-1)
        cmbStruktur.Items.Add("--- " & Trt("Kein Strukturfilter") & " ---")
        ' Starts from ParentKey 0, the top levels. ORDER BY LfdNr keeps siblings in that order
        ' within each parent.
        fill_cmbStruktur(BPDBEngine.SetUpSELECT(New cBaseProjekt().FullDatabaseName, "SELECT ID, StrukturBez, ParentKey FROM Projektverwaltung ORDER BY LfdNr"), 0, "")
        ' IndexOf returns -1 for an id not in the list, so Max falls back to entry 0, no level
        ' filter.
        cmbStruktur.SelectedIndex = Math.Max(0, _StrukturIDs.IndexOf(parStrukId))

        ' Any stored value other than "0" counts as hiding; OK writes "-1" or "0".
        _bAbgeschlosseneAusblendenAlt = Bechwin_Eintrag("Projektfilter", "NurAktivStatus", "0") <> "0"
        chkAbgeschlosseneProsAusbleneden.Checked = _bAbgeschlosseneAusblendenAlt
    End Sub

    ''' <summary>The levels below parParentKey, each indented under its parent.</summary>
    Private Sub fill_cmbStruktur(ByVal parRecs As List(Of Hashtable), ByVal parParentKey As Integer, ByVal parEinzug As String)
        For Each r As Hashtable In parRecs
            ' The ID check skips a row that names itself as parent, which would otherwise recurse
            ' without end.
            If CInt(r("PARENTKEY")) = parParentKey AndAlso CInt(r("ID")) <> parParentKey Then
                _StrukturIDs.Add(CInt(r("ID")))
                cmbStruktur.Items.Add(parEinzug & If(IsDBNull(r("STRUKTURBEZ")), "", r("STRUKTURBEZ").ToString))
                ' Each deeper level adds four spaces: a top level "Bau" and its child "
                ' Hochbau".
                fill_cmbStruktur(parRecs, CInt(r("ID")), parEinzug & "    ")
            End If
        Next
    End Sub

    Private Sub frmProjektfilter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TransForm(Me, Nothing)
    End Sub

    ''' <summary>Stores the saved entries (not the no-filter entry) in the ini.</summary>
    Private Sub SaveFilterListe()
        Dim l As New List(Of String)
        For Each s As String In cmbFilter.Items
            ' Entries starting with "---" are the no-filter entry and are never saved.
            If Not s.StartsWith("---") Then l.Add(s)
        Next
        Bechwin_Schreiben("Projektfilter", "ALLGEMEIN", String.Join(Chr(158), l))
    End Sub

    Private Sub btnEintragLoeschen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEintragLoeschen.Click
        ' The no-filter entry cannot be deleted.
        If cmbFilter.SelectedIndex < 0 OrElse cmbFilter.Text.StartsWith("---") Then Exit Sub
        cmbFilter.Items.RemoveAt(cmbFilter.SelectedIndex)
        cmbFilter.Text = ""
        SaveFilterListe()
        _ListChanged = True
    End Sub

    Private Sub btnListeLoeschen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnListeLoeschen.Click
        ' The loop runs backwards so each RemoveAt leaves the indexes still to visit unchanged.
        For i As Integer = cmbFilter.Items.Count - 1 To 0 Step -1
            If Not cmbFilter.Items(i).ToString.StartsWith("---") Then cmbFilter.Items.RemoveAt(i)
        Next
        cmbFilter.Text = ""
        SaveFilterListe()
        _ListDeleted = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        _ChoosenFilter = cmbFilter.Text.Trim
        ' Max guards against SelectedIndex -1 by falling back to the -1 id.
        _ChoosenStrukturID = _StrukturIDs(Math.Max(0, cmbStruktur.SelectedIndex))
        _ChkAbgeschlosseneProjekteAusblendenChanged = chkAbgeschlosseneProsAusbleneden.Checked <> _bAbgeschlosseneAusblendenAlt
        ' The setting is written here, on OK only.
        Bechwin_Schreiben("Projektfilter", "NurAktivStatus", If(chkAbgeschlosseneProsAusbleneden.Checked, "-1", "0"))
        _OkPressed = True
        Close()
    End Sub

End Class
