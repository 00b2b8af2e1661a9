''' <summary>
''' Starts the address manager form twice against test data and checks what it shows at start and
''' what it leaves behind when it closes. The first test opens the form on address ID 1 and checks
''' the caption, the grid, the selected row, the detail fields, the toolbar and the letter tabs. It
''' then activates and closes the form while Empfange listens for the close post in the shared sPost
''' field, and it reads the saved keys from the ini file named by ALDETRA_INI. The second test
''' starts the form on a copied ADR database that has an extra SB row, in view mode 3 with a calling
''' module.
''' </summary>
Public Class StartTests
    ''' <summary>
    ''' Stays Nothing until Empfange sees a post for the ALLG receiver subtype, which is what the
    ''' wait loop after Close polls for.
    ''' </summary>
    Private sPost As String

    Private Sub Empfange(ByRef eSenderType As bp_Runtime.enumPOST_SenderType, ByRef sSenderSubType As String, ByRef lSenderID As Integer, ByRef eReceiverType As bp_Runtime.enumPOST_ReceiverType,
                         ByRef sReceiverSubType As String, ByRef lReceiverID As Integer, ByRef eMessageType As bp_Runtime.enumPOST_MessageType, ByRef lMessageID As Integer,
                         ByRef bMessageToNetwork As Boolean, ByRef sDB_Source As String, ByRef sDB_IDList As String, ByRef vTag As Object,
                         ByRef eCLIP_StorageArea As bp_Runtime.enumCLIP_StorageArea, ByRef bSendBack As Boolean)
        ' The tag and the database source are joined with a pipe, so a close post with an empty
        ' source gives "ADRLIST_CLOSED|".
        If sReceiverSubType = "ALLG" Then sPost = vTag.ToString() & "|" & sDB_Source
    End Sub

    <Fact>
    Public Sub StartZeigtDieAdressenStehtAufDerAdressIDUndSchliesstMitDenEinstellungen()
        Arbeitsordner("[Adress-Manager\AdrList]" & vbLf & "TapiAktiv=1")
        Dim f As frmAdressManager = Starte(parAdressID:="1")
        Assert.Equal("QUALEVIA Adress Manager", f.Text)
        Assert.Equal({"ALPHA", "BETA"}, {f.MyBechFlex(1, "Suchname"), f.MyBechFlex(2, "Suchname")})
        ' The count includes the header row, so the two addresses sit in rows 1 and 2, and address
        ' ID 1 is BETA in row 2.
        Assert.Equal(3, f.MyBechFlex.Rows.Count)
        Assert.Equal(2, f.MyBechFlex.Row)
        Assert.Equal("Beta Bau GmbH", f.TextBoxName1.Text)
        Assert.Equal("Hans Beta", f.TextBox_SB_Name.Text)
        Assert.Equal(4, f.C1Ribbon1.Qat.Items.Count) ' without a calling module no Take buttons
        Assert.Equal(27, f.LetterPanel.TabPages.Count)

        Aktiviere(f)
        Assert.True(f.ButtonAnschriftDialTel1.Enabled) ' its last steps ran: TAPI after the context menus and the rights
        Dim empf As New bp_Runtime.bp_PostClass
        ' The handler is attached before Close so that the post sent on closing is caught.
        AddHandler empf.PostReceive, AddressOf Empfange
        f.Close()
        ' Polls up to 50 times with 20 ms pauses, pumping messages with DoEvents so the post can
        ' be delivered.
        For i As Integer = 1 To 50
            Application.DoEvents()
            If sPost IsNot Nothing Then Exit For
            Threading.Thread.Sleep(20)
        Next
        RemoveHandler empf.PostReceive, AddressOf Empfange
        Assert.Equal("ADRLIST_CLOSED|", sPost)
        Dim ini As String = IO.File.ReadAllText(Environ("ALDETRA_INI"))
        Assert.Contains("frmAdressenLocationSize=0;", ini)
        Assert.Contains("SplitterGridEdit1=", ini) ' the DPI factor at 96 dpi
        Assert.Contains("LastSort=Suchname", ini)
    End Sub

    <Fact>
    Public Sub StartAufAndererDatenbankInDerKomplettansichtStehtAufDemGewuenschtenSB()
        ' ChangeExtension puts the copy beside the file Arbeitsordner returns, under the extension
        ' BP3AD.
        Dim andere As String = IO.Path.ChangeExtension(Arbeitsordner(), "BP3AD")
        IO.File.Copy(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), andere)
        ' Adds SB_ID 2 under address 1, so BETA gets a second row in the complete view.
        BPDBEngine.SetUpNonSELECT(andere, "INSERT INTO SB (SB_ID, SB_AdrID, SB_Name) VALUES (@p0, @p1, @p2)", 2, 1, "Eva Klein")
        Dim f As frmAdressManager = Starte("KALK", "1", andere, "3", "1", "Kalkulation")
        Assert.Equal("Aufruf: Kalkulation", f.Text)
        ' Two more items than the four counted when there is no calling module.
        Assert.Equal(6, f.C1Ribbon1.Qat.Items.Count)
        Assert.Equal(andere, DbPath.GetDbPath(DbPath.DatabaseEnum.ADR))
        Assert.Equal(4, f.MyBechFlex.Rows.Count) ' ALPHA, BETA/Eva Klein, BETA/Hans Beta
        ' Row 3 is BETA/Hans Beta, so the start skips BETA's other row, Eva Klein.
        Assert.Equal(3, f.MyBechFlex.Row)
        Assert.Equal("Hans Beta", f.TextBox_SB_Name.Text)
        Assert.Equal("3", f.ViewMode)
        f.Close()
    End Sub
End Class
