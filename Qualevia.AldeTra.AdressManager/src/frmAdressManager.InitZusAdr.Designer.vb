Partial Public Class frmAdressManager
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdressManager))
        '
        'txtZAnsprech
        '
        Me.txtZAnsprech.Location = New System.Drawing.Point(52, 18)
        Me.txtZAnsprech.MaxLength = 50
        Me.txtZAnsprech.Name = "txtZAnsprech"
        Me.txtZAnsprech.Size = New System.Drawing.Size(168, 20)
        Me.txtZAnsprech.TabIndex = 13
        Me.C1ThemeController1.SetTheme(Me.txtZAnsprech, "(default)")
        '
        'Label49
        '
        Me.Label49.AutoSize = true
        Me.Label49.Location = New System.Drawing.Point(6, 171)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(46, 13)
        Me.Label49.TabIndex = 9
        Me.Label49.Text = "Internet:"
        Me.C1ThemeController1.SetTheme(Me.Label49, "(default)")
        '
        'Label50
        '
        Me.Label50.AutoSize = true
        Me.Label50.Location = New System.Drawing.Point(6, 146)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(39, 13)
        Me.Label50.TabIndex = 8
        Me.Label50.Text = "E-Mail:"
        Me.C1ThemeController1.SetTheme(Me.Label50, "(default)")
        '
        'Label51
        '
        Me.Label51.AutoSize = true
        Me.Label51.Location = New System.Drawing.Point(6, 121)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(35, 13)
        Me.Label51.TabIndex = 7
        Me.Label51.Text = "Mobil:"
        Me.C1ThemeController1.SetTheme(Me.Label51, "(default)")
        '
        'Label52
        '
        Me.Label52.AutoSize = true
        Me.Label52.Location = New System.Drawing.Point(6, 96)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(27, 13)
        Me.Label52.TabIndex = 6
        Me.Label52.Text = "Fax:"
        Me.C1ThemeController1.SetTheme(Me.Label52, "(default)")
        '
        'Label53
        '
        Me.Label53.AutoSize = true
        Me.Label53.Location = New System.Drawing.Point(6, 71)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(34, 13)
        Me.Label53.TabIndex = 5
        Me.Label53.Text = "Tel.2:"
        Me.C1ThemeController1.SetTheme(Me.Label53, "(default)")
        '
        'Label54
        '
        Me.Label54.AutoSize = true
        Me.Label54.Location = New System.Drawing.Point(6, 46)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(34, 13)
        Me.Label54.TabIndex = 4
        Me.Label54.Text = "Tel.1:"
        Me.C1ThemeController1.SetTheme(Me.Label54, "(default)")
        '
        'Label55
        '
        Me.Label55.AutoSize = true
        Me.Label55.Location = New System.Drawing.Point(6, 21)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(40, 13)
        Me.Label55.TabIndex = 3
        Me.Label55.Text = "Anspr.:"
        Me.C1ThemeController1.SetTheme(Me.Label55, "(default)")
        '
        'GroupBox9
        '
        Me.GroupBox9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.GroupBox9.Controls.Add(Me.Label68)
        Me.GroupBox9.Controls.Add(Me.cmbZLand)
        Me.GroupBox9.Controls.Add(Me.cmbZBezeichnung)
        Me.GroupBox9.Controls.Add(Me.cmbZPLZ)
        Me.GroupBox9.Controls.Add(Me.cmbZOrt)
        Me.GroupBox9.Controls.Add(Me.Label43)
        Me.GroupBox9.Controls.Add(Me.txtZStrasse)
        Me.GroupBox9.Controls.Add(Me.txtZName2)
        Me.GroupBox9.Controls.Add(Me.txtZName1)
        Me.GroupBox9.Controls.Add(Me.Label44)
        Me.GroupBox9.Controls.Add(Me.Label45)
        Me.GroupBox9.Controls.Add(Me.Label46)
        Me.GroupBox9.Controls.Add(Me.Label47)
        Me.GroupBox9.Controls.Add(Me.Label48)
        Me.GroupBox9.Location = New System.Drawing.Point(2, 2)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(286, 204)
        Me.GroupBox9.TabIndex = 20
        Me.GroupBox9.TabStop = false
        Me.GroupBox9.Text = "Anschrift"
        Me.C1ThemeController1.SetTheme(Me.GroupBox9, "(default)")
        '
        'Label68
        '
        Me.Label68.AutoSize = true
        Me.Label68.Location = New System.Drawing.Point(8, 179)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(34, 13)
        Me.Label68.TabIndex = 15
        Me.Label68.Text = "Land:"
        Me.C1ThemeController1.SetTheme(Me.Label68, "(default)")
        '
        'cmbZLand
        '
        Me.cmbZLand.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbZLand.AutoDropDown = true
        Me.cmbZLand.Caption = ""
        Me.cmbZLand.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbZLand.ColumnHeaders = false
        Me.cmbZLand.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(240,Byte),Integer))
        Me.cmbZLand.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbZLand.Images.Add(CType(resources.GetObject("cmbZLand.Images"),System.Drawing.Image))
        Me.cmbZLand.Location = New System.Drawing.Point(51, 175)
        Me.cmbZLand.MatchEntryTimeout = CType(2000,Long)
        Me.cmbZLand.MaxDropDownItems = CType(15,Short)
        Me.cmbZLand.MaxLength = 32767
        Me.cmbZLand.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbZLand.Name = "cmbZLand"
        Me.cmbZLand.RowDivider.Style = C1.Win.C1List.LineStyleEnum.[Single]
        Me.cmbZLand.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbZLand.Size = New System.Drawing.Size(223, 21)
        Me.cmbZLand.TabIndex = 14
        Me.C1ThemeController1.SetTheme(Me.cmbZLand, "(default)")
        Me.cmbZLand.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbZLand.PropBag = resources.GetString("cmbZLand.PropBag")
        '
        'cmbZBezeichnung
        '
        Me.cmbZBezeichnung.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbZBezeichnung.Caption = ""
        Me.cmbZBezeichnung.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbZBezeichnung.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(240,Byte),Integer))
        Me.cmbZBezeichnung.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbZBezeichnung.Images.Add(CType(resources.GetObject("cmbZBezeichnung.Images"),System.Drawing.Image))
        Me.cmbZBezeichnung.Location = New System.Drawing.Point(51, 18)
        Me.cmbZBezeichnung.MatchEntryTimeout = CType(2000,Long)
        Me.cmbZBezeichnung.MaxDropDownItems = CType(5,Short)
        Me.cmbZBezeichnung.MaxLength = 60
        Me.cmbZBezeichnung.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbZBezeichnung.Name = "cmbZBezeichnung"
        Me.cmbZBezeichnung.RowDivider.Style = C1.Win.C1List.LineStyleEnum.[Single]
        Me.cmbZBezeichnung.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbZBezeichnung.Size = New System.Drawing.Size(223, 21)
        Me.cmbZBezeichnung.TabIndex = 7
        Me.C1ThemeController1.SetTheme(Me.cmbZBezeichnung, "(default)")
        Me.cmbZBezeichnung.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbZBezeichnung.PropBag = resources.GetString("cmbZBezeichnung.PropBag")
        '
        'cmbZPLZ
        '
        Me.cmbZPLZ.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbZPLZ.Caption = ""
        Me.cmbZPLZ.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbZPLZ.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(240,Byte),Integer))
        Me.cmbZPLZ.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbZPLZ.Images.Add(CType(resources.GetObject("cmbZPLZ.Images"),System.Drawing.Image))
        Me.cmbZPLZ.Location = New System.Drawing.Point(51, 122)
        Me.cmbZPLZ.MatchEntryTimeout = CType(2000,Long)
        Me.cmbZPLZ.MaxDropDownItems = CType(15,Short)
        Me.cmbZPLZ.MaxLength = 8
        Me.cmbZPLZ.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbZPLZ.Name = "cmbZPLZ"
        Me.cmbZPLZ.RowDivider.Style = C1.Win.C1List.LineStyleEnum.[Single]
        Me.cmbZPLZ.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbZPLZ.Size = New System.Drawing.Size(223, 21)
        Me.cmbZPLZ.TabIndex = 11
        Me.C1ThemeController1.SetTheme(Me.cmbZPLZ, "(default)")
        Me.cmbZPLZ.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbZPLZ.PropBag = resources.GetString("cmbZPLZ.PropBag")
        '
        'cmbZOrt
        '
        Me.cmbZOrt.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbZOrt.Caption = ""
        Me.cmbZOrt.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbZOrt.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(240,Byte),Integer))
        Me.cmbZOrt.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbZOrt.Images.Add(CType(resources.GetObject("cmbZOrt.Images"),System.Drawing.Image))
        Me.cmbZOrt.Location = New System.Drawing.Point(51, 148)
        Me.cmbZOrt.MatchEntryTimeout = CType(2000,Long)
        Me.cmbZOrt.MaxDropDownItems = CType(15,Short)
        Me.cmbZOrt.MaxLength = 50
        Me.cmbZOrt.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbZOrt.Name = "cmbZOrt"
        Me.cmbZOrt.RowDivider.Style = C1.Win.C1List.LineStyleEnum.[Single]
        Me.cmbZOrt.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbZOrt.Size = New System.Drawing.Size(223, 21)
        Me.cmbZOrt.TabIndex = 12
        Me.C1ThemeController1.SetTheme(Me.cmbZOrt, "(default)")
        Me.cmbZOrt.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbZOrt.PropBag = resources.GetString("cmbZOrt.PropBag")
        '
        'Label43
        '
        Me.Label43.AutoSize = true
        Me.Label43.Location = New System.Drawing.Point(6, 151)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(24, 13)
        Me.Label43.TabIndex = 12
        Me.Label43.Text = "Ort:"
        Me.C1ThemeController1.SetTheme(Me.Label43, "(default)")
        '
        'txtZStrasse
        '
        Me.txtZStrasse.Location = New System.Drawing.Point(51, 96)
        Me.txtZStrasse.MaxLength = 50
        Me.txtZStrasse.Name = "txtZStrasse"
        Me.txtZStrasse.Size = New System.Drawing.Size(223, 20)
        Me.txtZStrasse.TabIndex = 10
        Me.C1ThemeController1.SetTheme(Me.txtZStrasse, "(default)")
        '
        'txtZName2
        '
        Me.txtZName2.Location = New System.Drawing.Point(51, 70)
        Me.txtZName2.MaxLength = 50
        Me.txtZName2.Name = "txtZName2"
        Me.txtZName2.Size = New System.Drawing.Size(223, 20)
        Me.txtZName2.TabIndex = 9
        Me.C1ThemeController1.SetTheme(Me.txtZName2, "(default)")
        '
        'txtZName1
        '
        Me.txtZName1.Location = New System.Drawing.Point(51, 44)
        Me.txtZName1.MaxLength = 50
        Me.txtZName1.Name = "txtZName1"
        Me.txtZName1.Size = New System.Drawing.Size(223, 20)
        Me.txtZName1.TabIndex = 8
        Me.C1ThemeController1.SetTheme(Me.txtZName1, "(default)")
        '
        'Label44
        '
        Me.Label44.AutoSize = true
        Me.Label44.Location = New System.Drawing.Point(6, 125)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(30, 13)
        Me.Label44.TabIndex = 5
        Me.Label44.Text = "PLZ:"
        Me.C1ThemeController1.SetTheme(Me.Label44, "(default)")
        '
        'Label45
        '
        Me.Label45.AutoSize = true
        Me.Label45.Location = New System.Drawing.Point(6, 99)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(41, 13)
        Me.Label45.TabIndex = 4
        Me.Label45.Text = "Straße:"
        Me.C1ThemeController1.SetTheme(Me.Label45, "(default)")
        '
        'Label46
        '
        Me.Label46.AutoSize = true
        Me.Label46.Location = New System.Drawing.Point(6, 73)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(44, 13)
        Me.Label46.TabIndex = 3
        Me.Label46.Text = "Name2:"
        Me.C1ThemeController1.SetTheme(Me.Label46, "(default)")
        '
        'Label47
        '
        Me.Label47.AutoSize = true
        Me.Label47.Location = New System.Drawing.Point(6, 47)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(44, 13)
        Me.Label47.TabIndex = 2
        Me.Label47.Text = "Name1:"
        Me.C1ThemeController1.SetTheme(Me.Label47, "(default)")
        '
        'Label48
        '
        Me.Label48.AutoSize = true
        Me.Label48.Location = New System.Drawing.Point(6, 21)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(48, 13)
        Me.Label48.TabIndex = 0
        Me.Label48.Text = "Bezeich:"
        Me.C1ThemeController1.SetTheme(Me.Label48, "(default)")
        '
        'LetterPanel
        '
        Me.LetterPanel.Alignment = System.Windows.Forms.TabAlignment.Right
        Me.LetterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LetterPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LetterPanel.HotTrack = true
        Me.LetterPanel.Location = New System.Drawing.Point(0, 0)
        Me.LetterPanel.Name = "LetterPanel"
        Me.LetterPanel.SelectedTabBold = true
        Me.LetterPanel.Size = New System.Drawing.Size(32, 667)
        Me.LetterPanel.TabIndex = 0
        Me.LetterPanel.TabsCanFocus = false
        Me.LetterPanel.TabsSpacing = 5
        Me.LetterPanel.TextDirection = C1.Win.C1Command.TabTextDirectionEnum.Horizontal
        Me.C1ThemeController1.SetTheme(Me.LetterPanel, "(default)")
        Me.LetterPanel.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Blue
        Me.LetterPanel.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'ImlFlex
        '
        Me.ImlFlex.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImlFlex.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImlFlex.TransparentColor = System.Drawing.Color.Fuchsia
        '
        'MultiSortEdit1
        '
        Me.MultiSortEdit1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MultiSortEdit1.Location = New System.Drawing.Point(0, 0)
        Me.MultiSortEdit1.Name = "MultiSortEdit1"
        Me.MultiSortEdit1.Size = New System.Drawing.Size(285, 253)
        Me.MultiSortEdit1.TabIndex = 0
        Me.MultiSortEdit1.Text = "MultiSortEdit1"
        '
        'FilterTree1
        '
        Me.FilterTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilterTree1.HideSelection = false
        Me.FilterTree1.ImageIndex = 0
        Me.FilterTree1.InterfaceDB = Nothing
        Me.FilterTree1.Location = New System.Drawing.Point(0, 0)
        Me.FilterTree1.Name = "FilterTree1"
        Me.FilterTree1.SelectedImageIndex = 0
        Me.FilterTree1.Size = New System.Drawing.Size(285, 439)
        Me.FilterTree1.TabIndex = 0
        Me.C1ThemeController1.SetTheme(Me.FilterTree1, "(default)")
        '
        'UcIBANPruef
        '
        Me.UcIBANPruef.bIcon4Pruefung = true
        Me.UcIBANPruef.Location = New System.Drawing.Point(279, 93)
        Me.UcIBANPruef.Margin = New System.Windows.Forms.Padding(4)
        Me.UcIBANPruef.Name = "UcIBANPruef"
        Me.UcIBANPruef.sBLZ = ""
        Me.UcIBANPruef.sIBAN = ""
        Me.UcIBANPruef.Size = New System.Drawing.Size(20, 21)
        Me.UcIBANPruef.sKtoNr = ""
        Me.UcIBANPruef.sLand = "DE"
        Me.UcIBANPruef.TabIndex = 17
        Me.C1ThemeController1.SetTheme(Me.UcIBANPruef, "(default)")
        '
        'UcIBAN1
        '
        Me.UcIBAN1.bIcon4Pruefung = false
        Me.UcIBAN1.Location = New System.Drawing.Point(279, 68)
        Me.UcIBAN1.Margin = New System.Windows.Forms.Padding(4)
        Me.UcIBAN1.Name = "UcIBAN1"
        Me.UcIBAN1.sBLZ = ""
        Me.UcIBAN1.sIBAN = ""
        Me.UcIBAN1.Size = New System.Drawing.Size(20, 21)
        Me.UcIBAN1.sKtoNr = ""
        Me.UcIBAN1.sLand = "DE"
        Me.UcIBAN1.TabIndex = 16
        Me.C1ThemeController1.SetTheme(Me.UcIBAN1, "(default)")
        '
        'KatView1
        '
        Me.KatView1.AddressID = 0
        Me.KatView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KatView1.InterfaceDB = Nothing
        Me.KatView1.Location = New System.Drawing.Point(0, 0)
        Me.KatView1.Name = "KatView1"
        Me.KatView1.Size = New System.Drawing.Size(1098, 236)
        Me.KatView1.TabIndex = 0
        Me.KatView1.Text = "KatView1"
        '
        'UcZIBANpruef
        '
        Me.UcZIBANpruef.bIcon4Pruefung = true
        Me.UcZIBANpruef.Location = New System.Drawing.Point(208, 165)
        Me.UcZIBANpruef.Margin = New System.Windows.Forms.Padding(4)
        Me.UcZIBANpruef.Name = "UcZIBANpruef"
        Me.UcZIBANpruef.sBLZ = ""
        Me.UcZIBANpruef.sIBAN = ""
        Me.UcZIBANpruef.Size = New System.Drawing.Size(20, 21)
        Me.UcZIBANpruef.sKtoNr = ""
        Me.UcZIBANpruef.sLand = "DE"
        Me.UcZIBANpruef.TabIndex = 38
        Me.C1ThemeController1.SetTheme(Me.UcZIBANpruef, "(default)")
        '
        'UcZIBAN1
        '
        Me.UcZIBAN1.bIcon4Pruefung = false
        Me.UcZIBAN1.Location = New System.Drawing.Point(208, 141)
        Me.UcZIBAN1.Margin = New System.Windows.Forms.Padding(4)
        Me.UcZIBAN1.Name = "UcZIBAN1"
        Me.UcZIBAN1.sBLZ = ""
        Me.UcZIBAN1.sIBAN = ""
        Me.UcZIBAN1.Size = New System.Drawing.Size(20, 21)
        Me.UcZIBAN1.sKtoNr = ""
        Me.UcZIBAN1.sLand = "DE"
        Me.UcZIBAN1.TabIndex = 37
        Me.C1ThemeController1.SetTheme(Me.UcZIBAN1, "(default)")
        '
        'frmAdressManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1426, 861)
        Me.Controls.Add(Me.splitLeftRight)
        Me.Controls.Add(Me.C1StatusBar)
        Me.Controls.Add(Me.C1Ribbon1)
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.KeyPreview = true
        Me.Name = "frmAdressManager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "^^^^^^"
        Me.C1ThemeController1.SetTheme(Me, "(default)")
        Me.VisualStyleHolder = C1.Win.C1Ribbon.VisualStyle.Office2007Blue
        CType(Me.C1Ribbon1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.C1StatusBar,System.ComponentModel.ISupportInitialize).EndInit
        Me.splitLeftRight.Panel1.ResumeLayout(false)
        Me.splitLeftRight.Panel2.ResumeLayout(false)
        CType(Me.splitLeftRight,System.ComponentModel.ISupportInitialize).EndInit
        Me.splitLeftRight.ResumeLayout(false)
        Me.splitSortFilter.Panel1.ResumeLayout(false)
        Me.splitSortFilter.Panel2.ResumeLayout(false)
        CType(Me.splitSortFilter,System.ComponentModel.ISupportInitialize).EndInit
        Me.splitSortFilter.ResumeLayout(false)
        Me.splitTop.Panel1.ResumeLayout(false)
        Me.splitTop.Panel1.PerformLayout
        Me.splitTop.Panel2.ResumeLayout(false)
        CType(Me.splitTop,System.ComponentModel.ISupportInitialize).EndInit
        Me.splitTop.ResumeLayout(false)
        Me.ToolStrip1.ResumeLayout(false)
        Me.ToolStrip1.PerformLayout
        Me.splitLetterPanel.Panel1.ResumeLayout(false)
        Me.splitLetterPanel.Panel2.ResumeLayout(false)
        CType(Me.splitLetterPanel,System.ComponentModel.ISupportInitialize).EndInit
        Me.splitLetterPanel.ResumeLayout(false)
        Me.splitGridEdit.Panel1.ResumeLayout(false)
        Me.splitGridEdit.Panel2.ResumeLayout(false)
        CType(Me.splitGridEdit,System.ComponentModel.ISupportInitialize).EndInit
        Me.splitGridEdit.ResumeLayout(false)
        CType(Me.MyBechFlex,System.ComponentModel.ISupportInitialize).EndInit
        Me.splitEdit.Panel1.ResumeLayout(false)
        Me.splitEdit.Panel2.ResumeLayout(false)
        CType(Me.splitEdit,System.ComponentModel.ISupportInitialize).EndInit
        Me.splitEdit.ResumeLayout(false)
        Me.GroupBox8.ResumeLayout(false)
        Me.GroupBox8.PerformLayout
        CType(Me.cmbSKZ4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmbSKZ3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmbSKZ2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmbSKZ1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TabEdit,System.ComponentModel.ISupportInitialize).EndInit
        Me.TabEdit.ResumeLayout(false)
        Me.TabPageKontakt.ResumeLayout(false)
        Me.PanelAK.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(false)
        Me.GroupBox7.PerformLayout
        Me.GroupBox6.ResumeLayout(false)
        Me.GroupBox6.PerformLayout
        CType(Me.cmbLand,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmbBezeichnung,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmbPLZ,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmbOrt,System.ComponentModel.ISupportInitialize).EndInit
        Me.TabPageZusAngaben.ResumeLayout(false)
        Me.PanelZusAng.ResumeLayout(false)
        Me.GroupBox5.ResumeLayout(false)
        Me.GroupBox5.PerformLayout
        CType(Me.cBox_BIC,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cBox_Bank,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cBox_BLZ,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupBox4.ResumeLayout(false)
        Me.GroupBox4.PerformLayout
        CType(Me.cBox_Briefanrede,System.ComponentModel.ISupportInitialize).EndInit
        Me.TabPageSB.ResumeLayout(false)
        Me.PanelSBMain.ResumeLayout(false)
        Me.GroupBox3.ResumeLayout(false)
        Me.GroupBox3.PerformLayout
        CType(Me.cmbSB_Briefanrede,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.dtpSB_GebDat,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupBox2.ResumeLayout(false)
        Me.GroupBox2.PerformLayout
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        CType(Me.cmbSB_Land,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmbSB_Abteilung,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmbSB_Titel,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmbSB_PLZ,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmbSB_Ort,System.ComponentModel.ISupportInitialize).EndInit
        Me.TabPageKategorien.ResumeLayout(false)
        Me.TabPageZusAdresse.ResumeLayout(false)
        Me.PanelZusMain.ResumeLayout(False)
        Me.PanelZusListBox.ResumeLayout(False)
        Me.PanelZusListBox.PerformLayout
        CType(Me.cmbTypBezeichnung,System.ComponentModel.ISupportInitialize).EndInit
        Me.PanelZus.ResumeLayout(false)
        Me.GroupBox12.ResumeLayout(false)
        Me.GroupBox12.PerformLayout
        CType(Me.cmbZBank,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmbZBIC,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmbZBLZ,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmbZBriefanrede,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupBox10.ResumeLayout(false)
        Me.GroupBox10.PerformLayout
        Me.GroupBox9.ResumeLayout(false)
        Me.GroupBox9.PerformLayout
        CType(Me.cmbZLand,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmbZBezeichnung,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmbZPLZ,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmbZOrt,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.LetterPanel,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.C1ThemeController1,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

    End Sub

End Class
