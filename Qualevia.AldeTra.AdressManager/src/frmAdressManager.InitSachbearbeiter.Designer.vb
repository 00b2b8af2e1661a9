Imports BPCoreLib
Partial Class frmAdressManager
    Inherits C1.Win.C1Ribbon.C1RibbonForm


    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdressManager))
        PanelSBMain.Controls.Add(Me.PanelSizerHelp)
        PanelSBMain.Controls.Add(Me.GroupBox2)
        PanelSBMain.Controls.Add(Me.GroupBox1)
        PanelSBMain.Controls.Add(Me.ListBoxSB)
        PanelSBMain.Dock = System.Windows.Forms.DockStyle.Fill
        PanelSBMain.Location = New System.Drawing.Point(0, 0)
        PanelSBMain.Name = "PanelSBMain"
        PanelSBMain.Size = New System.Drawing.Size(1098, 236)
        PanelSBMain.TabIndex = 18
        Me.C1ThemeController1.SetTheme(PanelSBMain, "(default)")
        '
        'GroupBox3
        '
        GroupBox3.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        GroupBox3.Controls.Add(Me.TextBox_SB_GebDat)
        GroupBox3.Controls.Add(Me.TextBox_SB_BemerkungHoch)
        GroupBox3.Controls.Add(Me.cmbSB_Briefanrede)
        GroupBox3.Controls.Add(Me.dtpSB_GebDat)
        GroupBox3.Controls.Add(Me.TextBox_SB_Hinweis)
        GroupBox3.Controls.Add(Me.Label15)
        GroupBox3.Controls.Add(Me.Label14)
        GroupBox3.Controls.Add(Me.Label13)
        GroupBox3.Location = New System.Drawing.Point(853, 3)
        GroupBox3.MinimumSize = New System.Drawing.Size(244, 190)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.Size = New System.Drawing.Size(1018, 205)
        GroupBox3.TabIndex = 20
        GroupBox3.TabStop = False
        Me.C1ThemeController1.SetTheme(GroupBox3, "(default)")
        '
        'TextBox_SB_GebDat
        '
        TextBox_SB_GebDat.Location = New System.Drawing.Point(76, 64)
        TextBox_SB_GebDat.MaximumSize = New System.Drawing.Size(90, 20)
        TextBox_SB_GebDat.MaxLength = 10
        TextBox_SB_GebDat.Name = "TextBox_SB_GebDat"
        TextBox_SB_GebDat.Size = New System.Drawing.Size(90, 20)
        TextBox_SB_GebDat.TabIndex = 24
        Me.C1ThemeController1.SetTheme(TextBox_SB_GebDat, "(default)")
        '
        'TextBox_SB_BemerkungHoch
        '
        TextBox_SB_BemerkungHoch.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        TextBox_SB_BemerkungHoch.Location = New System.Drawing.Point(76, 147)
        TextBox_SB_BemerkungHoch.MaxLength = 14
        TextBox_SB_BemerkungHoch.Name = "TextBox_SB_BemerkungHoch"
        TextBox_SB_BemerkungHoch.Size = New System.Drawing.Size(929, 20)
        TextBox_SB_BemerkungHoch.TabIndex = 20
        Me.C1ThemeController1.SetTheme(TextBox_SB_BemerkungHoch, "(default)")
        TextBox_SB_BemerkungHoch.Visible = False
        '
        'cmbSB_Briefanrede
        '
        Me.cmbSB_Briefanrede.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbSB_Briefanrede.Caption = ""
        Me.cmbSB_Briefanrede.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbSB_Briefanrede.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cmbSB_Briefanrede.DropMode = C1.Win.C1List.DropModeEnum.Manual
        Me.cmbSB_Briefanrede.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbSB_Briefanrede.Images.Add(CType(resources.GetObject("cmbSB_Briefanrede.Images"), System.Drawing.Image))
        Me.cmbSB_Briefanrede.Location = New System.Drawing.Point(76, 13)
        Me.cmbSB_Briefanrede.MatchEntryTimeout = CType(2000, Long)
        Me.cmbSB_Briefanrede.MaxDropDownItems = CType(5, Short)
        Me.cmbSB_Briefanrede.MaxLength = 80
        Me.cmbSB_Briefanrede.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbSB_Briefanrede.Name = "cmbSB_Briefanrede"
        Me.cmbSB_Briefanrede.RowDivider.Style = C1.Win.C1List.LineStyleEnum.[Single]
        Me.cmbSB_Briefanrede.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbSB_Briefanrede.Size = New System.Drawing.Size(263, 21)
        Me.cmbSB_Briefanrede.TabIndex = 22
        Me.C1ThemeController1.SetTheme(Me.cmbSB_Briefanrede, "(default)")
        Me.cmbSB_Briefanrede.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbSB_Briefanrede.PropBag = resources.GetString("cmbSB_Briefanrede.PropBag")
        '
        'dtpSB_GebDat
        '
        Me.dtpSB_GebDat.AllowSpinLoop = False
        Me.dtpSB_GebDat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtpSB_GebDat.Calendar.DayNamesFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtpSB_GebDat.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtpSB_GebDat.Calendar.ShowClearButton = False
        Me.dtpSB_GebDat.Calendar.ShowToday = True
        Me.dtpSB_GebDat.Calendar.ShowTodayButton = False
        Me.dtpSB_GebDat.Calendar.ShowWeekNumbers = True
        Me.dtpSB_GebDat.Calendar.TitleFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtpSB_GebDat.Calendar.TodayText = "&Heute"
        Me.dtpSB_GebDat.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.dtpSB_GebDat.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.dtpSB_GebDat.DisplayFormat.CustomFormat = "dd.MM.JJJJ"
        Me.dtpSB_GebDat.DisplayFormat.Inherit = CType(218, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtpSB_GebDat.EditFormat.EmptyAsNull = False
        Me.dtpSB_GebDat.EditFormat.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.dtpSB_GebDat.EditFormat.Inherit = CType(200, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtpSB_GebDat.EmptyAsNull = True
        Me.dtpSB_GebDat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpSB_GebDat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtpSB_GebDat.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtpSB_GebDat.Location = New System.Drawing.Point(76, 92)
        Me.dtpSB_GebDat.Name = "dtpSB_GebDat"
        Me.dtpSB_GebDat.Size = New System.Drawing.Size(90, 18)
        Me.dtpSB_GebDat.TabIndex = 24
        Me.dtpSB_GebDat.Tag = Nothing
        Me.C1ThemeController1.SetTheme(Me.dtpSB_GebDat, "(default)")
        Me.dtpSB_GebDat.Value = New Date(2013, 2, 21, 12, 50, 19, 0)
        Me.dtpSB_GebDat.Visible = False
        Me.dtpSB_GebDat.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        Me.dtpSB_GebDat.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.dtpSB_GebDat.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'TextBox_SB_Hinweis
        '
        TextBox_SB_Hinweis.Location = New System.Drawing.Point(76, 39)
        TextBox_SB_Hinweis.MaxLength = 255
        TextBox_SB_Hinweis.Name = "TextBox_SB_Hinweis"
        TextBox_SB_Hinweis.Size = New System.Drawing.Size(263, 20)
        TextBox_SB_Hinweis.TabIndex = 23
        Me.C1ThemeController1.SetTheme(TextBox_SB_Hinweis, "(default)")
        '
        'Label15
        '
        Label15.AutoSize = True
        Label15.Location = New System.Drawing.Point(8, 68)
        Label15.Name = "Label15"
        Label15.Size = New System.Drawing.Size(50, 13)
        Label15.TabIndex = 2
        Label15.Text = "GebDat.:"
        Me.C1ThemeController1.SetTheme(Label15, "(default)")
        '
        'Label14
        '
        Label14.AutoSize = True
        Label14.Location = New System.Drawing.Point(8, 43)
        Label14.Name = "Label14"
        Label14.Size = New System.Drawing.Size(47, 13)
        Label14.TabIndex = 1
        Label14.Text = "Hinweis:"
        Me.C1ThemeController1.SetTheme(Label14, "(default)")
        '
        'Label13
        '
        Label13.AutoSize = True
        Label13.Location = New System.Drawing.Point(6, 17)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(64, 13)
        Label13.TabIndex = 0
        Label13.Text = "Briefanrede:"
        Me.C1ThemeController1.SetTheme(Label13, "(default)")
        '
        'PanelSizerHelp
        '
        Me.PanelSizerHelp.Location = New System.Drawing.Point(1094, 3)
        Me.PanelSizerHelp.Name = "PanelSizerHelp"
        Me.PanelSizerHelp.Size = New System.Drawing.Size(10, 10)
        Me.PanelSizerHelp.TabIndex = 24
        Me.C1ThemeController1.SetTheme(Me.PanelSizerHelp, "(default)")
        '
        'GroupBox2
        '
        GroupBox2.Controls.Add(Me.ButtonSachDialMobil)
        GroupBox2.Controls.Add(Me.ButtonSachDialTel2)
        GroupBox2.Controls.Add(Me.ButtonSachDialTel1)
        GroupBox2.Controls.Add(Me.Label12)
        GroupBox2.Controls.Add(Me.Label11)
        GroupBox2.Controls.Add(Me.Label10)
        GroupBox2.Controls.Add(Me.Label9)
        GroupBox2.Controls.Add(Me.Label8)
        GroupBox2.Controls.Add(Me.TextBox_SB_INet)
        GroupBox2.Controls.Add(Me.TextBox_SB_EMail)
        GroupBox2.Controls.Add(Me.TextBox_SB_Mobil)
        GroupBox2.Controls.Add(Me.TextBox_SB_Telefax)
        GroupBox2.Controls.Add(Me.TextBox_SB_Telefon2)
        GroupBox2.Controls.Add(Me.TextBox_SB_Telefon1)
        GroupBox2.Controls.Add(Me.Label7)
        GroupBox2.Location = New System.Drawing.Point(599, 4)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New System.Drawing.Size(248, 205)
        GroupBox2.TabIndex = 22
        GroupBox2.TabStop = False
        Me.C1ThemeController1.SetTheme(GroupBox2, "(default)")
        '
        'ButtonSachDialMobil
        '
        Me.ButtonSachDialMobil.Enabled = False
        Me.ButtonSachDialMobil.Image = CType(resources.GetObject("ButtonSachDialMobil.Image"), System.Drawing.Image)
        Me.ButtonSachDialMobil.Location = New System.Drawing.Point(215, 90)
        Me.ButtonSachDialMobil.Name = "ButtonSachDialMobil"
        Me.ButtonSachDialMobil.Size = New System.Drawing.Size(25, 22)
        Me.ButtonSachDialMobil.TabIndex = 24
        Me.C1ThemeController1.SetTheme(Me.ButtonSachDialMobil, "(default)")
        Me.ButtonSachDialMobil.UseVisualStyleBackColor = True
        '
        'ButtonSachDialTel2
        '
        Me.ButtonSachDialTel2.Enabled = False
        Me.ButtonSachDialTel2.Image = CType(resources.GetObject("ButtonSachDialTel2.Image"), System.Drawing.Image)
        Me.ButtonSachDialTel2.Location = New System.Drawing.Point(215, 39)
        Me.ButtonSachDialTel2.Name = "ButtonSachDialTel2"
        Me.ButtonSachDialTel2.Size = New System.Drawing.Size(25, 22)
        Me.ButtonSachDialTel2.TabIndex = 23
        Me.C1ThemeController1.SetTheme(Me.ButtonSachDialTel2, "(default)")
        Me.ButtonSachDialTel2.UseVisualStyleBackColor = True
        '
        'ButtonSachDialTel1
        '
        Me.ButtonSachDialTel1.Enabled = False
        Me.ButtonSachDialTel1.Image = CType(resources.GetObject("ButtonSachDialTel1.Image"), System.Drawing.Image)
        Me.ButtonSachDialTel1.Location = New System.Drawing.Point(215, 12)
        Me.ButtonSachDialTel1.Name = "ButtonSachDialTel1"
        Me.ButtonSachDialTel1.Size = New System.Drawing.Size(25, 22)
        Me.ButtonSachDialTel1.TabIndex = 22
        Me.C1ThemeController1.SetTheme(Me.ButtonSachDialTel1, "(default)")
        Me.ButtonSachDialTel1.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Label12.AutoSize = True
        Label12.Location = New System.Drawing.Point(6, 150)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(46, 13)
        Label12.TabIndex = 11
        Label12.Text = "Internet:"
        Me.C1ThemeController1.SetTheme(Label12, "(default)")
        '
        'Label11
        '
        Label11.AutoSize = True
        Label11.Location = New System.Drawing.Point(6, 124)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(39, 13)
        Label11.TabIndex = 10
        Label11.Text = "E-Mail:"
        Me.C1ThemeController1.SetTheme(Label11, "(default)")
        '
        'Label10
        '
        Label10.AutoSize = True
        Label10.Location = New System.Drawing.Point(6, 95)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(35, 13)
        Label10.TabIndex = 9
        Label10.Text = "Mobil:"
        Me.C1ThemeController1.SetTheme(Label10, "(default)")
        '
        'Label9
        '
        Label9.AutoSize = True
        Label9.Location = New System.Drawing.Point(6, 68)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(45, 13)
        Label9.TabIndex = 8
        Label9.Text = "Telefax:"
        Me.C1ThemeController1.SetTheme(Label9, "(default)")
        '
        'Label8
        '
        Label8.AutoSize = True
        Label8.Location = New System.Drawing.Point(6, 43)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(52, 13)
        Label8.TabIndex = 7
        Label8.Text = "Telefon2:"
        Me.C1ThemeController1.SetTheme(Label8, "(default)")
        '
        'TextBox_SB_INet
        '
        TextBox_SB_INet.Location = New System.Drawing.Point(64, 146)
        TextBox_SB_INet.MaxLength = 255
        TextBox_SB_INet.Name = "TextBox_SB_INet"
        TextBox_SB_INet.Size = New System.Drawing.Size(176, 20)
        TextBox_SB_INet.TabIndex = 21
        Me.C1ThemeController1.SetTheme(TextBox_SB_INet, "(default)")
        '
        'TextBox_SB_EMail
        '
        TextBox_SB_EMail.Location = New System.Drawing.Point(64, 120)
        TextBox_SB_EMail.MaxLength = 50
        TextBox_SB_EMail.Name = "TextBox_SB_EMail"
        TextBox_SB_EMail.Size = New System.Drawing.Size(176, 20)
        TextBox_SB_EMail.TabIndex = 20
        Me.C1ThemeController1.SetTheme(TextBox_SB_EMail, "(default)")
        '
        'TextBox_SB_Mobil
        '
        TextBox_SB_Mobil.Location = New System.Drawing.Point(64, 91)
        TextBox_SB_Mobil.MaxLength = 50
        TextBox_SB_Mobil.Name = "TextBox_SB_Mobil"
        TextBox_SB_Mobil.Size = New System.Drawing.Size(150, 20)
        TextBox_SB_Mobil.TabIndex = 19
        Me.C1ThemeController1.SetTheme(TextBox_SB_Mobil, "(default)")
        '
        'TextBox_SB_Telefax
        '
        TextBox_SB_Telefax.Location = New System.Drawing.Point(64, 64)
        TextBox_SB_Telefax.MaxLength = 50
        TextBox_SB_Telefax.Name = "TextBox_SB_Telefax"
        TextBox_SB_Telefax.Size = New System.Drawing.Size(176, 20)
        TextBox_SB_Telefax.TabIndex = 18
        Me.C1ThemeController1.SetTheme(TextBox_SB_Telefax, "(default)")
        '
        'TextBox_SB_Telefon2
        '
        TextBox_SB_Telefon2.Location = New System.Drawing.Point(64, 39)
        TextBox_SB_Telefon2.MaxLength = 50
        TextBox_SB_Telefon2.Name = "TextBox_SB_Telefon2"
        TextBox_SB_Telefon2.Size = New System.Drawing.Size(150, 20)
        TextBox_SB_Telefon2.TabIndex = 17
        Me.C1ThemeController1.SetTheme(TextBox_SB_Telefon2, "(default)")
        '
        'TextBox_SB_Telefon1
        '
        TextBox_SB_Telefon1.Location = New System.Drawing.Point(64, 13)
        TextBox_SB_Telefon1.MaxLength = 51
        TextBox_SB_Telefon1.Name = "TextBox_SB_Telefon1"
        TextBox_SB_Telefon1.Size = New System.Drawing.Size(150, 20)
        TextBox_SB_Telefon1.TabIndex = 16
        Me.C1ThemeController1.SetTheme(TextBox_SB_Telefon1, "(default)")
        '
        'Label7
        '
        Label7.AutoSize = True
        Label7.Location = New System.Drawing.Point(6, 17)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(52, 13)
        Label7.TabIndex = 0
        Label7.Text = "Telefon1:"
        Me.C1ThemeController1.SetTheme(Label7, "(default)")
        '
        'GroupBox1
        '
        GroupBox1.Controls.Add(Me.Label69)
        GroupBox1.Controls.Add(Me.cmbSB_Land)
        GroupBox1.Controls.Add(Me.lb_Akt_SB_ID)
        GroupBox1.Controls.Add(Me.cmbSB_Abteilung)
        GroupBox1.Controls.Add(Me.cmbSB_Titel)
        GroupBox1.Controls.Add(Me.cmbSB_PLZ)
        GroupBox1.Controls.Add(Me.cmbSB_Ort)
        GroupBox1.Controls.Add(Me.Label1)
        GroupBox1.Controls.Add(Me.CheckBox_SB_GleicheAdresse)
        GroupBox1.Controls.Add(Me.CheckBox_SB_AktSB)
        GroupBox1.Controls.Add(Me.CheckBox_SB_Ansprechpartner)
        GroupBox1.Controls.Add(Me.TextBox_SB_Name)
        GroupBox1.Controls.Add(Me.TextBox_SB_Strasse)
        GroupBox1.Controls.Add(Me.Label6)
        GroupBox1.Controls.Add(Me.Label2)
        GroupBox1.Controls.Add(Me.Label3)
        GroupBox1.Controls.Add(Me.Label5)
        GroupBox1.Controls.Add(Me.Label4)
        GroupBox1.Location = New System.Drawing.Point(166, 4)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New System.Drawing.Size(428, 205)
        GroupBox1.TabIndex = 21
        GroupBox1.TabStop = False
        Me.C1ThemeController1.SetTheme(GroupBox1, "(default)")
        '
        'Label69
        '
        Label69.AutoSize = True
        Label69.Location = New System.Drawing.Point(6, 173)
        Label69.Name = "Label69"
        Label69.Size = New System.Drawing.Size(31, 13)
        Label69.TabIndex = 18
        Label69.Text = "Land"
        Me.C1ThemeController1.SetTheme(Label69, "(default)")
        '
        'cmbSB_Land
        '
        Me.cmbSB_Land.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbSB_Land.AutoDropDown = True
        Me.cmbSB_Land.Caption = ""
        Me.cmbSB_Land.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbSB_Land.ColumnHeaders = False
        Me.cmbSB_Land.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cmbSB_Land.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbSB_Land.Images.Add(CType(resources.GetObject("cmbSB_Land.Images"), System.Drawing.Image))
        Me.cmbSB_Land.Location = New System.Drawing.Point(73, 173)
        Me.cmbSB_Land.MatchEntryTimeout = CType(2000, Long)
        Me.cmbSB_Land.MaxDropDownItems = CType(15, Short)
        Me.cmbSB_Land.MaxLength = 32767
        Me.cmbSB_Land.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbSB_Land.Name = "cmbSB_Land"
        Me.cmbSB_Land.RowDivider.Style = C1.Win.C1List.LineStyleEnum.[Single]
        Me.cmbSB_Land.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbSB_Land.Size = New System.Drawing.Size(240, 21)
        Me.cmbSB_Land.TabIndex = 17
        Me.C1ThemeController1.SetTheme(Me.cmbSB_Land, "(default)")
        Me.cmbSB_Land.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbSB_Land.PropBag = resources.GetString("cmbSB_Land.PropBag")
        '
        'lb_Akt_SB_ID
        '
        Me.lb_Akt_SB_ID.AutoSize = True
        Me.lb_Akt_SB_ID.Location = New System.Drawing.Point(341, 97)
        Me.lb_Akt_SB_ID.Name = "lb_Akt_SB_ID"
        Me.lb_Akt_SB_ID.Size = New System.Drawing.Size(13, 13)
        Me.lb_Akt_SB_ID.TabIndex = 16
        Me.lb_Akt_SB_ID.Text = "0"
        Me.C1ThemeController1.SetTheme(Me.lb_Akt_SB_ID, "(default)")
        Me.lb_Akt_SB_ID.Visible = False
        '
        'cmbSB_Abteilung
        '
        Me.cmbSB_Abteilung.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbSB_Abteilung.Caption = ""
        Me.cmbSB_Abteilung.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbSB_Abteilung.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cmbSB_Abteilung.DropMode = C1.Win.C1List.DropModeEnum.Manual
        Me.cmbSB_Abteilung.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbSB_Abteilung.Images.Add(CType(resources.GetObject("cmbSB_Abteilung.Images"), System.Drawing.Image))
        Me.cmbSB_Abteilung.Location = New System.Drawing.Point(74, 64)
        Me.cmbSB_Abteilung.MatchEntryTimeout = CType(2000, Long)
        Me.cmbSB_Abteilung.MaxDropDownItems = CType(5, Short)
        Me.cmbSB_Abteilung.MaxLength = 50
        Me.cmbSB_Abteilung.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbSB_Abteilung.Name = "cmbSB_Abteilung"
        Me.cmbSB_Abteilung.RowDivider.Style = C1.Win.C1List.LineStyleEnum.[Single]
        Me.cmbSB_Abteilung.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbSB_Abteilung.Size = New System.Drawing.Size(239, 21)
        Me.cmbSB_Abteilung.TabIndex = 11
        Me.C1ThemeController1.SetTheme(Me.cmbSB_Abteilung, "(default)")
        Me.cmbSB_Abteilung.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbSB_Abteilung.PropBag = resources.GetString("cmbSB_Abteilung.PropBag")
        '
        'cmbSB_Titel
        '
        Me.cmbSB_Titel.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbSB_Titel.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbSB_Titel.Caption = ""
        Me.cmbSB_Titel.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbSB_Titel.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cmbSB_Titel.DropMode = C1.Win.C1List.DropModeEnum.Manual
        Me.cmbSB_Titel.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbSB_Titel.Images.Add(CType(resources.GetObject("cmbSB_Titel.Images"), System.Drawing.Image))
        Me.cmbSB_Titel.Location = New System.Drawing.Point(73, 13)
        Me.cmbSB_Titel.MatchEntryTimeout = CType(2000, Long)
        Me.cmbSB_Titel.MaxDropDownItems = CType(5, Short)
        Me.cmbSB_Titel.MaxLength = 50
        Me.cmbSB_Titel.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbSB_Titel.Name = "cmbSB_Titel"
        Me.cmbSB_Titel.RowDivider.Style = C1.Win.C1List.LineStyleEnum.[Single]
        Me.cmbSB_Titel.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbSB_Titel.Size = New System.Drawing.Size(240, 21)
        Me.cmbSB_Titel.TabIndex = 7
        Me.C1ThemeController1.SetTheme(Me.cmbSB_Titel, "(default)")
        Me.cmbSB_Titel.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbSB_Titel.PropBag = resources.GetString("cmbSB_Titel.PropBag")
        '
        'cmbSB_PLZ
        '
        Me.cmbSB_PLZ.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbSB_PLZ.Caption = ""
        Me.cmbSB_PLZ.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbSB_PLZ.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cmbSB_PLZ.DropMode = C1.Win.C1List.DropModeEnum.Manual
        Me.cmbSB_PLZ.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbSB_PLZ.Images.Add(CType(resources.GetObject("cmbSB_PLZ.Images"), System.Drawing.Image))
        Me.cmbSB_PLZ.Location = New System.Drawing.Point(73, 120)
        Me.cmbSB_PLZ.MatchEntryTimeout = CType(2000, Long)
        Me.cmbSB_PLZ.MaxDropDownItems = CType(15, Short)
        Me.cmbSB_PLZ.MaxLength = 8
        Me.cmbSB_PLZ.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbSB_PLZ.Name = "cmbSB_PLZ"
        Me.cmbSB_PLZ.RowDivider.Style = C1.Win.C1List.LineStyleEnum.[Single]
        Me.cmbSB_PLZ.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbSB_PLZ.Size = New System.Drawing.Size(240, 21)
        Me.cmbSB_PLZ.TabIndex = 14
        Me.C1ThemeController1.SetTheme(Me.cmbSB_PLZ, "(default)")
        Me.cmbSB_PLZ.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbSB_PLZ.PropBag = resources.GetString("cmbSB_PLZ.PropBag")
        '
        'cmbSB_Ort
        '
        Me.cmbSB_Ort.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbSB_Ort.Caption = ""
        Me.cmbSB_Ort.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbSB_Ort.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cmbSB_Ort.DropMode = C1.Win.C1List.DropModeEnum.Manual
        Me.cmbSB_Ort.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbSB_Ort.Images.Add(CType(resources.GetObject("cmbSB_Ort.Images"), System.Drawing.Image))
        Me.cmbSB_Ort.Location = New System.Drawing.Point(73, 146)
        Me.cmbSB_Ort.MatchEntryTimeout = CType(2000, Long)
        Me.cmbSB_Ort.MaxDropDownItems = CType(15, Short)
        Me.cmbSB_Ort.MaxLength = 50
        Me.cmbSB_Ort.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbSB_Ort.Name = "cmbSB_Ort"
        Me.cmbSB_Ort.RowDivider.Style = C1.Win.C1List.LineStyleEnum.[Single]
        Me.cmbSB_Ort.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbSB_Ort.Size = New System.Drawing.Size(239, 21)
        Me.cmbSB_Ort.TabIndex = 15
        Me.C1ThemeController1.SetTheme(Me.cmbSB_Ort, "(default)")
        Me.cmbSB_Ort.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbSB_Ort.PropBag = resources.GetString("cmbSB_Ort.PropBag")
        '
        'Label1
        '
        Label1.AutoSize = True
        Label1.Location = New System.Drawing.Point(6, 16)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(30, 13)
        Label1.TabIndex = 2
        Label1.Text = "Titel:"
        Me.C1ThemeController1.SetTheme(Label1, "(default)")
        '
        'CheckBox_SB_GleicheAdresse
        '
        Me.CheckBox_SB_GleicheAdresse.AutoSize = True
        Me.CheckBox_SB_GleicheAdresse.Location = New System.Drawing.Point(319, 66)
        Me.CheckBox_SB_GleicheAdresse.Name = "CheckBox_SB_GleicheAdresse"
        Me.CheckBox_SB_GleicheAdresse.Size = New System.Drawing.Size(101, 17)
        Me.CheckBox_SB_GleicheAdresse.TabIndex = 12
        Me.CheckBox_SB_GleicheAdresse.Text = "gleiche Adresse"
        Me.C1ThemeController1.SetTheme(Me.CheckBox_SB_GleicheAdresse, "(default)")
        Me.CheckBox_SB_GleicheAdresse.UseVisualStyleBackColor = True
        '
        'CheckBox_SB_AktSB
        '
        Me.CheckBox_SB_AktSB.AutoSize = True
        Me.CheckBox_SB_AktSB.Location = New System.Drawing.Point(319, 41)
        Me.CheckBox_SB_AktSB.Name = "CheckBox_SB_AktSB"
        Me.CheckBox_SB_AktSB.Size = New System.Drawing.Size(84, 17)
        Me.CheckBox_SB_AktSB.TabIndex = 10
        Me.CheckBox_SB_AktSB.Text = "Aktueller SB"
        Me.C1ThemeController1.SetTheme(Me.CheckBox_SB_AktSB, "(default)")
        Me.CheckBox_SB_AktSB.UseVisualStyleBackColor = True
        '
        'CheckBox_SB_Ansprechpartner
        '
        Me.CheckBox_SB_Ansprechpartner.AutoSize = True
        Me.CheckBox_SB_Ansprechpartner.Location = New System.Drawing.Point(319, 15)
        Me.CheckBox_SB_Ansprechpartner.Name = "CheckBox_SB_Ansprechpartner"
        Me.CheckBox_SB_Ansprechpartner.Size = New System.Drawing.Size(104, 17)
        Me.CheckBox_SB_Ansprechpartner.TabIndex = 8
        Me.CheckBox_SB_Ansprechpartner.Text = "Ansprechpartner"
        Me.C1ThemeController1.SetTheme(Me.CheckBox_SB_Ansprechpartner, "(default)")
        Me.CheckBox_SB_Ansprechpartner.UseVisualStyleBackColor = True
        '
        'TextBox_SB_Name
        '
        TextBox_SB_Name.Location = New System.Drawing.Point(73, 39)
        TextBox_SB_Name.MaxLength = 50
        TextBox_SB_Name.Name = "TextBox_SB_Name"
        TextBox_SB_Name.Size = New System.Drawing.Size(240, 20)
        TextBox_SB_Name.TabIndex = 9
        Me.C1ThemeController1.SetTheme(TextBox_SB_Name, "(default)")
        '
        'TextBox_SB_Strasse
        '
        TextBox_SB_Strasse.Location = New System.Drawing.Point(73, 91)
        TextBox_SB_Strasse.MaxLength = 50
        TextBox_SB_Strasse.Name = "TextBox_SB_Strasse"
        TextBox_SB_Strasse.Size = New System.Drawing.Size(240, 20)
        TextBox_SB_Strasse.TabIndex = 13
        Me.C1ThemeController1.SetTheme(TextBox_SB_Strasse, "(default)")
        '
        'Label6
        '
        Label6.AutoSize = True
        Label6.Location = New System.Drawing.Point(6, 146)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(24, 13)
        Label6.TabIndex = 8
        Label6.Text = "Ort:"
        Me.C1ThemeController1.SetTheme(Label6, "(default)")
        '
        'Label2
        '
        Label2.AutoSize = True
        Label2.Location = New System.Drawing.Point(6, 42)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(38, 13)
        Label2.TabIndex = 3
        Label2.Text = "Name:"
        Me.C1ThemeController1.SetTheme(Label2, "(default)")
        '
        'Label3
        '
        Label3.AutoSize = True
        Label3.Location = New System.Drawing.Point(6, 68)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(54, 13)
        Label3.TabIndex = 4
        Label3.Text = "Abteilung:"
        Me.C1ThemeController1.SetTheme(Label3, "(default)")
        '
        'Label5
        '
        Label5.AutoSize = True
        Label5.Location = New System.Drawing.Point(6, 120)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(30, 13)
        Label5.TabIndex = 6
        Label5.Text = "PLZ:"
        Me.C1ThemeController1.SetTheme(Label5, "(default)")
        '
        'Label4
        '
        Label4.AutoSize = True
        Label4.Location = New System.Drawing.Point(6, 94)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(41, 13)
        Label4.TabIndex = 5
        Label4.Text = "Straße:"
        Me.C1ThemeController1.SetTheme(Label4, "(default)")
        '
        'ListBoxSB
        '
        Me.ListBoxSB.FormattingEnabled = True
        Me.ListBoxSB.Location = New System.Drawing.Point(3, 8)
        Me.ListBoxSB.Name = "ListBoxSB"
        Me.ListBoxSB.Size = New System.Drawing.Size(156, 199)
        Me.ListBoxSB.TabIndex = 19
        Me.C1ThemeController1.SetTheme(Me.ListBoxSB, "(default)")
        '
        'TabPageKategorien
        '
        Me.TabPageKategorien.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabPageKategorien.Controls.Add(Me.KatView1)
        Me.TabPageKategorien.Location = New System.Drawing.Point(1, 24)
        Me.TabPageKategorien.Name = "TabPageKategorien"
        Me.TabPageKategorien.Size = New System.Drawing.Size(1098, 236)
        Me.TabPageKategorien.TabIndex = 3
        Me.TabPageKategorien.Text = "Kategorien"
        '
        'TabPageZusAdresse
        '
        Me.TabPageZusAdresse.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabPageZusAdresse.Controls.Add(Me.PanelZusMain)
        Me.TabPageZusAdresse.Location = New System.Drawing.Point(1, 24)
        Me.TabPageZusAdresse.Name = "TabPageZusAdresse"
        Me.TabPageZusAdresse.Size = New System.Drawing.Size(1098, 236)
        Me.TabPageZusAdresse.TabIndex = 5
        Me.TabPageZusAdresse.Text = "Zusatzadresse"
        '
        'PanelZusMain
        '
        Me.PanelZusMain.Controls.Add(Me.HScrollBarZus)
        Me.PanelZusMain.Controls.Add(Me.PanelZusListBox)
        Me.PanelZusMain.Controls.Add(Me.PanelZus)
        Me.PanelZusMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelZusMain.Location = New System.Drawing.Point(0, 0)
        Me.PanelZusMain.Name = "PanelZusMain"
        Me.PanelZusMain.Size = New System.Drawing.Size(1098, 236)
        Me.PanelZusMain.TabIndex = 34
        Me.C1ThemeController1.SetTheme(Me.PanelZusMain, "(default)")
        '
        'HScrollBarZus
        '
        Me.HScrollBarZus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.HScrollBarZus.Location = New System.Drawing.Point(0, 218)
        Me.HScrollBarZus.Name = "HScrollBarZus"
        Me.HScrollBarZus.Size = New System.Drawing.Size(1098, 18)
        Me.HScrollBarZus.TabIndex = 34
        '
        'PanelZusListBox
        '
        Me.PanelZusListBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PanelZusListBox.Controls.Add(Me.cmbTypBezeichnung)
        Me.PanelZusListBox.Controls.Add(Me.ListBoxZusAdress)
        Me.PanelZusListBox.Location = New System.Drawing.Point(3, 1)
        Me.PanelZusListBox.Name = "PanelZusListBox"
        Me.PanelZusListBox.Size = New System.Drawing.Size(167, 210)
        Me.PanelZusListBox.TabIndex = 33
        Me.C1ThemeController1.SetTheme(Me.PanelZusListBox, "(default)")
        '
        'cmbTypBezeichnung
        '
        Me.cmbTypBezeichnung.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbTypBezeichnung.Caption = ""
        Me.cmbTypBezeichnung.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbTypBezeichnung.ColumnWidth = 100
        Me.cmbTypBezeichnung.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cmbTypBezeichnung.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbTypBezeichnung.Images.Add(CType(resources.GetObject("cmbTypBezeichnung.Images"), System.Drawing.Image))
        Me.cmbTypBezeichnung.Location = New System.Drawing.Point(27, 102)
        Me.cmbTypBezeichnung.MatchEntryTimeout = CType(2000, Long)
        Me.cmbTypBezeichnung.MaxDropDownItems = CType(5, Short)
        Me.cmbTypBezeichnung.MaxLength = 32767
        Me.cmbTypBezeichnung.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbTypBezeichnung.Name = "cmbTypBezeichnung"
        Me.cmbTypBezeichnung.RowDivider.Style = C1.Win.C1List.LineStyleEnum.[Single]
        Me.cmbTypBezeichnung.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbTypBezeichnung.Size = New System.Drawing.Size(120, 21)
        Me.cmbTypBezeichnung.TabIndex = 32
        Me.C1ThemeController1.SetTheme(Me.cmbTypBezeichnung, "(default)")
        Me.cmbTypBezeichnung.Visible = False
        Me.cmbTypBezeichnung.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbTypBezeichnung.PropBag = resources.GetString("cmbTypBezeichnung.PropBag")
        '
        'ListBoxZusAdress
        '
        Me.ListBoxZusAdress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ListBoxZusAdress.FormattingEnabled = True
        Me.ListBoxZusAdress.Location = New System.Drawing.Point(2, 9)
        Me.ListBoxZusAdress.Name = "ListBoxZusAdress"
        Me.ListBoxZusAdress.Size = New System.Drawing.Size(162, 134)
        Me.ListBoxZusAdress.TabIndex = 31
        Me.C1ThemeController1.SetTheme(Me.ListBoxZusAdress, "(default)")
        '
        'PanelZus
        '
        Me.PanelZus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelZus.Controls.Add(Me.ButtonZusatzDialTel1)
        Me.PanelZus.Controls.Add(Me.PanelLangTextZus)
        Me.PanelZus.Controls.Add(Me.GroupBox12)
        Me.PanelZus.Controls.Add(Me.GroupBox10)
        Me.PanelZus.Controls.Add(Me.GroupBox9)
        Me.PanelZus.Location = New System.Drawing.Point(170, 1)
        Me.PanelZus.Name = "PanelZus"
        Me.PanelZus.Size = New System.Drawing.Size(936, 210)
        Me.PanelZus.TabIndex = 32
        Me.C1ThemeController1.SetTheme(Me.PanelZus, "(default)")
        '
        'ButtonZusatzDialTel1
        '
        Me.ButtonZusatzDialTel1.Enabled = False
        Me.ButtonZusatzDialTel1.Image = CType(resources.GetObject("ButtonZusatzDialTel1.Image"), System.Drawing.Image)
        Me.ButtonZusatzDialTel1.Location = New System.Drawing.Point(489, 44)
        Me.ButtonZusatzDialTel1.Name = "ButtonZusatzDialTel1"
        Me.ButtonZusatzDialTel1.Size = New System.Drawing.Size(25, 22)
        Me.ButtonZusatzDialTel1.TabIndex = 20
        Me.C1ThemeController1.SetTheme(Me.ButtonZusatzDialTel1, "(default)")
        Me.ButtonZusatzDialTel1.UseVisualStyleBackColor = True
        '
        'PanelLangTextZus
        '
        Me.PanelLangTextZus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelLangTextZus.Location = New System.Drawing.Point(923, 8)
        Me.PanelLangTextZus.Name = "PanelLangTextZus"
        Me.PanelLangTextZus.Size = New System.Drawing.Size(35, 198)
        Me.PanelLangTextZus.TabIndex = 24
        Me.C1ThemeController1.SetTheme(Me.PanelLangTextZus, "(default)")
        '
        'GroupBox12
        '
        Me.GroupBox12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox12.Controls.Add(Me.cmbZBank)
        Me.GroupBox12.Controls.Add(Me.UcZIBANpruef)
        Me.GroupBox12.Controls.Add(Me.UcZIBAN1)
        Me.GroupBox12.Controls.Add(Me.cmbZBIC)
        Me.GroupBox12.Controls.Add(Me.Label66)
        Me.GroupBox12.Controls.Add(Me.txtZIBAN)
        Me.GroupBox12.Controls.Add(Me.Label65)
        Me.GroupBox12.Controls.Add(Me.txtZGebdat)
        Me.GroupBox12.Controls.Add(Me.chkZEinzug)
        Me.GroupBox12.Controls.Add(Me.txtZSteuerNr)
        Me.GroupBox12.Controls.Add(Me.Label56)
        Me.GroupBox12.Controls.Add(Me.txtZKonto)
        Me.GroupBox12.Controls.Add(Me.Label57)
        Me.GroupBox12.Controls.Add(Me.Label58)
        Me.GroupBox12.Controls.Add(Me.cmbZBLZ)
        Me.GroupBox12.Controls.Add(Me.Label59)
        Me.GroupBox12.Controls.Add(Me.cmbZBriefanrede)
        Me.GroupBox12.Controls.Add(Me.txtZHinweis)
        Me.GroupBox12.Controls.Add(Me.Label60)
        Me.GroupBox12.Controls.Add(Me.Label61)
        Me.GroupBox12.Controls.Add(Me.Label62)
        Me.GroupBox12.Location = New System.Drawing.Point(528, 3)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(394, 204)
        Me.GroupBox12.TabIndex = 23
        Me.GroupBox12.TabStop = False
        Me.C1ThemeController1.SetTheme(Me.GroupBox12, "(default)")
        '
        'cmbZBank
        '
        Me.cmbZBank.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbZBank.Caption = ""
        Me.cmbZBank.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbZBank.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cmbZBank.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbZBank.Images.Add(CType(resources.GetObject("cmbZBank.Images"), System.Drawing.Image))
        Me.cmbZBank.Location = New System.Drawing.Point(52, 116)
        Me.cmbZBank.MatchEntryTimeout = CType(2000, Long)
        Me.cmbZBank.MaxDropDownItems = CType(15, Short)
        Me.cmbZBank.MaxLength = 80
        Me.cmbZBank.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbZBank.Name = "cmbZBank"
        Me.cmbZBank.RowDivider.Style = C1.Win.C1List.LineStyleEnum.[Single]
        Me.cmbZBank.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbZBank.Size = New System.Drawing.Size(157, 21)
        Me.cmbZBank.TabIndex = 31
        Me.C1ThemeController1.SetTheme(Me.cmbZBank, "(default)")
        Me.cmbZBank.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbZBank.PropBag = resources.GetString("cmbZBank.PropBag")
        '
        'cmbZBIC
        '
        Me.cmbZBIC.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbZBIC.Caption = ""
        Me.cmbZBIC.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbZBIC.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cmbZBIC.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbZBIC.Images.Add(CType(resources.GetObject("cmbZBIC.Images"), System.Drawing.Image))
        Me.cmbZBIC.Location = New System.Drawing.Point(248, 92)
        Me.cmbZBIC.MatchEntryTimeout = CType(2000, Long)
        Me.cmbZBIC.MaxDropDownItems = CType(15, Short)
        Me.cmbZBIC.MaxLength = 30
        Me.cmbZBIC.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbZBIC.Name = "cmbZBIC"
        Me.cmbZBIC.RowDivider.Style = C1.Win.C1List.LineStyleEnum.[Single]
        Me.cmbZBIC.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbZBIC.Size = New System.Drawing.Size(140, 21)
        Me.cmbZBIC.TabIndex = 36
        Me.C1ThemeController1.SetTheme(Me.cmbZBIC, "(default)")
        Me.cmbZBIC.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbZBIC.PropBag = resources.GetString("cmbZBIC.PropBag")
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(215, 96)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(27, 13)
        Me.Label66.TabIndex = 31
        Me.Label66.Text = "BIC:"
        Me.C1ThemeController1.SetTheme(Me.Label66, "(default)")
        '
        'txtZIBAN
        '
        Me.txtZIBAN.Location = New System.Drawing.Point(52, 165)
        Me.txtZIBAN.MaxLength = 40
        Me.txtZIBAN.Name = "txtZIBAN"
        Me.txtZIBAN.Size = New System.Drawing.Size(157, 20)
        Me.txtZIBAN.TabIndex = 33
        Me.C1ThemeController1.SetTheme(Me.txtZIBAN, "(default)")
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(6, 171)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(35, 13)
        Me.Label65.TabIndex = 29
        Me.Label65.Text = "IBAN:"
        Me.C1ThemeController1.SetTheme(Me.Label65, "(default)")
        '
        'txtZGebdat
        '
        Me.txtZGebdat.Location = New System.Drawing.Point(52, 67)
        Me.txtZGebdat.MaxLength = 10
        Me.txtZGebdat.Name = "txtZGebdat"
        Me.txtZGebdat.Size = New System.Drawing.Size(157, 20)
        Me.txtZGebdat.TabIndex = 28
        Me.C1ThemeController1.SetTheme(Me.txtZGebdat, "(default)")
        '
        'chkZEinzug
        '
        Me.chkZEinzug.AutoSize = True
        Me.chkZEinzug.Location = New System.Drawing.Point(248, 146)
        Me.chkZEinzug.Name = "chkZEinzug"
        Me.chkZEinzug.Size = New System.Drawing.Size(127, 17)
        Me.chkZEinzug.TabIndex = 35
        Me.chkZEinzug.Text = "Einzugsermächtigung"
        Me.C1ThemeController1.SetTheme(Me.chkZEinzug, "(default)")
        Me.chkZEinzug.UseVisualStyleBackColor = True
        '
        'txtZSteuerNr
        '
        Me.txtZSteuerNr.Location = New System.Drawing.Point(248, 116)
        Me.txtZSteuerNr.MaxLength = 50
        Me.txtZSteuerNr.Name = "txtZSteuerNr"
        Me.txtZSteuerNr.Size = New System.Drawing.Size(140, 20)
        Me.txtZSteuerNr.TabIndex = 34
        Me.C1ThemeController1.SetTheme(Me.txtZSteuerNr, "(default)")
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(208, 121)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(40, 13)
        Me.Label56.TabIndex = 17
        Me.Label56.Text = "St.-Nr.:"
        Me.C1ThemeController1.SetTheme(Me.Label56, "(default)")
        '
        'txtZKonto
        '
        Me.txtZKonto.Location = New System.Drawing.Point(52, 141)
        Me.txtZKonto.MaxLength = 20
        Me.txtZKonto.Name = "txtZKonto"
        Me.txtZKonto.Size = New System.Drawing.Size(157, 20)
        Me.txtZKonto.TabIndex = 32
        Me.C1ThemeController1.SetTheme(Me.txtZKonto, "(default)")
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(6, 146)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(49, 13)
        Me.Label57.TabIndex = 15
        Me.Label57.Text = "KTO-Nr.:"
        Me.C1ThemeController1.SetTheme(Me.Label57, "(default)")
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(6, 121)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(35, 13)
        Me.Label58.TabIndex = 13
        Me.Label58.Text = "Bank:"
        Me.C1ThemeController1.SetTheme(Me.Label58, "(default)")
        '
        'cmbZBLZ
        '
        Me.cmbZBLZ.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbZBLZ.Caption = ""
        Me.cmbZBLZ.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbZBLZ.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cmbZBLZ.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbZBLZ.Images.Add(CType(resources.GetObject("cmbZBLZ.Images"), System.Drawing.Image))
        Me.cmbZBLZ.Location = New System.Drawing.Point(52, 91)
        Me.cmbZBLZ.MatchEntryTimeout = CType(2000, Long)
        Me.cmbZBLZ.MaxDropDownItems = CType(15, Short)
        Me.cmbZBLZ.MaxLength = 30
        Me.cmbZBLZ.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbZBLZ.Name = "cmbZBLZ"
        Me.cmbZBLZ.RowDivider.Style = C1.Win.C1List.LineStyleEnum.[Single]
        Me.cmbZBLZ.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbZBLZ.Size = New System.Drawing.Size(157, 21)
        Me.cmbZBLZ.TabIndex = 29
        Me.C1ThemeController1.SetTheme(Me.cmbZBLZ, "(default)")
        Me.cmbZBLZ.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbZBLZ.PropBag = resources.GetString("cmbZBLZ.PropBag")
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(6, 96)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(30, 13)
        Me.Label59.TabIndex = 11
        Me.Label59.Text = "BLZ:"
        Me.C1ThemeController1.SetTheme(Me.Label59, "(default)")
        '
        'cmbZBriefanrede
        '
        Me.cmbZBriefanrede.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbZBriefanrede.Caption = ""
        Me.cmbZBriefanrede.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbZBriefanrede.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cmbZBriefanrede.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbZBriefanrede.Images.Add(CType(resources.GetObject("cmbZBriefanrede.Images"), System.Drawing.Image))
        Me.cmbZBriefanrede.Location = New System.Drawing.Point(52, 18)
        Me.cmbZBriefanrede.MatchEntryTimeout = CType(2000, Long)
        Me.cmbZBriefanrede.MaxDropDownItems = CType(5, Short)
        Me.cmbZBriefanrede.MaxLength = 80
        Me.cmbZBriefanrede.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbZBriefanrede.Name = "cmbZBriefanrede"
        Me.cmbZBriefanrede.RowDivider.Style = C1.Win.C1List.LineStyleEnum.[Single]
        Me.cmbZBriefanrede.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbZBriefanrede.Size = New System.Drawing.Size(336, 21)
        Me.cmbZBriefanrede.TabIndex = 20
        Me.C1ThemeController1.SetTheme(Me.cmbZBriefanrede, "(default)")
        Me.cmbZBriefanrede.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbZBriefanrede.PropBag = resources.GetString("cmbZBriefanrede.PropBag")
        '
        'txtZHinweis
        '
        Me.txtZHinweis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZHinweis.Location = New System.Drawing.Point(52, 43)
        Me.txtZHinweis.MaxLength = 255
        Me.txtZHinweis.Name = "txtZHinweis"
        Me.txtZHinweis.Size = New System.Drawing.Size(336, 20)
        Me.txtZHinweis.TabIndex = 21
        Me.C1ThemeController1.SetTheme(Me.txtZHinweis, "(default)")
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(6, 71)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(50, 13)
        Me.Label60.TabIndex = 3
        Me.Label60.Text = "GebDat.:"
        Me.C1ThemeController1.SetTheme(Me.Label60, "(default)")
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(6, 46)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(47, 13)
        Me.Label61.TabIndex = 2
        Me.Label61.Text = "Hinweis:"
        Me.C1ThemeController1.SetTheme(Me.Label61, "(default)")
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(6, 21)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(46, 13)
        Me.Label62.TabIndex = 0
        Me.Label62.Text = "Briefanr:"
        Me.C1ThemeController1.SetTheme(Me.Label62, "(default)")
        '
        'GroupBox10
        '
        Me.GroupBox10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox10.Controls.Add(Me.ButtonZusatzDialMobil)
        Me.GroupBox10.Controls.Add(Me.ButtonZusatzDialTel2)
        Me.GroupBox10.Controls.Add(Me.txtZInternet)
        Me.GroupBox10.Controls.Add(Me.txtZMail)
        Me.GroupBox10.Controls.Add(Me.txtZMobil)
        Me.GroupBox10.Controls.Add(Me.txtZTelefax)
        Me.GroupBox10.Controls.Add(Me.txtZTelefon2)
        Me.GroupBox10.Controls.Add(Me.txtZTelefon1)
        Me.GroupBox10.Controls.Add(Me.txtZAnsprech)
        Me.GroupBox10.Controls.Add(Me.Label49)
        Me.GroupBox10.Controls.Add(Me.Label50)
        Me.GroupBox10.Controls.Add(Me.Label51)
        Me.GroupBox10.Controls.Add(Me.Label52)
        Me.GroupBox10.Controls.Add(Me.Label53)
        Me.GroupBox10.Controls.Add(Me.Label54)
        Me.GroupBox10.Controls.Add(Me.Label55)
        Me.GroupBox10.Location = New System.Drawing.Point(294, 2)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(228, 204)
        Me.GroupBox10.TabIndex = 21
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Kontakt"
        Me.C1ThemeController1.SetTheme(Me.GroupBox10, "(default)")
        '
        'ButtonZusatzDialMobil
        '
        Me.ButtonZusatzDialMobil.Enabled = False
        Me.ButtonZusatzDialMobil.Image = CType(resources.GetObject("ButtonZusatzDialMobil.Image"), System.Drawing.Image)
        Me.ButtonZusatzDialMobil.Location = New System.Drawing.Point(195, 116)
        Me.ButtonZusatzDialMobil.Name = "ButtonZusatzDialMobil"
        Me.ButtonZusatzDialMobil.Size = New System.Drawing.Size(25, 22)
        Me.ButtonZusatzDialMobil.TabIndex = 26
        Me.C1ThemeController1.SetTheme(Me.ButtonZusatzDialMobil, "(default)")
        Me.ButtonZusatzDialMobil.UseVisualStyleBackColor = True
        '
        'ButtonZusatzDialTel2
        '
        Me.ButtonZusatzDialTel2.Enabled = False
        Me.ButtonZusatzDialTel2.Image = CType(resources.GetObject("ButtonZusatzDialTel2.Image"), System.Drawing.Image)
        Me.ButtonZusatzDialTel2.Location = New System.Drawing.Point(195, 68)
        Me.ButtonZusatzDialTel2.Name = "ButtonZusatzDialTel2"
        Me.ButtonZusatzDialTel2.Size = New System.Drawing.Size(25, 22)
        Me.ButtonZusatzDialTel2.TabIndex = 25
        Me.C1ThemeController1.SetTheme(Me.ButtonZusatzDialTel2, "(default)")
        Me.ButtonZusatzDialTel2.UseVisualStyleBackColor = True
        '
        'txtZInternet
        '
        Me.txtZInternet.Location = New System.Drawing.Point(52, 168)
        Me.txtZInternet.MaxLength = 255
        Me.txtZInternet.Name = "txtZInternet"
        Me.txtZInternet.Size = New System.Drawing.Size(168, 20)
        Me.txtZInternet.TabIndex = 19
        Me.C1ThemeController1.SetTheme(Me.txtZInternet, "(default)")
        '
        'txtZMail
        '
        Me.txtZMail.Location = New System.Drawing.Point(52, 143)
        Me.txtZMail.MaxLength = 51
        Me.txtZMail.Name = "txtZMail"
        Me.txtZMail.Size = New System.Drawing.Size(168, 20)
        Me.txtZMail.TabIndex = 18
        Me.C1ThemeController1.SetTheme(Me.txtZMail, "(default)")
        '
        'txtZMobil
        '
        Me.txtZMobil.Location = New System.Drawing.Point(52, 118)
        Me.txtZMobil.MaxLength = 51
        Me.txtZMobil.Name = "txtZMobil"
        Me.txtZMobil.Size = New System.Drawing.Size(142, 20)
        Me.txtZMobil.TabIndex = 17
        Me.C1ThemeController1.SetTheme(Me.txtZMobil, "(default)")
        '
        'txtZTelefax
        '
        Me.txtZTelefax.Location = New System.Drawing.Point(52, 93)
        Me.txtZTelefax.MaxLength = 50
        Me.txtZTelefax.Name = "txtZTelefax"
        Me.txtZTelefax.Size = New System.Drawing.Size(168, 20)
        Me.txtZTelefax.TabIndex = 16
        Me.C1ThemeController1.SetTheme(Me.txtZTelefax, "(default)")
        '
        'txtZTelefon2
        '
        Me.txtZTelefon2.Location = New System.Drawing.Point(52, 68)
        Me.txtZTelefon2.MaxLength = 51
        Me.txtZTelefon2.Name = "txtZTelefon2"
        Me.txtZTelefon2.Size = New System.Drawing.Size(142, 20)
        Me.txtZTelefon2.TabIndex = 15
        Me.C1ThemeController1.SetTheme(Me.txtZTelefon2, "(default)")
        '
        'txtZTelefon1
        '
        Me.txtZTelefon1.Location = New System.Drawing.Point(52, 43)
        Me.txtZTelefon1.MaxLength = 51
        Me.txtZTelefon1.Name = "txtZTelefon1"
        Me.txtZTelefon1.Size = New System.Drawing.Size(142, 20)
        Me.txtZTelefon1.TabIndex = 14
        Me.C1ThemeController1.SetTheme(Me.txtZTelefon1, "(default)")
    End Sub


End Class
