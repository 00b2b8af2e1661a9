Partial Class frmProjTree
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProjTree))
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.TreeAuswahl = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonTakeOk = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.NeuToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonNeueHierarchie = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonNeueUnterhierarchie = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonLoescheHierarchie = New System.Windows.Forms.ToolStripButton()
        Me.ÖffnenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SpeichernToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.DruckenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.AusschneidenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.KopierenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.EinfügenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.HilfeToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonSearch = New System.Windows.Forms.ToolStripButton()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblHutStrukturBez = New System.Windows.Forms.Label()
        Me.btnDelStrukturfilter = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmbProFilter = New System.Windows.Forms.ComboBox()
        Me.btnProFilter = New System.Windows.Forms.Button()
        Me.imlBtnProFilter = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.C1FlexGrid1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.chkShowStruktur = New System.Windows.Forms.CheckBox()
        Me.ToolStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.C1FlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(453, 435)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(89, 24)
        Me.cmdOK.TabIndex = 9
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(548, 435)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(88, 24)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "&Abbrechen"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'TreeAuswahl
        '
        Me.TreeAuswahl.ImageIndex = 0
        Me.TreeAuswahl.ImageList = Me.ImageList1
        Me.TreeAuswahl.Location = New System.Drawing.Point(450, 38)
        Me.TreeAuswahl.Name = "TreeAuswahl"
        Me.TreeAuswahl.SelectedImageIndex = 0
        Me.TreeAuswahl.ShowNodeToolTips = True
        Me.TreeAuswahl.Size = New System.Drawing.Size(273, 190)
        Me.TreeAuswahl.TabIndex = 7
        Me.TreeAuswahl.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        If Me.ImageList1.Images.Count = 0 Then Me.ImageList1.Images.AddStrip(New System.Drawing.Bitmap(16 * 18, 16)) ' blank images: the resx has no ImageStream (Mono can't write one)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Magenta
        Me.ImageList1.Images.SetKeyName(0, "OpenFolder.png")
        Me.ImageList1.Images.SetKeyName(1, "Ordner@16px.png")
        Me.ImageList1.Images.SetKeyName(2, "FolderGesperrt.png")
        Me.ImageList1.Images.SetKeyName(3, "Buch_auf_blau-16x16.png")
        Me.ImageList1.Images.SetKeyName(4, "Projekt@16px.png")
        Me.ImageList1.Images.SetKeyName(5, "buch_lv_auf.bmp")
        Me.ImageList1.Images.SetKeyName(6, "buch_lv_zu.bmp")
        Me.ImageList1.Images.SetKeyName(7, "buch_lvang_auf.bmp")
        Me.ImageList1.Images.SetKeyName(8, "buch_lvang_zu.gif")
        Me.ImageList1.Images.SetKeyName(9, "buch_lvrp_auf.bmp")
        Me.ImageList1.Images.SetKeyName(10, "buch_lvrp_zu.gif")
        Me.ImageList1.Images.SetKeyName(11, "buch_lvrpsz_auf.bmp")
        Me.ImageList1.Images.SetKeyName(12, "buch_lvrpsz_zu.gif")
        Me.ImageList1.Images.SetKeyName(13, "buch_lvnocalc_auf.bmp")
        Me.ImageList1.Images.SetKeyName(14, "buch_lvnocalc_zu.bmp")
        Me.ImageList1.Images.SetKeyName(15, "rahmen_proj.png")
        Me.ImageList1.Images.SetKeyName(16, "rahmen_vertrag.bmp")
        Me.ImageList1.Images.SetKeyName(17, "rahmen_lv.bmp")
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonTakeOk, Me.ToolStripButtonClose, Me.ToolStripSeparator3, Me.NeuToolStripButton, Me.ToolStripSeparator2, Me.ToolStripButtonNeueHierarchie, Me.ToolStripButtonNeueUnterhierarchie, Me.ToolStripButtonLoescheHierarchie, Me.ÖffnenToolStripButton, Me.SpeichernToolStripButton, Me.DruckenToolStripButton, Me.toolStripSeparator6, Me.AusschneidenToolStripButton, Me.KopierenToolStripButton, Me.EinfügenToolStripButton, Me.toolStripSeparator7, Me.HilfeToolStripButton, Me.ToolStripSeparator1, Me.ToolStripButtonSearch})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(667, 54)
        Me.ToolStrip1.TabIndex = 6
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButtonTakeOk
        '
        Me.ToolStripButtonTakeOk.Image = CType(resources.GetObject("ToolStripButtonTakeOk.Image"), System.Drawing.Image)
        Me.ToolStripButtonTakeOk.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonTakeOk.Name = "ToolStripButtonTakeOk"
        Me.ToolStripButtonTakeOk.Size = New System.Drawing.Size(80, 51)
        Me.ToolStripButtonTakeOk.Text = "Übernehmen"
        Me.ToolStripButtonTakeOk.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButtonTakeOk.ToolTipText = "Übernehmen und Beenden"
        '
        'ToolStripButtonClose
        '
        Me.ToolStripButtonClose.Image = CType(resources.GetObject("ToolStripButtonClose.Image"), System.Drawing.Image)
        Me.ToolStripButtonClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonClose.Name = "ToolStripButtonClose"
        Me.ToolStripButtonClose.Size = New System.Drawing.Size(57, 51)
        Me.ToolStripButtonClose.Text = "Beenden"
        Me.ToolStripButtonClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButtonClose.ToolTipText = "Beenden"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 54)
        '
        'NeuToolStripButton
        '
        Me.NeuToolStripButton.Image = CType(resources.GetObject("NeuToolStripButton.Image"), System.Drawing.Image)
        Me.NeuToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NeuToolStripButton.Name = "NeuToolStripButton"
        Me.NeuToolStripButton.Size = New System.Drawing.Size(87, 51)
        Me.NeuToolStripButton.Text = "Neues Projekt "
        Me.NeuToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NeuToolStripButton.ToolTipText = "Neues Projekt"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 54)
        '
        'ToolStripButtonNeueHierarchie
        '
        Me.ToolStripButtonNeueHierarchie.Image = CType(resources.GetObject("ToolStripButtonNeueHierarchie.Image"), System.Drawing.Image)
        Me.ToolStripButtonNeueHierarchie.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonNeueHierarchie.Name = "ToolStripButtonNeueHierarchie"
        Me.ToolStripButtonNeueHierarchie.Size = New System.Drawing.Size(96, 51)
        Me.ToolStripButtonNeueHierarchie.Text = "Neue Hierarchie"
        Me.ToolStripButtonNeueHierarchie.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButtonNeueHierarchie.ToolTipText = "Neue Hierarchie"
        '
        'ToolStripButtonNeueUnterhierarchie
        '
        Me.ToolStripButtonNeueUnterhierarchie.Image = CType(resources.GetObject("ToolStripButtonNeueUnterhierarchie.Image"), System.Drawing.Image)
        Me.ToolStripButtonNeueUnterhierarchie.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonNeueUnterhierarchie.Name = "ToolStripButtonNeueUnterhierarchie"
        Me.ToolStripButtonNeueUnterhierarchie.Size = New System.Drawing.Size(123, 51)
        Me.ToolStripButtonNeueUnterhierarchie.Text = "Neue Unterhierarchie"
        Me.ToolStripButtonNeueUnterhierarchie.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButtonNeueUnterhierarchie.ToolTipText = "Neue Unterhierarchie"
        '
        'ToolStripButtonLoescheHierarchie
        '
        Me.ToolStripButtonLoescheHierarchie.Image = CType(resources.GetObject("ToolStripButtonLoescheHierarchie.Image"), System.Drawing.Image)
        Me.ToolStripButtonLoescheHierarchie.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonLoescheHierarchie.Name = "ToolStripButtonLoescheHierarchie"
        Me.ToolStripButtonLoescheHierarchie.Size = New System.Drawing.Size(105, 51)
        Me.ToolStripButtonLoescheHierarchie.Text = "Lösche Hierarchie"
        Me.ToolStripButtonLoescheHierarchie.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButtonLoescheHierarchie.ToolTipText = "Lösche Hierarchie"
        '
        'ÖffnenToolStripButton
        '
        Me.ÖffnenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ÖffnenToolStripButton.Enabled = False
        Me.ÖffnenToolStripButton.Image = CType(resources.GetObject("ÖffnenToolStripButton.Image"), System.Drawing.Image)
        Me.ÖffnenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ÖffnenToolStripButton.Name = "ÖffnenToolStripButton"
        Me.ÖffnenToolStripButton.Size = New System.Drawing.Size(36, 51)
        Me.ÖffnenToolStripButton.Text = "Ö&ffnen"
        Me.ÖffnenToolStripButton.Visible = False
        '
        'SpeichernToolStripButton
        '
        Me.SpeichernToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SpeichernToolStripButton.Enabled = False
        Me.SpeichernToolStripButton.Image = CType(resources.GetObject("SpeichernToolStripButton.Image"), System.Drawing.Image)
        Me.SpeichernToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SpeichernToolStripButton.Name = "SpeichernToolStripButton"
        Me.SpeichernToolStripButton.Size = New System.Drawing.Size(36, 51)
        Me.SpeichernToolStripButton.Text = "&Speichern"
        Me.SpeichernToolStripButton.Visible = False
        '
        'DruckenToolStripButton
        '
        Me.DruckenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DruckenToolStripButton.Enabled = False
        Me.DruckenToolStripButton.Image = CType(resources.GetObject("DruckenToolStripButton.Image"), System.Drawing.Image)
        Me.DruckenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DruckenToolStripButton.Name = "DruckenToolStripButton"
        Me.DruckenToolStripButton.Size = New System.Drawing.Size(36, 51)
        Me.DruckenToolStripButton.Text = "&Drucken"
        Me.DruckenToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.DruckenToolStripButton.Visible = False
        '
        'toolStripSeparator6
        '
        Me.toolStripSeparator6.Name = "toolStripSeparator6"
        Me.toolStripSeparator6.Size = New System.Drawing.Size(6, 54)
        Me.toolStripSeparator6.Visible = False
        '
        'AusschneidenToolStripButton
        '
        Me.AusschneidenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AusschneidenToolStripButton.Enabled = False
        Me.AusschneidenToolStripButton.Image = CType(resources.GetObject("AusschneidenToolStripButton.Image"), System.Drawing.Image)
        Me.AusschneidenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AusschneidenToolStripButton.Name = "AusschneidenToolStripButton"
        Me.AusschneidenToolStripButton.Size = New System.Drawing.Size(36, 51)
        Me.AusschneidenToolStripButton.Text = "&Ausschneiden"
        Me.AusschneidenToolStripButton.Visible = False
        '
        'KopierenToolStripButton
        '
        Me.KopierenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.KopierenToolStripButton.Enabled = False
        Me.KopierenToolStripButton.Image = CType(resources.GetObject("KopierenToolStripButton.Image"), System.Drawing.Image)
        Me.KopierenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.KopierenToolStripButton.Name = "KopierenToolStripButton"
        Me.KopierenToolStripButton.Size = New System.Drawing.Size(36, 51)
        Me.KopierenToolStripButton.Text = "&Kopieren"
        Me.KopierenToolStripButton.Visible = False
        '
        'EinfügenToolStripButton
        '
        Me.EinfügenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EinfügenToolStripButton.Enabled = False
        Me.EinfügenToolStripButton.Image = CType(resources.GetObject("EinfügenToolStripButton.Image"), System.Drawing.Image)
        Me.EinfügenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EinfügenToolStripButton.Name = "EinfügenToolStripButton"
        Me.EinfügenToolStripButton.Size = New System.Drawing.Size(36, 51)
        Me.EinfügenToolStripButton.Text = "&Einfügen"
        Me.EinfügenToolStripButton.Visible = False
        '
        'toolStripSeparator7
        '
        Me.toolStripSeparator7.Name = "toolStripSeparator7"
        Me.toolStripSeparator7.Size = New System.Drawing.Size(6, 54)
        Me.toolStripSeparator7.Visible = False
        '
        'HilfeToolStripButton
        '
        Me.HilfeToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HilfeToolStripButton.Enabled = False
        Me.HilfeToolStripButton.Image = CType(resources.GetObject("HilfeToolStripButton.Image"), System.Drawing.Image)
        Me.HilfeToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HilfeToolStripButton.Name = "HilfeToolStripButton"
        Me.HilfeToolStripButton.Size = New System.Drawing.Size(36, 51)
        Me.HilfeToolStripButton.Text = "Hi&lfe"
        Me.HilfeToolStripButton.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 54)
        '
        'ToolStripButtonSearch
        '
        Me.ToolStripButtonSearch.Image = CType(resources.GetObject("ToolStripButtonSearch.Image"), System.Drawing.Image)
        Me.ToolStripButtonSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSearch.Name = "ToolStripButtonSearch"
        Me.ToolStripButtonSearch.Size = New System.Drawing.Size(50, 51)
        Me.ToolStripButtonSearch.Text = "Suchen"
        Me.ToolStripButtonSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        If Me.ImageList2.Images.Count = 0 Then Me.ImageList2.Images.AddStrip(New System.Drawing.Bitmap(16 * 144, 16)) ' blank images: the resx has no ImageStream (Mono can't write one)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "tree_aks")
        Me.ImageList2.Images.SetKeyName(1, "tree_custom")
        Me.ImageList2.Images.SetKeyName(2, "tree_din06")
        Me.ImageList2.Images.SetKeyName(3, "tree_din81")
        Me.ImageList2.Images.SetKeyName(4, "tree_din93")
        Me.ImageList2.Images.SetKeyName(5, "tree_elemente")
        Me.ImageList2.Images.SetKeyName(6, "tree_lb")
        Me.ImageList2.Images.SetKeyName(7, "treeko1")
        Me.ImageList2.Images.SetKeyName(8, "treeko2")
        Me.ImageList2.Images.SetKeyName(9, "treeko3")
        Me.ImageList2.Images.SetKeyName(10, "treeko4")
        Me.ImageList2.Images.SetKeyName(11, "treeko5")
        Me.ImageList2.Images.SetKeyName(12, "treeko6")
        Me.ImageList2.Images.SetKeyName(13, "treeko7")
        Me.ImageList2.Images.SetKeyName(14, "treeko8")
        Me.ImageList2.Images.SetKeyName(15, "treeko9")
        Me.ImageList2.Images.SetKeyName(16, "treekoa")
        Me.ImageList2.Images.SetKeyName(17, "treekoph1")
        Me.ImageList2.Images.SetKeyName(18, "treekoph1aktiv")
        Me.ImageList2.Images.SetKeyName(19, "treekoph1agewo")
        Me.ImageList2.Images.SetKeyName(20, "treekoph1gewo")
        Me.ImageList2.Images.SetKeyName(21, "treekoph2")
        Me.ImageList2.Images.SetKeyName(22, "treekoph2aktiv")
        Me.ImageList2.Images.SetKeyName(23, "treekoph2agewo")
        Me.ImageList2.Images.SetKeyName(24, "treekoph2gewo")
        Me.ImageList2.Images.SetKeyName(25, "treekoph3")
        Me.ImageList2.Images.SetKeyName(26, "treekoph3aktiv")
        Me.ImageList2.Images.SetKeyName(27, "treekoph3agewo")
        Me.ImageList2.Images.SetKeyName(28, "treekoph3gewo")
        Me.ImageList2.Images.SetKeyName(29, "treekov")
        Me.ImageList2.Images.SetKeyName(30, "treekox")
        Me.ImageList2.Images.SetKeyName(31, "tree_din18")
        Me.ImageList2.Images.SetKeyName(32, "treeko1aktiv")
        Me.ImageList2.Images.SetKeyName(33, "treeko2aktiv")
        Me.ImageList2.Images.SetKeyName(34, "treeko3aktiv")
        Me.ImageList2.Images.SetKeyName(35, "treeko4aktiv")
        Me.ImageList2.Images.SetKeyName(36, "treeko5aktiv")
        Me.ImageList2.Images.SetKeyName(37, "treeko6aktiv")
        Me.ImageList2.Images.SetKeyName(38, "treeko7aktiv")
        Me.ImageList2.Images.SetKeyName(39, "treeko8aktiv")
        Me.ImageList2.Images.SetKeyName(40, "treeko9aktiv")
        Me.ImageList2.Images.SetKeyName(41, "treekoxaktiv")
        Me.ImageList2.Images.SetKeyName(42, "treeko10.png")
        Me.ImageList2.Images.SetKeyName(43, "treeko11.png")
        Me.ImageList2.Images.SetKeyName(44, "treeko12.png")
        Me.ImageList2.Images.SetKeyName(45, "treeko13.png")
        Me.ImageList2.Images.SetKeyName(46, "treeko14.png")
        Me.ImageList2.Images.SetKeyName(47, "treeko15.png")
        Me.ImageList2.Images.SetKeyName(48, "treeko16.png")
        Me.ImageList2.Images.SetKeyName(49, "treeko17.png")
        Me.ImageList2.Images.SetKeyName(50, "treeko18.png")
        Me.ImageList2.Images.SetKeyName(51, "treeko19.png")
        Me.ImageList2.Images.SetKeyName(52, "treeko20.png")
        Me.ImageList2.Images.SetKeyName(53, "treeko21.png")
        Me.ImageList2.Images.SetKeyName(54, "treeko22.png")
        Me.ImageList2.Images.SetKeyName(55, "treeko23.png")
        Me.ImageList2.Images.SetKeyName(56, "treeko24.png")
        Me.ImageList2.Images.SetKeyName(57, "treeko25.png")
        Me.ImageList2.Images.SetKeyName(58, "treeko26.png")
        Me.ImageList2.Images.SetKeyName(59, "treeko27.png")
        Me.ImageList2.Images.SetKeyName(60, "treeko28.png")
        Me.ImageList2.Images.SetKeyName(61, "treeko29.png")
        Me.ImageList2.Images.SetKeyName(62, "treeko30.png")
        Me.ImageList2.Images.SetKeyName(63, "treeko31.png")
        Me.ImageList2.Images.SetKeyName(64, "treeko32.png")
        Me.ImageList2.Images.SetKeyName(65, "treeko33.png")
        Me.ImageList2.Images.SetKeyName(66, "treeko34.png")
        Me.ImageList2.Images.SetKeyName(67, "treeko35.png")
        Me.ImageList2.Images.SetKeyName(68, "treeko36.png")
        Me.ImageList2.Images.SetKeyName(69, "treeko37.png")
        Me.ImageList2.Images.SetKeyName(70, "treeko38.png")
        Me.ImageList2.Images.SetKeyName(71, "treeko39.png")
        Me.ImageList2.Images.SetKeyName(72, "treeko40.png")
        Me.ImageList2.Images.SetKeyName(73, "treeko41.png")
        Me.ImageList2.Images.SetKeyName(74, "treeko42.png")
        Me.ImageList2.Images.SetKeyName(75, "treeko43.png")
        Me.ImageList2.Images.SetKeyName(76, "treeko44.png")
        Me.ImageList2.Images.SetKeyName(77, "treeko45.png")
        Me.ImageList2.Images.SetKeyName(78, "treeko46.png")
        Me.ImageList2.Images.SetKeyName(79, "treeko47.png")
        Me.ImageList2.Images.SetKeyName(80, "treeko48.png")
        Me.ImageList2.Images.SetKeyName(81, "treeko49.png")
        Me.ImageList2.Images.SetKeyName(82, "treeko50.png")
        Me.ImageList2.Images.SetKeyName(83, "treeko51.png")
        Me.ImageList2.Images.SetKeyName(84, "treeko52.png")
        Me.ImageList2.Images.SetKeyName(85, "treeko53.png")
        Me.ImageList2.Images.SetKeyName(86, "treeko54.png")
        Me.ImageList2.Images.SetKeyName(87, "treeko55.png")
        Me.ImageList2.Images.SetKeyName(88, "treeko56.png")
        Me.ImageList2.Images.SetKeyName(89, "treeko57.png")
        Me.ImageList2.Images.SetKeyName(90, "treeko58.png")
        Me.ImageList2.Images.SetKeyName(91, "treeko59.png")
        Me.ImageList2.Images.SetKeyName(92, "treekoxx.png")
        Me.ImageList2.Images.SetKeyName(93, "treeko10aktiv.png")
        Me.ImageList2.Images.SetKeyName(94, "treeko11aktiv.png")
        Me.ImageList2.Images.SetKeyName(95, "treeko12aktiv.png")
        Me.ImageList2.Images.SetKeyName(96, "treeko13aktiv.png")
        Me.ImageList2.Images.SetKeyName(97, "treeko14aktiv.png")
        Me.ImageList2.Images.SetKeyName(98, "treeko15aktiv.png")
        Me.ImageList2.Images.SetKeyName(99, "treeko16aktiv.png")
        Me.ImageList2.Images.SetKeyName(100, "treeko17aktiv.png")
        Me.ImageList2.Images.SetKeyName(101, "treeko18aktiv.png")
        Me.ImageList2.Images.SetKeyName(102, "treeko19aktiv.png")
        Me.ImageList2.Images.SetKeyName(103, "treeko20aktiv.png")
        Me.ImageList2.Images.SetKeyName(104, "treeko21aktiv.png")
        Me.ImageList2.Images.SetKeyName(105, "treeko22aktiv.png")
        Me.ImageList2.Images.SetKeyName(106, "treeko23aktiv.png")
        Me.ImageList2.Images.SetKeyName(107, "treeko24aktiv.png")
        Me.ImageList2.Images.SetKeyName(108, "treeko25aktiv.png")
        Me.ImageList2.Images.SetKeyName(109, "treeko26aktiv.png")
        Me.ImageList2.Images.SetKeyName(110, "treeko27aktiv.png")
        Me.ImageList2.Images.SetKeyName(111, "treeko28aktiv.png")
        Me.ImageList2.Images.SetKeyName(112, "treeko29aktiv.png")
        Me.ImageList2.Images.SetKeyName(113, "treeko30aktiv.png")
        Me.ImageList2.Images.SetKeyName(114, "treeko31aktiv.png")
        Me.ImageList2.Images.SetKeyName(115, "treeko32aktiv.png")
        Me.ImageList2.Images.SetKeyName(116, "treeko33aktiv.png")
        Me.ImageList2.Images.SetKeyName(117, "treeko34aktiv.png")
        Me.ImageList2.Images.SetKeyName(118, "treeko35aktiv.png")
        Me.ImageList2.Images.SetKeyName(119, "treeko36aktiv.png")
        Me.ImageList2.Images.SetKeyName(120, "treeko37aktiv.png")
        Me.ImageList2.Images.SetKeyName(121, "treeko38aktiv.png")
        Me.ImageList2.Images.SetKeyName(122, "treeko39aktiv.png")
        Me.ImageList2.Images.SetKeyName(123, "treeko40aktiv.png")
        Me.ImageList2.Images.SetKeyName(124, "treeko41aktiv.png")
        Me.ImageList2.Images.SetKeyName(125, "treeko42aktiv.png")
        Me.ImageList2.Images.SetKeyName(126, "treeko43aktiv.png")
        Me.ImageList2.Images.SetKeyName(127, "treeko44aktiv.png")
        Me.ImageList2.Images.SetKeyName(128, "treeko45aktiv.png")
        Me.ImageList2.Images.SetKeyName(129, "treeko46aktiv.png")
        Me.ImageList2.Images.SetKeyName(130, "treeko47aktiv.png")
        Me.ImageList2.Images.SetKeyName(131, "treeko48aktiv.png")
        Me.ImageList2.Images.SetKeyName(132, "treeko49aktiv.png")
        Me.ImageList2.Images.SetKeyName(133, "treeko50aktiv.png")
        Me.ImageList2.Images.SetKeyName(134, "treeko51aktiv.png")
        Me.ImageList2.Images.SetKeyName(135, "treeko52aktiv.png")
        Me.ImageList2.Images.SetKeyName(136, "treeko53aktiv.png")
        Me.ImageList2.Images.SetKeyName(137, "treeko54aktiv.png")
        Me.ImageList2.Images.SetKeyName(138, "treeko55aktiv.png")
        Me.ImageList2.Images.SetKeyName(139, "treeko56aktiv.png")
        Me.ImageList2.Images.SetKeyName(140, "treeko57aktiv.png")
        Me.ImageList2.Images.SetKeyName(141, "treeko58aktiv.png")
        Me.ImageList2.Images.SetKeyName(142, "treeko59aktiv.png")
        Me.ImageList2.Images.SetKeyName(143, "treekoxxaktiv.png")
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(1, 57)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(665, 369)
        Me.TableLayoutPanel1.TabIndex = 11
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.lblHutStrukturBez)
        Me.Panel2.Controls.Add(Me.btnDelStrukturfilter)
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(659, 21)
        Me.Panel2.TabIndex = 18
        '
        'lblHutStrukturBez
        '
        Me.lblHutStrukturBez.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHutStrukturBez.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHutStrukturBez.Location = New System.Drawing.Point(0, 0)
        Me.lblHutStrukturBez.Name = "lblHutStrukturBez"
        Me.lblHutStrukturBez.Size = New System.Drawing.Size(632, 21)
        Me.lblHutStrukturBez.TabIndex = 16
        Me.lblHutStrukturBez.Text = "Label1"
        Me.lblHutStrukturBez.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnDelStrukturfilter
        '
        Me.btnDelStrukturfilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelStrukturfilter.Image = CType(resources.GetObject("btnDelStrukturfilter.Image"), System.Drawing.Image)
        Me.btnDelStrukturfilter.Location = New System.Drawing.Point(638, 0)
        Me.btnDelStrukturfilter.Name = "btnDelStrukturfilter"
        Me.btnDelStrukturfilter.Size = New System.Drawing.Size(21, 21)
        Me.btnDelStrukturfilter.TabIndex = 17
        Me.btnDelStrukturfilter.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmbProFilter)
        Me.Panel1.Controls.Add(Me.btnProFilter)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 345)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(659, 21)
        Me.Panel1.TabIndex = 14
        '
        'cmbProFilter
        '
        Me.cmbProFilter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbProFilter.FormattingEnabled = True
        Me.cmbProFilter.Location = New System.Drawing.Point(0, 0)
        Me.cmbProFilter.Name = "cmbProFilter"
        Me.cmbProFilter.Size = New System.Drawing.Size(632, 21)
        Me.cmbProFilter.TabIndex = 12
        '
        'btnProFilter
        '
        Me.btnProFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProFilter.ImageList = Me.imlBtnProFilter
        Me.btnProFilter.Location = New System.Drawing.Point(638, 0)
        Me.btnProFilter.Name = "btnProFilter"
        Me.btnProFilter.Size = New System.Drawing.Size(21, 21)
        Me.btnProFilter.TabIndex = 13
        Me.btnProFilter.UseVisualStyleBackColor = True
        '
        'imlBtnProFilter
        '
        Me.imlBtnProFilter.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.imlBtnProFilter.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlBtnProFilter.TransparentColor = System.Drawing.Color.Transparent
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.C1FlexGrid1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 30)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(659, 309)
        Me.Panel3.TabIndex = 19
        '
        'C1FlexGrid1
        '
        Me.C1FlexGrid1.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.C1FlexGrid1.AllowEditing = False
        Me.C1FlexGrid1.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.C1FlexGrid1.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.C1FlexGrid1.ColumnInfo = "2,0,0,0,0,95,Columns:"
        Me.C1FlexGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1FlexGrid1.ExtendLastCol = True
        Me.C1FlexGrid1.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.C1FlexGrid1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.C1FlexGrid1.Location = New System.Drawing.Point(0, 0)
        Me.C1FlexGrid1.Name = "C1FlexGrid1"
        Me.C1FlexGrid1.Rows.Count = 10
        Me.C1FlexGrid1.Rows.DefaultSize = 19
        Me.C1FlexGrid1.Rows.Fixed = 0
        Me.C1FlexGrid1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.C1FlexGrid1.ShowCursor = True
        Me.C1FlexGrid1.Size = New System.Drawing.Size(659, 309)
        Me.C1FlexGrid1.TabIndex = 11
        Me.C1FlexGrid1.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Complete
        '
        'chkShowStruktur
        '
        Me.chkShowStruktur.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkShowStruktur.AutoSize = True
        Me.chkShowStruktur.Location = New System.Drawing.Point(12, 439)
        Me.chkShowStruktur.Name = "chkShowStruktur"
        Me.chkShowStruktur.Size = New System.Drawing.Size(155, 17)
        Me.chkShowStruktur.TabIndex = 12
        Me.chkShowStruktur.Text = "Strukturhierarchie anzeigen"
        Me.chkShowStruktur.UseVisualStyleBackColor = True
        '
        'frmProjTree
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(667, 468)
        Me.Controls.Add(Me.chkShowStruktur)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.TreeAuswahl)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmProjTree"
        Me.Text = "Form1"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.C1FlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
