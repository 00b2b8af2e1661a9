' Lays out and drives part of the address manager's ribbon form. It sets captions and visibility
' of four extra fields, saves edits and long texts, and opens help, web pages and a version
' summary. It also applies DPI-dependent splitter sizes when the form is shown, moves detail
' panels in response to horizontal scroll bars, and loads list data into several combo boxes.
' State is shared through form fields: the long-text modified flags checked on save, GDIFaktor set
' once in Shown, and the panel widths remembered in TabEdit_Resize that the second scroll handler
' relies on.
Imports System.Collections.Generic
Imports System.Data.OleDb
Imports C1.Win.C1Ribbon
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Diagnostics
Imports C1.Win.C1FlexGrid
Imports Qualevia.AldeTra.ModAllg
Imports C1.Win.C1FlexGrid.Util

Partial Public Class frmAdressManager
    Inherits C1RibbonForm

#Region "Adressendetailansicht"
    ''' <summary>
    ''' Takes the captions of the four extra fields from the data layer and copies them to the grid
    ''' columns. Their visibility comes from the ini entry ZusatzSpaltenZeigen in section
    ''' "Adress-Manager\AdrList".
    ''' </summary>
    Private Sub AdrZusatzFelderNamenLesen()
        Dim sIniFile, sErg As String
        sIniFile = "Adress-Manager\AdrList"
        sErg = DAL.Instance.ReadSpaltenNamen1_4()
        ' When the string is empty, the labels keep their designer text, and the grid captions
        ' below take that text too.
        If sErg.Length > 0 Then
            ' Indices 0 to 3 are read unconditionally, so a non-empty result must hold at least
            ' four parts separated by Chr(158).
            Dim arrSpaltenNamen() As String = sErg.Split(Chr(158))
            LabelFeld1.Text = arrSpaltenNamen(0)
            LabelFeld2.Text = arrSpaltenNamen(1)
            LabelFeld3.Text = arrSpaltenNamen(2)
            LabelFeld4.Text = arrSpaltenNamen(3)
        End If

        'WZ 07.04.2021: Ini-Einträge lesen
        'ist ZusatzSpaltenZeigen "0"
        Dim sEintrag As String
        sEintrag = "ZusatzSpaltenZeigen"
        ' The entry's value is used as a Boolean condition, so the default "0" means false and
        ' hides all eight controls when the entry is missing.
        If ModBpIniNET.Bechwin_Eintrag(sIniFile, sEintrag, "0") Then
            LabelFeld1.Visible = True
            LabelFeld2.Visible = True
            LabelFeld3.Visible = True
            LabelFeld4.Visible = True
            tBox_Feld1.Visible = True
            tBox_Feld2.Visible = True
            tBox_Feld3.Visible = True
            tBox_Feld4.Visible = True
        Else
            LabelFeld1.Visible = False
            LabelFeld2.Visible = False
            LabelFeld3.Visible = False
            LabelFeld4.Visible = False
            tBox_Feld1.Visible = False
            tBox_Feld2.Visible = False
            tBox_Feld3.Visible = False
            tBox_Feld4.Visible = False
        End If
        Dim i As Integer

        ' Starts at 1, so column 0 is never renamed. Grid columns are matched by name rather than
        ' position, so they may appear in any order or be absent.
        For i = 1 To MyBechFlex.Cols.Count - 1
            Select Case MyBechFlex.Cols(i).Name

                Case "Feld1"
                    MyBechFlex.Cols(i).Caption = LabelFeld1.Text
                Case "Feld2"
                    MyBechFlex.Cols(i).Caption = LabelFeld2.Text
                Case "Feld3"
                    MyBechFlex.Cols(i).Caption = LabelFeld3.Text
                Case "Feld4"
                    MyBechFlex.Cols(i).Caption = LabelFeld4.Text
                Case Else
                    'kein Zusatzfeld enthalten, dann Übermittelte Spalten nicht verändern
            End Select
        Next


    End Sub


#End Region

    Private Sub RibbonButton_Speichern_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RibbonButton_Speichern.Click

        ' Saving only happens when the grid has at least one row beyond row 0.
        If MyBechFlex.Rows.Count > 1 Then
            DoSpeichern()
        End If
    End Sub

    ''' <summary>
    ''' Commits pending changes through Logic first, then handles the two long texts.
    ''' </summary>
    Private Sub DoSpeichern()

        Logic.Instance.SaveChanges()
        ' Both long-text savers are called when either flag is set. Each saver is left to deal
        ' with its own text.
        If bLangtextModified Or bZusAdrLangtextModified Then
            SpeicherLangtextIfModified()
            SpeicherZusLangtextIfModified()
        End If
    End Sub

    Private Sub RibbonButton_HierarchiebaumAktualisieren_Click(sender As Object, e As EventArgs) Handles RibbonButton_HierarchiebaumAktualisieren.Click
        FilterTree1.TreeNeuaufbauFilter()
    End Sub

