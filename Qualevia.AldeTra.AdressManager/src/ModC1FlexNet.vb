' Helpers for C1FlexGrid controls. They save column widths and order to a "name:width,index;..."
' string and restore them from it, autosize columns, and mark the current row in column 0. They
' also expand tree ancestors and build tab-separated clipboard text from the selection. For export
' and printing, the grid is saved with its fixed cells to a temporary tab-delimited file. For
' printing, that file is loaded into an off-screen VSFlexGrid ActiveX control.
' UebertragePropsC1FlexToVSFlexNET then copies layout and cell styling onto it, and the control's
' OCX goes to the print component.
Imports System.Drawing.Imaging
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports System.ComponentModel
Imports C1.Win.C1List
Imports C1.Win.C1Ribbon
Imports System.Runtime.CompilerServices
Imports System.Data.OleDb
Imports System.Text
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Module ModC1FlexNet
    Public Const FIXED_COL_WIDTH As Integer = 25

    Public Enum FlexCellWeiterschaltung
        LeftRightDown = 1 'Bei Enter kommt man zur Zelle rechts, am Ende der Zeile zur ersten Spalte der Folgezeile
        DownLeftRight = 2 'Bei Enter kommt man in die nächste Zeile, am Ende der Zeile zur ersten Zelle der Folgezeile
    End Enum
    ''' <summary>
    ''' Shared module-level colors; any caller may reassign them, and the new values then apply to
    ''' every later reader.
    ''' </summary>
    Public sperrFarbeFlex As Color = Color.LightGray
    Public entsperrFarbeFlex As Color = Color.White
    Public entsperrFarbeFlexAlternate As Color = Color.FromArgb(255, 255, 192)

    ''' <summary>
    ''' Only columns with a non-empty Name are written, in the grid's column order, as
    ''' name:width,index. For example, "Nr" at width 40 and index 1 plus "Name" at width 120 and
    ''' index 2 give "Nr:40,1;Name:120,2". A grid with no named columns yields "".
    ''' </summary>
    Public Function BuildSettingsStringOfFlex(parC1Flex As C1.Win.C1FlexGrid.C1FlexGrid) As String

        Dim tmp As String = ""

        For Each cInfo As C1.Win.C1FlexGrid.Column In parC1Flex.Cols
            If cInfo.Name <> "" Then
                ' Column names must not contain ':', ',' or ';', because LoadSettingStringToFlex
                ' splits on exactly these characters.
                tmp += cInfo.Name & ":" & cInfo.Width & "," & cInfo.Index & ";"
            End If
        Next
        If Not String.IsNullOrEmpty(tmp) Then
            ' Drops the trailing ';' added after the last entry.
            tmp = tmp.Substring(0, tmp.Length - 1)
        End If

        Return tmp

    End Function
    ''' <summary>
    ''' Erwartet: spaltenname:spaltenbreite,spaltennummer;....
    ''' </summary>
    Public Sub LoadSettingStringToFlex(parC1Flex As C1.Win.C1FlexGrid.C1FlexGrid, parSettingString As String)
        ' An empty string gives one empty part, which has no ':' and is skipped, so the grid stays
        ' unchanged.
        Dim parts() As String = parSettingString.Split(CChar(";"))

        For Each sp In parts
            If sp.Contains(":") Then
                ' Only the first two ':'-parts are used, and any further ':'-parts are ignored.
                Dim sPart() As String = sp.Split(CChar(":"))
                Dim colName As String = sPart(0)
                Dim colSetting As String = sPart(1)

                ' An entry without a ',' is ignored completely, even if it holds a width.
                If colSetting.Contains(",") Then
                    Dim colSettingPart() As String = colSetting.Split(CChar(","))
                    Dim colWidth = ""
                    Dim colIndex = ""

                    ' Takes the first value as width and the second as index and ignores the rest.
                    ' An empty value skips that setting, so "Nr:,3" only moves the column.
                    For i As Integer = 0 To colSettingPart.Length - 1
                        Select Case i
                            Case 0
                                colWidth = colSettingPart(i)
                            Case 1
                                colIndex = colSettingPart(i)
                        End Select
                    Next
                    ' Names not present in the grid are skipped silently.
                    If parC1Flex.Cols.Contains(colName) Then
                        Dim cInfo As Column = parC1Flex.Cols(colName)
                        If Not String.IsNullOrEmpty(colWidth) Then
                            ' Integer.Parse throws on non-numeric text, and nothing here catches
                            ' it, so the caller receives the exception.
                            cInfo.Width = Integer.Parse(colWidth)
                        End If
                        If Not String.IsNullOrEmpty(colIndex) Then
                            ' Moves run in string order, and each move shifts other columns.
                            ' Ascending indices, as BuildSettingsStringOfFlex writes them, restore
                            ' the order. Example: with A at 1 and B at 2, "B:50,1;A:60,2" moves B
                            ' from 2 to 1, after which A is already at 2.
                            parC1Flex.Cols.Move(cInfo.Index, Integer.Parse(colIndex))
                        End If
                    End If
                End If
            End If
        Next

    End Sub

    Public Sub FlexNetSpaltenOptimierenAuchVergroessern(ByVal parC1Flex As C1FlexGrid, ByVal parCol As Integer)

        With parC1Flex

            ' Only a positive column number sizes a single column; 0 or a negative value sizes all
            ' columns, so column 0 can't be sized alone.
            If parCol > 0 Then
                'bestimmen welche Spalte
                .AutoSizeCol(parCol)
            Else
                'alle spalten
                .AutoSizeCols()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Uses column 0 as a row indicator: the marker is cleared from the old row and placed on the
    ''' new row. The result is always True.
    ''' </summary>
    Public Function AfterRowColChangeNet(parFlex As C1.Win.C1FlexGrid.C1FlexGrid, e As RangeEventArgs, parImage As Image) As Boolean

        With parFlex
            'Bestimme ob es überhaupt "echte" Daten gibt  
            If .Cols.Fixed < 1 Then
                Return True
            End If
            'alte zeile muss pfeil entfernt werden
            If e.OldRange.r1 > 0 And e.OldRange.r1 < .Rows.Count Then
                ' Both image and text are cleared, so switching between image and ">>" markers
                ' leaves nothing behind.
                .SetCellImage(e.OldRange.r1, 0, Nothing)
                .SetData(e.OldRange.r1, 0, "")
            End If

            ' A new row of 0 (header) or -1 (no current row) gets no marker.
            If e.NewRange.r1 < 1 Then
                Return True
            End If
            'Bild ändern 
            If parImage IsNot Nothing Then
                .SetCellImage(e.NewRange.r1, 0, parImage)
            Else
                .SetData(e.NewRange.r1, 0, ">>")
            End If
        End With

        Return True

    End Function

    ''' <summary>
    ''' Rows outside the non-fixed range are ignored.
    ''' </summary>
    Public Sub Flex_MakeRowVisibleNewGrid(parFlex As C1.Win.C1FlexGrid.C1FlexGrid, parRow As Integer)

        If parRow < parFlex.Rows.Fixed OrElse parRow > parFlex.Rows.Count - 1 Then
            Exit Sub
        End If

        Dim node As Node = parFlex.Rows(parRow).Node

        ' Expands every ancestor of the row's node, from the nearest one up to the root; the node
        ' itself is not expanded.
        While node.Parent IsNot Nothing
            Dim parent As Node = node.Parent
            parent.Expanded = True
            node = parent

        End While

    End Sub


    ''' <summary>
    ''' Returns tab-separated cells with one CRLF-terminated line per row. There are three modes: a
    ''' single cell (editor text preferred), the Row/RowSel × Col/ColSel range, or all columns of
    ''' the selected rows when Rows.Selected is non-empty.
    ''' </summary>
    Public Function Flex_2_Clip_New(parC1Flex As C1.Win.C1FlexGrid.C1FlexGrid) As String

        Flex_2_Clip_New = ""
        Dim I As Integer, j As Integer
        Dim firstRow As Integer = 0
        Dim lastrow As Integer = 0

        ' Any runtime error jumps to L1, and whatever text was built so far is returned.
        On Error GoTo L1


        ' A negative current row or a grid holding only the header row yields "".
        If parC1Flex.Row < 0 Or parC1Flex.Rows.Count <= 1 Then
            Exit Function
        End If

        If parC1Flex.Rows.Selected.Count = 0 Then

            If parC1Flex.Row <= parC1Flex.RowSel Then
                firstRow = parC1Flex.Row
                lastrow = parC1Flex.RowSel
            Else
                firstRow = parC1Flex.RowSel
                lastrow = parC1Flex.Row
            End If

            ' Both bounds 0 means only the header row is covered.
            If firstRow = 0 And lastrow = 0 Then Exit Function

            If parC1Flex.Row = parC1Flex.RowSel And parC1Flex.Col = parC1Flex.ColSel Then
                'Nur eine Zelle ist selektiert: Hier gibt es das Problem, dass man die
                'Zellen, die gerade in Bearbeitung sind, übertragen soll.
                Dim nc As Control = parC1Flex.Editor

                Dim stmp As String = ""
                If nc IsNot Nothing Then
                    ' Only the exact TextBox and ComboBox types are read. Other editors, or an
                    ' empty editor text, fall back to the stored cell value.
                    If nc.GetType().Equals(GetType(System.Windows.Forms.TextBox)) = True Then
                        stmp = CType(nc, TextBox).Text
                    ElseIf nc.GetType().Equals(GetType(System.Windows.Forms.ComboBox)) = True Then
                        stmp = CType(nc, ComboBox).Text
                    End If
                End If

                If stmp <> "" Then
                    Flex_2_Clip_New = stmp
                Else
                    Flex_2_Clip_New = parC1Flex.Rows(parC1Flex.Row)(parC1Flex.Col).ToString()
                End If
                Exit Function

            End If


            ' Row 0 is skipped, rows that are not visible are skipped, and hidden or zero-width
            ' columns contribute nothing.
            For I = firstRow To lastrow
                If I <> 0 Then
                    'erst mal überprüfen, ob das Element überhaupt Visible ist
                    If parC1Flex.Rows(I).IsVisible Then

                        ' Min/Max make the range independent of the direction in which the
                        ' selection was dragged.
                        For j = Math.Min(parC1Flex.Col, parC1Flex.ColSel) To Math.Max(parC1Flex.Col, parC1Flex.ColSel)
                            If parC1Flex.Cols(j).IsVisible AndAlso parC1Flex.Cols(j).Width <> 0 Then
                                Flex_2_Clip_New = Flex_2_Clip_New & parC1Flex.GetDataDisplay(I, j).ToString() & vbTab
                            End If
                        Next j

                        ' Replaces the trailing tab with CRLF. For example, cells "A","B" build
                        ' "A<tab>B<tab>", which becomes "A<tab>B<CRLF>".
                        If Flex_2_Clip_New <> "" Then
                            Flex_2_Clip_New = ModBpIniNET.Left(Flex_2_Clip_New, Len(Flex_2_Clip_New) - 1) & vbCrLf
                        End If
                    End If
                End If

                ' Checked after each row, so the result can exceed 30000 characters by up to one
                ' row.
                If Len(Flex_2_Clip_New) > 30000 Then
                    Exit For
                End If
            Next I
        Else
            ' firstRow is used here as the first column index: column 0 is included only when the
            ' top-left cell holds text.
            If Convert.ToString(parC1Flex.Rows(0)(0)) <> "" Then
                firstRow = 0
            Else
                firstRow = 1
            End If

            ' Rows follow the order of Rows.Selected, and their visibility is not checked.
            For I = 0 To parC1Flex.Rows.Selected.Count - 1
                ' Checked on the first iteration, before anything is appended, so a grid without
                ' columns returns "".
                If parC1Flex.Cols.Count <= 0 Then Exit Function


                For j = firstRow To parC1Flex.Cols.Count - 1
                    If parC1Flex.Cols(j).IsVisible AndAlso parC1Flex.Cols(j).Width <> 0 Then
                        Flex_2_Clip_New = Flex_2_Clip_New & parC1Flex.GetDataDisplay(parC1Flex.Rows.Selected(I).Index, j).ToString() & vbTab
                    End If
                Next j

                If Flex_2_Clip_New <> "" Then Flex_2_Clip_New = ModBpIniNET.Left(Flex_2_Clip_New, Len(Flex_2_Clip_New) - 1) & vbCrLf

                If Len(Flex_2_Clip_New) > 30000 Then
                    Exit For
                End If
            Next I
        End If
        Exit Function
