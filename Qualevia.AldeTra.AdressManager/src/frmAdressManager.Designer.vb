Partial Class frmAdressManager
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdressManager))
        Me.C1Ribbon1 = New C1.Win.C1Ribbon.C1Ribbon()
        Me.RibbonApplicationMenu1 = New C1.Win.C1Ribbon.RibbonApplicationMenu()
        Me.menuBtn_NewDB = New C1.Win.C1Ribbon.RibbonButton()
        Me.menuBtn_OpenDB = New C1.Win.C1Ribbon.RibbonButton()
        Me.menuBtn_OpenOrigDB = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator1 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.menuBtn_SaveAddresses = New C1.Win.C1Ribbon.RibbonButton()
        Me.menuBtn_DeleteAddressFile = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator2 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.menuBtn_Print = New C1.Win.C1Ribbon.RibbonButton()
        Me.menuBtn_PreviewQuickPrint = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator5 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.RibbonMenu8 = New C1.Win.C1Ribbon.RibbonMenu()
        Me.RibbonToggleButton_AnsichtAdresse = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.RibbonToggleButton_AnsichtSB = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.RibbonToggleButton_AnsichtKomplett = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.RibbonMenu9 = New C1.Win.C1Ribbon.RibbonMenu()
        Me.RibbonButton_Datenfelder = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_TabelleEinstellen = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_EnhancedOptions = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_AutomaticAddressMatch = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator6 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.menuBtn_Exit = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonBottomToolBar1 = New C1.Win.C1Ribbon.RibbonBottomToolBar()
        Me.RibbonConfigToolBar1 = New C1.Win.C1Ribbon.RibbonConfigToolBar()
        Me.rmnuRibbonMenuHelp = New C1.Win.C1Ribbon.RibbonMenu()
        Me.RibbonButtonHelpContents = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator8 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.RibbonButtonSoftwareServiceHelp = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonMenuQualeviaImInternet = New C1.Win.C1Ribbon.RibbonMenu()
        Me.RibbonButtonProduktInformationHelp = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator9 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.RibbonButtonKontakteHelp = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButtonSchulungHelp = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButtonOnlineBestellungHelp = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator10 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.RibbonButtonQualeviaHomepageHelp = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator11 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.RibbonButtonInfoAdressManager = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonQat1 = New C1.Win.C1Ribbon.RibbonQat()
        Me.RibbonTab1 = New C1.Win.C1Ribbon.RibbonTab()
        Me.RibbonGroup_Adresse = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonButton_Take = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_TakeExit = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonGroup8 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonMenu1 = New C1.Win.C1Ribbon.RibbonMenu()
        Me.RibbonButton_NeueDB = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_OpenDB = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_OpenOrigDB = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton4 = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_AdressenSpeichernUnter = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonGroup1 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonButton_NewAddress = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonMenuKopieren = New C1.Win.C1Ribbon.RibbonMenu()
        Me.RibbonButton_Kopieren = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_AnschriftKopieren = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_SBAnschriftKopieren = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_ZusAnschriftKopieren = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_Einfuegen = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_DeleteRecord = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonMenu4 = New C1.Win.C1Ribbon.RibbonMenu()
        Me.RibbonButton_MehrfachauswahlKategorien = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_MehrfachAuswEntfernen = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_MehrfachAuswSuchKZ = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_SelectAll = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonMenu6 = New C1.Win.C1Ribbon.RibbonMenu()
        Me.RibbonButton_Rot = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_Gelb = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_Gruen = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_Blau = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_Orange = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_DeleteColor = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonGroup10 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonMenu2 = New C1.Win.C1Ribbon.RibbonMenu()
        Me.RibbonButton_SBneu = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_SBloeschen = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_SBbearbeiten = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_SBView = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonGroup6 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonMenu3 = New C1.Win.C1Ribbon.RibbonMenu()
        Me.RibbonButton_ZusAdrNeu = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_ZusAdrDelete = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_ZusAdrWork = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonGroup4 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonButton5 = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButtonSuchen = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonGroup7 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonButton_MoveFirst_Record = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_MovePrevious_Record = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_MoveNext_Record = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_MoveLast_Record = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_Speichern = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonGroup2 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonButtonLV_Uebersicht_Adresse = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonGroup3 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonButton_Drucken = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_VorschauSchnelldruck = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_Schnelldruck = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator3 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.RibbonMenu5 = New C1.Win.C1Ribbon.RibbonMenu()
        Me.RibbonButton_SendMailAdresse = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_SendMailSachbearbeiter = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonGroup25 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonButton_DummyTake = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_DummyTakeExit = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_DummyHierTree = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonGroup26 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonButton_FilterRaus = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonTab2 = New C1.Win.C1Ribbon.RibbonTab()
        Me.RibbonGroup11 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonMenuBtn_DatenbankRepair = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonMenuBtn_SperrkennzeichenLoeschen = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonMenuBtn_AdressNrReorg = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonGroup12 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonButton_VorgabenAktual = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonGroup13 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonButtonAuftragssumme_Projekte = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator4 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.RibbonButton_LangtextNachStichSuchen = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonGroup14 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonMenu7 = New C1.Win.C1Ribbon.RibbonMenu()
        Me.RibbonButton_DatenfelderEinstellen = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_Tabelleneinstellungen = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_ErweiterteOptionen = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_AutoAdrAbgleich = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonTab3 = New C1.Win.C1Ribbon.RibbonTab()
        Me.RibbonGroup16 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonMenuBtn_Datensicherung = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonMenuBtn_RuecklesenDatensicherung = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonGroup17 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonMenuBtn_Import = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonGroup18 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonMenuBtn_Import_AS_Data = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonGroup19 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonMenuBtn_AdressübernahmeOutlook = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonMenuBtn_AdressübernahmeOutlookALL = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonCheckBox_AutoAbgleich = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.RibbonGroup20 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonMenuBtn_ExportCopy = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonTab4 = New C1.Win.C1Ribbon.RibbonTab()
        Me.RibbonGroup15 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonToggleButton_ADRview = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.RibbonToggleButton_SBview = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.RibbonToggleButton_COMPLETEview = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.RibbonGroup5 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonCheckBox_HierarchiebaumSortierung = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.RibbonCheckBox_AdressenDetails = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.RibbonButton_FilterAus = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator7 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.RibbonButton_DatenfelderStellen = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_TabellenStellen = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonGroup21 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonButton_Aktualisieren = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonMenu10 = New C1.Win.C1Ribbon.RibbonMenu()
        Me.RibbonButton_HierarchieBack = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_ErweiterteKonfi = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_HierarchiebaumAktualisieren = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonTab5 = New C1.Win.C1Ribbon.RibbonTab()
        Me.RibbonGroup22 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonButton_StartProjektOrg = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_StartAVA = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_StartKoMa = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_StartRB = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_StartKoPla = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_StartProjKosAusw = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_StartDokumanager = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_StartDataNorm = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonGroup23 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonButton_StartAdressen = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_StartListGen = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_StartStammtexte = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton_StartEleKat = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonGroup24 = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonButton_ZurueckStartMenu = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonTopToolBar1 = New C1.Win.C1Ribbon.RibbonTopToolBar()
        Me.C1StatusBar = New C1.Win.C1Ribbon.C1StatusBar()
        Me.StatusWinPfad = New C1.Win.C1Ribbon.RibbonLabel()
        Me.FilterStatusAnzeige = New C1.Win.C1Ribbon.RibbonLabel()
        Me.LeseStatusAnzeige = New C1.Win.C1Ribbon.RibbonLabel()
        Me.StatusSelectedCount = New C1.Win.C1Ribbon.RibbonLabel()
        Me.StatusDummy = New C1.Win.C1Ribbon.RibbonLabel()
        Me.StatusRecsCount = New C1.Win.C1Ribbon.RibbonLabel()
        Me.splitLeftRight = New System.Windows.Forms.SplitContainer()
        Me.splitSortFilter = New System.Windows.Forms.SplitContainer()
        Me.splitTop = New System.Windows.Forms.SplitContainer()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripTextBoxSuchen = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripButtonWeiterSuchen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonSuchen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.splitLetterPanel = New System.Windows.Forms.SplitContainer()
        Me.splitGridEdit = New System.Windows.Forms.SplitContainer()
        Me.MyBechFlex = New Qualevia.AldeTra.Allgemein.BechFlex.BechFlex()
        Me.splitEdit = New System.Windows.Forms.SplitContainer()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.TextBoxAdrNr = New System.Windows.Forms.TextBox()
        Me.cmbSKZ4 = New C1.Win.C1List.C1Combo()
        Me.cmbSKZ3 = New C1.Win.C1List.C1Combo()
        Me.cmbSKZ2 = New C1.Win.C1List.C1Combo()
        Me.cmbSKZ1 = New C1.Win.C1List.C1Combo()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TextBoxKundenNr = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TextBoxSuchname = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TabEdit = New C1.Win.C1Command.C1DockingTab()
        Me.TabPageKontakt = New C1.Win.C1Command.C1DockingTabPage()
        Me.PanelAK = New System.Windows.Forms.Panel()
        Me.HScrollBarAK = New System.Windows.Forms.HScrollBar()
        Me.PanelLangText = New System.Windows.Forms.Panel()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.ButtonAnschriftDialMobil = New System.Windows.Forms.Button()
        Me.ButtonAnschriftDialTel2 = New System.Windows.Forms.Button()
        Me.ButtonAnschriftDialTel1 = New System.Windows.Forms.Button()
        Me.TextBoxInternet = New System.Windows.Forms.TextBox()
        Me.TextBoxEmail = New System.Windows.Forms.TextBox()
        Me.TextBoxMobil = New System.Windows.Forms.TextBox()
        Me.TextBoxTelefax = New System.Windows.Forms.TextBox()
        Me.TextBoxTelefon2 = New System.Windows.Forms.TextBox()
        Me.TextBoxTelefon1 = New System.Windows.Forms.TextBox()
        Me.TextBoxAnspr = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.cmbLand = New C1.Win.C1List.C1Combo()
        Me.cmbBezeichnung = New C1.Win.C1List.C1Combo()
        Me.cmbPLZ = New C1.Win.C1List.C1Combo()
        Me.cmbOrt = New C1.Win.C1List.C1Combo()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TextBoxStrasse = New System.Windows.Forms.TextBox()
        Me.TextBoxName2 = New System.Windows.Forms.TextBox()
        Me.TextBoxName1 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TabPageZusAngaben = New C1.Win.C1Command.C1DockingTabPage()
        Me.PanelZusAng = New System.Windows.Forms.Panel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cBox_BIC = New C1.Win.C1List.C1Combo()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.tBox_IBAN = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.cBox_Bank = New C1.Win.C1List.C1Combo()
        Me.cBox_BLZ = New C1.Win.C1List.C1Combo()
        Me.tBox_SteuerNR = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.checkBox_Einzugsermaechtigung = New System.Windows.Forms.CheckBox()
        Me.tBox_KTONR = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.tBox_Feld4 = New System.Windows.Forms.TextBox()
        Me.LabelFeld4 = New System.Windows.Forms.Label()
        Me.tBox_Feld3 = New System.Windows.Forms.TextBox()
        Me.LabelFeld3 = New System.Windows.Forms.Label()
        Me.tBox_Feld2 = New System.Windows.Forms.TextBox()
        Me.LabelFeld2 = New System.Windows.Forms.Label()
        Me.tBox_Feld1 = New System.Windows.Forms.TextBox()
        Me.LabelFeld1 = New System.Windows.Forms.Label()
        Me.TextBox_GebDat = New System.Windows.Forms.TextBox()
        Me.cBox_Briefanrede = New C1.Win.C1List.C1Combo()
        Me.tBox_Hinweis = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TabPageSB = New C1.Win.C1Command.C1DockingTabPage()
        Me.PanelSBMain = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TextBox_SB_GebDat = New System.Windows.Forms.TextBox()
        Me.TextBox_SB_BemerkungHoch = New System.Windows.Forms.TextBox()
        Me.cmbSB_Briefanrede = New C1.Win.C1List.C1Combo()
        Me.dtpSB_GebDat = New C1.Win.C1Input.C1DateEdit()
        Me.TextBox_SB_Hinweis = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PanelSizerHelp = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ButtonSachDialMobil = New System.Windows.Forms.Button()
        Me.ButtonSachDialTel2 = New System.Windows.Forms.Button()
        Me.ButtonSachDialTel1 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox_SB_INet = New System.Windows.Forms.TextBox()
        Me.TextBox_SB_EMail = New System.Windows.Forms.TextBox()
        Me.TextBox_SB_Mobil = New System.Windows.Forms.TextBox()
        Me.TextBox_SB_Telefax = New System.Windows.Forms.TextBox()
        Me.TextBox_SB_Telefon2 = New System.Windows.Forms.TextBox()
        Me.TextBox_SB_Telefon1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.cmbSB_Land = New C1.Win.C1List.C1Combo()
        Me.lb_Akt_SB_ID = New System.Windows.Forms.Label()
        Me.cmbSB_Abteilung = New C1.Win.C1List.C1Combo()
        Me.cmbSB_Titel = New C1.Win.C1List.C1Combo()
        Me.cmbSB_PLZ = New C1.Win.C1List.C1Combo()
        Me.cmbSB_Ort = New C1.Win.C1List.C1Combo()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckBox_SB_GleicheAdresse = New System.Windows.Forms.CheckBox()
        Me.CheckBox_SB_AktSB = New System.Windows.Forms.CheckBox()
        Me.CheckBox_SB_Ansprechpartner = New System.Windows.Forms.CheckBox()
        Me.TextBox_SB_Name = New System.Windows.Forms.TextBox()
        Me.TextBox_SB_Strasse = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ListBoxSB = New System.Windows.Forms.ListBox()
        Me.TabPageKategorien = New C1.Win.C1Command.C1DockingTabPage()
        Me.TabPageZusAdresse = New C1.Win.C1Command.C1DockingTabPage()
        Me.PanelZusMain = New System.Windows.Forms.Panel()
        Me.HScrollBarZus = New System.Windows.Forms.HScrollBar()
        Me.PanelZusListBox = New System.Windows.Forms.Panel()
        Me.cmbTypBezeichnung = New C1.Win.C1List.C1Combo()
        Me.ListBoxZusAdress = New System.Windows.Forms.ListBox()
        Me.PanelZus = New System.Windows.Forms.Panel()
        Me.ButtonZusatzDialTel1 = New System.Windows.Forms.Button()
        Me.PanelLangTextZus = New System.Windows.Forms.Panel()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.cmbZBank = New C1.Win.C1List.C1Combo()
        Me.cmbZBIC = New C1.Win.C1List.C1Combo()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.txtZIBAN = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.txtZGebdat = New System.Windows.Forms.TextBox()
        Me.chkZEinzug = New System.Windows.Forms.CheckBox()
        Me.txtZSteuerNr = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.txtZKonto = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.cmbZBLZ = New C1.Win.C1List.C1Combo()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.cmbZBriefanrede = New C1.Win.C1List.C1Combo()
        Me.txtZHinweis = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.ButtonZusatzDialMobil = New System.Windows.Forms.Button()
        Me.ButtonZusatzDialTel2 = New System.Windows.Forms.Button()
        Me.txtZInternet = New System.Windows.Forms.TextBox()
        Me.txtZMail = New System.Windows.Forms.TextBox()
        Me.txtZMobil = New System.Windows.Forms.TextBox()
        Me.txtZTelefax = New System.Windows.Forms.TextBox()
        Me.txtZTelefon2 = New System.Windows.Forms.TextBox()
        Me.txtZTelefon1 = New System.Windows.Forms.TextBox()
        Me.txtZAnsprech = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.cmbZLand = New C1.Win.C1List.C1Combo()
        Me.cmbZBezeichnung = New C1.Win.C1List.C1Combo()
        Me.cmbZPLZ = New C1.Win.C1List.C1Combo()
        Me.cmbZOrt = New C1.Win.C1List.C1Combo()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtZStrasse = New System.Windows.Forms.TextBox()
        Me.txtZName2 = New System.Windows.Forms.TextBox()
        Me.txtZName1 = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.LetterPanel = New C1.Win.C1Command.C1DockingTab()
        Me.ImlFlex = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.C1ThemeController1 = New C1.Win.C1Themes.C1ThemeController()
        Me.MultiSortEdit1 = New Qualevia.AldeTra.AdressManager.MultiSortEdit()
        Me.FilterTree1 = New Qualevia.AldeTra.AdressManager.Components.AdrFilt.FilterTree()
        Me.UcIBANPruef = New Qualevia.AldeTra.AdressManager.ucIBAN()
        Me.UcIBAN1 = New Qualevia.AldeTra.AdressManager.ucIBAN()
        Me.KatView1 = New Qualevia.AldeTra.AdressManager.Components.KatView.KatView()
        Me.UcZIBANpruef = New Qualevia.AldeTra.AdressManager.ucIBAN()
        Me.UcZIBAN1 = New Qualevia.AldeTra.AdressManager.ucIBAN()
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1StatusBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splitLeftRight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitLeftRight.Panel1.SuspendLayout()
        Me.splitLeftRight.Panel2.SuspendLayout()
        Me.splitLeftRight.SuspendLayout()
        CType(Me.splitSortFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitSortFilter.Panel1.SuspendLayout()
        Me.splitSortFilter.Panel2.SuspendLayout()
        Me.splitSortFilter.SuspendLayout()
        CType(Me.splitTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitTop.Panel1.SuspendLayout()
        Me.splitTop.Panel2.SuspendLayout()
        Me.splitTop.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.splitLetterPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitLetterPanel.Panel1.SuspendLayout()
        Me.splitLetterPanel.Panel2.SuspendLayout()
        Me.splitLetterPanel.SuspendLayout()
        CType(Me.splitGridEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitGridEdit.Panel1.SuspendLayout()
        Me.splitGridEdit.Panel2.SuspendLayout()
        Me.splitGridEdit.SuspendLayout()
        CType(Me.MyBechFlex, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splitEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitEdit.Panel1.SuspendLayout()
        Me.splitEdit.Panel2.SuspendLayout()
        Me.splitEdit.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.cmbSKZ4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSKZ3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSKZ2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSKZ1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabEdit.SuspendLayout()
        Me.TabPageKontakt.SuspendLayout()
        Me.PanelAK.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.cmbLand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBezeichnung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPLZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbOrt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageZusAngaben.SuspendLayout()
        Me.PanelZusAng.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.cBox_BIC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cBox_Bank, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cBox_BLZ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.cBox_Briefanrede, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageSB.SuspendLayout()
        Me.PanelSBMain.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.cmbSB_Briefanrede, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpSB_GebDat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.cmbSB_Land, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSB_Abteilung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSB_Titel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSB_PLZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSB_Ort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageKategorien.SuspendLayout()
        Me.TabPageZusAdresse.SuspendLayout()
        Me.PanelZusMain.SuspendLayout()
        Me.PanelZusListBox.SuspendLayout()
        CType(Me.cmbTypBezeichnung, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelZus.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        CType(Me.cmbZBank, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbZBIC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbZBLZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbZBriefanrede, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.cmbZLand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbZBezeichnung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbZPLZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbZOrt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LetterPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1ThemeController1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1Ribbon1
        '
        Me.C1Ribbon1.ApplicationMenuHolder = Me.RibbonApplicationMenu1
        Me.C1Ribbon1.AutoSizeElement = C1.Framework.AutoSizeElement.Width
        Me.C1Ribbon1.BottomToolBarHolder = Me.RibbonBottomToolBar1
        Me.C1Ribbon1.ConfigToolBarHolder = Me.RibbonConfigToolBar1
        Me.C1Ribbon1.Location = New System.Drawing.Point(0, 0)
        Me.C1Ribbon1.Name = "C1Ribbon1"
        Me.C1Ribbon1.QatHolder = Me.RibbonQat1
        Me.C1Ribbon1.Size = New System.Drawing.Size(1426, 143)
        Me.C1Ribbon1.Tabs.Add(Me.RibbonTab1)
        Me.C1Ribbon1.Tabs.Add(Me.RibbonTab2)
        Me.C1Ribbon1.Tabs.Add(Me.RibbonTab3)
        Me.C1Ribbon1.Tabs.Add(Me.RibbonTab4)
        Me.C1Ribbon1.Tabs.Add(Me.RibbonTab5)
        Me.C1ThemeController1.SetTheme(Me.C1Ribbon1, "(default)")
        Me.C1Ribbon1.TopToolBarHolder = Me.RibbonTopToolBar1
        '
        'RibbonApplicationMenu1
        '
        Me.RibbonApplicationMenu1.DropDownWidth = 600
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.menuBtn_NewDB)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.menuBtn_OpenDB)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.menuBtn_OpenOrigDB)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.RibbonSeparator1)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.menuBtn_SaveAddresses)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.menuBtn_DeleteAddressFile)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.RibbonSeparator2)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.menuBtn_Print)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.menuBtn_PreviewQuickPrint)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.RibbonSeparator5)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.RibbonMenu8)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.RibbonMenu9)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.RibbonSeparator6)
        Me.RibbonApplicationMenu1.LeftPaneItems.Add(Me.menuBtn_Exit)
        Me.RibbonApplicationMenu1.Name = "RibbonApplicationMenu1"
        Me.RibbonApplicationMenu1.Text = "Datei"
        Me.RibbonApplicationMenu1.Win7Look = True
        '
        'menuBtn_NewDB
        '
        Me.menuBtn_NewDB.LargeImage = CType(resources.GetObject("menuBtn_NewDB.LargeImage"), System.Drawing.Image)
        Me.menuBtn_NewDB.Name = "menuBtn_NewDB"
        Me.menuBtn_NewDB.Text = "Neue Datenbank"
        '
        'menuBtn_OpenDB
        '
        Me.menuBtn_OpenDB.LargeImage = CType(resources.GetObject("menuBtn_OpenDB.LargeImage"), System.Drawing.Image)
        Me.menuBtn_OpenDB.Name = "menuBtn_OpenDB"
        Me.menuBtn_OpenDB.Text = "Datenbank öffnen..."
        '
        'menuBtn_OpenOrigDB
        '
        Me.menuBtn_OpenOrigDB.LargeImage = CType(resources.GetObject("menuBtn_OpenOrigDB.LargeImage"), System.Drawing.Image)
        Me.menuBtn_OpenOrigDB.Name = "menuBtn_OpenOrigDB"
        Me.menuBtn_OpenOrigDB.Text = "Original-Datenbank öffnen"
        '
        'RibbonSeparator1
        '
        Me.RibbonSeparator1.Name = "RibbonSeparator1"
        '
        'menuBtn_SaveAddresses
        '
        Me.menuBtn_SaveAddresses.LargeImage = CType(resources.GetObject("menuBtn_SaveAddresses.LargeImage"), System.Drawing.Image)
        Me.menuBtn_SaveAddresses.Name = "menuBtn_SaveAddresses"
        Me.menuBtn_SaveAddresses.Text = "Adressen speichern unter..."
        '
        'menuBtn_DeleteAddressFile
        '
        Me.menuBtn_DeleteAddressFile.LargeImage = CType(resources.GetObject("menuBtn_DeleteAddressFile.LargeImage"), System.Drawing.Image)
        Me.menuBtn_DeleteAddressFile.Name = "menuBtn_DeleteAddressFile"
        Me.menuBtn_DeleteAddressFile.Text = "Adressdatei löschen"
        Me.menuBtn_DeleteAddressFile.Visible = False
        '
        'RibbonSeparator2
        '
        Me.RibbonSeparator2.Name = "RibbonSeparator2"
        '
        'menuBtn_Print
        '
        Me.menuBtn_Print.LargeImage = CType(resources.GetObject("menuBtn_Print.LargeImage"), System.Drawing.Image)
        Me.menuBtn_Print.Name = "menuBtn_Print"
        Me.menuBtn_Print.Text = "Drucken..."
        '
        'menuBtn_PreviewQuickPrint
        '
        Me.menuBtn_PreviewQuickPrint.LargeImage = CType(resources.GetObject("menuBtn_PreviewQuickPrint.LargeImage"), System.Drawing.Image)
        Me.menuBtn_PreviewQuickPrint.Name = "menuBtn_PreviewQuickPrint"
        Me.menuBtn_PreviewQuickPrint.Text = "Vorschau Schnelldruck"
        '
        'RibbonSeparator5
        '
        Me.RibbonSeparator5.Name = "RibbonSeparator5"
        '
        'RibbonMenu8
        '
        Me.RibbonMenu8.Items.Add(Me.RibbonToggleButton_AnsichtAdresse)
        Me.RibbonMenu8.Items.Add(Me.RibbonToggleButton_AnsichtSB)
        Me.RibbonMenu8.Items.Add(Me.RibbonToggleButton_AnsichtKomplett)
        Me.RibbonMenu8.LargeImage = CType(resources.GetObject("RibbonMenu8.LargeImage"), System.Drawing.Image)
        Me.RibbonMenu8.Name = "RibbonMenu8"
        Me.RibbonMenu8.Text = "Ansichten"
        '
        'RibbonToggleButton_AnsichtAdresse
        '
        Me.RibbonToggleButton_AnsichtAdresse.LargeImage = CType(resources.GetObject("RibbonToggleButton_AnsichtAdresse.LargeImage"), System.Drawing.Image)
        Me.RibbonToggleButton_AnsichtAdresse.Name = "RibbonToggleButton_AnsichtAdresse"
        Me.RibbonToggleButton_AnsichtAdresse.Text = "Adressen"
        '
        'RibbonToggleButton_AnsichtSB
        '
        Me.RibbonToggleButton_AnsichtSB.LargeImage = CType(resources.GetObject("RibbonToggleButton_AnsichtSB.LargeImage"), System.Drawing.Image)
        Me.RibbonToggleButton_AnsichtSB.Name = "RibbonToggleButton_AnsichtSB"
        Me.RibbonToggleButton_AnsichtSB.Text = "Sachbearbeiter"
        '
        'RibbonToggleButton_AnsichtKomplett
        '
        Me.RibbonToggleButton_AnsichtKomplett.LargeImage = CType(resources.GetObject("RibbonToggleButton_AnsichtKomplett.LargeImage"), System.Drawing.Image)
        Me.RibbonToggleButton_AnsichtKomplett.Name = "RibbonToggleButton_AnsichtKomplett"
        Me.RibbonToggleButton_AnsichtKomplett.Text = "Komplett"
        '
        'RibbonMenu9
        '
        Me.RibbonMenu9.Items.Add(Me.RibbonButton_Datenfelder)
        Me.RibbonMenu9.Items.Add(Me.RibbonButton_TabelleEinstellen)
        Me.RibbonMenu9.Items.Add(Me.RibbonButton_EnhancedOptions)
        Me.RibbonMenu9.Items.Add(Me.RibbonButton_AutomaticAddressMatch)
        Me.RibbonMenu9.LargeImage = CType(resources.GetObject("RibbonMenu9.LargeImage"), System.Drawing.Image)
        Me.RibbonMenu9.Name = "RibbonMenu9"
        Me.RibbonMenu9.Text = "Optionen"
        '
        'RibbonButton_Datenfelder
        '
        Me.RibbonButton_Datenfelder.Name = "RibbonButton_Datenfelder"
        Me.RibbonButton_Datenfelder.SmallImage = CType(resources.GetObject("RibbonButton_Datenfelder.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_Datenfelder.Text = "Datenfelder einstellen"
        '
        'RibbonButton_TabelleEinstellen
        '
        Me.RibbonButton_TabelleEinstellen.Name = "RibbonButton_TabelleEinstellen"
        Me.RibbonButton_TabelleEinstellen.SmallImage = CType(resources.GetObject("RibbonButton_TabelleEinstellen.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_TabelleEinstellen.Text = "Tabelleneinstellungen"
        '
        'RibbonButton_EnhancedOptions
        '
        Me.RibbonButton_EnhancedOptions.Name = "RibbonButton_EnhancedOptions"
        Me.RibbonButton_EnhancedOptions.SmallImage = CType(resources.GetObject("RibbonButton_EnhancedOptions.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_EnhancedOptions.Text = "Erweiterte Optionen"
        '
        'RibbonButton_AutomaticAddressMatch
        '
        Me.RibbonButton_AutomaticAddressMatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RibbonButton_AutomaticAddressMatch.Name = "RibbonButton_AutomaticAddressMatch"
        Me.RibbonButton_AutomaticAddressMatch.Text = "Automatischer Adressenabgleich"
        Me.RibbonButton_AutomaticAddressMatch.Visible = False
        '
        'RibbonSeparator6
        '
        Me.RibbonSeparator6.Name = "RibbonSeparator6"
        '
        'menuBtn_Exit
        '
        Me.menuBtn_Exit.LargeImage = CType(resources.GetObject("menuBtn_Exit.LargeImage"), System.Drawing.Image)
        Me.menuBtn_Exit.Name = "menuBtn_Exit"
        Me.menuBtn_Exit.SmallImage = CType(resources.GetObject("menuBtn_Exit.SmallImage"), System.Drawing.Image)
        Me.menuBtn_Exit.Text = "Beenden"
        '
        'RibbonBottomToolBar1
        '
        Me.RibbonBottomToolBar1.Name = "RibbonBottomToolBar1"
        '
        'RibbonConfigToolBar1
        '
        Me.RibbonConfigToolBar1.Items.Add(Me.rmnuRibbonMenuHelp)
        Me.RibbonConfigToolBar1.Name = "RibbonConfigToolBar1"
        '
        'rmnuRibbonMenuHelp
        '
        Me.rmnuRibbonMenuHelp.Items.Add(Me.RibbonButtonHelpContents)
        Me.rmnuRibbonMenuHelp.Items.Add(Me.RibbonSeparator8)
        Me.rmnuRibbonMenuHelp.Items.Add(Me.RibbonButtonSoftwareServiceHelp)
        Me.rmnuRibbonMenuHelp.Items.Add(Me.RibbonMenuQualeviaImInternet)
        Me.rmnuRibbonMenuHelp.Items.Add(Me.RibbonSeparator11)
        Me.rmnuRibbonMenuHelp.Items.Add(Me.RibbonButtonInfoAdressManager)
        Me.rmnuRibbonMenuHelp.LargeImage = CType(resources.GetObject("rmnuRibbonMenuHelp.LargeImage"), System.Drawing.Image)
        Me.rmnuRibbonMenuHelp.Name = "rmnuRibbonMenuHelp"
        Me.rmnuRibbonMenuHelp.SmallImage = CType(resources.GetObject("rmnuRibbonMenuHelp.SmallImage"), System.Drawing.Image)
        '
        'RibbonButtonHelpContents
        '
        Me.RibbonButtonHelpContents.LargeImage = CType(resources.GetObject("RibbonButtonHelpContents.LargeImage"), System.Drawing.Image)
        Me.RibbonButtonHelpContents.Name = "RibbonButtonHelpContents"
        Me.RibbonButtonHelpContents.ShortcutKeyDisplayString = "F1"
        Me.RibbonButtonHelpContents.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.RibbonButtonHelpContents.SmallImage = CType(resources.GetObject("RibbonButtonHelpContents.SmallImage"), System.Drawing.Image)
        Me.RibbonButtonHelpContents.Text = "Hilfe ..."
        '
        'RibbonSeparator8
        '
        Me.RibbonSeparator8.Name = "RibbonSeparator8"
        '
        'RibbonButtonSoftwareServiceHelp
        '
        Me.RibbonButtonSoftwareServiceHelp.Name = "RibbonButtonSoftwareServiceHelp"
        Me.RibbonButtonSoftwareServiceHelp.Text = "Software Service ..."
        '
        'RibbonMenuQualeviaImInternet
        '
        Me.RibbonMenuQualeviaImInternet.Items.Add(Me.RibbonButtonProduktInformationHelp)
        Me.RibbonMenuQualeviaImInternet.Items.Add(Me.RibbonSeparator9)
        Me.RibbonMenuQualeviaImInternet.Items.Add(Me.RibbonButtonKontakteHelp)
        Me.RibbonMenuQualeviaImInternet.Items.Add(Me.RibbonButtonSchulungHelp)
        Me.RibbonMenuQualeviaImInternet.Items.Add(Me.RibbonButtonOnlineBestellungHelp)
        Me.RibbonMenuQualeviaImInternet.Items.Add(Me.RibbonSeparator10)
        Me.RibbonMenuQualeviaImInternet.Items.Add(Me.RibbonButtonQualeviaHomepageHelp)
        Me.RibbonMenuQualeviaImInternet.Name = "RibbonMenuQualeviaImInternet"
        Me.RibbonMenuQualeviaImInternet.Text = "Qualevia im Internet"
        '
        'RibbonButtonProduktInformationHelp
        '
        Me.RibbonButtonProduktInformationHelp.Name = "RibbonButtonProduktInformationHelp"
        Me.RibbonButtonProduktInformationHelp.Text = "Produkt Information ..."
        '
        'RibbonSeparator9
        '
        Me.RibbonSeparator9.Name = "RibbonSeparator9"
        '
        'RibbonButtonKontakteHelp
        '
        Me.RibbonButtonKontakteHelp.Name = "RibbonButtonKontakteHelp"
        Me.RibbonButtonKontakteHelp.Text = "Kontakte ..."
        '
        'RibbonButtonSchulungHelp
        '
        Me.RibbonButtonSchulungHelp.Name = "RibbonButtonSchulungHelp"
        Me.RibbonButtonSchulungHelp.Text = "Schulung ..."
        '
        'RibbonButtonOnlineBestellungHelp
        '
        Me.RibbonButtonOnlineBestellungHelp.Name = "RibbonButtonOnlineBestellungHelp"
        Me.RibbonButtonOnlineBestellungHelp.Text = "Online-Bestellung ..."
        '
        'RibbonSeparator10
        '
        Me.RibbonSeparator10.Name = "RibbonSeparator10"
        '
        'RibbonButtonQualeviaHomepageHelp
        '
        Me.RibbonButtonQualeviaHomepageHelp.Name = "RibbonButtonQualeviaHomepageHelp"
        Me.RibbonButtonQualeviaHomepageHelp.Text = "Qualevia Homepage ..."
        '
        'RibbonSeparator11
        '
        Me.RibbonSeparator11.Name = "RibbonSeparator11"
        '
        'RibbonButtonInfoAdressManager
        '
        Me.RibbonButtonInfoAdressManager.LargeImage = CType(resources.GetObject("RibbonButtonInfoAdressManager.LargeImage"), System.Drawing.Image)
        Me.RibbonButtonInfoAdressManager.Name = "RibbonButtonInfoAdressManager"
        Me.RibbonButtonInfoAdressManager.SmallImage = CType(resources.GetObject("RibbonButtonInfoAdressManager.SmallImage"), System.Drawing.Image)
        Me.RibbonButtonInfoAdressManager.Text = "Info zum Adressmanager ..."
        '
        'RibbonQat1
        '
        Me.RibbonQat1.Name = "RibbonQat1"
        '
        'RibbonTab1
        '
        Me.RibbonTab1.Groups.Add(Me.RibbonGroup_Adresse)
        Me.RibbonTab1.Groups.Add(Me.RibbonGroup8)
        Me.RibbonTab1.Groups.Add(Me.RibbonGroup1)
        Me.RibbonTab1.Groups.Add(Me.RibbonGroup10)
        Me.RibbonTab1.Groups.Add(Me.RibbonGroup6)
        Me.RibbonTab1.Groups.Add(Me.RibbonGroup4)
        Me.RibbonTab1.Groups.Add(Me.RibbonGroup7)
        Me.RibbonTab1.Groups.Add(Me.RibbonGroup2)
        Me.RibbonTab1.Groups.Add(Me.RibbonGroup3)
        Me.RibbonTab1.Groups.Add(Me.RibbonGroup25)
        Me.RibbonTab1.Groups.Add(Me.RibbonGroup26)
        Me.RibbonTab1.Name = "RibbonTab1"
        Me.RibbonTab1.Text = "Adressen"
        '
        'RibbonGroup_Adresse
        '
        Me.RibbonGroup_Adresse.Items.Add(Me.RibbonButton_Take)
        Me.RibbonGroup_Adresse.Items.Add(Me.RibbonButton_TakeExit)
        Me.RibbonGroup_Adresse.Name = "RibbonGroup_Adresse"
        Me.RibbonGroup_Adresse.Text = "Adresse"
        '
        'RibbonButton_Take
        '
        Me.RibbonButton_Take.LargeImage = CType(resources.GetObject("RibbonButton_Take.LargeImage"), System.Drawing.Image)
        Me.RibbonButton_Take.Name = "RibbonButton_Take"
        Me.RibbonButton_Take.SmallImage = CType(resources.GetObject("RibbonButton_Take.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_Take.Text = "Übernehmen"
        '
        'RibbonButton_TakeExit
        '
        Me.RibbonButton_TakeExit.LargeImage = CType(resources.GetObject("RibbonButton_TakeExit.LargeImage"), System.Drawing.Image)
        Me.RibbonButton_TakeExit.Name = "RibbonButton_TakeExit"
        Me.RibbonButton_TakeExit.Text = "Übernehmen und Beenden"
        Me.RibbonButton_TakeExit.ToolTip = "Übernehmen und Beenden"
        '
        'RibbonGroup8
        '
        Me.RibbonGroup8.Items.Add(Me.RibbonMenu1)
        Me.RibbonGroup8.Name = "RibbonGroup8"
        Me.RibbonGroup8.Text = "Daten"
        '
        'RibbonMenu1
        '
        Me.RibbonMenu1.Items.Add(Me.RibbonButton_NeueDB)
        Me.RibbonMenu1.Items.Add(Me.RibbonButton_OpenDB)
        Me.RibbonMenu1.Items.Add(Me.RibbonButton_OpenOrigDB)
        Me.RibbonMenu1.Items.Add(Me.RibbonButton4)
        Me.RibbonMenu1.Items.Add(Me.RibbonButton_AdressenSpeichernUnter)
        Me.RibbonMenu1.LargeImage = CType(resources.GetObject("RibbonMenu1.LargeImage"), System.Drawing.Image)
        Me.RibbonMenu1.Name = "RibbonMenu1"
        Me.RibbonMenu1.SmallImage = CType(resources.GetObject("RibbonMenu1.SmallImage"), System.Drawing.Image)
        Me.RibbonMenu1.Text = "Datenbank"
        '
        'RibbonButton_NeueDB
        '
        Me.RibbonButton_NeueDB.Name = "RibbonButton_NeueDB"
        Me.RibbonButton_NeueDB.SmallImage = CType(resources.GetObject("RibbonButton_NeueDB.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_NeueDB.Text = "Neue Datenbank"
        '
        'RibbonButton_OpenDB
        '
        Me.RibbonButton_OpenDB.Name = "RibbonButton_OpenDB"
        Me.RibbonButton_OpenDB.SmallImage = CType(resources.GetObject("RibbonButton_OpenDB.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_OpenDB.Text = "Datenbank öffnen"
        '
        'RibbonButton_OpenOrigDB
        '
        Me.RibbonButton_OpenOrigDB.Name = "RibbonButton_OpenOrigDB"
        Me.RibbonButton_OpenOrigDB.SmallImage = CType(resources.GetObject("RibbonButton_OpenOrigDB.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_OpenOrigDB.Text = "Original-Datenbank öffnen"
        '
        'RibbonButton4
        '
        Me.RibbonButton4.Name = "RibbonButton4"
        Me.RibbonButton4.SmallImage = CType(resources.GetObject("RibbonButton4.SmallImage"), System.Drawing.Image)
        Me.RibbonButton4.Text = "Datenbank löschen"
        Me.RibbonButton4.Visible = False
        '
        'RibbonButton_AdressenSpeichernUnter
        '
        Me.RibbonButton_AdressenSpeichernUnter.Name = "RibbonButton_AdressenSpeichernUnter"
        Me.RibbonButton_AdressenSpeichernUnter.SmallImage = CType(resources.GetObject("RibbonButton_AdressenSpeichernUnter.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_AdressenSpeichernUnter.Text = "Adressen speichern unter"
        '
        'RibbonGroup1
        '
        Me.RibbonGroup1.Items.Add(Me.RibbonButton_NewAddress)
        Me.RibbonGroup1.Items.Add(Me.RibbonMenuKopieren)
        Me.RibbonGroup1.Items.Add(Me.RibbonButton_Einfuegen)
        Me.RibbonGroup1.Items.Add(Me.RibbonButton_DeleteRecord)
        Me.RibbonGroup1.Items.Add(Me.RibbonMenu4)
        Me.RibbonGroup1.Name = "RibbonGroup1"
        Me.RibbonGroup1.Text = "Bearbeiten"
        '
        'RibbonButton_NewAddress
        '
        Me.RibbonButton_NewAddress.LargeImage = CType(resources.GetObject("RibbonButton_NewAddress.LargeImage"), System.Drawing.Image)
        Me.RibbonButton_NewAddress.Name = "RibbonButton_NewAddress"
        Me.RibbonButton_NewAddress.SmallImage = CType(resources.GetObject("RibbonButton_NewAddress.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_NewAddress.Text = "Neue Adresse"
        Me.RibbonButton_NewAddress.ToolTip = "Neue Adresse"
        '
        'RibbonMenuKopieren
        '
        Me.RibbonMenuKopieren.Items.Add(Me.RibbonButton_Kopieren)
        Me.RibbonMenuKopieren.Items.Add(Me.RibbonButton_AnschriftKopieren)
        Me.RibbonMenuKopieren.Items.Add(Me.RibbonButton_SBAnschriftKopieren)
        Me.RibbonMenuKopieren.Items.Add(Me.RibbonButton_ZusAnschriftKopieren)
        Me.RibbonMenuKopieren.Name = "RibbonMenuKopieren"
        Me.RibbonMenuKopieren.SmallImage = CType(resources.GetObject("RibbonMenuKopieren.SmallImage"), System.Drawing.Image)
        Me.RibbonMenuKopieren.Text = "Kopieren"
        '
        'RibbonButton_Kopieren
        '
        Me.RibbonButton_Kopieren.Name = "RibbonButton_Kopieren"
        Me.RibbonButton_Kopieren.SmallImage = CType(resources.GetObject("RibbonButton_Kopieren.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_Kopieren.Text = "Kopieren"
        '
        'RibbonButton_AnschriftKopieren
        '
        Me.RibbonButton_AnschriftKopieren.Name = "RibbonButton_AnschriftKopieren"
        Me.RibbonButton_AnschriftKopieren.SmallImage = CType(resources.GetObject("RibbonButton_AnschriftKopieren.SmallImage"), System.Drawing.Image)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub
End Class