#Region "Hilfe"
    Private Sub RibbonButtonHelpContents_Click(sender As Object, e As EventArgs) Handles RibbonButtonHelpContents.Click
        Dim sFile As String

        ' WinPfad's result is concatenated directly with "doc\...", so it has to end with a path
        ' separator for the help file to be found.
        sFile = ModBpIniNET.WinPfad("PROGRAMM") & "doc\Adressmanager.chm"
        Help.ShowHelp(Me, sFile)
    End Sub

    ''' <summary>
    ''' Clears TopMost before opening the web page so the page can appear in front of this form. The
    ''' helper object is then released explicitly if it is a COM object, rather than waiting for
    ''' garbage collection. The web-link handlers below follow the same pattern and differ only in
    ''' the enum value passed to GoToWeb.
    ''' </summary>
    Private Sub RibbonButtonSoftwareServiceHelp_Click(sender As Object, e As EventArgs) Handles RibbonButtonSoftwareServiceHelp.Click
        Dim oMisc As bp_Runtime.bp_Misc
        Me.TopMost = False
        oMisc = New bp_Runtime.bp_Misc
        oMisc.GoToWeb(bp_Runtime.enumWWW_Contact.enSoftwareService)
        If oMisc IsNot Nothing Then
            If System.Runtime.InteropServices.Marshal.IsComObject(oMisc) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oMisc)
        End If
        oMisc = Nothing
    End Sub

    Private Sub RibbonButtonProduktInformationHelp_Click(sender As Object, e As EventArgs) Handles RibbonButtonProduktInformationHelp.Click
        Dim oMisc As bp_Runtime.bp_Misc
        Me.TopMost = False
        oMisc = New bp_Runtime.bp_Misc
        oMisc.GoToWeb(bp_Runtime.enumWWW_Contact.enProductInfo)
        If oMisc IsNot Nothing Then
            If System.Runtime.InteropServices.Marshal.IsComObject(oMisc) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oMisc)
        End If
        oMisc = Nothing
    End Sub

    ''' <summary>
    ''' Unlike the other web-link handlers, this one leaves TopMost unchanged.
    ''' </summary>
    Private Sub RibbonButtonKontakteHelp_Click(sender As Object, e As EventArgs) Handles RibbonButtonKontakteHelp.Click
        Dim oMisc As bp_Runtime.bp_Misc
        oMisc = New bp_Runtime.bp_Misc
        oMisc.GoToWeb(bp_Runtime.enumWWW_Contact.enContact)
        If oMisc IsNot Nothing Then
            If System.Runtime.InteropServices.Marshal.IsComObject(oMisc) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oMisc)
        End If
        oMisc = Nothing
    End Sub

    Private Sub RibbonButtonSchulungHelp_Click(sender As Object, e As EventArgs) Handles RibbonButtonSchulungHelp.Click
        Dim oMisc As bp_Runtime.bp_Misc
        Me.TopMost = False
        oMisc = New bp_Runtime.bp_Misc
        oMisc.GoToWeb(bp_Runtime.enumWWW_Contact.enSeminarDates)
        If oMisc IsNot Nothing Then
            If System.Runtime.InteropServices.Marshal.IsComObject(oMisc) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oMisc)
        End If
        oMisc = Nothing
    End Sub

    Private Sub RibbonButtonOnlineBestellungHelp_Click(sender As Object, e As EventArgs) Handles RibbonButtonOnlineBestellungHelp.Click
        Dim oMisc As bp_Runtime.bp_Misc
        Me.TopMost = False
        oMisc = New bp_Runtime.bp_Misc
        oMisc.GoToWeb(bp_Runtime.enumWWW_Contact.enOnlineBestellung)
        If oMisc IsNot Nothing Then
            If System.Runtime.InteropServices.Marshal.IsComObject(oMisc) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oMisc)
        End If
        oMisc = Nothing

    End Sub

    Private Sub RibbonButtonQualeviaHomepageHelp_Click(sender As Object, e As EventArgs) Handles RibbonButtonQualeviaHomepageHelp.Click
        Dim oMisc As bp_Runtime.bp_Misc
        Me.TopMost = False
        oMisc = New bp_Runtime.bp_Misc
        oMisc.GoToWeb(bp_Runtime.enumWWW_Contact.enWebsite)
        If oMisc IsNot Nothing Then
            If System.Runtime.InteropServices.Marshal.IsComObject(oMisc) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oMisc)
        End If
        oMisc = Nothing
    End Sub

    ''' <summary>
    ''' Collects the exe file version, the assembly version, an ini version entry and the file
    ''' versions of all loaded assemblies, and shows them in one system-modal message box.
    ''' </summary>
    Private Sub RibbonButtonInfoAdressManager_Click(sender As Object, e As EventArgs) Handles RibbonButtonInfoAdressManager.Click
        ' The exe path is built from the application directory and assembly name, so a renamed
        ' executable would not be found here.
        Dim fvi As FileVersionInfo = FileVersionInfo.GetVersionInfo(My.Application.Info.DirectoryPath + "\" + My.Application.Info.AssemblyName + ".exe")
        Dim sDateiVersion As String = "{0}"
        sDateiVersion = String.Format(sDateiVersion, fvi.FileVersion)

        Dim sAssemblyVersion As String = "{0}.{1}.{2}.{3}"
        sAssemblyVersion = String.Format(sAssemblyVersion, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision)

        Dim sVersion As String = ModBpIniNET.Bechwin_Eintrag("Programm Version", "Version", "")

        Dim sAssemblies As String = ""
        Dim sAssemblyFileVersion As String = ""
        For Each _Assembly In My.Application.Info.LoadedAssemblies
            sAssemblyFileVersion = ""
            Try
                ' Indexing (0) throws when an assembly has no AssemblyFileVersionAttribute. The
                ' Catch then leaves the file version empty instead of aborting the list.
                sAssemblyFileVersion = CType(_Assembly.GetCustomAttributes(GetType(Reflection.AssemblyFileVersionAttribute), False)(0), System.Reflection.AssemblyFileVersionAttribute).Version
            Catch ex As Exception
                sAssemblyFileVersion = ""
            End Try
            ' IIf returns Object, hence ToString before concatenation. GAC-loaded assemblies get
            ' the " aus GAC" marker.
            sAssemblies += _Assembly.FullName + IIf(_Assembly.GlobalAssemblyCache, " aus GAC", "").ToString() + " Fileversion: " + sAssemblyFileVersion + vbCrLf
        Next

        MsgBox("AdressManager.exe" + vbCrLf + ModAllgTranNet.Trt("Dateiversion") + ": " + sDateiVersion + vbCrLf + ModAllgTranNet.Trt("Assemblyversion") + ": " + sAssemblyVersion + vbCrLf + ModAllgTranNet.Trt("QUALEVIA AVA - Version") + ": " + sVersion + vbCrLf + vbCrLf + ModAllgTranNet.Trt("Geladene Assemblies") + ": " + vbCrLf + sAssemblies, MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, ModAllgTranNet.Trt("Info zum Adressmanager"))

    End Sub

#End Region
    Private Sub TextBoxName2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxName2.LostFocus
        ' Fills the search name from Name2 only when Name2 is the configured default source (value
        ' 2) and the search name is still empty. A user-entered search name is therefore never
        ' overwritten.
        If lDefaultFieldForSearchName = 2 AndAlso TextBoxSuchname.Text.Length < 1 Then
            ' The search name is capped at 25 characters. A 30-character Name2 contributes only
            ' its first 25.
            If TextBoxName2.Text.Length > 25 Then
                TextBoxSuchname.Text = TextBoxName2.Text.Substring(0, 25)
            Else
                TextBoxSuchname.Text = TextBoxName2.Text
            End If
        End If
    End Sub


    ''' <summary>
    ''' Runs once the form is first displayed. It closes and drops the splash screen, then computes
    ''' the DPI factor and applies the splitter layout.
    ''' </summary>
    Private Sub frmAdressManager_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If MySplashScreen IsNot Nothing Then
            MySplashScreen.Close()
            MySplashScreen = Nothing
        End If
        GDIFaktor = DPI_Anpassung()

        ' zusaetzliche Sicherheit für Sichtbarkeit ohne MsgBox
        FunktionenNET.Form_SetTopMost(Me, True, True)
        FunktionenNET.Form_SetTopMost(Me, False, True)

    End Sub

    Private Function DPI_Anpassung() As Single
        Try
            DPI_Anpassung = GetDPIFaktor()
            Dim I As Integer
            ' At factor 1 the stored splitter position is used, under the key "SplitterGridEdit1".
            ' Trim removes the leading space Str adds, and Str always writes a period, so 1.25
            ' gives "SplitterGridEdit1.25".
            If DPI_Anpassung = 1 Then
                splitEdit.SplitterDistance = 50
                I = CInt(Val(ModBpIniNET.Bechwin_Eintrag(GlobalAppName, "SplitterGridEdit" + Trim(Str(DPI_Anpassung)), Trim(Str(splitGridEdit.SplitterDistance)))))
                If splitGridEdit.SplitterDistance <> I Then
                    TabEdit.Visible = False
                    splitGridEdit.SplitterDistance = I
                End If
                ' Enforces a minimum on tall forms. With Height 800, 800/2.1 is about 381, so a
                ' stored distance of 200 becomes 250, and that value is passed back to the same
                ' ini entry.
                If splitGridEdit.SplitterDistance < Me.Height / 2.1 And splitGridEdit.SplitterDistance < 250 And Me.Height > 600 Then
                    splitGridEdit.SplitterDistance = 250
                    ModBpIniNET.Bechwin_Eintrag(GlobalAppName, "SplitterGridEdit" + Trim(Str(DPI_Anpassung)), Trim(Str(splitGridEdit.SplitterDistance)))
                End If
                ' Enforces a maximum on very tall forms. With Height 1000, 1000/1.9 is about 526,
                ' so a distance of 600 becomes 400.
                If splitGridEdit.SplitterDistance > Me.Height / 1.9 And splitGridEdit.SplitterDistance > 400 And Me.Height > 900 Then
                    splitGridEdit.SplitterDistance = 400
                    ModBpIniNET.Bechwin_Eintrag(GlobalAppName, "SplitterGridEdit" + Trim(Str(DPI_Anpassung)), Trim(Str(splitGridEdit.SplitterDistance)))
                End If
            Else
                ' At other factors, fixed defaults are set first, and then a stored distance for
                ' this factor (default 470) replaces the grid splitter.
                splitGridEdit.SplitterDistance = 470
                splitEdit.SplitterDistance = 63
                splitGridEdit.SplitterDistance = CInt(Val(ModBpIniNET.Bechwin_Eintrag(GlobalAppName, "SplitterGridEdit" + Trim(Str(DPI_Anpassung)), "470")))
                ' Widening each combo by one pixel and narrowing it back leaves its width
                ' unchanged. It does, however, raise a size change, so each control lays itself
                ' out again at the new scale.
                cmbOrt.Width += 1
                cmbOrt.Width -= 1
                cmbBezeichnung.Width += 1
                cmbBezeichnung.Width -= 1
                cmbPLZ.Width += 1
                cmbPLZ.Width -= 1
                cBox_Bank.Width += 1
                cBox_Bank.Width -= 1
                cBox_BLZ.Width += 1
                cBox_BLZ.Width -= 1
                cBox_BIC.Width += 1
                cBox_BIC.Width -= 1
                cBox_Briefanrede.Width += 1
                cBox_Briefanrede.Width -= 1
                cmbSB_Abteilung.Width += 1
                cmbSB_Abteilung.Width -= 1
                cmbSB_Titel.Width += 1
                cmbSB_Titel.Width -= 1
                cmbSB_Ort.Width += 1
                cmbSB_Ort.Width -= 1
                cmbSB_PLZ.Width += 1
                cmbSB_PLZ.Width -= 1
                cmbSB_Briefanrede.Width += 1
                cmbSB_Briefanrede.Width -= 1

                cmbZBank.Width += 1
                cmbZBank.Width -= 1
                cmbZBLZ.Width += 1
                cmbZBLZ.Width -= 1
                cmbZBIC.Width += 1
                cmbZBIC.Width -= 1
                cmbZOrt.Width += 1
                cmbZOrt.Width -= 1
                cmbZPLZ.Width += 1
                cmbZPLZ.Width -= 1
                cmbZBezeichnung.Width += 1
                cmbZBezeichnung.Width -= 1
                cmbZBriefanrede.Width += 1
                cmbZBriefanrede.Width -= 1

                cmbSKZ1.Width += 1
                cmbSKZ1.Width -= 1
                cmbSKZ2.Width += 1
                cmbSKZ2.Width -= 1
                cmbSKZ3.Width += 1
                cmbSKZ3.Width -= 1
                cmbSKZ4.Width += 1
                cmbSKZ4.Width -= 1

            End If
            TabEdit.Visible = True
        Catch ex As Exception
            TabEdit.Visible = True
            If modDebug.IsDesignNET Then MsgBox("DPI-Anpassung Fehler", MsgBoxStyle.SystemModal)
        End Try
    End Function


    ''' <summary>
    ''' Reloads the lists of these combos. Each is unbound first, and then its BeforeOpen handler is
    ''' called directly with Nothing for sender and e, so those handlers must not depend on their
    ''' arguments.
    ''' </summary>
    Private Sub ReadComboBoxes()

        cmbSKZ1.DataSource = Nothing
        cmbSKZ1_BeforeOpen(Nothing, Nothing)

        cmbSKZ2.DataSource = Nothing
        cmbSKZ2_BeforeOpen(Nothing, Nothing)

        cmbSKZ3.DataSource = Nothing
        cmbSKZ3_BeforeOpen(Nothing, Nothing)

        cmbSKZ4.DataSource = Nothing
        cmbSKZ4_BeforeOpen(Nothing, Nothing)

        cmbSB_Titel.DataSource = Nothing
        cmbSB_Titel_BeforeOpen(Nothing, Nothing)

        cmbSB_Briefanrede.DataSource = Nothing
        cmbSB_Briefanrede_BeforeOpen(Nothing, Nothing)

        cmbSB_Abteilung.DataSource = Nothing
        cmbSB_Abteilung_BeforeOpen(Nothing, Nothing)
        cmbBezeichnung.DataSource = Nothing
        cmbBezeichnung_BeforeOpen(Nothing, Nothing)

        cmbZBezeichnung.DataSource = Nothing
        cmbZBezeichnung_BeforeOpen(Nothing, Nothing)

        cBox_Briefanrede.DataSource = Nothing
        cBox_Briefanrede_BeforeOpen(Nothing, Nothing)

        cmbZBriefanrede.DataSource = Nothing
        cmbZBriefanrede_BeforeOpen(Nothing, Nothing)

    End Sub


    ''' <summary>
    ''' Fields are initialised before InitializeComponent, so any designer-triggered event sees
    ''' defined values. GDIFaktor stays 0 until the Shown handler sets it.
    ''' </summary>
    Public Sub New()

        bDragSource = False
        bIsValidCopy = False
        bDragDropCursorActive = False
        iSearchInDataIndex = 0
        MySplashScreen = Nothing
        bLangtextModified = False
        bZusAdrLangtextModified = False
        lAdrIdChangedLT = 0
        lZusAdrIdChangedLT = 0
        dictCtxMenus = New Dictionary(Of String, System.Windows.Forms.ToolStripMenuItem)
        adrID = 0
        ZusAdrID = 0
        lastSortName = ""

        bFlex_Filter = False
        bWasActivated = False
        GDIFaktor = 0
        sFlexStartEditText = ""

        bWasActivated = False

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Scroll value 0 restores the original positions. Otherwise GroupBox6 shifts left by 750 *
    ''' Value / 100 pixels, so Value 40 gives X = -300. GroupBox7 and the long-text panel follow to
    ''' its right, and GroupBox8 shares its X.
    ''' </summary>
    Private Sub HScrollBarAK_Scroll(sender As Object, e As ScrollEventArgs) Handles HScrollBarAK.Scroll
        Dim iScrollOffset As Integer = 5
        If HScrollBarAK.Value = 0 Then
            GroupBox6.Location = New Point(3, 3)
            GroupBox7.Location = New Point(GroupBox6.Location.X + GroupBox6.Width + iScrollOffset, 3)
            GroupBox8.Location = New Point(GroupBox6.Location.X, 3)
            PanelLangText.Location = New Point(GroupBox7.Location.X + GroupBox7.Width + iScrollOffset, 8)
            ' The width is measured to PanelAK's right edge, so the long-text panel still ends
            ' there while its left edge moves.
            PanelLangText.Width = PanelAK.Width - PanelLangText.Location.X
        Else
            GroupBox6.Location = New Point(750 * HScrollBarAK.Value / 100 * -1, 3)
            GroupBox7.Location = New Point(GroupBox6.Location.X + GroupBox6.Width + iScrollOffset, 3)
            GroupBox8.Location = New Point(GroupBox6.Location.X, 3)
            PanelLangText.Location = New Point(GroupBox7.Location.X + GroupBox7.Width + iScrollOffset, 8)
            PanelLangText.Width = PanelAK.Width - PanelLangText.Location.X
        End If
    End Sub

    ''' <summary>
    ''' Shifts the list-box panel left by 750 * Value / 100 pixels and widens both right-hand panels
    ''' by the same amount. At Value 20 the offset is -150 and PanelZus becomes its remembered width
    ''' plus 150, so the right edges stay in place.
    ''' </summary>
    Private Sub HScrollBarZus_Scroll(sender As Object, e As ScrollEventArgs) Handles HScrollBarZus.Scroll
        If HScrollBarZus.Value = 0 Then
            PanelZusListBox.Location = New Point(3, 1)
            PanelZus.Location = New Point(PanelZusListBox.Location.X + PanelZusListBox.Width, 1)
            PanelZus.Width = MerkPanelZusWidth
            PanelLangTextZus.Width = MerkPanelLangTextZusWidth

        Else
            PanelZusListBox.Location = New Point(750 * HScrollBarZus.Value / 100 * -1, 1)
            PanelZus.Location = New Point(PanelZusListBox.Location.X + PanelZusListBox.Width, 1)
            PanelZus.Width = MerkPanelZusWidth - PanelZusListBox.Location.X
            PanelLangTextZus.Width = MerkPanelLangTextZusWidth - PanelZusListBox.Location.X
        End If

    End Sub

    ''' <summary>
    ''' Stores the current panel widths on every TabEdit resize. The Zus scroll handler treats these
    ''' as the unscrolled widths when restoring or widening.
    ''' </summary>
    Private Sub TabEdit_Resize(sender As Object, e As EventArgs) Handles TabEdit.Resize
        MerkPanelZusWidth = PanelZus.Width
        MerkPanelLangTextZusWidth = PanelLangTextZus.Width
    End Sub

    Private Sub RibbonCheckBox_AdressenDetails_CheckedChanged(sender As Object, e As EventArgs) Handles RibbonCheckBox_AdressenDetails.CheckedChanged
    End Sub

    Private Sub RibbonCheckBox_HierarchiebaumSortierung_CheckedChanged(sender As Object, e As EventArgs) Handles RibbonCheckBox_HierarchiebaumSortierung.CheckedChanged
    End Sub

    ''' <summary>
    ''' Binds the place-name list from the data layer. The "ORT" key gives a list whose first two
    ''' columns are captioned Ort and PLZ, the reverse of the PLZ variant below.
    ''' </summary>
    Private Sub FillComboBox_Ort()
        Dim dt As IList

        dt = DAL.Fill_PLZ_Ort("ORT")
        cmbOrt.DataSource = dt
        cmbOrt.Columns(0).Caption = Trt("Ort")
        cmbOrt.Columns(1).Caption = Trt("PLZ")

        cmbOrt.DropDownWidth = GetTotalColumnsWidth(cmbOrt, "", 180)
        ' Reassigning the same text after the new DataSource is bound makes the combo process its
        ' current text against the fresh list.
        cmbOrt.Text = cmbOrt.Text   'EventRaisingText
    End Sub

    Private Sub FillComboBox_PLZ()
        Dim dt As IList

        dt = DAL.Fill_PLZ_Ort("PLZ")
        cmbPLZ.DataSource = dt
        cmbPLZ.Columns(0).Caption = Trt("PLZ")
        cmbPLZ.Columns(1).Caption = Trt("Ort")

        cmbPLZ.DropDownWidth = GetTotalColumnsWidth(cmbPLZ, "", 180)
        cmbPLZ.Text = cmbPLZ.Text   'EventRaisingText
    End Sub

    Private Sub FillComboBox_BLZ()
        Dim dt As IList
        dt = DAL.Fill_BLZ_Bank("BLZ")
        cBox_BLZ.DataSource = dt
        cBox_BLZ.Columns(0).Caption = Trt("BLZ")
        cBox_BLZ.Columns(1).Caption = Trt("Bank")

        ' Here the width helper gets "Bezeichnung" and 0, where the place and postcode combos pass
        ' an empty name and 180.
        cBox_BLZ.DropDownWidth = GetTotalColumnsWidth(cBox_BLZ, "Bezeichnung", 0)
        cBox_BLZ.Text = cBox_BLZ.Text   'EventRaisingText
    End Sub

    Private Sub FillComboBox_BIC()
        Dim dt As IList
        dt = DAL.Fill_BLZ_Bank("BIC")
        cBox_BIC.DataSource = dt
        cBox_BIC.Columns(0).Caption = Trt("Bank")
        cBox_BIC.Columns(1).Caption = Trt("BLZ")

        ' Value and display both bind to the BIC member, so the text shows the BIC, while the
        ' first two columns are captioned Bank and BLZ.
        cBox_BIC.ValueMember = "BIC"
        cBox_BIC.DisplayMember = "BIC"
        cBox_BIC.DropDownWidth = GetTotalColumnsWidth(cBox_BIC, "Bezeichnung", 0)
        cBox_BIC.Text = cBox_BIC.Text   'EventRaisingText
    End Sub

End Class
