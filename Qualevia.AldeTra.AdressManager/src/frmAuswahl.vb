' Shows a pick list of address or project records in a classic C1 FlexGrid and hands the chosen
' record IDs back to the caller through public fields. The caller sets typeOfObjects,
' CollOfHashtable, the bWith* flags and optionally lIDToPositionTo before the form loads. Load
' then runs fillFlexAuswahl, which builds the columns and rows, stores each record's ID in
' RowData, sizes the window and places the cursor. OK fills RetID, RetIDs, RetBezugsKenngroesse
' and bOk from the cursor row and the selected rows, while Cancel clears them, and both close the
' form. While the grid has focus it takes over the shared clsSearchInFlexC type-ahead search, and
' on closing it hands the search back to the grid that had it before.
Imports Qualevia.AldeTra.AdressManager.Common.CustomBusinessObjects
Imports Qualevia.Allgemein.DB

Public Class frmAuswahl
    Public Sub New()
        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub


    ''' <summary>
    ''' bWithEdit and bWithDelete are read only when fillFlexAuswahl enables the toolbar buttons and
    ''' menu items, so setting them after the grid is filled has no visible effect.
    ''' </summary>
    Public bWithEdit As Boolean = False
    Public bWithDelete As Boolean = False
    ''' <summary>
    ''' Besides enabling the New button and menu item, this flag is checked in KeyUp, where Return
    ''' on the last cell appends a row.
    ''' </summary>
    Public bWithNeu As Boolean = False
    ''' <summary>
    ''' When True, fillFlexAuswahl puts the grid in list-box selection mode. When False,
    ''' AfterSelChange trims any multiple selection back to the cursor row.
    ''' </summary>
    Public bWithMultilineSelect As Boolean = False


    ''' <summary>
    ''' Compared by type identity against IADDRESS and cBaseProjekt. Any other type leaves the grid
    ''' at zero rows and columns, even when CollOfHashtable is set.
    ''' </summary>
    Public typeOfObjects As Type

    ''' <summary>
    ''' Keyed by "I" followed by the record ID, for example "I42". doDelete looks up the object
    ''' under that key, calls Loeschen on it and then removes the entry.
    ''' </summary>
    Public CollOfSingleDBObjects As Collection

    ''' <summary>
    ''' When above 0, fillFlexAuswahl looks up this ID with FindRow and moves the cursor there after
    ''' the default move to row 1.
    ''' </summary>
    Public lIDToPositionTo As Integer = 0


    ' zurückgegebener Wert
    Public RetID As Integer = 0
    ''' <summary>
    ''' Comma-separated IDs of the selected data rows, with no trailing comma. For example,
    ''' selecting rows with IDs 12 and 40 gives "12,40".
    ''' </summary>
    Public RetIDs As String = ""
    ''' <summary>
    ''' Copied from the combo box text on OK. Cancel leaves it unchanged.
    ''' </summary>
    Public RetBezugsKenngroesse As String = ""

    ''' <summary>
    ''' One Hashtable per grid row. The ID is read under the key "ID", and every column value under
    ''' its column key in upper case, for example "ADRSUCHNAME".
    ''' </summary>
    Public CollOfHashtable As List(Of Hashtable)

    Public ParentIDfuerKostengruppen As Integer
    Public MaxStufeFuerKostengruppen As Long = 0

    Public IsKostengruppenViewStandard As Boolean = True
    ''' <summary>
    ''' True only after OK finishes on a real data row. Load and Cancel set it back to False.
    ''' </summary>
    Public bOk As Boolean = False
    ''' <summary>
    ''' Set by the TSBKGAnsicht button just before it runs the OK logic, so the caller can tell that
    ''' press apart from a plain OK. Load resets it.
    ''' </summary>
    Public bPressedChangeViewKostengruppen As Boolean = False

    ''' <summary>
    ''' Passed to AfterRowColChangeNet on every cursor move.
    ''' </summary>
    Private ImageFlexArrow As System.Drawing.Image = My.Resources.flex_arrow

    Private Const neuSchaetzparamDummy As String = ""
    Private Const neuDINNummerDummy As String = ""
    Private Const neuDimensionDummy As String = ""

    ''' <summary>
    ''' Becomes True when edit mode is switched on, a row is added or delete is invoked. Nothing in
    ''' this form sets it back to False.
    ''' </summary>
    Private mvarHatListeBearbeitet As Boolean = False
    Public ReadOnly Property HatListeBearbeitet() As Boolean
        Get
            HatListeBearbeitet = mvarHatListeBearbeitet

        End Get
    End Property

    ''' <summary>
    ''' Lower bound for the form width, applied after auto-sizing. A value of 0 or less turns the
    ''' check off.
    ''' </summary>
    Private minFensterWidth As Integer = 350

    ''' <summary>
    ''' The grid that clsSearchInFlexC pointed at before this form's grid got focus. It is captured
    ''' in FlexAuswahl_Enter and restored on closing.
    ''' </summary>
    Private merkeClsSearchInFlexC_Flex As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic = Nothing

    Private Const MYNumberFormatMENGE As String = "#,###,###,##0.000"
    Private Const MYNumberFormatEUR As String = "#,###,###,##0.00"

    ''' <summary>
    ''' Gives the shared search back to the earlier grid. If FlexAuswahl never got focus, this field
    ''' is still Nothing, so the search is left without a grid and no timer is started.
    ''' </summary>
    Private Sub frmAuswahl_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        clsSearchInFlexC.FlexGridClassic = merkeClsSearchInFlexC_Flex
        If merkeClsSearchInFlexC_Flex IsNot Nothing Then
            clsSearchInFlexC.StartTimer()
        End If
    End Sub

    ''' <summary>
    ''' Resets the return flags and fills the grid before building the status bar. The order matters
    ''' because fillFlexAuswahl clears LBAktDetailAnzeige, so StatusText1 falls back to a single
    ''' space.
    ''' </summary>
    Private Sub frmAuswahl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        RetIDs = ""
        bPressedChangeViewKostengruppen = False
        bOk = False

        Call ModAllgTranNet.TransForm(Me, Nothing)

        Call fillFlexAuswahl()

        'statusleiste
        Dim StatusText1 As String = " "
        If LBAktDetailAnzeige.Text <> "" Then
            StatusText1 = LBAktDetailAnzeige.Text
        End If


        Dim StatusText2 As String = ""
        With FlexAuswahl
            ' Shows a 1-based position over the data rows. With FixedRows 1, Row 1 and Rows 5, the
            ' label reads "1 / 4".
            StatusText2 = (.Row - .FixedRows + 1) & " / " & (.Rows - 1 - .FixedRows + 1)
        End With
        Call SetStatusBarLabels(StatusText1, StatusText2)

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch. The row-change and selection handlers are detached while the
    ''' grid is cleared and refilled, so the status and selection logic does not run midway. They
    ''' are attached again before the cursor is placed, so the final Row assignments do trigger
    ''' them.
    ''' </summary>
    Private Sub fillFlexAuswahl()
        RemoveHandler FlexAuswahl.AfterRowColChange, AddressOf Me.FlexAuswahl_AfterRowColChange
        RemoveHandler FlexAuswahl.AfterSelChange, AddressOf Me.FlexAuswahl_AfterSelChange
        Dim bOldEdit As Boolean = False

        'toolstrip
        TSBEdit.Enabled = bWithEdit
        mnuEditiermodusToolStripMenuItem.Enabled = bWithEdit
        TSBNeu.Enabled = bWithNeu
        mnuNeuToolStripMenuItem.Enabled = bWithNeu
        TSBDelete.Enabled = bWithDelete
        mnuLoeschenToolStripMenuItem.Enabled = bWithDelete
        ' In single-select mode the selection mode is left as it is here. BeforeMouseDown later
        ' switches between list-box and free selection depending on where the mouse goes down.
        If bWithMultilineSelect Then
            FlexAuswahl.SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.flexSelectionListBox
            mnuAllesSelektierenToolStripMenuItem.Enabled = True
            mnuSelektierungAufhebenToolStripMenuItem.Enabled = True
        Else
            mnuAllesSelektierenToolStripMenuItem.Enabled = False
            mnuSelektierungAufhebenToolStripMenuItem.Enabled = False
        End If


        'labels 
        LBAktDetailAnzeige.Text = ""


        'flex
        With FlexAuswahl
            ' Clearing rows and columns first means a Nothing CollOfHashtable, or an unmatched
            ' type, leaves an empty grid.
            .Rows = 0
            .Cols = 0

            If CollOfHashtable IsNot Nothing Then

                ' ********************************************************************************
                ' Adressluft
                ' ********************************************************************************
                If typeOfObjects Is GetType(IADDRESS) Then
                    ' Sets a default caption only when the caller left the title empty or at the
                    ' designer default "Form1".
                    If Text = "" Or Text = "Form1" Then
                        Text = trt("Bieterauswahl")
                    End If

                    With FlexAuswahl
                        ' Redraw stays off while columns and rows are built and is switched back
                        ' on after the row loop.
                        .Redraw = C1.Win.C1FlexGrid.Classic.RedrawSettings.flexRDNone
                        .Rows = 0
                        .Cols = 0

                        ' Starts with one fixed column 25 px wide for the row marker and one
                        ' header row. BeforeMouseDown hit-tests that column to detect clicks on
                        ' the marker.
                        .Rows = 1
                        .Cols = 1


                        .ColWidth(0) = 25
                        .FixedCols = 1
                        .FixedRows = 1

                        ' Each column is added by growing Cols by one and addressing the new last
                        ' index. The ColKey set here is what the row loop finds again with
                        ' ColIndex, so the keys must match the ones used below.
                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "AdrSuchname"
                        .TextMatrix(0, .Cols - 1) = trt("AdrSuchname")
                        .ColAlignment(.Cols - 1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter

                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "Bezeichnung"
                        .TextMatrix(0, .Cols - 1) = trt("Bezeichnung")

                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "Name1"
                        .TextMatrix(0, .Cols - 1) = trt("Name1")

                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "Name2"
                        .TextMatrix(0, .Cols - 1) = trt("Name2")

                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "Strasse"
                        .TextMatrix(0, .Cols - 1) = trt("Strasse")

                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "PLZ"
                        .TextMatrix(0, .Cols - 1) = trt("PLZ")

                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "Ort"
                        .TextMatrix(0, .Cols - 1) = trt("Ort")

                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "Telefon1"
                        .TextMatrix(0, .Cols - 1) = trt("Telefon1")

                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "Telefon2"
                        .TextMatrix(0, .Cols - 1) = trt("Telefon2")

                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "Telefax"
                        .TextMatrix(0, .Cols - 1) = trt("Telefax")

                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "Mobil"
                        .TextMatrix(0, .Cols - 1) = trt("Mobil")

                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "EMail"
                        .TextMatrix(0, .Cols - 1) = trt("EMail")


                        Dim i As Integer = 0

                        ' Sizes all rows at once: one header row plus one row per record. For
                        ' example, 3 records give Rows = 4, with data in rows 1 to 3.
                        .Rows = CollOfHashtable.Count + 1

                        For Each oHashTable As Hashtable In CollOfHashtable
                            i = i + 1
                            ' A missing key makes the Hashtable return Nothing, and ToString then
                            ' throws. The empty Catch swallows this, so that row keeps RowData and
                            ' the cells filled so far, and its remaining cells stay blank.
                            Try

                                ' The ID goes into RowData rather than a visible cell.
                                ' btnOk_Click, doDelete and FindRow all work from RowData.
                                .RowData(i) = oHashTable("ID")

                                .TextMatrix(i, .ColIndex("AdrSuchname")) = oHashTable("AdrSuchname".ToUpper).ToString
                                .TextMatrix(i, .ColIndex("Bezeichnung")) = oHashTable("Bezeichnung".ToUpper).ToString
                                .TextMatrix(i, .ColIndex("Name1")) = oHashTable("Name1".ToUpper).ToString
                                .TextMatrix(i, .ColIndex("Name2")) = oHashTable("Name2".ToUpper).ToString

                                .TextMatrix(i, .ColIndex("Strasse")) = oHashTable("Strasse".ToUpper).ToString
                                .TextMatrix(i, .ColIndex("PLZ")) = oHashTable("PLZ".ToUpper).ToString
                                ' Ort and Telefon1 are checked for Nothing first, so a missing
                                ' value there only blanks that cell instead of ending the row
                                ' early.
                                If oHashTable("Ort".ToUpper) IsNot Nothing Then


                                    .TextMatrix(i, .ColIndex("Ort")) = oHashTable("Ort".ToUpper).ToString
                                End If
                                If oHashTable("Telefon1".ToUpper) IsNot Nothing Then


                                    .TextMatrix(i, .ColIndex("Telefon1")) = oHashTable("Telefon1".ToUpper).ToString
                                End If
                                .TextMatrix(i, .ColIndex("Telefon2")) = oHashTable("Telefon2".ToUpper).ToString
                                .TextMatrix(i, .ColIndex("Telefax")) = oHashTable("Telefax".ToUpper).ToString
                                .TextMatrix(i, .ColIndex("Mobil")) = oHashTable("Mobil".ToUpper).ToString
                                .TextMatrix(i, .ColIndex("EMail")) = oHashTable("EMail".ToUpper).ToString


                            Catch ex As Exception

                            End Try

                        Next

                        .Redraw = C1.Win.C1FlexGrid.Classic.RedrawSettings.flexRDDirect

                    End With

                End If

                ' ********************************************************************************
                ' Projekt
                ' ********************************************************************************
                If typeOfObjects Is GetType(cBaseProjekt) Then
                    If Text = "" Or Text = "Form1" Then
                        Text = trt("Projekte")
                    End If

                    With FlexAuswahl
                        .Redraw = C1.Win.C1FlexGrid.Classic.RedrawSettings.flexRDNone
                        .Rows = 0
                        .Cols = 0

                        .Rows = 1
                        .Cols = 1


                        .ColWidth(0) = 25
                        .FixedCols = 1
                        .FixedRows = 1

                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "ProNr"
                        .TextMatrix(0, .Cols - 1) = trt("ProNr")
                        .ColAlignment(.Cols - 1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter

                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "Probez"
                        .TextMatrix(0, .Cols - 1) = trt("Probez")

                        .Cols = .Cols + 1
                        ' Baubeginn and Bauende are right-aligned, ProNr is left-aligned, and all
                        ' other columns keep the grid default.
                        .ColKey(.Cols - 1) = "Baubeginn"
                        .TextMatrix(0, .Cols - 1) = trt("Baubeginn")
                        .ColAlignment(.Cols - 1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightCenter


                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "Bauende"
                        .TextMatrix(0, .Cols - 1) = trt("Bauende")
                        .ColAlignment(.Cols - 1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightCenter


                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "HNF"
                        .TextMatrix(0, .Cols - 1) = trt("HNF")

                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "NNF"
                        .TextMatrix(0, .Cols - 1) = trt("NNF")

                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "BNF"
                        .TextMatrix(0, .Cols - 1) = trt("BNF")

                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "BRI"
                        .TextMatrix(0, .Cols - 1) = trt("BRI")

                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "Baustandard"
                        .TextMatrix(0, .Cols - 1) = trt("Baustandard")

                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "ProPLZ"
                        .TextMatrix(0, .Cols - 1) = trt("ProPLZ")

                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "ProOrt"
                        .TextMatrix(0, .Cols - 1) = trt("ProOrt")

                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "ProStrasse"
                        .TextMatrix(0, .Cols - 1) = trt("ProStrasse")

                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "ProBez2"
                        .TextMatrix(0, .Cols - 1) = trt("ProBez2")

                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "EasykalkKZ"
                        .TextMatrix(0, .Cols - 1) = trt("EasykalkKZ")

                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "Projektstatus"
                        .TextMatrix(0, .Cols - 1) = trt("Projektstatus")

                        .Cols = .Cols + 1
                        .ColKey(.Cols - 1) = "Archiviert"
                        .TextMatrix(0, .Cols - 1) = trt("Archiviert")

                        Dim i As Integer = 0

                        .Rows = CollOfHashtable.Count + 1

                        For Each oHashTable As Hashtable In CollOfHashtable
                            i = i + 1
                            Try

                                .RowData(i) = oHashTable("ID")

                                .TextMatrix(i, .ColIndex("ProNr")) = oHashTable("ProNr".ToUpper).ToString
                                .TextMatrix(i, .ColIndex("Probez")) = oHashTable("Probez".ToUpper).ToString
                                ' Values are shown through their own ToString with no number or
                                ' date format applied, so the display depends on the object type
                                ' stored in the Hashtable.
                                .TextMatrix(i, .ColIndex("Baubeginn")) = oHashTable("Baubeginn".ToUpper).ToString
                                .TextMatrix(i, .ColIndex("Bauende")) = oHashTable("Bauende".ToUpper).ToString

                                .TextMatrix(i, .ColIndex("HNF")) = oHashTable("HNF".ToUpper).ToString
                                .TextMatrix(i, .ColIndex("NNF")) = oHashTable("NNF".ToUpper).ToString
                                ' BNF and BRI are the guarded fields in this layout. A missing
                                ' value there blanks only that cell.
                                If oHashTable("BNF".ToUpper) IsNot Nothing Then
                                    .TextMatrix(i, .ColIndex("BNF")) = oHashTable("BNF".ToUpper).ToString
                                End If
                                If oHashTable("BRI".ToUpper) IsNot Nothing Then
                                    .TextMatrix(i, .ColIndex("BRI")) = oHashTable("BRI".ToUpper).ToString
                                End If

                                .TextMatrix(i, .ColIndex("Baustandard")) = oHashTable("Baustandard".ToUpper).ToString

                                .TextMatrix(i, .ColIndex("ProPLZ")) = oHashTable("ProPLZ".ToUpper).ToString
                                .TextMatrix(i, .ColIndex("ProOrt")) = oHashTable("ProOrt".ToUpper).ToString
                                .TextMatrix(i, .ColIndex("ProStrasse")) = oHashTable("ProStrasse".ToUpper).ToString
                                .TextMatrix(i, .ColIndex("ProBez2")) = oHashTable("ProBez2".ToUpper).ToString
                                .TextMatrix(i, .ColIndex("EasykalkKZ")) = oHashTable("EasykalkKZ".ToUpper).ToString
                                .TextMatrix(i, .ColIndex("Projektstatus")) = oHashTable("Projektstatus".ToUpper).ToString
                                .TextMatrix(i, .ColIndex("Archiviert")) = oHashTable("Archiviert".ToUpper).ToString


                            Catch ex As Exception

                            End Try

                        Next

                        .Redraw = C1.Win.C1FlexGrid.Classic.RedrawSettings.flexRDDirect

                    End With
                End If

            End If

        End With  'Flex


        ' Column widths are fitted first because FensterGroesseAnpassenAnFlex sums ColWidth to
        ' size the window.
        Call FlexNetSpaltenOptimierenAuchVergroessern(FlexAuswahl, 0)
        Call FensterGroesseAnpassenAnFlex(Me, FlexAuswahl, ToolStrip1.Size.Height, StatusBar.Height + ToolStrip1.Top)
        If minFensterWidth > 0 Then
            If Me.Width < minFensterWidth Then
                Me.Width = minFensterWidth
            End If
        End If

        ' Reattached before the cursor is placed, so the Row assignments below update the marker
        ' image and the status bar.
        AddHandler FlexAuswahl.AfterSelChange, AddressOf Me.FlexAuswahl_AfterSelChange
        AddHandler FlexAuswahl.AfterRowColChange, AddressOf Me.FlexAuswahl_AfterRowColChange

        If FlexAuswahl.Rows > 1 And Not bOldEdit Then
            ' Setting -1 first makes the move to row 1 a real change, so the row-change handler
            ' runs even when the cursor was already on row 1.
            FlexAuswahl.Row = -1
            FlexAuswahl.Row = 1
            If lIDToPositionTo > 0 Then
                Dim lRow As Integer = FlexAuswahl.FindRow(lIDToPositionTo)
                ' Only results above 1 move the cursor. A match on row 1 needs no move, and any
                ' smaller result leaves the cursor on row 1.
                If lRow > 1 Then
                    ' For level-1 outline rows, the parent nodes are expanded and the grid and
                    ' window are re-fitted, because expanding changes which rows are visible.
                    ' Other rows are just scrolled to the top.
                    If FlexAuswahl.RowOutlineLevel(lRow) = 1 Then
                        Flex_MakeRowVisible(FlexAuswahl, lRow)
                        Call FlexNetSpaltenOptimierenAuchVergroessern(FlexAuswahl, 0)
                        Call FensterGroesseAnpassenAnFlex(Me, FlexAuswahl, ToolStrip1.Size.Height, StatusBar.Height + ToolStrip1.Top)
                        FlexAuswahl.Row = lRow
                    Else
                        FlexAuswahl.Row = lRow
                        FlexAuswahl.TopRow = FlexAuswahl.Row
                    End If
                End If
            End If
        End If

        ' When the "all" button is shown, the list opens with every data row selected.
        If TSButtonAlle.Visible Then
            TSButtonAlle.Checked = True
            Call TSButtonAlle_Click(TSButtonAlle, Nothing)
        End If

    End Sub


    ''' <summary>
    ''' Sets the client area to the sum of column widths plus 25 px, and the sum of row heights plus
    ''' parFlexTop, parHeightPlus and 25 px. For example, widths totalling 900, 11 rows of 20,
    ''' parFlexTop 25 and parHeightPlus 40 give a client size of 925 × 310.
    ''' </summary>
    Public Sub FensterGroesseAnpassenAnFlex(ByVal parForm As Windows.Forms.Form, ByVal parFlex As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal parFlexTop As Integer, ByVal parHeightPlus As Integer)
        Dim iBreite As Integer = 0
        Dim iHoehe As Integer = 0
        For j = 0 To parFlex.Cols - 1
            iBreite = iBreite + parFlex.ColWidth(j)
        Next
        For I = 0 To parFlex.Rows - 1
            iHoehe = iHoehe + parFlex.RowHeight(I)
        Next

        ' The window is not resized while the grid has no columns or no rows.
        If iBreite > 0 And iHoehe > 0 Then
            parForm.ClientSize = New Size(iBreite + 25, iHoehe + parFlexTop + parHeightPlus + 25)
        End If

        ' When the outer height exceeds the primary screen's working area, the height is set to
        ' the space below the form's top minus 25. If that leaves less than the window frame's own
        ' height, the full working height minus 25 is used instead. For example, with area 1040,
        ' Top 1020 and frame 39, the first value is -5, so the height becomes 1015.
        If parForm.Size.Height > System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Size.Height Then
            Dim iNewHeight As Integer = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Size.Height - parForm.Top - 25
            If iNewHeight < parForm.Height - parForm.ClientSize.Height Then
                iNewHeight = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Size.Height - 25
            End If
            parForm.Height = iNewHeight
        End If


    End Sub


    ''' <summary>
    ''' Clears RetID, RetIDs and bOk before closing. btnOk_Click also ends here whenever no real
    ''' data row is found.
    ''' </summary>
    Private Sub btnAbbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbbruch.Click
        'nix zurückgeben
        RetID = 0
        RetIDs = ""
        bOk = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' RowData that is Nothing or starts with "P" marks a row that cannot be chosen, and gets RetID
    ''' -1. In multi-select, the IDs of all selected real rows are collected, and the first of them
    ''' replaces RetID when the cursor sits on such a row. For example, cursor on ID 7 with rows 7,
    ''' 12 and a "P" row selected gives RetID 7 and RetIDs "7,12".
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        With FlexAuswahl

            ' No cursor row (header or -1) is treated as Cancel.
            If .Row < 1 Then
                btnAbbruch_Click(Nothing, Nothing)
                Exit Sub
            End If

            Dim lRow As String = If(.RowData(.Row) Is Nothing, "P", .RowData(.Row).ToString)
            If lRow.StartsWith("P") Then
                RetID = -1
            Else
                ' CInt throws for RowData that is neither numeric nor prefixed with "P".
                RetID = CInt(lRow)
            End If

            RetBezugsKenngroesse = TSComboBoxBezugsKenngroesse.Text

            bOk = True

            If .SelectedRows >= 1 Then
                For i As Integer = 0 To .SelectedRows - 1
                    lRow = If(.RowData(.SelectedRow(i)) Is Nothing, "P", .RowData(.SelectedRow(i)).ToString)
                    If Not lRow.StartsWith("P") Then
                        If RetID = -1 Then
                            RetID = CInt(lRow)
                        End If
                        RetIDs = RetIDs & lRow & ","
                    End If
                Next
                ' Removes the comma appended after the last ID.
                If RetIDs.EndsWith(",") Then
                    RetIDs = RetIDs.Substring(0, RetIDs.Length - 1)
                End If

            Else

                lRow = If(.RowData(.Row) Is Nothing, "P", .RowData(.Row).ToString)
                If lRow.StartsWith("P") Then
                    RetID = -1
                End If
                ' With no selection, RetIDs is just RetID as text. A "-1" here is then cleared by
                ' the Cancel path below.
                RetIDs = RetID.ToString
            End If

            ' When no real ID was found at all, the Cancel path overwrites RetID, RetIDs and bOk,
            ' and the form still closes.
            If RetID = -1 Then
                btnAbbruch_Click(Nothing, Nothing)
                Exit Sub
            End If
        End With

        Me.Close()


    End Sub


    Private Sub FlexAuswahl_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlexAuswahl.AfterEdit

        With FlexAuswahl

        End With
    End Sub


    ''' <summary>
    ''' The marker image moves with the cursor. A column change clears the type-ahead buffer, so
    ''' typed text starts over for the new search column. The status bar position is refreshed on
    ''' every move.
    ''' </summary>
    Private Sub FlexAuswahl_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles FlexAuswahl.AfterRowColChange
        AfterRowColChangeNet(FlexAuswahl, e, ImageFlexArrow)
        If e.NewRange.c1 <> e.OldRange.c1 Then
            clsSearchInFlexC.ClearBuffer()
        End If

        'statusleiste
        Dim StatusText1 As String = " "
        If LBAktDetailAnzeige.Text <> "" Then
            StatusText1 = LBAktDetailAnzeige.Text
        End If


        Dim StatusText2 As String = ""
        With FlexAuswahl
            StatusText2 = (.Row - .FixedRows + 1) & " / " & (.Rows - 1 - .FixedRows + 1)
        End With
        Call SetStatusBarLabels(StatusText1, StatusText2)

    End Sub


    ''' <summary>
    ''' The toolbar and menu entries run the same handlers with Nothing arguments, because those
    ''' handlers do not use sender or e.
    ''' </summary>
    Private Sub TSBOk_Click(sender As System.Object, e As System.EventArgs) Handles TSBOk.Click
        Call btnOk_Click(Nothing, Nothing)
    End Sub

    Private Sub TSBCloseApp_Click(sender As System.Object, e As System.EventArgs) Handles TSBCloseApp.Click
        Call btnAbbruch_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Keeps the grid filling the full toolbar width and the space between the toolbar and the
    ''' status bar.
    ''' </summary>
    Private Sub frmAuswahl_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        FlexAuswahl.Top = ToolStrip1.Top + ToolStrip1.Height
        FlexAuswahl.Left = ToolStrip1.Left
        FlexAuswahl.Width = ToolStrip1.Width
        FlexAuswahl.Height = Me.ClientSize.Height - (ToolStrip1.Top + ToolStrip1.Height) - StatusBar.Height

    End Sub


    Private Sub TSBEdit_Click(sender As System.Object, e As System.EventArgs) Handles TSBEdit.Click
        Call doEdit(TSBEdit)
    End Sub

    ''' <summary>
    ''' Only a ToolStripButton named TSBEdit or a ToolStripMenuItem named
    ''' mnuEditiermodusToolStripMenuItem has an effect, matched by exact type and by name ignoring
    ''' case. The button's current Checked state decides the mode, while the menu item's state is
    ''' toggled here. Either way the other control is kept in step and the grid's Editable setting
    ''' follows.
    ''' </summary>
    Private Sub doEdit(ByVal sender As Object)
        If sender.GetType Is GetType(ToolStripButton) Then
            Dim MyStripButton As ToolStripButton = CType(sender, ToolStripButton)
            If MyStripButton.Name.ToUpper = "TSBEdit".ToUpper Then
                If MyStripButton.Checked = True Then
                    ' Only switching edit mode on marks the list as edited; switching it off
                    ' leaves the flag as it is.
                    mvarHatListeBearbeitet = True
                    mnuEditiermodusToolStripMenuItem.Checked = True
                    FlexAuswahl.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
                Else
                    mnuEditiermodusToolStripMenuItem.Checked = False
                    FlexAuswahl.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDNone
                End If
            End If
        ElseIf sender.GetType Is GetType(ToolStripMenuItem) Then
            Dim MyMenuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            If MyMenuItem.Name.ToUpper = "mnuEditiermodusToolStripMenuItem".ToUpper Then
                If Not MyMenuItem.Checked Then
                    mvarHatListeBearbeitet = True
                    MyMenuItem.Checked = True
                    TSBEdit.Checked = True
                    FlexAuswahl.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
                Else
                    MyMenuItem.Checked = False
                    TSBEdit.Checked = False
                    FlexAuswahl.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDNone
                End If
            End If
        End If

    End Sub


    Private Sub TSBNeu_Click(sender As System.Object, e As System.EventArgs) Handles TSBNeu.Click
        Call doNeu()
    End Sub

    ''' <summary>
    ''' Appends an empty row, scrolls the cursor to it, forces edit mode on and opens the editor in
    ''' the current column. The new row has no RowData, so btnOk_Click treats it as a row that
    ''' cannot be chosen.
    ''' </summary>
    Private Sub doNeu()

        mvarHatListeBearbeitet = True

        With FlexAuswahl

            .Rows = .Rows + 1
            .TopRow = .Rows - 1
            .Row = .Rows - 1
            ' The button is checked before doEdit runs because doEdit reads TSBEdit.Checked to
            ' decide the mode.
            TSBEdit.CheckState = CheckState.Checked
            Call doEdit(TSBEdit)
            .EditCell()
        End With
    End Sub

    Private Sub TSBDelete_Click(sender As System.Object, e As System.EventArgs) Handles TSBDelete.Click
        Call doDelete()
    End Sub

    ''' <summary>
    ''' Marks the list as edited even when nothing is deleted. Only rows whose RowData is numeric
    ''' and above 0 are handled. For ID 42, the object under key "I42" is told to Loeschen, then
    ''' that key and the grid row are removed.
    ''' </summary>
    Private Sub doDelete()

        mvarHatListeBearbeitet = True

        With FlexAuswahl
            ' AndAlso stops before CLng when RowData is missing or not numeric.
            If .Row > 0 AndAlso IsNumeric(.RowData(.Row)) AndAlso CLng(.RowData(.Row)) > 0 Then
                CType(CollOfSingleDBObjects("I" & CStr(CLng(.RowData(.Row)))), SingleDBObj).Loeschen()
                CollOfSingleDBObjects.Remove("I" & CStr(CLng(.RowData(.Row))))
                .RemoveItem(.Row)

            End If
        End With
    End Sub



    ''' <summary>
    ''' List-box mode can also come from BeforeMouseDown when multi-select is off, and in that case
    ''' every selected row except the cursor row is cleared. The handler is detached meanwhile so
    ''' clearing does not re-enter it. The loop runs backwards because the selected-row list shrinks
    ''' as rows are cleared.
    ''' </summary>
    Private Sub FlexAuswahl_AfterSelChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles FlexAuswahl.AfterSelChange

        'multiselektion ev. beschränken
        With FlexAuswahl
            If Not bWithMultilineSelect AndAlso .SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.flexSelectionListBox AndAlso _
               .SelectedRows > 1 Then
                RemoveHandler FlexAuswahl.AfterSelChange, AddressOf Me.FlexAuswahl_AfterSelChange
                For i As Integer = .SelectedRows - 1 To 0 Step -1
                    If .SelectedRow(i) <> .Row Then
                        .IsSelected(.SelectedRow(i)) = False
                    End If
                Next
                AddHandler FlexAuswahl.AfterSelChange, AddressOf Me.FlexAuswahl_AfterSelChange
            End If
        End With

        'alle Button
        With FlexAuswahl
            ' The "all" button is ticked exactly when every data row is selected, for example 4
            ' selected rows with Rows 5 and FixedRows 1.
            If .SelectedRows = .Rows - .FixedRows Then
                TSButtonAlle.Checked = True
            Else
                TSButtonAlle.Checked = False
            End If
        End With

    End Sub


    Private Sub FlexAuswahl_BeforeEdit(sender As System.Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlexAuswahl.BeforeEdit
        With FlexAuswahl

            ' For address lists, an edit started in any other column is moved to the DRUCKBEZ
            ' column and restarted there.
            If typeOfObjects Is GetType(IADDRESS) AndAlso e.Col <> .ColIndex("DRUCKBEZ") Then
                ' keine Spalte außer Druckbez editierbar!
                .Col = .ColIndex("DRUCKBEZ")
                .EditCell()
                Exit Sub
            End If

            ' Keeps the cell's text from before the edit in the grid's Tag.
            .Tag = .TextMatrix(e.Row, e.Col)
        End With
    End Sub

    Private Sub FlexAuswahl_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlexAuswahl.Enter
        ' The earlier grid is remembered only when the search points somewhere else, so focusing
        ' this grid again does not overwrite the remembered grid with itself.
        If clsSearchInFlexC.FlexGridClassic IsNot FlexAuswahl Then merkeClsSearchInFlexC_Flex = clsSearchInFlexC.FlexGridClassic
        clsSearchInFlexC.FlexGridClassic = FlexAuswahl
        clsSearchInFlexC.ClearBuffer()
        clsSearchInFlexC.FromBeginning = False
        clsSearchInFlexC.StartTimer()
    End Sub

    Private Sub FlexAuswahl_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlexAuswahl.Leave
        clsSearchInFlexC.EndTimer()
    End Sub

    Private Sub FlexAuswahl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FlexAuswahl.KeyPress
        With FlexAuswahl

            ' Type-ahead runs only outside edit mode. Each key is appended to the buffer, and a
            ' positive result row moves the cursor there and expands its parent nodes.
            If .Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDNone Then
                clsSearchInFlexC.Buffer = clsSearchInFlexC.Buffer & CStr(e.KeyChar)
                Dim iRowFound As Integer = clsSearchInFlexC.Search(False)
                If iRowFound > 0 Then
                    .Row = iRowFound
                    Call Flex_MakeRowVisible(FlexAuswahl, .Row)
                End If
            End If
        End With
    End Sub

    Private Sub FlexAuswahl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FlexAuswahl.KeyDown
        If e.KeyCode = Keys.Return Then
            With FlexAuswahl
                If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, .Row, .Col, .Row, .Col).Equals(sperrFarbeFlex) Then
                    ' nix
                End If
            End With
        End If
    End Sub

    Private Sub FlexAuswahl_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles FlexAuswahl.KeyDownEdit
        If e.KeyCode = Keys.Return Then
            With FlexAuswahl

            End With
        End If
    End Sub


    ''' <summary>
    ''' Return released on the last column of the last row appends a new row, but only when bWithNeu
    ''' allows it.
    ''' </summary>
    Private Sub FlexAuswahl_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FlexAuswahl.KeyUp
        With FlexAuswahl
            If .Col = .Cols - 1 AndAlso .Row = .Rows - 1 Then
                ' am Ende: neue Zeile
                If e.KeyCode = Keys.Return AndAlso bWithNeu Then
                    Call TSBNeu_Click(Nothing, Nothing)
                End If

            End If
        End With
    End Sub

    Private Sub TSTextBoxHierarchie_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TSTextBoxHierarchie.KeyPress
        ' Only digits and control keys such as Backspace pass. Any other key is replaced by the
        ' null character, which the text box does not insert.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            e.KeyChar = ChrW(0)
        End If
    End Sub

    ''' <summary>
    ''' Also called by fillFlexAuswahl with a Nothing event argument. A checked button selects every
    ''' data row, and an unchecked one clears the selection.
    ''' </summary>
    Private Sub TSButtonAlle_Click(sender As System.Object, e As System.EventArgs) Handles TSButtonAlle.Click
        With FlexAuswahl
            If TSButtonAlle.Checked Then
                Dim MyC1FlexGridSM As C1.Win.C1FlexGrid.Classic.SelModeSettings = .SelectionMode
                Call de_selektiereAlle(True)
                Exit Sub
            End If
        End With
        Call de_selektiereAlle(False)
    End Sub

    Private Sub de_selektiereAlle(ByVal parTrueFalse As Boolean)
        With FlexAuswahl
            ' Starts at FixedRows, so header rows are never selected or cleared.
            For i As Integer = .FixedRows To .Rows - 1
                .IsSelected(i) = parTrueFalse
            Next
        End With
    End Sub

    ''' <summary>
    ''' Selects the rows whose trimmed DINNUMMER text starts with 3 or 4 and clears all others. For
    ''' example, "310" and " 420" are selected and "530" is not. Without a DINNUMMER column nothing
    ''' changes.
    ''' </summary>
    Private Sub TSButton300und400_Click(sender As System.Object, e As System.EventArgs) Handles TSButton300und400.Click
        With FlexAuswahl
            Dim MyC1FlexGridSM As C1.Win.C1FlexGrid.Classic.SelModeSettings = .SelectionMode

            Dim ColSerach As Integer = .ColIndex("DINNUMMER")
            If ColSerach < 0 Then
                'nix
            Else
                For i As Integer = .FixedRows To .Rows - 1
                    Dim wert As String = .TextMatrix(i, ColSerach).Trim
                    If wert.StartsWith("3") Or wert.StartsWith("4") Then
                        .IsSelected(i) = True
                    Else
                        .IsSelected(i) = False
                    End If
                Next
                TSButtonAlle.Checked = False
            End If
        End With

    End Sub

    ''' <summary>
    ''' The detail label gets the status bar width minus 20 px, less the position label's width when
    ''' that is shown. For example, a bar of 600 and a position label of 80 leave 500.
    ''' </summary>
    Private Sub SetStatusBarLabels(parLBAktDetailAnzeigeText As String, parLBPositionText As String)
        Dim iSpacing As Integer = 20
        LBAktDetailAnzeige.Visible = True
        LBAktDetailAnzeige.Text = parLBAktDetailAnzeigeText
        LBAktDetailAnzeige.Width = StatusBar.Width - iSpacing
        If parLBPositionText <> "" Then
            LBPosition.Visible = True
            LBPosition.Text = parLBPositionText
            LBAktDetailAnzeige.Width = LBAktDetailAnzeige.Width - LBPosition.Width
        Else
            LBPosition.Visible = False
            LBPosition.Text = parLBPositionText
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the same texts so the label widths follow the new status bar width.
    ''' </summary>
    Private Sub StatusBar_Resize(sender As Object, e As System.EventArgs) Handles StatusBar.Resize
        Dim StatusText1 As String = " "
        If LBAktDetailAnzeige.Text <> "" Then
            StatusText1 = LBAktDetailAnzeige.Text
        End If


        Dim StatusText2 As String = ""
        With FlexAuswahl
            StatusText2 = (.Row - .FixedRows + 1) & " / " & (.Rows - 1 - .FixedRows + 1)
        End With
        Call SetStatusBarLabels(StatusText1, StatusText2)

    End Sub

    Private Sub mnuUebernehmenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles mnuUebernehmenToolStripMenuItem.Click
        Call btnOk_Click(Nothing, Nothing)
    End Sub

    Private Sub mnuNeuToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles mnuNeuToolStripMenuItem.Click
        Call doNeu()
    End Sub

    Private Sub mnuAbbrechenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles mnuAbbrechenToolStripMenuItem.Click
        Call btnAbbruch_Click(Nothing, Nothing)
    End Sub

    Private Sub mnuDruckvorschauToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles mnuDruckvorschauToolStripMenuItem.Click
        Dim vorgabeNameAusgabe As String = Me.Text
        Dim FileNameAusgabe As String = ""

        C1FlexSchnelldruck(Me, FlexAuswahl, vorgabeNameAusgabe, "", FileNameAusgabe, "", "")

    End Sub

    Private Sub mnuLoeschenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles mnuLoeschenToolStripMenuItem.Click
        Call doDelete()
    End Sub

    Private Sub mnuEditiermodusToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles mnuEditiermodusToolStripMenuItem.Click
        Call doEdit(mnuEditiermodusToolStripMenuItem)
    End Sub

    ''' <summary>
    ''' Ticks the "all" button only when it is visible, matching the selection just made.
    ''' </summary>
    Private Sub mnuAllesSelektierenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles mnuAllesSelektierenToolStripMenuItem.Click
        de_selektiereAlle(True)
        If TSButtonAlle.Visible Then
            TSButtonAlle.Checked = True
        End If
    End Sub

    Private Sub mnuSelektierungAufhebenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles mnuSelektierungAufhebenToolStripMenuItem.Click
        de_selektiereAlle(False)
        If TSButtonAlle.Visible Then
            TSButtonAlle.Checked = False
        End If
    End Sub

    Private Sub mnuExportierenNachToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles mnuExportierenNachToolStripMenuItem.Click
        ' The export caption stays empty and the form title is used as the subject.
        Dim vorgabeNameAusgabeDokumentCaption As String = ""
        Dim vorgabeNameAusgabeDokumentBetreff As String = Me.Text
        C1FlexExportieren(Me, FlexAuswahl, vorgabeNameAusgabeDokumentCaption, vorgabeNameAusgabeDokumentBetreff, "")
    End Sub

    ''' <summary>
    ''' Set by BeforeMouseDown and read by DoubleClick. Only a double click that began on the fixed
    ''' marker column confirms the choice.
    ''' </summary>
    Private bClickOnFixedColumn As Boolean = False

    ''' <summary>
    ''' Runs the OK logic only for a data row and then clears the flag, so the next double click
    ''' must again begin on the marker column.
    ''' </summary>
    Private Sub FlexAuswahl_DoubleClick(sender As Object, e As System.EventArgs) Handles FlexAuswahl.DoubleClick
        With FlexAuswahl
            If bClickOnFixedColumn Then

                If .Row > 0 And .Row < .Rows Then
                    btnOk_Click(Nothing, Nothing)
                End If
                bClickOnFixedColumn = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Counts a press as a marker click when X is left of the right edge of cell (0,0) and Y lies
    ''' below the header and above the bottom of the last row. For example, with a 25 px column and
    ''' a 20 px header, X 10 and Y 45 is a marker click. Marker clicks switch to list-box selection,
    ''' and other clicks switch to free selection.
    ''' </summary>
    Private Sub FlexAuswahl_BeforeMouseDown(sender As Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles FlexAuswahl.BeforeMouseDown
        With FlexAuswahl
            If e.X > 0 And e.Y > 0 Then
                Dim mRectFirstCell As System.Drawing.Rectangle = .GetCellRect(0, 0)
                Dim mRectLastCell As System.Drawing.Rectangle = .GetCellRect(.Rows - 1, 0)
                If e.X < mRectFirstCell.X + mRectFirstCell.Width And _
                        e.Y > mRectFirstCell.Y + mRectFirstCell.Height And _
                        e.Y < mRectLastCell.Y + .RowHeight(.Rows - 1) Then
                    bClickOnFixedColumn = True
                    .SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.flexSelectionListBox
                Else
                    bClickOnFixedColumn = False
                    .SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.flexSelectionFree
                End If
            Else
                bClickOnFixedColumn = False

            End If
        End With
    End Sub

    Private Sub ToolStripDropDownButton1_Click(sender As Object, e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Sets the flag before running the OK logic. It stays True even when that logic ends on the
    ''' Cancel path.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs) Handles TSBKGAnsicht.Click
        bPressedChangeViewKostengruppen = True
        Call btnOk_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Walks up the parent chain from the given row, expanding each parent node until GetNodeRow
    ''' returns no row above 0.
    ''' </summary>
    Private Sub Flex_MakeRowVisible(ByVal parFlex As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal lRow As Integer)
        Dim lNodeRow As Integer
        lNodeRow = parFlex.GetNodeRow(lRow, C1.Win.C1FlexGrid.NodeTypeEnum.Parent)
        While lNodeRow > 0
            parFlex.IsCollapsed(lNodeRow) = False
            lNodeRow = parFlex.GetNodeRow(lNodeRow, C1.Win.C1FlexGrid.NodeTypeEnum.Parent)
        End While
    End Sub

End Class
