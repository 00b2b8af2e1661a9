Imports System.Data.OleDb
Imports System.Data.Common
Imports DbType = System.Data.DbType
Imports C1.Win.C1FlexGrid
Imports BPCoreLib
Imports SelectionModeEnum = C1.Win.C1FlexGrid.SelectionModeEnum
Imports KeyEventArgs = System.Windows.Forms.KeyEventArgs
Imports Qualevia.AldeTra.AdressCommon

Partial Public Class frmAdressManager
    Inherits C1.Win.C1Ribbon.C1RibbonForm

#Region "Methoden Control und Datenübergabe"

    Private Sub InitializeComponentPart3()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdressManager))
        Me.splitLetterPanel.Size = New System.Drawing.Size(1137, 667)
        Me.splitLetterPanel.SplitterDistance = 1100
        Me.splitLetterPanel.SplitterWidth = 5
        Me.splitLetterPanel.TabIndex = 0
        Me.C1ThemeController1.SetTheme(Me.splitLetterPanel, "(default)")
        '
        'splitGridEdit
        '
        Me.splitGridEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitGridEdit.Location = New System.Drawing.Point(0, 0)
        Me.splitGridEdit.Name = "splitGridEdit"
        Me.splitGridEdit.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.splitGridEdit.Panel1.Controls.Add(Me.MyBechFlex)
        Me.splitGridEdit.Panel2.Controls.Add(Me.splitEdit)
        Me.splitGridEdit.Size = New System.Drawing.Size(1100, 667)
        Me.splitGridEdit.SplitterDistance = 348
        Me.splitGridEdit.TabIndex = 0
        Me.C1ThemeController1.SetTheme(Me.splitGridEdit, "(default)")
        '
        'MyBechFlex
        '
        Me.MyBechFlex.AllowFreezing = C1.Win.C1FlexGrid.AllowFreezingEnum.Columns
        Me.MyBechFlex.BechFLEXconfigDB = Nothing
        Me.MyBechFlex.BechFLEXsaveProfileChanges = True
        Me.MyBechFlex.ColumnInfo = "0,0,0,0,0,85,Columns:"
        Me.MyBechFlex.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MyBechFlex.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.MyBechFlex.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.MyBechFlex.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.MyBechFlex.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.MyBechFlex.Location = New System.Drawing.Point(0, 0)
        Me.MyBechFlex.Name = "MyBechFlex"
        Me.MyBechFlex.Rows.DefaultSize = 17
        Me.MyBechFlex.ShowCursor = True
        Me.MyBechFlex.ShowThemedHeaders = C1.Win.C1FlexGrid.ShowThemedHeadersEnum.Columns
        Me.MyBechFlex.Size = New System.Drawing.Size(1100, 348)
        Me.MyBechFlex.TabIndex = 0
        Me.C1ThemeController1.SetTheme(Me.MyBechFlex, "(default)")
        '
        'splitEdit
        '
        Me.splitEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitEdit.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splitEdit.IsSplitterFixed = True
        Me.splitEdit.Location = New System.Drawing.Point(0, 0)
        Me.splitEdit.Name = "splitEdit"
        Me.splitEdit.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitEdit.Panel1
        '
        Me.splitEdit.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.splitEdit.Panel1.Controls.Add(Me.GroupBox8)
        '
        'splitEdit.Panel2
        '
        Me.splitEdit.Panel2.Controls.Add(Me.TabEdit)
        Me.splitEdit.Size = New System.Drawing.Size(1100, 315)
        Me.splitEdit.TabIndex = 0
        Me.C1ThemeController1.SetTheme(Me.splitEdit, "(default)")
        '
        'GroupBox8
        '
        Me.GroupBox8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox8.Controls.Add(Me.TextBoxAdrNr)
        Me.GroupBox8.Controls.Add(Me.cmbSKZ4)
        Me.GroupBox8.Controls.Add(Me.cmbSKZ3)
        Me.GroupBox8.Controls.Add(Me.cmbSKZ2)
        Me.GroupBox8.Controls.Add(Me.cmbSKZ1)
        Me.GroupBox8.Controls.Add(Me.Label42)
        Me.GroupBox8.Controls.Add(Me.Label41)
        Me.GroupBox8.Controls.Add(Me.Label40)
        Me.GroupBox8.Controls.Add(Me.Label39)
        Me.GroupBox8.Controls.Add(Me.TextBoxKundenNr)
        Me.GroupBox8.Controls.Add(Me.Label38)
        Me.GroupBox8.Controls.Add(Me.Label31)
        Me.GroupBox8.Controls.Add(Me.TextBoxSuchname)
        Me.GroupBox8.Controls.Add(Me.Label30)
        Me.GroupBox8.Location = New System.Drawing.Point(4, 3)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(65535, 42)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        Me.C1ThemeController1.SetTheme(Me.GroupBox8, "(default)")
        '
        'TextBoxAdrNr
        '
        Me.TextBoxAdrNr.Location = New System.Drawing.Point(71, 13)
        Me.TextBoxAdrNr.MaxLength = 12
        Me.TextBoxAdrNr.Name = "TextBoxAdrNr"
        Me.TextBoxAdrNr.Size = New System.Drawing.Size(52, 20)
        Me.TextBoxAdrNr.TabIndex = 0
        Me.C1ThemeController1.SetTheme(Me.TextBoxAdrNr, "(default)")
        '
        'cmbSKZ4
        '
        Me.cmbSKZ4.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbSKZ4.Caption = ""
        Me.cmbSKZ4.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbSKZ4.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cmbSKZ4.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbSKZ4.Images.Add(CType(resources.GetObject("cmbSKZ4.Images"), System.Drawing.Image))
        Me.cmbSKZ4.Location = New System.Drawing.Point(1058, 13)
        Me.cmbSKZ4.MatchEntryTimeout = CType(2000, Long)
        Me.cmbSKZ4.MaxDropDownItems = CType(5, Short)
        Me.cmbSKZ4.MaxLength = 10
        Me.cmbSKZ4.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbSKZ4.Name = "cmbSKZ4"
        Me.cmbSKZ4.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cmbSKZ4.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbSKZ4.Size = New System.Drawing.Size(118, 21)
        Me.cmbSKZ4.TabIndex = 6
        Me.C1ThemeController1.SetTheme(Me.cmbSKZ4, "(default)")
        Me.cmbSKZ4.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbSKZ4.PropBag = resources.GetString("cmbSKZ4.PropBag")
        '
        'cmbSKZ3
        '
        Me.cmbSKZ3.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbSKZ3.Caption = ""
        Me.cmbSKZ3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbSKZ3.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cmbSKZ3.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbSKZ3.Images.Add(CType(resources.GetObject("cmbSKZ3.Images"), System.Drawing.Image))
        Me.cmbSKZ3.Location = New System.Drawing.Point(889, 13)
        Me.cmbSKZ3.MatchEntryTimeout = CType(2000, Long)
        Me.cmbSKZ3.MaxDropDownItems = CType(5, Short)
        Me.cmbSKZ3.MaxLength = 10
        Me.cmbSKZ3.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbSKZ3.Name = "cmbSKZ3"
        Me.cmbSKZ3.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cmbSKZ3.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbSKZ3.Size = New System.Drawing.Size(120, 21)
        Me.cmbSKZ3.TabIndex = 5
        Me.C1ThemeController1.SetTheme(Me.cmbSKZ3, "(default)")
        Me.cmbSKZ3.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbSKZ3.PropBag = resources.GetString("cmbSKZ3.PropBag")
        '
        'cmbSKZ2
        '
        Me.cmbSKZ2.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbSKZ2.Caption = ""
        Me.cmbSKZ2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbSKZ2.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cmbSKZ2.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbSKZ2.Images.Add(CType(resources.GetObject("cmbSKZ2.Images"), System.Drawing.Image))
        Me.cmbSKZ2.Location = New System.Drawing.Point(720, 13)
        Me.cmbSKZ2.MatchEntryTimeout = CType(2000, Long)
        Me.cmbSKZ2.MaxDropDownItems = CType(5, Short)
        Me.cmbSKZ2.MaxLength = 10
        Me.cmbSKZ2.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbSKZ2.Name = "cmbSKZ2"
        Me.cmbSKZ2.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cmbSKZ2.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbSKZ2.Size = New System.Drawing.Size(120, 21)
        Me.cmbSKZ2.TabIndex = 4
        Me.C1ThemeController1.SetTheme(Me.cmbSKZ2, "(default)")
        Me.cmbSKZ2.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbSKZ2.PropBag = resources.GetString("cmbSKZ2.PropBag")
        '
        'cmbSKZ1
        '
        Me.cmbSKZ1.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbSKZ1.Caption = ""
        Me.cmbSKZ1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbSKZ1.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cmbSKZ1.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbSKZ1.Images.Add(CType(resources.GetObject("cmbSKZ1.Images"), System.Drawing.Image))
        Me.cmbSKZ1.Location = New System.Drawing.Point(551, 13)
        Me.cmbSKZ1.MatchEntryTimeout = CType(2000, Long)
        Me.cmbSKZ1.MaxDropDownItems = CType(5, Short)
        Me.cmbSKZ1.MaxLength = 10
        Me.cmbSKZ1.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbSKZ1.Name = "cmbSKZ1"
        Me.cmbSKZ1.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cmbSKZ1.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbSKZ1.Size = New System.Drawing.Size(120, 21)
        Me.cmbSKZ1.TabIndex = 3
        Me.C1ThemeController1.SetTheme(Me.cmbSKZ1, "(default)")
        Me.cmbSKZ1.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbSKZ1.PropBag = resources.GetString("cmbSKZ1.PropBag")
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(1015, 17)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(37, 13)
        Me.Label42.TabIndex = 23
        Me.Label42.Text = "SKZ4:"
        Me.C1ThemeController1.SetTheme(Me.Label42, "(default)")
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(846, 17)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(37, 13)
        Me.Label41.TabIndex = 22
        Me.Label41.Text = "SKZ3:"
        Me.C1ThemeController1.SetTheme(Me.Label41, "(default)")
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(677, 17)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(37, 13)
        Me.Label40.TabIndex = 21
        Me.Label40.Text = "SKZ2:"
        Me.C1ThemeController1.SetTheme(Me.Label40, "(default)")
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(508, 17)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(37, 13)
        Me.Label39.TabIndex = 20
        Me.Label39.Text = "SKZ1:"
        Me.C1ThemeController1.SetTheme(Me.Label39, "(default)")
        '
        'TextBoxKundenNr
        '
        Me.TextBoxKundenNr.Location = New System.Drawing.Point(416, 13)
        Me.TextBoxKundenNr.MaxLength = 25
        Me.TextBoxKundenNr.Name = "TextBoxKundenNr"
        Me.TextBoxKundenNr.Size = New System.Drawing.Size(78, 20)
        Me.TextBoxKundenNr.TabIndex = 2
        Me.C1ThemeController1.SetTheme(Me.TextBoxKundenNr, "(default)")
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(346, 17)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(64, 13)
        Me.Label38.TabIndex = 19
        Me.Label38.Text = "Kunden-Nr.:"
        Me.C1ThemeController1.SetTheme(Me.Label38, "(default)")
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(140, 17)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(61, 13)
        Me.Label31.TabIndex = 18
        Me.Label31.Text = "Suchname:"
        Me.C1ThemeController1.SetTheme(Me.Label31, "(default)")
        '
        'TextBoxSuchname
        '
        Me.TextBoxSuchname.Location = New System.Drawing.Point(210, 13)
        Me.TextBoxSuchname.MaxLength = 25
        Me.TextBoxSuchname.Name = "TextBoxSuchname"
        Me.TextBoxSuchname.Size = New System.Drawing.Size(130, 20)
        Me.TextBoxSuchname.TabIndex = 1
        Me.C1ThemeController1.SetTheme(Me.TextBoxSuchname, "(default)")
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(6, 17)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(59, 13)
        Me.Label30.TabIndex = 1
        Me.Label30.Text = "Adress-Nr.:"
        Me.C1ThemeController1.SetTheme(Me.Label30, "(default)")
        '
        'TabEdit
        '
        Me.TabEdit.Controls.Add(Me.TabPageKontakt)
        Me.TabEdit.Controls.Add(Me.TabPageZusAngaben)
        Me.TabEdit.Controls.Add(Me.TabPageSB)
        Me.TabEdit.Controls.Add(Me.TabPageKategorien)
        Me.TabEdit.Controls.Add(Me.TabPageZusAdresse)
        Me.TabEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabEdit.HotTrack = True
        Me.TabEdit.Location = New System.Drawing.Point(0, 0)
        Me.TabEdit.Name = "TabEdit"
        Me.TabEdit.SelectedTabBold = True
        Me.TabEdit.Size = New System.Drawing.Size(1100, 261)
        Me.TabEdit.TabIndex = 0
        Me.TabEdit.TabsSpacing = 5
        Me.C1ThemeController1.SetTheme(Me.TabEdit, "(default)")
        Me.TabEdit.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Blue
        Me.TabEdit.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Blue
        '
        'TabPageKontakt
        '
        Me.TabPageKontakt.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabPageKontakt.Controls.Add(Me.PanelAK)
        Me.TabPageKontakt.Location = New System.Drawing.Point(1, 24)
        Me.TabPageKontakt.Name = "TabPageKontakt"
        Me.TabPageKontakt.Size = New System.Drawing.Size(1098, 236)
        Me.TabPageKontakt.TabIndex = 0
        Me.TabPageKontakt.Text = "Anschrift u. Kontakt"
        '
        'PanelAK
        '
        Me.PanelAK.Controls.Add(Me.HScrollBarAK)
        Me.PanelAK.Controls.Add(Me.PanelLangText)
        Me.PanelAK.Controls.Add(Me.GroupBox7)
        Me.PanelAK.Controls.Add(Me.GroupBox6)
        Me.PanelAK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelAK.Location = New System.Drawing.Point(0, 0)
        Me.PanelAK.Name = "PanelAK"
        Me.PanelAK.Size = New System.Drawing.Size(1098, 236)
        Me.PanelAK.TabIndex = 8
        Me.C1ThemeController1.SetTheme(Me.PanelAK, "(default)")
        '
        'HScrollBarAK
        '
        Me.HScrollBarAK.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.HScrollBarAK.Location = New System.Drawing.Point(0, 218)
        Me.HScrollBarAK.Name = "HScrollBarAK"
        Me.HScrollBarAK.Size = New System.Drawing.Size(1098, 18)
        Me.HScrollBarAK.TabIndex = 3
        '
        'PanelLangText
        '
        Me.PanelLangText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelLangText.Location = New System.Drawing.Point(810, 8)
        Me.PanelLangText.Name = "PanelLangText"
        Me.PanelLangText.Size = New System.Drawing.Size(282, 201)
        Me.PanelLangText.TabIndex = 2
        Me.C1ThemeController1.SetTheme(Me.PanelLangText, "(default)")
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.ButtonAnschriftDialMobil)
        Me.GroupBox7.Controls.Add(Me.ButtonAnschriftDialTel2)
        Me.GroupBox7.Controls.Add(Me.ButtonAnschriftDialTel1)
        Me.GroupBox7.Controls.Add(Me.TextBoxInternet)
        Me.GroupBox7.Controls.Add(Me.TextBoxEmail)
        Me.GroupBox7.Controls.Add(Me.TextBoxMobil)
        Me.GroupBox7.Controls.Add(Me.TextBoxTelefax)
        Me.GroupBox7.Controls.Add(Me.TextBoxTelefon2)
        Me.GroupBox7.Controls.Add(Me.TextBoxTelefon1)
        Me.GroupBox7.Controls.Add(Me.TextBoxAnspr)
        Me.GroupBox7.Controls.Add(Me.Label29)
        Me.GroupBox7.Controls.Add(Me.Label28)
        Me.GroupBox7.Controls.Add(Me.Label27)
        Me.GroupBox7.Controls.Add(Me.Label26)
        Me.GroupBox7.Controls.Add(Me.Label25)
        Me.GroupBox7.Controls.Add(Me.Label24)
        Me.GroupBox7.Controls.Add(Me.Label23)
        Me.GroupBox7.Location = New System.Drawing.Point(410, 3)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(394, 206)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Kontakt"
        Me.C1ThemeController1.SetTheme(Me.GroupBox7, "(default)")
        '
        'ButtonAnschriftDialMobil
        '
        Me.ButtonAnschriftDialMobil.Enabled = False
        Me.ButtonAnschriftDialMobil.Image = CType(resources.GetObject("ButtonAnschriftDialMobil.Image"), System.Drawing.Image)
        Me.ButtonAnschriftDialMobil.Location = New System.Drawing.Point(361, 120)
        Me.ButtonAnschriftDialMobil.Name = "ButtonAnschriftDialMobil"
        Me.ButtonAnschriftDialMobil.Size = New System.Drawing.Size(25, 22)
        Me.ButtonAnschriftDialMobil.TabIndex = 22
        Me.C1ThemeController1.SetTheme(Me.ButtonAnschriftDialMobil, "(default)")
        Me.ButtonAnschriftDialMobil.UseVisualStyleBackColor = True
        '
        'ButtonAnschriftDialTel2
        '
        Me.ButtonAnschriftDialTel2.Enabled = False
        Me.ButtonAnschriftDialTel2.Image = CType(resources.GetObject("ButtonAnschriftDialTel2.Image"), System.Drawing.Image)
        Me.ButtonAnschriftDialTel2.Location = New System.Drawing.Point(362, 70)
        Me.ButtonAnschriftDialTel2.Name = "ButtonAnschriftDialTel2"
        Me.ButtonAnschriftDialTel2.Size = New System.Drawing.Size(25, 22)
        Me.ButtonAnschriftDialTel2.TabIndex = 21
        Me.C1ThemeController1.SetTheme(Me.ButtonAnschriftDialTel2, "(default)")
        Me.ButtonAnschriftDialTel2.UseVisualStyleBackColor = True
        '
        'ButtonAnschriftDialTel1
        '
        Me.ButtonAnschriftDialTel1.Enabled = False
        Me.ButtonAnschriftDialTel1.Image = CType(resources.GetObject("ButtonAnschriftDialTel1.Image"), System.Drawing.Image)
        Me.ButtonAnschriftDialTel1.Location = New System.Drawing.Point(361, 44)
        Me.ButtonAnschriftDialTel1.Name = "ButtonAnschriftDialTel1"
        Me.ButtonAnschriftDialTel1.Size = New System.Drawing.Size(25, 22)
        Me.ButtonAnschriftDialTel1.TabIndex = 20
        Me.C1ThemeController1.SetTheme(Me.ButtonAnschriftDialTel1, "(default)")
        Me.ButtonAnschriftDialTel1.UseVisualStyleBackColor = True
        '
        'TextBoxInternet
        '
        Me.TextBoxInternet.Location = New System.Drawing.Point(85, 176)
        Me.TextBoxInternet.MaxLength = 255
        Me.TextBoxInternet.Name = "TextBoxInternet"
        Me.TextBoxInternet.Size = New System.Drawing.Size(302, 20)
        Me.TextBoxInternet.TabIndex = 19
        Me.C1ThemeController1.SetTheme(Me.TextBoxInternet, "(default)")
        '
        'TextBoxEmail
        '
        Me.TextBoxEmail.Location = New System.Drawing.Point(85, 148)
        Me.TextBoxEmail.MaxLength = 51
        Me.TextBoxEmail.Name = "TextBoxEmail"
        Me.TextBoxEmail.Size = New System.Drawing.Size(302, 20)
        Me.TextBoxEmail.TabIndex = 18
        Me.C1ThemeController1.SetTheme(Me.TextBoxEmail, "(default)")
        '
        'TextBoxMobil
        '
        Me.TextBoxMobil.Location = New System.Drawing.Point(85, 122)
        Me.TextBoxMobil.MaxLength = 51
        Me.TextBoxMobil.Name = "TextBoxMobil"
        Me.TextBoxMobil.Size = New System.Drawing.Size(275, 20)
        Me.TextBoxMobil.TabIndex = 17
        Me.C1ThemeController1.SetTheme(Me.TextBoxMobil, "(default)")
        '
        'TextBoxTelefax
        '
        Me.TextBoxTelefax.Location = New System.Drawing.Point(85, 96)
        Me.TextBoxTelefax.MaxLength = 50
        Me.TextBoxTelefax.Name = "TextBoxTelefax"
        Me.TextBoxTelefax.Size = New System.Drawing.Size(302, 20)
        Me.TextBoxTelefax.TabIndex = 16
        Me.C1ThemeController1.SetTheme(Me.TextBoxTelefax, "(default)")
        '
        'TextBoxTelefon2
        '
        Me.TextBoxTelefon2.Location = New System.Drawing.Point(85, 70)
        Me.TextBoxTelefon2.MaxLength = 51
        Me.TextBoxTelefon2.Name = "TextBoxTelefon2"
        Me.TextBoxTelefon2.Size = New System.Drawing.Size(275, 20)
        Me.TextBoxTelefon2.TabIndex = 15
        Me.C1ThemeController1.SetTheme(Me.TextBoxTelefon2, "(default)")
        '
        'TextBoxTelefon1
        '
        Me.TextBoxTelefon1.Location = New System.Drawing.Point(85, 44)
        Me.TextBoxTelefon1.MaxLength = 51
        Me.TextBoxTelefon1.Name = "TextBoxTelefon1"
        Me.TextBoxTelefon1.Size = New System.Drawing.Size(275, 20)
        Me.TextBoxTelefon1.TabIndex = 14
        Me.C1ThemeController1.SetTheme(Me.TextBoxTelefon1, "(default)")
        '
        'TextBoxAnspr
        '
        Me.TextBoxAnspr.Location = New System.Drawing.Point(85, 18)
        Me.TextBoxAnspr.MaxLength = 50
        Me.TextBoxAnspr.Name = "TextBoxAnspr"
        Me.TextBoxAnspr.Size = New System.Drawing.Size(302, 20)
        Me.TextBoxAnspr.TabIndex = 13
        Me.C1ThemeController1.SetTheme(Me.TextBoxAnspr, "(default)")
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(15, 179)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(46, 13)
        Me.Label29.TabIndex = 9
        Me.Label29.Text = "Internet:"
        Me.C1ThemeController1.SetTheme(Me.Label29, "(default)")
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(15, 152)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(39, 13)
        Me.Label28.TabIndex = 8
        Me.Label28.Text = "E-Mail:"
        Me.C1ThemeController1.SetTheme(Me.Label28, "(default)")
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(15, 125)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(35, 13)
        Me.Label27.TabIndex = 7
        Me.Label27.Text = "Mobil:"
        Me.C1ThemeController1.SetTheme(Me.Label27, "(default)")
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(15, 100)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(45, 13)
        Me.Label26.TabIndex = 6
        Me.Label26.Text = "Telefax:"
        Me.C1ThemeController1.SetTheme(Me.Label26, "(default)")
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(15, 74)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(52, 13)
        Me.Label25.TabIndex = 5
        Me.Label25.Text = "Telefon2:"
        Me.C1ThemeController1.SetTheme(Me.Label25, "(default)")
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(15, 48)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(52, 13)
        Me.Label24.TabIndex = 4
        Me.Label24.Text = "Telefon1:"
        Me.C1ThemeController1.SetTheme(Me.Label24, "(default)")
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(15, 22)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(40, 13)
        Me.Label23.TabIndex = 3
        Me.Label23.Text = "Anspr.:"
        Me.C1ThemeController1.SetTheme(Me.Label23, "(default)")
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.Label67)
        Me.GroupBox6.Controls.Add(Me.cmbLand)
        Me.GroupBox6.Controls.Add(Me.cmbBezeichnung)
        Me.GroupBox6.Controls.Add(Me.cmbPLZ)
        Me.GroupBox6.Controls.Add(Me.cmbOrt)
        Me.GroupBox6.Controls.Add(Me.Label22)
        Me.GroupBox6.Controls.Add(Me.TextBoxStrasse)
        Me.GroupBox6.Controls.Add(Me.TextBoxName2)
        Me.GroupBox6.Controls.Add(Me.TextBoxName1)
        Me.GroupBox6.Controls.Add(Me.Label21)
        Me.GroupBox6.Controls.Add(Me.Label20)
        Me.GroupBox6.Controls.Add(Me.Label19)
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(401, 206)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Anschrift"
        Me.C1ThemeController1.SetTheme(Me.GroupBox6, "(default)")
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(15, 179)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(34, 13)
        Me.Label67.TabIndex = 14
        Me.Label67.Text = "Land:"
        Me.C1ThemeController1.SetTheme(Me.Label67, "(default)")
        '
        'cmbLand
        '
        Me.cmbLand.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbLand.AutoDropDown = True
        Me.cmbLand.Caption = ""
        Me.cmbLand.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbLand.ColumnHeaders = False
        Me.cmbLand.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cmbLand.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbLand.Images.Add(CType(resources.GetObject("cmbLand.Images"), System.Drawing.Image))
        Me.cmbLand.Location = New System.Drawing.Point(93, 175)
        Me.cmbLand.MatchEntryTimeout = CType(2000, Long)
        Me.cmbLand.MaxDropDownItems = CType(15, Short)
        Me.cmbLand.MaxLength = 32767
        Me.cmbLand.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbLand.Name = "cmbLand"
        Me.cmbLand.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cmbLand.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbLand.Size = New System.Drawing.Size(301, 21)
        Me.cmbLand.TabIndex = 13
        Me.C1ThemeController1.SetTheme(Me.cmbLand, "(default)")
        Me.cmbLand.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbLand.PropBag = resources.GetString("cmbLand.PropBag")
        '
        'cmbBezeichnung
        '
        Me.cmbBezeichnung.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbBezeichnung.AutoSize = False
        Me.cmbBezeichnung.Caption = ""
        Me.cmbBezeichnung.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbBezeichnung.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cmbBezeichnung.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbBezeichnung.Images.Add(CType(resources.GetObject("cmbBezeichnung.Images"), System.Drawing.Image))
        Me.cmbBezeichnung.Location = New System.Drawing.Point(93, 18)
        Me.cmbBezeichnung.MatchEntryTimeout = CType(2000, Long)
        Me.cmbBezeichnung.MaxDropDownItems = CType(5, Short)
        Me.cmbBezeichnung.MaxLength = 60
        Me.cmbBezeichnung.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbBezeichnung.Name = "cmbBezeichnung"
        Me.cmbBezeichnung.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cmbBezeichnung.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbBezeichnung.Size = New System.Drawing.Size(301, 21)
        Me.cmbBezeichnung.TabIndex = 7
        Me.C1ThemeController1.SetTheme(Me.cmbBezeichnung, "(default)")
        Me.cmbBezeichnung.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbBezeichnung.PropBag = resources.GetString("cmbBezeichnung.PropBag")
        '
        'cmbPLZ
        '
        Me.cmbPLZ.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbPLZ.Caption = ""
        Me.cmbPLZ.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbPLZ.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cmbPLZ.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbPLZ.Images.Add(CType(resources.GetObject("cmbPLZ.Images"), System.Drawing.Image))
        Me.cmbPLZ.Location = New System.Drawing.Point(93, 122)
        Me.cmbPLZ.MatchEntryTimeout = CType(2000, Long)
        Me.cmbPLZ.MaxDropDownItems = CType(15, Short)
        Me.cmbPLZ.MaxLength = 8
        Me.cmbPLZ.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbPLZ.Name = "cmbPLZ"
        Me.cmbPLZ.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cmbPLZ.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbPLZ.Size = New System.Drawing.Size(205, 21)
        Me.cmbPLZ.TabIndex = 11
        Me.C1ThemeController1.SetTheme(Me.cmbPLZ, "(default)")
        Me.cmbPLZ.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbPLZ.PropBag = resources.GetString("cmbPLZ.PropBag")
        '
        'cmbOrt
        '
        Me.cmbOrt.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbOrt.Caption = ""
        Me.cmbOrt.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbOrt.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cmbOrt.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbOrt.Images.Add(CType(resources.GetObject("cmbOrt.Images"), System.Drawing.Image))
        Me.cmbOrt.Location = New System.Drawing.Point(93, 148)
        Me.cmbOrt.MatchEntryTimeout = CType(2000, Long)
        Me.cmbOrt.MaxDropDownItems = CType(15, Short)
        Me.cmbOrt.MaxLength = 50
        Me.cmbOrt.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbOrt.Name = "cmbOrt"
        Me.cmbOrt.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cmbOrt.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbOrt.Size = New System.Drawing.Size(301, 21)
        Me.cmbOrt.TabIndex = 12
        Me.C1ThemeController1.SetTheme(Me.cmbOrt, "(default)")
        Me.cmbOrt.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cmbOrt.PropBag = resources.GetString("cmbOrt.PropBag")
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(15, 152)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(24, 13)
        Me.Label22.TabIndex = 12
        Me.Label22.Text = "Ort:"
        Me.C1ThemeController1.SetTheme(Me.Label22, "(default)")
        '
        'TextBoxStrasse
        '
        Me.TextBoxStrasse.Location = New System.Drawing.Point(93, 96)
        Me.TextBoxStrasse.MaxLength = 50
        Me.TextBoxStrasse.Name = "TextBoxStrasse"
        Me.TextBoxStrasse.Size = New System.Drawing.Size(302, 20)
        Me.TextBoxStrasse.TabIndex = 10
        Me.C1ThemeController1.SetTheme(Me.TextBoxStrasse, "(default)")
        '
        'TextBoxName2
        '
        Me.TextBoxName2.Location = New System.Drawing.Point(93, 70)
        Me.TextBoxName2.MaxLength = 50
        Me.TextBoxName2.Name = "TextBoxName2"
        Me.TextBoxName2.Size = New System.Drawing.Size(302, 20)
        Me.TextBoxName2.TabIndex = 9
        Me.C1ThemeController1.SetTheme(Me.TextBoxName2, "(default)")
        '
        'TextBoxName1
        '
        Me.TextBoxName1.Location = New System.Drawing.Point(93, 44)
        Me.TextBoxName1.MaxLength = 50
        Me.TextBoxName1.Name = "TextBoxName1"
        Me.TextBoxName1.Size = New System.Drawing.Size(302, 20)
        Me.TextBoxName1.TabIndex = 8
        Me.C1ThemeController1.SetTheme(Me.TextBoxName1, "(default)")
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(15, 126)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(30, 13)
        Me.Label21.TabIndex = 5
        Me.Label21.Text = "PLZ:"
        Me.C1ThemeController1.SetTheme(Me.Label21, "(default)")
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(15, 100)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(41, 13)
        Me.Label20.TabIndex = 4
        Me.Label20.Text = "Straße:"
        Me.C1ThemeController1.SetTheme(Me.Label20, "(default)")
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(15, 74)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(44, 13)
        Me.Label19.TabIndex = 3
        Me.Label19.Text = "Name2:"
        Me.C1ThemeController1.SetTheme(Me.Label19, "(default)")
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(15, 48)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(44, 13)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "Name1:"
        Me.C1ThemeController1.SetTheme(Me.Label18, "(default)")
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(15, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(72, 13)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Bezeichnung:"
        Me.C1ThemeController1.SetTheme(Me.Label17, "(default)")
        '
        'TabPageZusAngaben
        '
        Me.TabPageZusAngaben.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabPageZusAngaben.Controls.Add(Me.PanelZusAng)
        Me.TabPageZusAngaben.Location = New System.Drawing.Point(1, 24)
        Me.TabPageZusAngaben.Name = "TabPageZusAngaben"
        Me.TabPageZusAngaben.Size = New System.Drawing.Size(1098, 236)
        Me.TabPageZusAngaben.TabIndex = 1
        Me.TabPageZusAngaben.Text = "Zusätzliche Angaben"
        '
        'PanelZusAng
        '
        Me.PanelZusAng.Controls.Add(Me.GroupBox5)
        Me.PanelZusAng.Controls.Add(Me.GroupBox4)
        Me.PanelZusAng.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelZusAng.Location = New System.Drawing.Point(0, 0)
        Me.PanelZusAng.Name = "PanelZusAng"
        Me.PanelZusAng.Size = New System.Drawing.Size(1098, 236)
        Me.PanelZusAng.TabIndex = 6
        Me.C1ThemeController1.SetTheme(Me.PanelZusAng, "(default)")
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.UcIBANPruef)
        Me.GroupBox5.Controls.Add(Me.UcIBAN1)
        Me.GroupBox5.Controls.Add(Me.cBox_BIC)
        Me.GroupBox5.Controls.Add(Me.Label64)
        Me.GroupBox5.Controls.Add(Me.tBox_IBAN)
        Me.GroupBox5.Controls.Add(Me.Label63)
        Me.GroupBox5.Controls.Add(Me.cBox_Bank)
        Me.GroupBox5.Controls.Add(Me.cBox_BLZ)
        Me.GroupBox5.Controls.Add(Me.tBox_SteuerNR)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Controls.Add(Me.checkBox_Einzugsermaechtigung)
        Me.GroupBox5.Controls.Add(Me.tBox_KTONR)
        Me.GroupBox5.Controls.Add(Me.Label34)
        Me.GroupBox5.Controls.Add(Me.Label33)
        Me.GroupBox5.Controls.Add(Me.Label32)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(306, 227)
        Me.GroupBox5.TabIndex = 5
        Me.GroupBox5.TabStop = False
        Me.C1ThemeController1.SetTheme(Me.GroupBox5, "(default)")
        '
        'cBox_BIC
        '
        Me.cBox_BIC.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cBox_BIC.Caption = ""
        Me.cBox_BIC.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cBox_BIC.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cBox_BIC.DropDownWidth = 250
        Me.cBox_BIC.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cBox_BIC.Images.Add(CType(resources.GetObject("cBox_BIC.Images"), System.Drawing.Image))
        Me.cBox_BIC.Location = New System.Drawing.Point(63, 118)
        Me.cBox_BIC.MatchEntryTimeout = CType(2000, Long)
        Me.cBox_BIC.MaxDropDownItems = CType(15, Short)
        Me.cBox_BIC.MaxLength = 80
        Me.cBox_BIC.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cBox_BIC.Name = "cBox_BIC"
        Me.cBox_BIC.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cBox_BIC.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cBox_BIC.Size = New System.Drawing.Size(237, 21)
        Me.cBox_BIC.TabIndex = 11
        Me.C1ThemeController1.SetTheme(Me.cBox_BIC, "(default)")
        Me.cBox_BIC.ValueMember = "BIC"
        Me.cBox_BIC.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cBox_BIC.PropBag = resources.GetString("cBox_BIC.PropBag")
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(6, 124)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(27, 13)
        Me.Label64.TabIndex = 14
        Me.Label64.Text = "BIC:"
        Me.C1ThemeController1.SetTheme(Me.Label64, "(default)")
        '
        'tBox_IBAN
        '
        Me.tBox_IBAN.Location = New System.Drawing.Point(63, 93)
        Me.tBox_IBAN.MaxLength = 40
        Me.tBox_IBAN.Name = "tBox_IBAN"
        Me.tBox_IBAN.Size = New System.Drawing.Size(217, 20)
        Me.tBox_IBAN.TabIndex = 10
        Me.C1ThemeController1.SetTheme(Me.tBox_IBAN, "(default)")
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(6, 98)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(35, 13)
        Me.Label63.TabIndex = 12
        Me.Label63.Text = "IBAN:"
        Me.C1ThemeController1.SetTheme(Me.Label63, "(default)")
        '
        'cBox_Bank
        '
        Me.cBox_Bank.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cBox_Bank.Caption = ""
        Me.cBox_Bank.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cBox_Bank.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cBox_Bank.DropDownWidth = 250
        Me.cBox_Bank.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cBox_Bank.Images.Add(CType(resources.GetObject("cBox_Bank.Images"), System.Drawing.Image))
        Me.cBox_Bank.Location = New System.Drawing.Point(63, 42)
        Me.cBox_Bank.MatchEntryTimeout = CType(2000, Long)
        Me.cBox_Bank.MaxDropDownItems = CType(15, Short)
        Me.cBox_Bank.MaxLength = 80
        Me.cBox_Bank.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cBox_Bank.Name = "cBox_Bank"
        Me.cBox_Bank.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cBox_Bank.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cBox_Bank.Size = New System.Drawing.Size(237, 21)
        Me.cBox_Bank.TabIndex = 8
        Me.C1ThemeController1.SetTheme(Me.cBox_Bank, "(default)")
        Me.cBox_Bank.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cBox_Bank.PropBag = resources.GetString("cBox_Bank.PropBag")
        '
        'cBox_BLZ
        '
        Me.cBox_BLZ.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cBox_BLZ.Caption = ""
        Me.cBox_BLZ.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cBox_BLZ.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cBox_BLZ.DropDownWidth = 250
        Me.cBox_BLZ.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cBox_BLZ.Images.Add(CType(resources.GetObject("cBox_BLZ.Images"), System.Drawing.Image))
        Me.cBox_BLZ.Location = New System.Drawing.Point(63, 16)
        Me.cBox_BLZ.MatchEntryTimeout = CType(2000, Long)
        Me.cBox_BLZ.MaxDropDownItems = CType(15, Short)
        Me.cBox_BLZ.MaxLength = 30
        Me.cBox_BLZ.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cBox_BLZ.Name = "cBox_BLZ"
        Me.cBox_BLZ.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cBox_BLZ.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cBox_BLZ.Size = New System.Drawing.Size(237, 21)
        Me.cBox_BLZ.TabIndex = 7
        Me.C1ThemeController1.SetTheme(Me.cBox_BLZ, "(default)")
        Me.cBox_BLZ.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cBox_BLZ.PropBag = resources.GetString("cBox_BLZ.PropBag")
        '
        'tBox_SteuerNR
        '
        Me.tBox_SteuerNR.Location = New System.Drawing.Point(63, 144)
        Me.tBox_SteuerNR.MaxLength = 50
        Me.tBox_SteuerNR.Name = "tBox_SteuerNR"
        Me.tBox_SteuerNR.Size = New System.Drawing.Size(237, 20)
        Me.tBox_SteuerNR.TabIndex = 12
        Me.C1ThemeController1.SetTheme(Me.tBox_SteuerNR, "(default)")
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 150)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(55, 13)
        Me.Label16.TabIndex = 7
        Me.Label16.Text = "SteuerNr.:"
        Me.C1ThemeController1.SetTheme(Me.Label16, "(default)")
        '
        'checkBox_Einzugsermaechtigung
        '
        Me.checkBox_Einzugsermaechtigung.AutoSize = True
        Me.checkBox_Einzugsermaechtigung.Location = New System.Drawing.Point(9, 175)
        Me.checkBox_Einzugsermaechtigung.Name = "checkBox_Einzugsermaechtigung"
        Me.checkBox_Einzugsermaechtigung.Size = New System.Drawing.Size(127, 17)
        Me.checkBox_Einzugsermaechtigung.TabIndex = 13
        Me.checkBox_Einzugsermaechtigung.Text = "Einzugsermächtigung"
        Me.C1ThemeController1.SetTheme(Me.checkBox_Einzugsermaechtigung, "(default)")
        Me.checkBox_Einzugsermaechtigung.UseVisualStyleBackColor = True
        '
        'tBox_KTONR
        '
        Me.tBox_KTONR.Location = New System.Drawing.Point(63, 68)
        Me.tBox_KTONR.MaxLength = 20
        Me.tBox_KTONR.Name = "tBox_KTONR"
        Me.tBox_KTONR.Size = New System.Drawing.Size(217, 20)
        Me.tBox_KTONR.TabIndex = 9
        Me.C1ThemeController1.SetTheme(Me.tBox_KTONR, "(default)")
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(6, 72)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(49, 13)
        Me.Label34.TabIndex = 2
        Me.Label34.Text = "KTO-Nr.:"
        Me.C1ThemeController1.SetTheme(Me.Label34, "(default)")
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(6, 46)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(35, 13)
        Me.Label33.TabIndex = 1
        Me.Label33.Text = "Bank:"
        Me.C1ThemeController1.SetTheme(Me.Label33, "(default)")
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(6, 20)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(30, 13)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "BLZ:"
        Me.C1ThemeController1.SetTheme(Me.Label32, "(default)")
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.tBox_Feld4)
        Me.GroupBox4.Controls.Add(Me.LabelFeld4)
        Me.GroupBox4.Controls.Add(Me.tBox_Feld3)
        Me.GroupBox4.Controls.Add(Me.LabelFeld3)
        Me.GroupBox4.Controls.Add(Me.tBox_Feld2)
        Me.GroupBox4.Controls.Add(Me.LabelFeld2)
        Me.GroupBox4.Controls.Add(Me.tBox_Feld1)
        Me.GroupBox4.Controls.Add(Me.LabelFeld1)
        Me.GroupBox4.Controls.Add(Me.TextBox_GebDat)
        Me.GroupBox4.Controls.Add(Me.cBox_Briefanrede)
        Me.GroupBox4.Controls.Add(Me.tBox_Hinweis)
        Me.GroupBox4.Controls.Add(Me.Label37)
        Me.GroupBox4.Controls.Add(Me.Label36)
        Me.GroupBox4.Controls.Add(Me.Label35)
        Me.GroupBox4.Location = New System.Drawing.Point(315, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(445, 227)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.C1ThemeController1.SetTheme(Me.GroupBox4, "(default)")
        '
        'tBox_Feld4
        '
        Me.tBox_Feld4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tBox_Feld4.Location = New System.Drawing.Point(86, 172)
        Me.tBox_Feld4.MaxLength = 255
        Me.tBox_Feld4.Name = "tBox_Feld4"
        Me.tBox_Feld4.Size = New System.Drawing.Size(353, 20)
        Me.tBox_Feld4.TabIndex = 34
        Me.C1ThemeController1.SetTheme(Me.tBox_Feld4, "(default)")
        '
        'LabelFeld4
        '
        Me.LabelFeld4.AutoSize = True
        Me.LabelFeld4.Location = New System.Drawing.Point(6, 176)
        Me.LabelFeld4.Name = "LabelFeld4"
        Me.LabelFeld4.Size = New System.Drawing.Size(36, 13)
        Me.LabelFeld4.TabIndex = 33
        Me.LabelFeld4.Text = "Feld4:"
        Me.C1ThemeController1.SetTheme(Me.LabelFeld4, "(default)")
        '
        'tBox_Feld3
        '
        Me.tBox_Feld3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tBox_Feld3.Location = New System.Drawing.Point(86, 147)
        Me.tBox_Feld3.MaxLength = 255
        Me.tBox_Feld3.Name = "tBox_Feld3"
        Me.tBox_Feld3.Size = New System.Drawing.Size(353, 20)
        Me.tBox_Feld3.TabIndex = 32
        Me.C1ThemeController1.SetTheme(Me.tBox_Feld3, "(default)")
        '
        'LabelFeld3
        '
        Me.LabelFeld3.AutoSize = True
        Me.LabelFeld3.Location = New System.Drawing.Point(6, 150)
        Me.LabelFeld3.Name = "LabelFeld3"
        Me.LabelFeld3.Size = New System.Drawing.Size(36, 13)
        Me.LabelFeld3.TabIndex = 31
        Me.LabelFeld3.Text = "Feld3:"
        Me.C1ThemeController1.SetTheme(Me.LabelFeld3, "(default)")
        '
        'tBox_Feld2
        '
        Me.tBox_Feld2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tBox_Feld2.Location = New System.Drawing.Point(86, 121)
        Me.tBox_Feld2.MaxLength = 255
        Me.tBox_Feld2.Name = "tBox_Feld2"
        Me.tBox_Feld2.Size = New System.Drawing.Size(353, 20)
        Me.tBox_Feld2.TabIndex = 30
        Me.C1ThemeController1.SetTheme(Me.tBox_Feld2, "(default)")
        '
        'LabelFeld2
        '
        Me.LabelFeld2.AutoSize = True
        Me.LabelFeld2.Location = New System.Drawing.Point(6, 124)
        Me.LabelFeld2.Name = "LabelFeld2"
        Me.LabelFeld2.Size = New System.Drawing.Size(36, 13)
        Me.LabelFeld2.TabIndex = 29
        Me.LabelFeld2.Text = "Feld2:"
        Me.C1ThemeController1.SetTheme(Me.LabelFeld2, "(default)")
        '
        'tBox_Feld1
        '
        Me.tBox_Feld1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tBox_Feld1.Location = New System.Drawing.Point(86, 95)
        Me.tBox_Feld1.MaxLength = 255
        Me.tBox_Feld1.Name = "tBox_Feld1"
        Me.tBox_Feld1.Size = New System.Drawing.Size(353, 20)
        Me.tBox_Feld1.TabIndex = 28
        Me.C1ThemeController1.SetTheme(Me.tBox_Feld1, "(default)")
        '
        'LabelFeld1
        '
        Me.LabelFeld1.AutoSize = True
        Me.LabelFeld1.Location = New System.Drawing.Point(6, 98)
        Me.LabelFeld1.Name = "LabelFeld1"
        Me.LabelFeld1.Size = New System.Drawing.Size(36, 13)
        Me.LabelFeld1.TabIndex = 27
        Me.LabelFeld1.Text = "Feld1:"
        Me.C1ThemeController1.SetTheme(Me.LabelFeld1, "(default)")
        '
        'TextBox_GebDat
        '
        Me.TextBox_GebDat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_GebDat.Location = New System.Drawing.Point(86, 69)
        Me.TextBox_GebDat.MaxLength = 10
        Me.TextBox_GebDat.Name = "TextBox_GebDat"
        Me.TextBox_GebDat.Size = New System.Drawing.Size(81, 20)
        Me.TextBox_GebDat.TabIndex = 26
        Me.C1ThemeController1.SetTheme(Me.TextBox_GebDat, "(default)")
        '
        'cBox_Briefanrede
        '
        Me.cBox_Briefanrede.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cBox_Briefanrede.Caption = ""
        Me.cBox_Briefanrede.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cBox_Briefanrede.DeadAreaBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.cBox_Briefanrede.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cBox_Briefanrede.Images.Add(CType(resources.GetObject("cBox_Briefanrede.Images"), System.Drawing.Image))
        Me.cBox_Briefanrede.Location = New System.Drawing.Point(85, 16)
        Me.cBox_Briefanrede.MatchEntryTimeout = CType(2000, Long)
        Me.cBox_Briefanrede.MaxDropDownItems = CType(5, Short)
        Me.cBox_Briefanrede.MaxLength = 80
        Me.cBox_Briefanrede.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cBox_Briefanrede.Name = "cBox_Briefanrede"
        Me.cBox_Briefanrede.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cBox_Briefanrede.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cBox_Briefanrede.Size = New System.Drawing.Size(354, 21)
        Me.cBox_Briefanrede.TabIndex = 14
        Me.C1ThemeController1.SetTheme(Me.cBox_Briefanrede, "(default)")
        Me.cBox_Briefanrede.VisualStyle = C1.Win.C1List.VisualStyle.Office2010Blue
        Me.cBox_Briefanrede.PropBag = resources.GetString("cBox_Briefanrede.PropBag")
        '
        'tBox_Hinweis
        '
        Me.tBox_Hinweis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tBox_Hinweis.Location = New System.Drawing.Point(85, 43)
        Me.tBox_Hinweis.MaxLength = 255
        Me.tBox_Hinweis.Name = "tBox_Hinweis"
        Me.tBox_Hinweis.Size = New System.Drawing.Size(354, 20)
        Me.tBox_Hinweis.TabIndex = 15
        Me.C1ThemeController1.SetTheme(Me.tBox_Hinweis, "(default)")
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(6, 72)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(50, 13)
        Me.Label37.TabIndex = 3
        Me.Label37.Text = "GebDat.:"
        Me.C1ThemeController1.SetTheme(Me.Label37, "(default)")
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(6, 46)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(47, 13)
        Me.Label36.TabIndex = 2
        Me.Label36.Text = "Hinweis:"
        Me.C1ThemeController1.SetTheme(Me.Label36, "(default)")
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(6, 20)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(64, 13)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "Briefanrede:"
        Me.C1ThemeController1.SetTheme(Me.Label35, "(default)")
        '
        'TabPageSB
        '
        Me.TabPageSB.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabPageSB.Controls.Add(Me.PanelSBMain)
        Me.TabPageSB.Location = New System.Drawing.Point(1, 24)
        Me.TabPageSB.Name = "TabPageSB"
        Me.TabPageSB.Size = New System.Drawing.Size(1098, 236)
        Me.TabPageSB.TabIndex = 2
        Me.TabPageSB.Text = "Sachbearbeiter"
        '
        'PanelSBMain
        '
        Me.PanelSBMain.AutoScroll = True
        Me.PanelSBMain.Controls.Add(Me.GroupBox3)
    End Sub
#End Region

End Class
