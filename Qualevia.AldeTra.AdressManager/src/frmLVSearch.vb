' Shows the address currently selected in the shared address binding source, together with the
' service specifications (LVs) and orders linked to it, and lets the user open an entry in
' external programs. On load the title is set first, then the assignment grid is filled and its
' column positions are cached, then the address grid is filled. Each fill reads
' Logic.Instance.BindingSourceAdrSB.Current, so a current record must exist before the form loads.
' The button handlers read the selected grid row to build command-line arguments, while export and
' print hand the grids to shared helper modules.
Imports Qualevia.AldeTra.AdressManager.Common
Imports Qualevia.AldeTra.AdressManager.Common.CustomBusinessObjects


Public Class frmLVSearch

    Public myBindingSourceAdrSB


    ''' <summary>
    ''' Declared WithEvents so that myLogic_Zahl receives its Zahl event; the data itself is read
    ''' through Logic.Instance, not through this field.
    ''' </summary>
    Private WithEvents myLogic As Logic

    ''' <summary>
    ''' Column positions in FlexAdrOrd, looked up by column name in FillFlexAdrZuordnung after
    ''' binding; the button handlers use them to read cells from the selected row.
    ''' </summary>
    Dim col_ProNr As Integer
    Dim col_LVNr As Integer
    Dim col_Anschreibedatum As Integer = 0
    Dim col_AngebotDatum As Integer = 0
    Dim col_VergabeDatum As Integer = 0
    Dim col_Aufsumme As Integer = 0
    Dim col_AufsummeReal4ANG As Integer = 0
    Dim col_Waehrung As Integer = 0
    Dim col_Kommentar As Integer = 0


    ''' <summary>
    ''' These columns are hidden once the grid is filled but are still read for the per-row logic
    ''' and the bidder lookup.
    ''' </summary>
    Dim col_BieterID As Integer = 0
    Dim col_AuftragnehmerID As Integer = 0
    Dim col_Suchname As Integer = 0
    Dim col_AdrID As Integer = 0
    Dim col_Rang As Integer = 0

    ''' <summary>
    ''' Order matters: FillHeaderFlex sets the window title and FillFlexAdrZuordnung then appends
    ''' the order sum to it.
    ''' </summary>
    Private Sub frmLVSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        FillHeaderFlex()
        FillFlexAdrZuordnung()
        FillFlexAdresse()

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub myLogic_Zahl(ByVal no As Short) Handles myLogic.Zahl

        MsgBox(no)

    End Sub

    ''' <summary>
    ''' Unlike cmdAngebotLaden, this reads the project and LV numbers from fixed columns 1 and 2,
    ''' not from the cached column indexes.
    ''' </summary>
    Private Sub cmdLVBearbeiten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLVBearbeiten.Click

        Dim newProcess As New System.Diagnostics.Process()

        ' Row 0 is the header, so fewer than two rows means there is no data row to act on.
        If FlexAdrOrd.Rows < 2 Then Exit Sub

        Dim pro_nr As String = FlexAdrOrd.TextMatrix(FlexAdrOrd.Row, 1)
        Dim lv_Nr As String = FlexAdrOrd.TextMatrix(FlexAdrOrd.Row, 2)

        If pro_nr.Trim = "" Or lv_Nr.Trim = "" Then
            Exit Sub
        End If

        ' For example, ProNr "P12" and LvNr "03" give the argument string "1 P12__03".
        Dim args As String = "1 " & pro_nr & "__" & lv_Nr

        Process.Start(WinPfad("PROGRAMM", False) & "ava.exe", args)

    End Sub

    ''' <summary>
    ''' With no LV number the row is opened as a project in Obj.exe; otherwise the bidder ID for
    ''' this address, project and LV is looked up and the offer is opened in Angebot.exe.
    ''' </summary>
    Private Sub cmdAngebotLaden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAngebotLaden.Click

        Dim newProcess As New System.Diagnostics.Process()

        If FlexAdrOrd.Rows < 2 Then Exit Sub

        Dim pro_nr As String = FlexAdrOrd.TextMatrix(FlexAdrOrd.Row, col_ProNr)
        Dim lv_Nr As String = FlexAdrOrd.TextMatrix(FlexAdrOrd.Row, col_LVNr)

        ' This test does not trim, so an LV number of only spaces skips this branch and is stopped
        ' by the trimmed check below.
        If lv_Nr = "" Then
            Dim args2 As String = "1 " & pro_nr
            Process.Start(WinPfad("Programm", False) & "Obj.exe", args2)
            Exit Sub
        End If

        Dim adr_ID As Long = Val(FlexAdrOrd.TextMatrix(FlexAdrOrd.Row, col_AdrID))

        If pro_nr.Trim = "" Or lv_Nr.Trim = "" Or adr_ID = 0 Then
            Exit Sub
        End If

        ' Single quotes are doubled so that apostrophes in the numbers stay inside the SQL string
        ' literals; the address ID is numeric and is inserted as is.
        Dim sql As String = "SELECT LvAdr.BieterID " & _
                            "FROM Projekt INNER JOIN (LVHeader INNER JOIN LVAdr ON LVHeader.ID = LVAdr.LVID) ON Projekt.ID = LVHeader.ProjektID " & _
                            "WHERE (((LVAdr.AdrID)=" & adr_ID & ")) AND Projekt.ProNr = '" & pro_nr.Replace("'", "''") & "' AND LVHeader.LvNr = '" & lv_Nr.Replace("'", "''") & "'"

        ' Only the first result row is used, and its BIETERID value is converted to a 32-bit
        ' integer.
        Dim bieterID As Long = Convert.ToInt32(DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.Projekt), sql)(0).Item("BIETERID"))

        If bieterID >= 0 Then
            ' For example, bidder 7 on P12/03 gives "2 P12__03 7 0".
            Dim args As String = "2 " & pro_nr & "__" & lv_Nr & " " & bieterID & " " & 0 ''0 für Bieter, 1 für AN
            Process.Start(WinPfad("Programm", False) & "Angebot.exe", args)
        End If


    End Sub

    ''' <summary>
    ''' Lays out two label/value column pairs (labels in columns 1 and 3, values in 2 and 4) over
    ''' rows 1 to 7; row 0 and column 0 act as grid headers and are hidden at the end.
    ''' </summary>
    Private Sub FillFlexAdresse()

        Dim vTitel As String

        Dim vSuchname As String

        ' aktuelle Adresse bestimmen
        vSuchname = Logic.Instance.BindingSourceAdrSB.Current.Suchname

        vTitel = "[" & vSuchname & "  Adr.Nr.: " & Logic.Instance.BindingSourceAdrSB.Current.AdrNr & "]"

        ' FLEXADRESSE --------------------------------------------------------

        FlexAdr.TextMatrix(2, 1) = "Bezeichnung:"
        FlexAdr.TextMatrix(3, 1) = "Name1:"
        FlexAdr.TextMatrix(4, 1) = "Name2:"
        FlexAdr.TextMatrix(6, 1) = "Strasse:"
        FlexAdr.TextMatrix(7, 1) = "PLZ/Ort:"


        FlexAdr.TextMatrix(1, 3) = "Ansprechpartner:"
        FlexAdr.TextMatrix(2, 3) = "Telefon1:"
        FlexAdr.TextMatrix(3, 3) = "Telefon2:"
        FlexAdr.TextMatrix(4, 3) = "Telefax:"
        FlexAdr.TextMatrix(5, 3) = "Mobil:"
        FlexAdr.TextMatrix(6, 3) = "EMail:"
        FlexAdr.TextMatrix(7, 3) = "Internet:"

        FlexAdr.ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter 'links
        FlexAdr.ColAlignment(3) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter 'links

        FlexAdr.ColAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter 'links
        FlexAdr.ColAlignment(4) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter 'links

        FlexAdr.TextMatrix(1, 2) = vTitel
        FlexAdr.TextMatrix(2, 2) = Logic.Instance.BindingSourceAdrSB.Current.Bezeichnung
        FlexAdr.TextMatrix(3, 2) = Logic.Instance.BindingSourceAdrSB.Current.Name1
        FlexAdr.TextMatrix(4, 2) = Logic.Instance.BindingSourceAdrSB.Current.Name2
        FlexAdr.TextMatrix(6, 2) = Logic.Instance.BindingSourceAdrSB.Current.Strasse
        ' Postal code and town share one cell, separated by two spaces.
        FlexAdr.TextMatrix(7, 2) = Logic.Instance.BindingSourceAdrSB.Current.PLZ & "  " & Logic.Instance.BindingSourceAdrSB.Current.Ort

        FlexAdr.TextMatrix(1, 4) = Logic.Instance.BindingSourceAdrSB.Current.Ansprechpartner
        FlexAdr.TextMatrix(2, 4) = Logic.Instance.BindingSourceAdrSB.Current.Telefon1
        FlexAdr.TextMatrix(3, 4) = Logic.Instance.BindingSourceAdrSB.Current.Telefon2
        FlexAdr.TextMatrix(4, 4) = Logic.Instance.BindingSourceAdrSB.Current.Telefax
        FlexAdr.TextMatrix(5, 4) = Logic.Instance.BindingSourceAdrSB.Current.Mobil

        FlexAdr.TextMatrix(6, 4) = Logic.Instance.BindingSourceAdrSB.Current.EMail
        FlexAdr.TextMatrix(7, 4) = Logic.Instance.BindingSourceAdrSB.Current.Internet

        ' Columns are sized before the header row and column are hidden, so sizing also takes the
        ' hidden cells into account.
        FlexAdr.AutoSizeCols()

        'invisble SpaltenTitel
        FlexAdr.ColHidden(0) = True
        FlexAdr.RowHidden(0) = True

    End Sub

    ''' <summary>
    ''' Binds the LV/order rows for the current address and caches the column positions. It then
    ''' shows one amount per row depending on whether the bidder is the contractor, sums the order
    ''' amounts and appends that total to the title.
    ''' </summary>
    Private Sub FillFlexAdrZuordnung()

        Dim sql As String

        Dim V_Name As String
        Dim adr_ID As Long
        Dim Item As Integer = 0

        ' aktuelle Adresse bestimmen
        V_Name = Logic.Instance.BindingSourceAdrSB.Current.Suchname
        adr_ID = Logic.Instance.BindingSourceAdrSB.Current.ID

        ' Column indexes can only be looked up after binding, because they come from the columns
        ' of the returned data.
        FlexAdrOrd.DataSource = DAL.Fill_LV_Adress(adr_ID, V_Name)

        col_ProNr = FlexAdrOrd.ColIndex("PRONR")
        col_LVNr = FlexAdrOrd.ColIndex("LVNR")


        col_Anschreibedatum = FlexAdrOrd.ColIndex("Anschreibedatum")
        col_AngebotDatum = FlexAdrOrd.ColIndex("AngebotDatum")
        col_VergabeDatum = FlexAdrOrd.ColIndex("VergabeDatum")
        col_Aufsumme = FlexAdrOrd.ColIndex("Aufsumme")
        col_AufsummeReal4ANG = FlexAdrOrd.ColIndex("AufsummeReal")
        col_Waehrung = FlexAdrOrd.ColIndex("Waehrung")
        col_Kommentar = FlexAdrOrd.ColIndex("Kommentar")


        col_BieterID = FlexAdrOrd.ColIndex("BieterID")
        col_AuftragnehmerID = FlexAdrOrd.ColIndex("AuftragnehmerID")
        col_Suchname = FlexAdrOrd.ColIndex("Suchname")
        col_AdrID = FlexAdrOrd.ColIndex("AdrID")
        col_Rang = FlexAdrOrd.ColIndex("Rang")

        ' The bound column names are replaced in header row 0 with translated captions.
        FlexAdrOrd.TextMatrix(0, col_Anschreibedatum) = Trt("Anschreiben")
        FlexAdrOrd.TextMatrix(0, col_AngebotDatum) = Trt("Angebot vom")
        FlexAdrOrd.TextMatrix(0, col_VergabeDatum) = Trt("Vergabe")
        FlexAdrOrd.TextMatrix(0, col_Aufsumme) = Trt("Auftragssumme netto")
        FlexAdrOrd.TextMatrix(0, col_AufsummeReal4ANG) = Trt("Angebotssumme")
        FlexAdrOrd.TextMatrix(0, col_Waehrung) = Trt("Währung")
        FlexAdrOrd.TextMatrix(0, col_Kommentar) = Trt("Kommentar")

        '2010/06/28: zeige doch leere 2spaltige Summe
        Dim summe2spaltig As Double

        'neu 11.03.2014, VergabeDatum rausnehmen
        For Item = 1 To FlexAdrOrd.Rows - 1
            ' When bidder and contractor match, the row is an awarded order and keeps only the net
            ' order sum. Otherwise it is only a bid, so the order sum and award date are cleared
            ' and the offer sum is kept.
            If FlexAdrOrd.GetData(Item, col_BieterID) = FlexAdrOrd.GetData(Item, col_AuftragnehmerID) Then
                FlexAdrOrd.TextMatrix(Item, col_AufsummeReal4ANG) = ""
            Else
                FlexAdrOrd.TextMatrix(Item, col_Aufsumme) = ""
                FlexAdrOrd.TextMatrix(Item, col_VergabeDatum) = ""
            End If
            ' Added after the branch above has run, so the sum reads the order-sum cell in the
            ' state that branch left it.
            summe2spaltig += FlexAdrOrd.GetData(Item, col_Aufsumme)
        Next

        FlexAdrOrd.AutoSizeCols()

        ' Hidden only after AutoSizeCols; the cells stay readable for the button handlers.
        FlexAdrOrd.ColHidden(col_BieterID) = True
        FlexAdrOrd.ColHidden(col_AuftragnehmerID) = True
        FlexAdrOrd.ColHidden(col_Suchname) = True
        FlexAdrOrd.ColHidden(col_AdrID) = True
        FlexAdrOrd.ColHidden(col_Rang) = True

        ' Appended to the title that FillHeaderFlex set; for example, 1234567.5 is shown as
        ' "1,234,567.50", with the separators depending on the current culture.
        Me.Text = Me.Text & "   " & Trt("Auftragssumme netto") & ": " & Format(summe2spaltig, "##,###,##0.00") & " EUR"

    End Sub

    ''' <summary>
    ''' Casts the current binding-source item to AdrSbJoin, so the selected record must be of that
    ''' type.
    ''' </summary>
    Private Sub FillHeaderFlex()
        Dim vTitel As String
        Dim vSuchname As String

        ' aktuelle Adresse bestimmen
        vSuchname = CType(Logic.Instance.BindingSourceAdrSB.Current, AdrSbJoin).Suchname
        vTitel = "[" & vSuchname & "  Adr.Nr.: " & CType(Logic.Instance.BindingSourceAdrSB.Current, AdrSbJoin).AdrNr & "]"

        Me.Text = Trt("LVs") & "/" & Trt("Aufträge") & " " & Trt("zur aktuellen Adresse   ") & vTitel


    End Sub

    Private Sub mnuBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBeenden.Click
        Me.Close()
    End Sub

    Private Sub mnuExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExport.Click


        Dim XlFileName As String

        XlFileName = "excel_expo.xls"

        ' Hands the assignment grid to the shared export helper with the fixed file name
        ' excel_expo.xls.
        ModC1FlexNetC_VsFlex.C1FlexExportieren(Me, FlexAdrOrd, "", XlFileName, "")


    End Sub

    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        ' Passes both the address grid and the assignment grid to the print helper in one call.
        ModC1FlexNet.C1FlexSchnelldruckNET(Me, Me.FlexAdr, "", "", "", "", "", Me.FlexAdrOrd, False, False)
    End Sub
End Class
