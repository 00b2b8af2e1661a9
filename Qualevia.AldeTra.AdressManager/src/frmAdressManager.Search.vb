' Handles drag-and-drop from the address grid and the search box in the toolbar above it. A drag
' registers the selected rows with the Logic singleton under a fresh GUID. DragEnter compares the
' shared clipboard tag and file with that GUID and the current ADR database to decide whether a
' copy is allowed, and DragDrop consumes that decision. The search box shows an italic placeholder
' naming the current column while unfocused; typing restarts Timer1 tagged "SEARCH", and leaving
' the box refreshes the detail views. PositioniereInFlex, the letter panel and the continue button
' move BindingSourceAdrSB.Position and scroll the grid to it.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Imports bpTapi 'bp_Tapi

Imports C1.Win.C1List 'C1List
Imports C1.Win.C1Input 'C1Input
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports C1.Win.C1Ribbon


Imports System.Threading
Imports Qualevia.AldeTra.AdressManager.BpKatWahl
Imports Qualevia.AldeTra.AdressManager.BpKatView
Imports Qualevia.AldeTra.AdressManager.Common.CustomBusinessObjects
Imports Qualevia.AldeTra.AdressManager.Common
Imports Qualevia.AldeTra.Allgemein.EasyDBService

Partial Public Class frmAdressManager
    Inherits C1RibbonForm

#Region "Init Methods"
    ''' <summary>
    ''' The form accepts drops, and the grid copies rows automatically when a drag starts. Drops
    ''' onto the grid are left to the DragEnter and DragDrop handlers below.
    ''' </summary>
    Private Sub Initialize_DragDrop()
        Me.AllowDrop = True

        MyBechFlex.DragMode = DragModeEnum.AutomaticCopy
        MyBechFlex.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
    End Sub
#End Region

#Region "Subs/Funcs"

