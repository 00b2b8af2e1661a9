Imports System.Drawing.Printing
Imports System.Reflection
Imports C1.Win.C1Ribbon

''' <summary>
''' Labels, quick print, telephone, mail, web, help, sibling modules, crash report and frmAuswahl, from the ribbon's
''' buttons on. No printer is needed: the print preview is closed again and its document printed into bitmaps.
''' </summary>
Public Class PrintJobsTests
    ''' <summary>
    ''' Instance flags for reaching protected and internal members.
    ''' </summary>
    Private Const NonPublic As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>Runs parJob and answers every modal window it opens with parAntwort (Mono's "no printer" message too), after
    ''' handing it to parVorschau (the document of a print preview, else Nothing). Returns the first modal window.</summary>
    Private Shared Function Modal(parJob As Action, Optional parVorschau As Action(Of PrintDocument) = Nothing, Optional parAntwort As DialogResult = DialogResult.Cancel) As Form
        ' erstes keeps the first modal window seen, which Modal returns.
        Dim erstes As Form = Nothing
        ' A WinForms Timer ticks on the UI thread, so it can act while parJob's modal loop keeps
        ' dispatching messages.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' ToList takes a snapshot, because closing forms changes OpenForms
                               ' while the loop runs.
                               For Each x As Form In Application.OpenForms.Cast(Of Form)().Where(Function(o) o.Modal).ToList()
                                   If erstes Is Nothing Then erstes = x
                                   ' parVorschau is called for every modal window on every tick,
                                   ' with Nothing for windows that are not previews, so it must
                                   ' handle Nothing.
                                   parVorschau?.Invoke(TryCast(x, PrintPreviewDialog)?.Document)
                                   If TypeOf x Is PrintPreviewDialog Then CType(x, PrintPreviewDialog).Document = Nothing ' no more pages to preview
                                   ' Setting DialogResult on a modal form ends its ShowDialog.
                                   x.DialogResult = parAntwort
                               Next
                           End Sub
        t.Start()
        ' parJob returns only once all its modal windows are closed.
        parJob()
        ' Disposing the timer stops it before the result is returned.
        t.Dispose()
        Return erstes
    End Function

    ''' <summary>Prints all pages of the document into bitmaps, as a printer would get them; returns the page count.</summary>
    Private Shared Function Seiten(parDoc As PrintDocument) As Integer
        Dim n As Integer = 0, e As PrintPageEventArgs
        ' BeginPrint is raised first so the document's handlers can set up their state before the
        ' first page.
        GetType(PrintDocument).GetMethod("OnBeginPrint", NonPublic).Invoke(parDoc, {New PrintEventArgs()})
        Do
            ' Each page is drawn onto an 850×1100 bitmap; the margin rectangle starts at 100,100
            ' and is 650×900, leaving 100 on every side.
            Using bmp As New Bitmap(850, 1100), g As Graphics = Graphics.FromImage(bmp)
                e = New PrintPageEventArgs(g, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), Nothing)
                GetType(PrintDocument).GetMethod("OnPrintPage", NonPublic).Invoke(parDoc, {e})
            End Using
            n += 1
        Loop While e.HasMorePages
        Return n
    End Function

    ''' <summary>[Pfade] PROGRAMM and PATH point at stubs/programs (the suite's programs as recording stand-ins); returns their log.</summary>
    Private Shared Function Programme() As String
        Dim d As String = AppDomain.CurrentDomain.BaseDirectory
        ' Walks up from the base directory to the first folder containing stubs/programs.
        Do Until IO.Directory.Exists(IO.Path.Combine(d, "stubs", "programs"))
            d = IO.Path.GetDirectoryName(d)
        Loop
        d = IO.Path.Combine(d, "stubs", "programs")
        Dim ini As String = Environ("ALDETRA_INI")
        ' The replacement matches only "PROGRAMM=." followed by a line feed, so a second call
        ' finds nothing to change.
        IO.File.WriteAllText(ini, IO.File.ReadAllText(ini).Replace("PROGRAMM=." & vbLf, "PROGRAMM=" & d & vbLf))
        ' The folder is put first in PATH with ":" as separator, and only once across repeated
        ' calls.
        If Not Environ("PATH").StartsWith(d) Then Environment.SetEnvironmentVariable("PATH", d & ":" & Environ("PATH"))
        ' The log is kept next to the ini file.
        Environment.SetEnvironmentVariable("ALDETRA_PROGRAM_LOG", IO.Path.GetDirectoryName(ini) & "/programs.log")
        Return Environ("ALDETRA_PROGRAM_LOG")
    End Function

    ''' <summary>The log's lines once parAnzahl programs have logged (they run on their own), sorted.</summary>
    Private Shared Function Gestartet(parLog As String, parAnzahl As Integer) As String()
        ' Waits at most 100 × 50 ms, about five seconds.
        For i As Integer = 1 To 100
            If IO.File.Exists(parLog) AndAlso IO.File.ReadAllLines(parLog).Length >= parAnzahl Then Exit For
            Threading.Thread.Sleep(50)
        Next
        ' Ordinal sorting puts upper-case initials first, e.g. "Raumbuch.exe" before "ava.exe"; if
        ' the log never appeared, ReadAllLines throws.
        Return IO.File.ReadAllLines(parLog).OrderBy(Function(s) s, StringComparer.Ordinal).ToArray()
    End Function

    ''' <summary>The label texts: the list of strings that the label printer's page handler draws from (in its closure).</summary>
    Private Shared Function Etiketten(parZiel As Object) As List(Of String)
        ' Collects the non-null public field values of the closure object.
        Dim werte As List(Of Object) = parZiel.GetType().GetFields().Select(Function(x) x.GetValue(parZiel)).Where(Function(v) v IsNot Nothing).ToList()
        ' A List(Of String) found directly is returned; otherwise the search goes on into values
        ' of nested types, such as an enclosing closure object, and yields Nothing if none holds
        ' such a list.
        Return If(werte.OfType(Of List(Of String)).FirstOrDefault(), werte.Where(Function(v) v.GetType().IsNested).Select(AddressOf Etiketten).FirstOrDefault(Function(l) l IsNot Nothing))
    End Function

    <Fact>
    Public Sub SchnelldruckVorschauGibtDasGridAlsTabTextWeiterUndDrucktDessenSichtbareZeilen()
        Arbeitsordner()
        Dim f As frmAdressManager = Starte()
        ' BETA's row is hidden before the quick print.
        f.MyBechFlex.Rows(2).Visible = False ' BETA
        Dim grid As VSFlex7DAO.VSFlexGrid = Nothing, n As Integer
        Modal(Sub() Klicke(f.menuBtn_PreviewQuickPrint), Sub(doc)
                                                             If doc Is Nothing Then Exit Sub
                                                             ' The print grid exists on the form only while the
                                                             ' preview is open, so it is read here.
                                                             grid = CType(f.Controls.OfType(Of AxVSFlex7DAO.AxVSFlexGrid)().Single().GetOcx(), VSFlex7DAO.VSFlexGrid)
                                                             n = Seiten(doc)
                                                         End Sub)
        Dim c As Integer = f.MyBechFlex.Cols("Name1").Index
        ' The print grid must have the same numbers of rows and columns as MyBechFlex.
        Assert.Equal({f.MyBechFlex.Rows.Count, f.MyBechFlex.Cols.Count}, {grid.Rows, grid.Cols})
        ' Header and cell texts are copied as tab text, column for column.
        Assert.Equal({CStr(f.MyBechFlex(0, c)), "Alpha Holz KG", "Beta Bau GmbH"}, {grid.get_TextMatrix(0, c), grid.get_TextMatrix(1, c), grid.get_TextMatrix(2, c)})
        ' The hidden BETA row stays hidden in the print grid.
        Assert.Equal({False, False, True}, {grid.get_RowHidden(0), grid.get_RowHidden(1), grid.get_RowHidden(2)})
        Assert.Equal(1, n)
        ' The print grid is removed from the form after printing.
        Assert.Empty(f.Controls.OfType(Of AxVSFlex7DAO.AxVSFlexGrid)())
        f.Close()
    End Sub

    <Fact>
    Public Sub DruckenGibtDieMarkiertenAdressenAlsEtikettenAus()
        ' Arbeitsordner returns the database path, used here at once to give BETA a postal
        ' address.
        BPDBEngine.SetUpNonSELECT(Arbeitsordner(), "UPDATE ADR SET Strasse = @p0, PLZ = @p1, Ort = @p2 WHERE ID = 1", "Ringweg 5", "10115", "Berlin")
        Dim f As frmAdressManager = Starte()
        Klicke(f.RibbonButton_SelectAll)
        Dim l As List(Of String) = Nothing, n As Integer
        Modal(Sub() Klicke(f.RibbonButton_Drucken), Sub(doc)
                                                        If doc Is Nothing Then Exit Sub
                                                        ' The PrintPage event's backing delegate is read;
                                                        ' its Target is the closure that holds the label
                                                        ' texts.
                                                        l = Etiketten(CType(GetType(PrintDocument).GetField("PrintPage", NonPublic).GetValue(doc), [Delegate]).Target)
                                                        n = Seiten(doc)
                                                    End Sub)
        ' ALPHA has only its name; BETA has four lines joined by LF, including one for its contact
        ' person.
        Assert.Equal({"Alpha Holz KG", "Beta Bau GmbH" & vbLf & "z. Hd. Hans Beta" & vbLf & "Ringweg 5" & vbLf & "10115 Berlin"}, l)
        Assert.Equal(1, n)
        f.Close()
    End Sub

    <Fact>
    Public Sub WaehlknopfWaehltDieTelefonnummerUeberTapi()
        ' TapiAktiv=1 turns the dial button on for this test.
        BPDBEngine.SetUpNonSELECT(Arbeitsordner("[Adress-Manager\AdrList]" & vbLf & "TapiAktiv=1"), "UPDATE ADR SET Telefon1 = @p0 WHERE ID = 1", "089 123456")
        Dim f As frmAdressManager = Starte(parAdressID:="1")
        Aktiviere(f)
        f.ButtonAnschriftDialTel1.PerformClick()
        ' The last line of the TAPI log ends with a tab and the dialled number.
        Assert.EndsWith(vbTab & "089 123456", IO.File.ReadAllLines(IO.Path.Combine(IO.Path.GetTempPath(), "aldetra-tapi.log")).Last())
        f.Close()
    End Sub

    <Fact>
    Public Sub MailWebUndHilfeOeffnenDieProgrammeDesDesktops()
        Dim db As String = Arbeitsordner()
        ' Only ALPHA gets a web address; both get an e-mail address.
        BPDBEngine.SetUpNonSELECT(db, "UPDATE ADR SET EMail = @p0, Internet = @p1 WHERE ID = 2", "info@alpha.example", "www.alpha.example")
        BPDBEngine.SetUpNonSELECT(db, "UPDATE ADR SET EMail = @p0 WHERE ID = 1", "info@beta.example")
        Dim log As String = Programme()
        Dim f As frmAdressManager = Starte()
        Klicke(f.RibbonButton_SelectAll) ' several rows: all their addresses
        Klicke(f.RibbonButton_SendMailAdresse)
        ' A double click on the Internet field opens the web address.
        GetType(Control).GetMethod("OnDoubleClick", NonPublic).Invoke(f.TextBoxInternet, {EventArgs.Empty})
        Klicke(f.RibbonButtonHelpContents)
        Klicke(f.RibbonButtonKontakteHelp)
        ' Sorted ordinally: the help viewer comes first, with its path built from the first PATH
        ' entry that Programme set; the mailto line lists both marked addresses, each followed by
        ' ";".
        Assert.Equal({"chmsee [" & Environ("PATH").Split(":"c)(0) & "/doc/Adressmanager.chm]",
                      "xdg-open [https://www.qualevia.example/kontakt]", "xdg-open [mailto:info@alpha.example;info@beta.example;]",
                      "xdg-open [www.alpha.example]"}, Gestartet(log, 4))
        f.Close()
    End Sub

    <Fact>
    Public Sub ModulknoepfeStartenDieProgrammeDerSuite()
        Arbeitsordner()
        Dim log As String = Programme()
        Dim f As frmAdressManager = Starte()
        ' Twelve buttons, each expected to start one program.
        For Each b As RibbonButton In {f.RibbonButton_StartProjektOrg, f.RibbonButton_StartAVA, f.RibbonButton_StartKoMa, f.RibbonButton_StartRB,
                                       f.RibbonButton_StartKoPla, f.RibbonButton_StartProjKosAusw, f.RibbonButton_StartDokumanager, f.RibbonButton_StartDataNorm,
                                       f.RibbonButton_StartAdressen, f.RibbonButton_StartListGen, f.RibbonButton_StartStammtexte, f.RibbonButton_StartEleKat}
            Klicke(b)
        Next
        ' The log is checked once twelve lines are present; the ordinal sort puts the lower-case
        ' "ava.exe" after the upper-case names.
        Assert.Equal({"AdrLoader.exe", "BechTexte32.exe", "Datanorm.exe", "DesGen32.exe", "Kostenplanung.exe", "ProKos.exe", "Projektverwaltung.exe",
                      "Raumbuch.exe", "ava.exe", "bpEleStarter.exe", "obj.exe", "stammtext32.exe"}, Gestartet(log, 12))
        f.Close()
    End Sub

    <Fact>
    Public Sub FehlerBeimStartSchreibtDenFehlerberichtUndGibtIhnBPPopEMail()
        Arbeitsordner()
        ' tmp is pointed at the log's folder so the error report files are written there.
        Dim log As String = Programme(), tmp As String = IO.Path.GetDirectoryName(log), alt As String = Environ("tmp")
        Environment.SetEnvironmentVariable("tmp", tmp)
        ' the debug log is locked (as by another program), so the start fails before the window is made
        Dim debugLog As String = IO.Path.Combine(IO.Path.GetTempPath(), "ProgDebugOut.log")
        ' FileShare.None keeps the debug log locked until sperre is disposed.
        Dim sperre As New IO.FileStream(debugLog, IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.None)
        ' Confirms the lock before the start is attempted.
        Assert.Throws(Of IO.IOException)(Sub() IO.File.AppendAllText(debugLog, ""))
        ' parVorschau serves here as a hook on the error question: it releases the lock while that
        ' window is open, and Yes answers the question.
        Dim frage As Form = Modal(Sub() Standalone.ApplicationStartup.RunApplication(False), Sub(doc) sperre.Dispose(), parAntwort:=DialogResult.Yes)
        ' The lock is released again in case no modal window appeared.
        sperre.Dispose()
        Environment.SetEnvironmentVariable("tmp", alt)
        Assert.Equal("Unbehandelter Fehler", frage.Text)
        Assert.Contains("AdressManager.exe", IO.File.ReadAllText(tmp & "/AdressManager.exe_Fehlerbericht.txt"))
        Assert.Contains("System.IO.IOException", IO.File.ReadAllText(tmp & "/AdressManager.exe_Fehlerbericht.xml"))
        Dim mail As netbppopemail
        Using r As New IO.StreamReader(tmp & "/~NetBPPopEMail.xml")
            mail = CType(New Xml.Serialization.XmlSerializer(GetType(netbppopemail)).Deserialize(r), netbppopemail)
        End Using
        ' Index 1 of the attachment list is expected to be the XML error report.
        Assert.Equal({"support@vendor.example", tmp & "\AdressManager.exe_Fehlerbericht.xml"}, {mail.toaddress, mail.attachment(1).Value})
        Assert.Equal({"BPPopEMail.exe [-XML" & tmp & "\~NetBPPopEMail.xml]"}, Gestartet(log, 1))
    End Sub

    <Fact>
    Public Sub FehlerInEinemHandlerWaehrendApplicationRunSchreibtDenFehlerbericht()
        Arbeitsordner()
        Dim log As String = Programme(), tmp As String = IO.Path.GetDirectoryName(log), alt As String = Environ("tmp")
        ' A file of 4096 'x' characters takes the place of the project database.
        IO.File.WriteAllText(tmp & "/PROJEKT.BP3DB", New String("x"c, 4096)) ' no database: the order sums throw
        Environment.SetEnvironmentVariable("tmp", tmp)
        ' Msg and XplatUI are internal types of Mono's WinForms, so they are reached by
        ' reflection.
        Dim msg As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.Msg")
        Dim post As MethodInfo = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethod("PostMessage", BindingFlags.NonPublic Or BindingFlags.Static, Nothing, {GetType(IntPtr), msg, GetType(IntPtr), GetType(IntPtr)}, Nothing)
        ' The ribbon item's first ToolStripItem view is the control that actually receives clicks.
        Dim ansicht = Function(i As RibbonItem) CType(GetType(RibbonItem).GetProperty("Views", NonPublic).GetValue(i), IEnumerable(Of ToolStripItem)).First()
        ' The timer polls every 500 ms until Main has created the form.
        Dim t As New Timer With {.Interval = 500}, f As frmAdressManager = Nothing
        AddHandler t.Tick, Sub()
                               f = Application.OpenForms.OfType(Of frmAdressManager)().FirstOrDefault()
                               If f Is Nothing Then Exit Sub
                               t.Stop()
                               ansicht(f.RibbonTab2).PerformClick() ' Daten
                               Dim b As ToolStripItem = ansicht(f.RibbonButtonAuftragssumme_Projekte)
                               For Each m As Integer In {&H200, &H201, &H202} ' the mouse moves onto the button and clicks it, as X11 brings it
                                   ' wParam is 1 only on button-down; lParam packs y << 16 | x,
                                   ' five pixels into the button. For a button at X 40, Y 10, that
                                   ' gives (15 << 16) | 45.
                                   post.Invoke(Nothing, {b.Owner.Handle, [Enum].ToObject(msg, m), New IntPtr(If(m = &H201, 1, 0)), New IntPtr((b.Bounds.Y + 5) << 16 Or (b.Bounds.X + 5))})
                               Next
                           End Sub
        t.Start()
        ' Main runs the message loop until the error flow has closed the application.
        Dim frage As Form = Modal(Sub() Standalone.Program.Main({}), parAntwort:=DialogResult.Yes)
        t.Dispose()
        ' as in a new process: no handler of the start, no message loop context that the error left behind (Mono's timers and
        ' message boxes go by it), no post receiver of the disposed window, no quit message of it in the queue
        GetType(Application).GetField("ThreadException", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Nothing)
        GetType(Form).GetMethod("OnFormClosed", NonPublic).Invoke(f, {New FormClosedEventArgs(CloseReason.None)})
        Dim thread As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.Application+MWFThread")
        thread.GetProperty("Context").SetValue(thread.GetProperty("Current").GetValue(Nothing), Nothing)
        Application.DoEvents()
        Environment.SetEnvironmentVariable("tmp", alt)
        ' The ?. turns a missing dialog into a failed equality check instead of a
        ' NullReferenceException.
        Assert.Equal("Unbehandelter Fehler", frage?.Text)
        Assert.Contains("modProjSummen.ProjSummenCall_DLL", IO.File.ReadAllText(tmp & "/AdressManager.exe_Fehlerbericht.xml"))
        Assert.Equal({"BPPopEMail.exe [-XML" & tmp & "\~NetBPPopEMail.xml]"}, Gestartet(log, 1))
    End Sub

    <Fact>
    Public Sub AuswahlGibtDieIDsDerMarkiertenAdressenZurueck()
        ' adr builds a row with the upper-case keys that frmAuswahl reads.
        Dim adr = Function(id As Object, s As String) New Hashtable From {{"ID", id}, {"ADRSUCHNAME", s}, {"BEZEICHNUNG", ""}, {"NAME1", s & " GmbH"}, {"NAME2", ""},
                                                                          {"STRASSE", ""}, {"PLZ", ""}, {"TELEFON2", ""}, {"TELEFAX", ""}, {"MOBIL", ""}, {"EMAIL", ""}}
        ' lIDToPositionTo 9 makes BETA the current row, as the Row check shows.
        Using f As New frmAuswahl With {.typeOfObjects = GetType(CustomBusinessObjects.IADDRESS), .CollOfHashtable = New List(Of Hashtable) From {adr(7, "ALPHA"), adr(9, "BETA")},
                                        .bWithMultilineSelect = True, .lIDToPositionTo = 9}
            f.Show()
            ' Column 3 shows NAME1.
            Assert.Equal({"ALPHA GmbH", "BETA GmbH"}, {f.FlexAuswahl.TextMatrix(1, 3), f.FlexAuswahl.TextMatrix(2, 3)})
            Assert.Equal(2, f.FlexAuswahl.Row)
            f.FlexAuswahl.IsSelected(1) = True
            f.FlexAuswahl.IsSelected(2) = True
            f.TSBOk.PerformClick()
            ' RetID is the current row's ID, and RetIDs lists the marked IDs in row order.
            Assert.Equal({"9", "7,9", "True"}, {CStr(f.RetID), f.RetIDs, CStr(f.bOk)})
        End Using
        ' "P3" is an ID that is not a number.
        Using f As New frmAuswahl With {.typeOfObjects = GetType(CustomBusinessObjects.IADDRESS), .CollOfHashtable = New List(Of Hashtable) From {adr("P3", "PROJEKT")}}
            f.Show()
            f.TSBOk.PerformClick() ' no row with an ID: a cancel
            ' RetID stays 0 and bOk False.
            Assert.Equal({"0", "False"}, {CStr(f.RetID), CStr(f.bOk)})
        End Using
    End Sub
End Class