' Error target: the message appears only in development, and the partly built string is returned.
L1:

        If FunktionenNET.bIstEntwicklungNET() Then
            MsgBox("Flex_2_Clip Fehler beim Erstellen des ClipboardStrings", MsgBoxStyle.Information, "Hinweis")
        End If
        Exit Function
    End Function

    ''' <summary>
    ''' Saves the grid with its fixed cells to a temporary tab-delimited file in the system default
    ''' encoding. It then hands the file, the selected row indices and the save settings to the
    ''' bp_Export7 COM component with Excel export enabled, and shows its dialog.
    ''' </summary>
    Public Sub C1FlexExportierenNET(parForm As Form, C1Flex As C1FlexGrid, parProjektDir As String, parSaveAsFileName As String _
                        , parMussFelder As String)

        Dim tempname As String = ModBpIniNET.GetTempFileName("")
        Dim sSelectedRowsSepBySemikolon As String = ""

        If C1Flex.Rows.Selected.Count > 0 Then
            For Each row As C1.Win.C1FlexGrid.Row In C1Flex.Rows.Selected
                ' Builds a list with a trailing separator; rows 3 and 7 give "3;7;".
                sSelectedRowsSepBySemikolon = sSelectedRowsSepBySemikolon & row.Index & ";"
            Next
        End If

        ' IncludeFixedCells keeps header rows in the file, so file row positions match the grid's
        ' row indices sent in sSelectedRows.
        C1Flex.SaveGrid(tempname, C1.Win.C1FlexGrid.FileFormatEnum.TextTab, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells, Encoding.Default)

        Dim oExport As bp_Export7.bp_ExportCls = Nothing
        Dim tmp As String = tempname

        Try
            oExport = New bp_Export7.bp_ExportClsClass
            With oExport
                .sSelectedRows = sSelectedRowsSepBySemikolon
                .sExportFormat = CStr(parMussFelder.Trim())
                ' The path from WinPfad is the default, and a non-blank parProjektDir replaces it.
                .sDefaultSavePath = WinPfad("ASCII", False) 'spfad
                If parProjektDir.Trim() <> "" Then
                    .sDefaultSavePath = parProjektDir.Trim() 'spfad
                End If

                .sSaveAsFilename = parSaveAsFileName
                .sFlexTempName = tmp
                .bExcelExport = True
                .ShowExport(Nothing)
            End With
        Catch ex As Exception
            ' Export errors are swallowed; a message appears only in development and design mode
            ' together.
            If bIstEntwicklungNET() AndAlso IsDesignNET() Then
                MsgBox("C1FlexExportieren: " & ex.Message)
            End If

        Finally
            If Not oExport Is Nothing Then
                ' Releases the COM wrapper at once instead of waiting for garbage collection.
                If Marshal.IsComObject(oExport) Then Marshal.ReleaseComObject(oExport)
                oExport = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Druckt Flex / C1Flex / VSFlex
    ''' </summary>
    ''' <param name="parRowsToHideSepBySemikolon">Zeilen, die nicht gedruckt werden, durch Semikolon getrennt</param>
    ''' <param name="parTextBeforeFlex">Text der unter der Kopfzeile kommt und sich über Grids erstreckt</param>
    ''' <param name="parFusszeile">Parameter um Footer anzugeben</param>
    ''' <param name="parAcrobatFileName">Es kann auch gleich nach PDF gedruckt werden durch Angabe eines DateiNamens</param>
    ''' <param name="parForm">Form</param>
    ''' <param name="parSecondGridOnNewPage">Zweites Grid auf neuer Seite</param>
    ''' <param name="C1Flex">Erstes Grid Obligatorisch </param>
    ''' <param name="C1Flex2">Zweites Grid</param>
    ''' <remarks>Nur Selektierte Zeilen wenn parTakeSelectedRows</remarks>
    Public Sub C1FlexSchnelldruckNET(parForm As Form, C1Flex As C1FlexGrid, parKopfzeile As String,
                                     parRowsToHideSepBySemikolon As String, parAcrobatFileName As String,
                                     Optional parTextBeforeFlex As String = "",
                                     Optional parFusszeile As String = "",
                                     Optional C1Flex2 As C1FlexGrid = Nothing,
                                     Optional parSecondGridOnNewPage As Boolean = True _
                                     , Optional parTakeSelectedRows As Boolean = False)

        ' Every failing statement is skipped and execution continues, so printing is still
        ' attempted and the cursor is still reset after a failure.
        On Error Resume Next

        parForm.Cursor = Cursors.WaitCursor

        ' Both temporary names are requested even when there is no second grid.
        Dim tempname As String = ModBpIniNET.GetTempFileName("")
        Dim tempname2 As String = ModBpIniNET.GetTempFileName("")

        C1Flex.SaveGrid(tempname, C1.Win.C1FlexGrid.FileFormatEnum.TextTab, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells, Encoding.Default)
        If C1Flex2 IsNot Nothing Then
            C1Flex2.SaveGrid(tempname2, C1.Win.C1FlexGrid.FileFormatEnum.TextTab, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells, Encoding.Default)
        End If

        ' An ActiveX grid must be created on a form before it can load data or expose its OCX.
        ' Adding it to parForm.Controls does that, and the negative position keeps the 100×100
        ' control outside the visible area.
        Dim vsFlex1 As New AxVSFlex7DAO.AxVSFlexGrid()

        parForm.Controls.Add(vsFlex1)

        vsFlex1.Width = 100
        vsFlex1.Height = 100
        vsFlex1.Top = -200
        vsFlex1.Left = -200

        vsFlex1.FixedRows = C1Flex.Rows.Fixed
        ' Clears rows and columns so LoadGrid builds the layout from the file alone.
        vsFlex1.Rows = 0
        vsFlex1.Cols = 0
        vsFlex1.LoadGrid(tempname, VSFlex7DAO.SaveLoadSettings.flexFileTabText)

        ' Selection state is not copied (False). Rows listed in parRowsToHideSepBySemikolon, or
        ' unselected rows when parTakeSelectedRows applies, are hidden in the print copy.
        Call UebertragePropsC1FlexToVSFlexNET(C1Flex, vsFlex1, False, parRowsToHideSepBySemikolon, parTakeSelectedRows)

        Dim vsFlex2 As AxVSFlex7DAO.AxVSFlexGrid = Nothing

        If C1Flex2 IsNot Nothing Then
            vsFlex2 = New AxVSFlex7DAO.AxVSFlexGrid()
            parForm.Controls.Add(vsFlex2)
            vsFlex2.Width = 100
            vsFlex2.Height = 100
            vsFlex2.Top = -200
            vsFlex2.Left = -200
            vsFlex2.Rows = 0
            ' Fixed rows and columns of the second copy are set afterwards by
            ' UebertragePropsC1FlexToVSFlexNET.
            vsFlex2.Cols = 0

            vsFlex2.LoadGrid(tempname2, VSFlex7DAO.SaveLoadSettings.flexFileTabText)

            Call UebertragePropsC1FlexToVSFlexNET(C1Flex2, vsFlex2, False, parRowsToHideSepBySemikolon, parTakeSelectedRows)
        End If

        Dim sDruck As bp_Schnelldruck.clsSchnelldruck = New bp_Schnelldruck.clsSchnelldruckClass()

        ' The print component receives the underlying COM objects, not the .NET wrappers.
        sDruck.FlexGrid = vsFlex1.GetOcx() ' Flex1
        If vsFlex2 IsNot Nothing Then
            sDruck.FlexGrid2 = vsFlex2.GetOcx()
        End If

        sDruck.bShowSecondGridOnNewPage = parSecondGridOnNewPage
        sDruck.sKopfZeile = parKopfzeile
        sDruck.sFusszeile = parFusszeile
        sDruck.sTextVorFlex = parTextBeforeFlex

        sDruck.bMitDialog = True 'oder False wenn ohne Dialog
        sDruck.sAcrobatFileName = parAcrobatFileName

        sDruck.StarteSchnelldruck(True)

        ' The hidden grids are removed only after StarteSchnelldruck returns, so they exist
        ' throughout printing.
        parForm.Controls.Remove(vsFlex1)
        vsFlex1 = Nothing
        If vsFlex2 IsNot Nothing Then
            parForm.Controls.Remove(vsFlex2)
            vsFlex2 = Nothing
        End If

        parForm.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Expects parVSFlex to hold the same rows and columns as parC1Flex, as produced by SaveGrid
    ''' with fixed cells. Pass one copies column settings, pass two copies row settings and hiding,
    ''' and pass three copies cell styles for visible cells only.
    ''' </summary>
    Public Sub UebertragePropsC1FlexToVSFlexNET(parC1Flex As C1.Win.C1FlexGrid.C1FlexGrid, parVSFlex As AxVSFlex7DAO.AxVSFlexGrid, parMitSelection As Boolean, parRowsToHideSepBySemikolon As String, Optional parTakeSelectedRows As Boolean = False)

        ' Every C1 display width and height is multiplied by this factor before it is given to
        ' VSFlex.
        Dim iTwip = 14.4F
        ' Wrapping the list in ';' makes lookups exact: "3;15" becomes ";3;15;", which contains
        ' ";15;" but not ";5;".
        parRowsToHideSepBySemikolon = ";" & parRowsToHideSepBySemikolon & ";"

        parVSFlex.FixedRows = parC1Flex.Rows.Fixed
        parVSFlex.FixedCols = parC1Flex.Cols.Fixed
        parVSFlex.MergeCells = parC1Flex.AllowMerging

        ' The C1 tree style and column values are passed over directly as VSFlex outline settings.
        parVSFlex.OutlineBar = parC1Flex.Tree.Style
        parVSFlex.OutlineCol = parC1Flex.Tree.Column

        ' When selected rows are requested but none are selected, all rows are printed.
        If parTakeSelectedRows And parC1Flex.Rows.Selected.Count = 0 Then
            parTakeSelectedRows = False
        End If

        Dim I As Integer
        Dim liCol As Integer

        For I = 0 To parC1Flex.Cols.Count - 1

            Dim sColKey As String = parC1Flex.Cols(I).Name

            If sColKey Is Nothing OrElse String.IsNullOrEmpty(sColKey) Then
                ' Unnamed columns get a generated key, for example "COL#4" for column 4.
                sColKey = "COL#" & I.ToString()
            End If

            ' Each column has its own Try, so a failure skips the rest of that column only and the
            ' loop continues.
            Try
                parVSFlex.set_ColKey(I, sColKey)

                parVSFlex.set_MergeCol(I, parC1Flex.Cols(I).AllowMerging)
                parVSFlex.set_ColHidden(I, Not parC1Flex.Cols(I).Visible)

                ' Converts the C1 TextAlign value to a VSFlex alignment by lowering its integer
                ' value by one.
                parVSFlex.set_ColAlignment(I, CType(CType(parC1Flex.Cols(I).TextAlign, Integer) - 1, VSFlex7DAO.AlignmentSettings))
                parVSFlex.set_ColWidth(I, CType(parC1Flex.Cols(I).WidthDisplay * iTwip, Integer))
                Dim tp As Type = parC1Flex.Cols(I).DataType

                'Die Datentypen müssen so gesetzt werden, da sonst bei Datum die Kopfdaten verloren gehen....
                If Object.Equals(tp, GetType(String)) Or tp Is Nothing Then
                    parVSFlex.set_ColDataType(I, VSFlex7DAO.DataTypeSettings.flexDTString)
                End If

                ' Boolean maps to boolean, Decimal to currency, Double to double, and all signed
                ' and unsigned integer types to long. Any other type, such as DateTime, keeps the
                ' type VSFlex assigned on load.
                If Object.Equals(tp, GetType(Boolean)) Then
                    parVSFlex.set_ColDataType(I, VSFlex7DAO.DataTypeSettings.flexDTBoolean)
                End If

                If Object.Equals(tp, GetType(Decimal)) Then
                    parVSFlex.set_ColDataType(I, VSFlex7DAO.DataTypeSettings.flexDTCurrency)
                End If

                If Object.Equals(tp, GetType(Double)) Then
                    parVSFlex.set_ColDataType(I, VSFlex7DAO.DataTypeSettings.flexDTDouble)
                End If

                If Object.Equals(tp, GetType(Short)) Then
                    parVSFlex.set_ColDataType(I, VSFlex7DAO.DataTypeSettings.flexDTLong)
                End If

                If Object.Equals(tp, GetType(Integer)) Then
                    parVSFlex.set_ColDataType(I, VSFlex7DAO.DataTypeSettings.flexDTLong)
                End If

                If Object.Equals(tp, GetType(Long)) Then
                    parVSFlex.set_ColDataType(I, VSFlex7DAO.DataTypeSettings.flexDTLong)
                End If

                If Object.Equals(tp, GetType(UShort)) Then
                    parVSFlex.set_ColDataType(I, VSFlex7DAO.DataTypeSettings.flexDTLong)
                End If

                If Object.Equals(tp, GetType(UInteger)) Then
                    parVSFlex.set_ColDataType(I, VSFlex7DAO.DataTypeSettings.flexDTLong)
                End If

                If Object.Equals(tp, GetType(ULong)) Then
                    parVSFlex.set_ColDataType(I, VSFlex7DAO.DataTypeSettings.flexDTLong)
                End If

                ' Decimal and Double columns also get a thousands-separated format with at most
                ' two decimals.
                If Object.Equals(tp, GetType(Decimal)) Or Object.Equals(tp, GetType(Double)) Then
                    parVSFlex.set_ColFormat(I, "#,###.##")
                End If
            Catch ex As Exception
                If IsDesignNET() Then MsgBox(ex.Message)
            End Try

        Next

        Dim iLevel As Short
        ' liCol is a row index here. Rows with no tree node get outline level -1.
        For liCol = 0 To parC1Flex.Rows.Count - 1
            parVSFlex.set_RowHidden(liCol, Not parC1Flex.Rows(liCol).Visible)
            parVSFlex.set_RowHeight(liCol, CType(parC1Flex.Rows(liCol).HeightDisplay * iTwip, Integer))
            parVSFlex.set_MergeRow(liCol, parC1Flex.Rows(liCol).AllowMerging)

            'falls es Zusammenfassungszeilen gibt, müssen diese erkannt werde.
            'Sonst wird beim Speichern und Neuaufbau die Summierung verfälscht.
            parVSFlex.set_IsSubtotal(liCol, parC1Flex.Rows(liCol).IsNode)

            Dim node As Node = parC1Flex.Rows(liCol).Node

            iLevel = CType(If(node Is Nothing, -1, node.Level), Short)

            parVSFlex.set_RowOutlineLevel(liCol, iLevel)

            'Hier müssen die Zeilen zw unsichtbar gemacht werden, die bei einem Reporting dann nicht sichtbar sind        

            Dim sMarkierterString As String

            sMarkierterString = ";" & liCol & ";"

            ' Rows from the hide list are hidden even when they are visible in the C1 grid.
            If parRowsToHideSepBySemikolon.Contains(sMarkierterString) Then
                parVSFlex.set_RowHidden(liCol, True)
            End If

            'Nur die selektierte Rows nehmen
            If parTakeSelectedRows = True AndAlso liCol > 0 AndAlso parC1Flex.Rows(liCol).Selected = False Then
                parVSFlex.set_RowHidden(liCol, True)
            End If

            ' Selection is copied only on request; the print path passes False.
            If parMitSelection Then
                parVSFlex.set_IsSelected(liCol, parC1Flex.Rows(liCol).Selected)
            End If

        Next liCol

        ' Runs after all row hiding is settled, so styles are copied only for rows and columns
        ' that will actually print.
        For liCol = 0 To parC1Flex.Rows.Count - 1
            If parVSFlex.get_RowHidden(liCol) = False Then
                For I = 0 To parC1Flex.Cols.Count - 1
                    If parVSFlex.get_ColHidden(I) = False Then
                        With parC1Flex.GetCellRange(liCol, I, liCol, I)

                            ' Bold is only ever switched on, never explicitly off.
                            If .StyleDisplay.Font.Bold = True Then
                                parVSFlex.set_Cell(VSFlex7DAO.CellPropertySettings.flexcpFontBold, liCol, I, liCol, I, .StyleDisplay.Font.Bold)
                            End If

                            Dim iFContrFlex As Integer
                            Dim R As Byte
                            Dim G As Integer
                            Dim B As Integer
                            R = .StyleDisplay.ForeColor.R
                            G = .StyleDisplay.ForeColor.G
                            B = .StyleDisplay.ForeColor.B
                            ' RGB packs the color as R + G×256 + B×65536; pure red (255,0,0) gives
                            ' 255. Black gives 0 and is not set, so VSFlex keeps its default text
                            ' color.
                            iFContrFlex = RGB(CInt(R), G, B)

                            If iFContrFlex <> 0 Then
                                parVSFlex.set_Cell(VSFlex7DAO.CellPropertySettings.flexcpForeColor, liCol, I, liCol, I, iFContrFlex)
                            End If
                            Dim iBContrFlex As Integer
                            Dim bR As Integer
                            Dim bG As Integer
                            Dim bB As Integer

                            bR = .StyleDisplay.BackColor.R
                            bG = .StyleDisplay.BackColor.G
                            bB = .StyleDisplay.BackColor.B
                            iBContrFlex = RGB(CInt(bR), CInt(bG), CInt(bB))


                            ' The background is copied unless it is (240,240,240), (245,245,245)
                            ' or (255,255,255); those cells keep the VSFlex default.
                            If (bR = 240 And bG = 240 And bB = 240) = False And (bR = 245 And bG = 245 And bB = 245) = False And (bR = 255 And bG = 255 And bB = 255) = False Then
                                parVSFlex.set_Cell(VSFlex7DAO.CellPropertySettings.flexcpBackColor, liCol, I, liCol, I, iBContrFlex)
                            End If
                            If .Image IsNot Nothing Then

                                ' GDI+ images are converted to an OLE StdPicture because the COM
                                ' grid accepts only that form.
                                Dim tmp As Image = .Image
                                If tmp IsNot Nothing Then

                                    Dim bMitInfo As Boolean = True

                                    Try
                                        Dim sPic As stdole.StdPicture = CType(clsImageToStdPicture.ImageToStdPicture(tmp), stdole.StdPicture)
                                        ' The C1 ImageAlign value is passed unchanged as a number.
                                        Dim iVert As Integer = CInt(.StyleDisplay.ImageAlign)

                                        'Diese Eigenschaften müssen vor dem VSpicture gesetzt werden, da sonst das bild locker auf die angegebenen Werte kommt ...

                                        parVSFlex.set_Cell(VSFlex7DAO.CellPropertySettings.flexcpPictureAlignment, liCol, I, liCol, I, iVert)
                                        parVSFlex.set_Cell(VSFlex7DAO.CellPropertySettings.flexcpPicture, liCol, I, liCol, I, sPic)
                                    Catch ex As Exception
                                        ' Picture errors are swallowed, and a message appears only
                                        ' in development.
                                        If bIstEntwicklungNET() And bMitInfo = True Then
                                            MsgBox("UebertragePropsC1FlexToVSFlex -> PictureFehler: " & ex.Message)
                                            bMitInfo = False
                                        End If
                                    End Try
                                End If
                            End If

                        End With
                    End If
                Next I
            End If
        Next liCol


    End Sub


End Module