#Region "MyBechFlex-Events"

    ''' <summary>
    ''' With no rows selected, the shared tag is set to "ABORT" so that DragEnter refuses the drop;
    ''' no GUID is created.
    ''' </summary>
    Private Sub MyBechFlex_StartDrag(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles MyBechFlex.StartDrag
        If MyBechFlex.Rows.Selected.Count = 0 Then
            Logic.Instance.SetClipClassTag("ABORT")
            Exit Sub
        End If

        ' This GUID identifies the current drag; DragEnter compares it with the clipboard tag to
        ' recognise rows dropped back onto this same grid.
        sGUID = System.Guid.NewGuid.ToString

        bDragSource = True

        ' Automatic copy is switched off while Logic receives the selected rows and the GUID, then
        ' switched back on for the next drag.
        MyBechFlex.DragMode = DragModeEnum.Manual
        Logic.Instance.StartDragDropAction(MyBechFlex.Rows.Selected, sGUID)
        MyBechFlex.DragMode = DragModeEnum.AutomaticCopy

    End Sub

    ''' <summary>
    ''' The checks run in this order: the "ABORT" tag refuses; data whose file is the current ADR
    ''' database refuses; no GUID of its own means the drag came from elsewhere and is copied; a tag
    ''' equal to its own GUID refuses; anything else is copied. bIsValidCopy mirrors the chosen
    ''' effect for DragDrop. Example: sGUID "x" and tag "x" give None and False.
    ''' </summary>
    Private Sub MyBechFlex_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles MyBechFlex.DragEnter
        If (Logic.Instance.GetClipClassTag = "ABORT") Then
            e.Effect = DragDropEffects.None
            bIsValidCopy = False
            Exit Sub
        Else
            If Logic.Instance.GetClipClassFile = DbPath.GetDbPath(DbPath.DatabaseEnum.ADR) Then
                e.Effect = DragDropEffects.None
                bIsValidCopy = False
                Exit Sub
            Else
                If String.IsNullOrEmpty(sGUID) Then
                    e.Effect = DragDropEffects.Copy
                    bIsValidCopy = True
                    Exit Sub
                Else
                    If Logic.Instance.GetClipClassTag = sGUID Then
                        'verschieben/kopieren in selber DB
                        e.Effect = DragDropEffects.None
                        bIsValidCopy = False
                        Exit Sub
                    Else
                        e.Effect = DragDropEffects.Copy
                        bIsValidCopy = True
                        Exit Sub
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only a drop that DragEnter allowed shows the copy message, and the flag is consumed. In
    ''' every case the GUID and the shared tag are cleared, so the next DragEnter treats a new drag
    ''' as fresh.
    ''' </summary>
    Private Sub MyBechFlex_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles MyBechFlex.DragDrop
        If bIsValidCopy = True Then
            bIsValidCopy = False

            MsgBox("COPY FROM " & DbPath.GetDbPath(DbPath.DatabaseEnum.ADR))
        End If
        sGUID = Nothing
        Logic.Instance.SetClipClassTag(Nothing)
    End Sub

    ''' <summary>
    ''' The flag flips on every cursor change, so it tracks only how many changes occurred, odd or
    ''' even, and not which cursor is shown.
    ''' </summary>
    Private Sub MyBechFlex_CursorChanged(sender As Object, e As System.EventArgs) Handles MyBechFlex.CursorChanged
        bDragDropCursorActive = Not bDragDropCursorActive
    End Sub

#End Region

    ''' <summary>
    ''' Sets the placeholder style: italic, right-aligned and grey. Enter and Leave switch between
    ''' this style and the normal input style.
    ''' </summary>
    Private Sub Initialize_SearchFunctionality()
        ToolStripTextBoxSuchen.Font = New Font(ToolStripTextBoxSuchen.Font, FontStyle.Italic)
        ToolStripTextBoxSuchen.TextBoxTextAlign = HorizontalAlignment.Right
        ToolStripTextBoxSuchen.ForeColor = Color.FromKnownColor(KnownColor.ControlDark)
    End Sub

    ''' <summary>
    ''' The placeholder changes only when the grid is visible, the column actually changed, and the
    ''' new column has an index above 0 and is visible. It is also left alone when it already shows
    ''' that column, so the tooltip follows each real change.
    ''' </summary>
    Private Sub MyBechFlex_AfterRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles MyBechFlex.AfterRowColChange

        If MyBechFlex.Visible = False Then Exit Sub

        If (e.NewRange.c1 = e.OldRange.c1) Then
            Exit Sub
        End If
        If MyBechFlex.Col <= 0 Then
            Exit Sub
        End If
        If MyBechFlex.Cols(MyBechFlex.Col).Visible = False Then
            Exit Sub
        End If
        If ToolStripTextBoxSuchen.Text = Logic.Instance.DataSourceProperties(MyBechFlex.Cols(MyBechFlex.Col).DataIndex).Name & " " & Trt("durchsuchen") Then
            Exit Sub
        End If

        ToolStripTextBoxSuchen.Text = Logic.Instance.DataSourceProperties(MyBechFlex.Cols(MyBechFlex.Col).DataIndex).Name & " " & Trt("durchsuchen")
        ToolStripTextBoxSuchen.ToolTipText = ToolStripTextBoxSuchen.Text


    End Sub

    ''' <summary>
    ''' Clears the placeholder and any previous search text, then switches to regular, left-aligned
    ''' WindowText styling for typing.
    ''' </summary>
    Private Sub ToolStripTextBoxSuchen_Enter(sender As Object, e As EventArgs) Handles ToolStripTextBoxSuchen.Enter
        ToolStripTextBoxSuchen.Clear()
        ToolStripTextBoxSuchen.TextBoxTextAlign = HorizontalAlignment.Left
        ToolStripTextBoxSuchen.Font = New Font(ToolStripTextBoxSuchen.Font, FontStyle.Regular)
        ToolStripTextBoxSuchen.ForeColor = Color.FromKnownColor(KnownColor.WindowText)

    End Sub

    Private Sub ToolStripTextBoxSuchen_Leave(sender As Object, e As EventArgs) Handles ToolStripTextBoxSuchen.Leave

        ' The typed text is saved first because the placeholder assignment below overwrites Text.
        Dim sText As String
        sText = ToolStripTextBoxSuchen.Text

        ToolStripTextBoxSuchen.TextBoxTextAlign = HorizontalAlignment.Right
        ToolStripTextBoxSuchen.Font = New Font(ToolStripTextBoxSuchen.Font, FontStyle.Italic)
        ToolStripTextBoxSuchen.Text = Logic.Instance.DataSourceProperties(MyBechFlex.Cols(MyBechFlex.Col).DataIndex).Name & " " & Trt("durchsuchen")
        ToolStripTextBoxSuchen.ForeColor = Color.FromKnownColor(KnownColor.ControlDark)

        ' Non-empty text without the placeholder suffix counts as a real search, so the detail
        ' views are refreshed for the current address row's ID. bNoThread4He, which KeyDown sets
        ' to True, is reset for any non-empty text.
        If sText <> "" Then
            If (InStr(sText, Trt("durchsuchen")) = 0) Then
                If (Logic.Instance.BindingSourceAdrSB.Current IsNot Nothing) Then
                    UpdateHeAdr(Logic.Instance.BindingSourceAdrSB.Current.ID)
                    UpdateHeZusAdr(Logic.Instance.BindingSourceAdrSB.Current.ID)
                End If
            End If
            Logic.Instance.bNoThread4He = False
        End If

    End Sub

    ''' <summary>
    ''' The search column falls back to "Suchname" when no column is selected, the current one is
    ''' hidden, or its DataIndex is 0 or less. The method exits if the index is still not positive.
    ''' </summary>
    Private Sub ToolStripTextBoxSuchen_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBoxSuchen.TextChanged
        Try
            If MyBechFlex.Col <= 0 Then
                MyBechFlex.Col = MyBechFlex.Cols.IndexOf("Suchname")
            End If
            If Not MyBechFlex.Cols(MyBechFlex.Col).Visible Then
                'Nicht sichtbar - nach Suchname umschalten!
                iSearchInDataIndex = MyBechFlex.Cols("Suchname").DataIndex
            Else
                iSearchInDataIndex = MyBechFlex.Cols(MyBechFlex.Col).DataIndex
            End If
            If iSearchInDataIndex <= 0 Then
                iSearchInDataIndex = MyBechFlex.Cols("Suchname").DataIndex
            End If
            If iSearchInDataIndex <= 0 Then
                Exit Sub
            End If

            ' Real input restarts Timer1: disabling it before enabling it gives each keystroke a
            ' fresh interval. The timer does the search, tagged "SEARCH".
            If Not String.IsNullOrEmpty(ToolStripTextBoxSuchen.Text) And Not (ToolStripTextBoxSuchen.Text.EndsWith(Trt("durchsuchen"))) Then
                Timer1.Enabled = False
                Timer1.Tag = "SEARCH"
                Timer1.Enabled = True
                Timer1.Start()
            End If
        Catch ex As Exception
        End Try

        ProgDebugOut("________________frmAdressManager_Search -> Sub ToolStripTextBoxSuchen_TextChanged: " & GetStringOfDuration(EndStopWatch4(), "msec"), False)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' For each bound row, Farbkennung selects the column-0 marker: R, G, B, Y and O map to
    ''' bitmaps, and any other non-empty code clears it. An empty code clears the image only once
    ''' bWasActivated is set. Rows without a DataSource are skipped.
    ''' </summary>
    Public Sub SetColorMarkers()

        Dim aRow As Row
        Dim tText As String = ""

        For Each aRow In MyBechFlex.Rows

            If aRow.DataSource IsNot Nothing Then
                'wenn adressdaten vorhanden setze markierung
                'Farbkennung holen

                tText = CType(aRow.DataSource, AdrSbJoin).Farbkennung

                'wenn markierung
                If Not String.IsNullOrEmpty(tText) Then

                    Select Case tText

                        Case "R"
                            MyBechFlex.SetCellImage(aRow.Index, 0, ColorBitmap.Red)

                        Case "G"
                            MyBechFlex.SetCellImage(aRow.Index, 0, ColorBitmap.Green)

                        Case "B"
                            MyBechFlex.SetCellImage(aRow.Index, 0, ColorBitmap.Blue)

                        Case "Y"
                            MyBechFlex.SetCellImage(aRow.Index, 0, ColorBitmap.Yellow)

                        Case "O"
                            MyBechFlex.SetCellImage(aRow.Index, 0, ColorBitmap.Orange)

                        Case Else
                            MyBechFlex.SetCellImage(aRow.Index, 0, Nothing)
                    End Select
                Else
                    'Wenn schon mal aktiviert
                    If bWasActivated Then
                        MyBechFlex.SetCellImage(aRow.Index, 0, Nothing)
                    End If

                End If


            End If

        Next aRow


    End Sub

    Private Function PositioniereInFlex(ByVal parField As String, ByVal parvalue As String) As Boolean
        ' Outside the designer, any failing step is skipped and the method carries on. If it ends
        ' without assigning a result, the result stays False, as when the column has no positive
        ' DataIndex.
        If Not IsDesignNET() Then On Error Resume Next

        Dim lDataIndex As Integer
        Dim iIndex As Integer
        lDataIndex = MyBechFlex.Cols(parField).DataIndex
        If lDataIndex <= 0 Then Exit Function
        ' Only a positive search index counts as a hit. On a hit, the binding position moves to
        ' the next search result rather than to iIndex itself.
        iIndex = Logic.Instance.SearchStringInDatasource(lDataIndex, parvalue, 0, False, True)
        If iIndex > 0 Then
            Logic.Instance.BindingSourceAdrSB.Position = Logic.Instance.GetNextIndexOfSearchResult()
            'Row auch sichtbar machen!
            'Top - Row setzen
            MyBechFlex.SelectionMode = SelectionModeEnum.ListBox

            ' A row below the visible area lands about ten rows from the top. A row above it
            ' becomes the top row, or gets three rows of context above it once past row 4.
            ' Example: Row 20 with TopRow 30 gives TopRow 17.
            If MyBechFlex.Row > MyBechFlex.BottomRow Then
                MyBechFlex.TopRow = MyBechFlex.Row - 10
            End If
            If MyBechFlex.Row < MyBechFlex.TopRow Then
                MyBechFlex.TopRow = MyBechFlex.Row
                If MyBechFlex.Row > 4 Then
                    MyBechFlex.TopRow = MyBechFlex.Row - 3
                End If
            End If
            ' A match at any position, including 0, yields True.
            PositioniereInFlex = Logic.Instance.BindingSourceAdrSB.Position >= 0
        Else
            PositioniereInFlex = False
        End If
    End Function


    Private Sub ToolStripButtonWeitersuchen_Click(sender As Object, e As EventArgs) Handles ToolStripButtonWeiterSuchen.Click

        Dim iNextRowId As Integer
        ' -1 means there is no further result, and the position stays unchanged.
        iNextRowId = Logic.Instance.GetNextIndexOfSearchResult()
        If iNextRowId <> -1 Then
            MyBechFlex.SelectionMode = SelectionModeEnum.ListBox
            Logic.Instance.BindingSourceAdrSB.Position = iNextRowId
        End If

    End Sub

    Private Sub ToolStripTextBoxSuchen_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxSuchen.KeyDown

        ' Any key pressed in the search box sets the flag. Leaving the box with non-empty text
        ' resets it.
        If Not Logic.Instance.bNoThread4He Then Logic.Instance.bNoThread4He = True
    End Sub

    Private Sub LetterPanel_SelectedIndexChanged(sender As Object, e As EventArgs)
        If Not IsDesignNET() Then On Error Resume Next

        Dim lIndex As Integer
        If MyBechFlex.Col <= 0 Then
            MyBechFlex.Col = MyBechFlex.Cols.IndexOf("Suchname")
        End If


        ' The data is re-sorted ascending on the current column only if the last sort differs in
        ' column or direction, with "Suchname" passed as the extra sort argument.
        If (Logic.Instance.LastSort <> MyBechFlex.Cols(MyBechFlex.Col).Name) Or (Logic.Instance.LastSortDirection <> ListSortDirection.Ascending) Then

            Logic.Instance.SetSort(MyBechFlex.Cols(MyBechFlex.Col).Name, ListSortDirection.Ascending, "Suchname", "", -1L)
        End If

        lIndex = Logic.Instance.FindFirstAdrRecordWhereSuchnameStartsWithLetter(LetterPanel.SelectedTab.Text, MyBechFlex.Cols(MyBechFlex.Col).DataIndex)
        ' Index 0 moves the position only when the tab is "A"; for other letters only positive
        ' indices do. The found row is scrolled to the top.
        If lIndex > 0 Or ((lIndex = 0) And (LetterPanel.SelectedTab.Text = "A")) Then
            If MyBechFlex.SelectionMode <> SelectionModeEnum.ListBox Then
                MyBechFlex.SelectionMode = SelectionModeEnum.ListBox
            End If

            Logic.Instance.BindingSourceAdrSB.Position = lIndex
            If MyBechFlex.Row > 0 Then
                MyBechFlex.TopRow = MyBechFlex.Row
            End If
        End If
        If MyBechFlex.SelectionMode <> SelectionModeEnum.ListBox Then
            MyBechFlex.SelectionMode = SelectionModeEnum.ListBox
        End If

        MyBechFlex.Focus()
    End Sub

    ''' <summary>
    ''' Enter (character 13) is swallowed and focus moves to the grid. That raises Leave, which
    ''' restores the placeholder and refreshes the details.
    ''' </summary>
    Private Sub ToolStripTextBoxSuchen_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ToolStripTextBoxSuchen.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.KeyChar = vbNullChar
            MyBechFlex.Focus()
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Designer components are disposed only when disposing. The base Dispose in Finally runs even
    ''' if that call throws.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
