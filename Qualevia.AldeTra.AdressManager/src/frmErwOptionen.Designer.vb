<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmErwOptionen
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab
        Me.TabPageAllgemein = New C1.Win.C1Command.C1DockingTabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CheckBoxTapi = New System.Windows.Forms.CheckBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.cbDefaultFieldForSearchName1 = New System.Windows.Forms.CheckBox
        Me.cbDefaultFieldForSearchName0 = New System.Windows.Forms.CheckBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.chkFlexToolTip = New System.Windows.Forms.CheckBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.chkDynamicResize = New System.Windows.Forms.CheckBox
        Me.chkAutoColViewByFilter = New System.Windows.Forms.CheckBox
        Me.chkAutoColViewBySort = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.chkConfigInProgPath = New System.Windows.Forms.CheckBox
        Me.TabPageZwischenablage = New C1.Win.C1Command.C1DockingTabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lstSBFields = New System.Windows.Forms.ListBox
        Me.lstAdrFields = New System.Windows.Forms.ListBox
        Me.lbMessage = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.obFieldListMaskSelection1 = New System.Windows.Forms.RadioButton
        Me.obFieldListMaskSelection0 = New System.Windows.Forms.RadioButton
        Me.tbFieldListMask = New System.Windows.Forms.TextBox
        Me.TabPageBearbeitung = New C1.Win.C1Command.C1DockingTabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtFeldName4 = New System.Windows.Forms.TextBox
        Me.txtFeldName3 = New System.Windows.Forms.TextBox
        Me.txtFeldName2 = New System.Windows.Forms.TextBox
        Me.txtFeldName1 = New System.Windows.Forms.TextBox
        Me.chkZusatzSpaltenZeigen = New System.Windows.Forms.CheckBox
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1DockingTab1.SuspendLayout()
        Me.TabPageAllgemein.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabPageZwischenablage.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPageBearbeitung.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(462, 522)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(107, 31)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(575, 522)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(107, 31)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "&Abbrechen"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'C1DockingTab1
        '
        Me.C1DockingTab1.BackColor = System.Drawing.SystemColors.Control
        Me.C1DockingTab1.Controls.Add(Me.TabPageAllgemein)
        Me.C1DockingTab1.Controls.Add(Me.TabPageZwischenablage)
        Me.C1DockingTab1.Controls.Add(Me.TabPageBearbeitung)
        Me.C1DockingTab1.Location = New System.Drawing.Point(12, 12)
        Me.C1DockingTab1.Name = "C1DockingTab1"
        Me.C1DockingTab1.SelectedTabBold = True
        Me.C1DockingTab1.Size = New System.Drawing.Size(670, 504)
        Me.C1DockingTab1.TabIndex = 2
        Me.C1DockingTab1.TabsSpacing = 5
        Me.C1DockingTab1.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        '
        'TabPageAllgemein
        '
        Me.TabPageAllgemein.Controls.Add(Me.GroupBox1)
        Me.TabPageAllgemein.Controls.Add(Me.GroupBox8)
        Me.TabPageAllgemein.Controls.Add(Me.GroupBox7)
        Me.TabPageAllgemein.Controls.Add(Me.GroupBox6)
        Me.TabPageAllgemein.Controls.Add(Me.GroupBox5)
        Me.TabPageAllgemein.Location = New System.Drawing.Point(1, 24)
        Me.TabPageAllgemein.Name = "TabPageAllgemein"
        Me.TabPageAllgemein.Size = New System.Drawing.Size(668, 479)
        Me.TabPageAllgemein.TabIndex = 0
        Me.TabPageAllgemein.Text = "Allgemein"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.CheckBoxTapi)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 220)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(633, 48)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tapi-Konfiguration"
        '
        'CheckBoxTapi
        '
        Me.CheckBoxTapi.AutoSize = True
        Me.CheckBoxTapi.Location = New System.Drawing.Point(23, 20)
        Me.CheckBoxTapi.Name = "CheckBoxTapi"
        Me.CheckBoxTapi.Size = New System.Drawing.Size(153, 17)
        Me.CheckBoxTapi.TabIndex = 0
        Me.CheckBoxTapi.Text = "Tapi-Funktionalität aktiviert"
        Me.CheckBoxTapi.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox8.Controls.Add(Me.cbDefaultFieldForSearchName1)
        Me.GroupBox8.Controls.Add(Me.cbDefaultFieldForSearchName0)
        Me.GroupBox8.Location = New System.Drawing.Point(14, 123)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(633, 91)
        Me.GroupBox8.TabIndex = 6
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Adress-Bearbeitung"
        '
        'cbDefaultFieldForSearchName1
        '
        Me.cbDefaultFieldForSearchName1.AutoSize = True
        Me.cbDefaultFieldForSearchName1.Location = New System.Drawing.Point(23, 51)
        Me.cbDefaultFieldForSearchName1.Name = "cbDefaultFieldForSearchName1"
        Me.cbDefaultFieldForSearchName1.Size = New System.Drawing.Size(206, 17)
        Me.cbDefaultFieldForSearchName1.TabIndex = 1
        Me.cbDefaultFieldForSearchName1.Text = "<Name2> als Default für <Suchname>"
        Me.cbDefaultFieldForSearchName1.UseVisualStyleBackColor = True
        '
        'cbDefaultFieldForSearchName0
        '
        Me.cbDefaultFieldForSearchName0.AutoSize = True
        Me.cbDefaultFieldForSearchName0.Checked = True
        Me.cbDefaultFieldForSearchName0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbDefaultFieldForSearchName0.Location = New System.Drawing.Point(23, 28)
        Me.cbDefaultFieldForSearchName0.Name = "cbDefaultFieldForSearchName0"
        Me.cbDefaultFieldForSearchName0.Size = New System.Drawing.Size(108, 17)
        Me.cbDefaultFieldForSearchName0.TabIndex = 0
        Me.cbDefaultFieldForSearchName0.Text = "<Name1> oder ..."
        Me.cbDefaultFieldForSearchName0.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox7.Controls.Add(Me.chkFlexToolTip)
        Me.GroupBox7.Location = New System.Drawing.Point(14, 395)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(633, 81)
        Me.GroupBox7.TabIndex = 5
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Tabellenansicht"
        Me.GroupBox7.Visible = False
        '
        'chkFlexToolTip
        '
        Me.chkFlexToolTip.AutoSize = True
        Me.chkFlexToolTip.Checked = True
        Me.chkFlexToolTip.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFlexToolTip.Location = New System.Drawing.Point(23, 40)
        Me.chkFlexToolTip.Name = "chkFlexToolTip"
        Me.chkFlexToolTip.Size = New System.Drawing.Size(177, 17)
        Me.chkFlexToolTip.TabIndex = 0
        Me.chkFlexToolTip.Text = "Tooltip-Anzeige für Datentabelle"
        Me.chkFlexToolTip.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox6.Controls.Add(Me.chkDynamicResize)
        Me.GroupBox6.Controls.Add(Me.chkAutoColViewByFilter)
        Me.GroupBox6.Controls.Add(Me.chkAutoColViewBySort)
        Me.GroupBox6.Location = New System.Drawing.Point(14, 274)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(633, 115)
        Me.GroupBox6.TabIndex = 4
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Baumstruktur"
        Me.GroupBox6.Visible = False
        '
        'chkDynamicResize
        '
        Me.chkDynamicResize.AutoSize = True
        Me.chkDynamicResize.Checked = True
        Me.chkDynamicResize.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDynamicResize.Location = New System.Drawing.Point(23, 74)
        Me.chkDynamicResize.Name = "chkDynamicResize"
        Me.chkDynamicResize.Size = New System.Drawing.Size(167, 17)
        Me.chkDynamicResize.TabIndex = 2
        Me.chkDynamicResize.Text = "Dynamische Größenänderung"
        Me.chkDynamicResize.UseVisualStyleBackColor = True
        '
        'chkAutoColViewByFilter
        '
        Me.chkAutoColViewByFilter.AutoSize = True
        Me.chkAutoColViewByFilter.Checked = True
        Me.chkAutoColViewByFilter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoColViewByFilter.Location = New System.Drawing.Point(23, 51)
        Me.chkAutoColViewByFilter.Name = "chkAutoColViewByFilter"
        Me.chkAutoColViewByFilter.Size = New System.Drawing.Size(207, 17)
        Me.chkAutoColViewByFilter.TabIndex = 1
        Me.chkAutoColViewByFilter.Text = "Gehe zu Feld bei Klick auf Filtereintrag"
        Me.chkAutoColViewByFilter.UseVisualStyleBackColor = True
        '
        'chkAutoColViewBySort
        '
        Me.chkAutoColViewBySort.AutoSize = True
        Me.chkAutoColViewBySort.Checked = True
        Me.chkAutoColViewBySort.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoColViewBySort.Location = New System.Drawing.Point(23, 28)
        Me.chkAutoColViewBySort.Name = "chkAutoColViewBySort"
        Me.chkAutoColViewBySort.Size = New System.Drawing.Size(215, 17)
        Me.chkAutoColViewBySort.TabIndex = 0
        Me.chkAutoColViewBySort.Text = "Gehe zu Feld bei Klick auf Sortiereintrag"
        Me.chkAutoColViewBySort.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox5.Controls.Add(Me.chkConfigInProgPath)
        Me.GroupBox5.Location = New System.Drawing.Point(14, 32)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(633, 81)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Konfiguration - AdrConfig"
        '
        'chkConfigInProgPath
        '
        Me.chkConfigInProgPath.AutoSize = True
        Me.chkConfigInProgPath.Location = New System.Drawing.Point(23, 40)
        Me.chkConfigInProgPath.Name = "chkConfigInProgPath"
        Me.chkConfigInProgPath.Size = New System.Drawing.Size(333, 17)
        Me.chkConfigInProgPath.TabIndex = 0
        Me.chkConfigInProgPath.Text = "Sortier- und Filterhierarchien im (lokalen) Programmpfad speichern"
        Me.chkConfigInProgPath.UseVisualStyleBackColor = True
        '
        'TabPageZwischenablage
        '
        Me.TabPageZwischenablage.Controls.Add(Me.GroupBox4)
        Me.TabPageZwischenablage.Controls.Add(Me.lbMessage)
        Me.TabPageZwischenablage.Controls.Add(Me.GroupBox3)
        Me.TabPageZwischenablage.Location = New System.Drawing.Point(1, 24)
        Me.TabPageZwischenablage.Name = "TabPageZwischenablage"
        Me.TabPageZwischenablage.Size = New System.Drawing.Size(668, 479)
        Me.TabPageZwischenablage.TabIndex = 1
        Me.TabPageZwischenablage.Text = "Zwischenablage"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.lstSBFields)
        Me.GroupBox4.Controls.Add(Me.lstAdrFields)
        Me.GroupBox4.Location = New System.Drawing.Point(407, 47)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(248, 418)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Verfügbare Datenbankfelder"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(14, 230)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Sachbearbeiter"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Allg. Adresse"
        '
        'lstSBFields
        '
        Me.lstSBFields.Enabled = False
        Me.lstSBFields.FormattingEnabled = True
        Me.lstSBFields.Location = New System.Drawing.Point(17, 256)
        Me.lstSBFields.Name = "lstSBFields"
        Me.lstSBFields.ScrollAlwaysVisible = True
        Me.lstSBFields.Size = New System.Drawing.Size(225, 147)
        Me.lstSBFields.TabIndex = 1
        '
        'lstAdrFields
        '
        Me.lstAdrFields.FormattingEnabled = True
        Me.lstAdrFields.Location = New System.Drawing.Point(17, 56)
        Me.lstAdrFields.Name = "lstAdrFields"
        Me.lstAdrFields.ScrollAlwaysVisible = True
        Me.lstAdrFields.Size = New System.Drawing.Size(225, 160)
        Me.lstAdrFields.TabIndex = 0
        '
        'lbMessage
        '
        Me.lbMessage.AutoSize = True
        Me.lbMessage.BackColor = System.Drawing.SystemColors.Control
        Me.lbMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMessage.Location = New System.Drawing.Point(11, 19)
        Me.lbMessage.Name = "lbMessage"
        Me.lbMessage.Size = New System.Drawing.Size(442, 16)
        Me.lbMessage.TabIndex = 1
        Me.lbMessage.Text = "Felder aktivieren zur Übernahme in die Zwischenablage / Word"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.obFieldListMaskSelection1)
        Me.GroupBox3.Controls.Add(Me.obFieldListMaskSelection0)
        Me.GroupBox3.Controls.Add(Me.tbFieldListMask)
        Me.GroupBox3.Location = New System.Drawing.Point(14, 47)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(387, 418)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Daten-Auswahlmaske"
        '
        'obFieldListMaskSelection1
        '
        Me.obFieldListMaskSelection1.AutoSize = True
        Me.obFieldListMaskSelection1.Location = New System.Drawing.Point(160, 33)
        Me.obFieldListMaskSelection1.Name = "obFieldListMaskSelection1"
        Me.obFieldListMaskSelection1.Size = New System.Drawing.Size(97, 17)
        Me.obFieldListMaskSelection1.TabIndex = 2
        Me.obFieldListMaskSelection1.Text = "Sachbearbeiter"
        Me.obFieldListMaskSelection1.UseVisualStyleBackColor = True
        '
        'obFieldListMaskSelection0
        '
        Me.obFieldListMaskSelection0.AutoSize = True
        Me.obFieldListMaskSelection0.Checked = True
        Me.obFieldListMaskSelection0.Location = New System.Drawing.Point(28, 33)
        Me.obFieldListMaskSelection0.Name = "obFieldListMaskSelection0"
        Me.obFieldListMaskSelection0.Size = New System.Drawing.Size(86, 17)
        Me.obFieldListMaskSelection0.TabIndex = 1
        Me.obFieldListMaskSelection0.TabStop = True
        Me.obFieldListMaskSelection0.Text = "Allg. Adresse"
        Me.obFieldListMaskSelection0.UseVisualStyleBackColor = True
        '
        'tbFieldListMask
        '
        Me.tbFieldListMask.AcceptsReturn = True
        Me.tbFieldListMask.AcceptsTab = True
        Me.tbFieldListMask.AllowDrop = True
        Me.tbFieldListMask.Location = New System.Drawing.Point(6, 56)
        Me.tbFieldListMask.Multiline = True
        Me.tbFieldListMask.Name = "tbFieldListMask"
        Me.tbFieldListMask.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tbFieldListMask.Size = New System.Drawing.Size(375, 347)
        Me.tbFieldListMask.TabIndex = 0
        '
        'TabPageBearbeitung
        '
        Me.TabPageBearbeitung.Controls.Add(Me.GroupBox2)
        Me.TabPageBearbeitung.Location = New System.Drawing.Point(1, 24)
        Me.TabPageBearbeitung.Name = "TabPageBearbeitung"
        Me.TabPageBearbeitung.Size = New System.Drawing.Size(668, 479)
        Me.TabPageBearbeitung.TabIndex = 2
        Me.TabPageBearbeitung.Text = "Bearbeitung"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtFeldName4)
        Me.GroupBox2.Controls.Add(Me.txtFeldName3)
        Me.GroupBox2.Controls.Add(Me.txtFeldName2)
        Me.GroupBox2.Controls.Add(Me.txtFeldName1)
        Me.GroupBox2.Controls.Add(Me.chkZusatzSpaltenZeigen)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 30)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(633, 129)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Zusatzspalten (Feld1 - Feld4) "
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(195, 100)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 13)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "Name Zusatzspalte 4:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(195, 74)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 13)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "Name Zusatzspalte 3:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(195, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 13)
        Me.Label4.TabIndex = 34
        Me.Label4.Text = "Name Zusatzspalte 2:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(195, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 13)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Name Zusatzspalte 1:"
        '
        'txtFeldName4
        '
        Me.txtFeldName4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFeldName4.Location = New System.Drawing.Point(332, 97)
        Me.txtFeldName4.MaxLength = 12
        Me.txtFeldName4.Name = "txtFeldName4"
        Me.txtFeldName4.Size = New System.Drawing.Size(159, 20)
        Me.txtFeldName4.TabIndex = 32
        '
        'txtFeldName3
        '
        Me.txtFeldName3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFeldName3.Location = New System.Drawing.Point(332, 71)
        Me.txtFeldName3.MaxLength = 12
        Me.txtFeldName3.Name = "txtFeldName3"
        Me.txtFeldName3.Size = New System.Drawing.Size(159, 20)
        Me.txtFeldName3.TabIndex = 31
        '
        'txtFeldName2
        '
        Me.txtFeldName2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFeldName2.Location = New System.Drawing.Point(332, 45)
        Me.txtFeldName2.MaxLength = 12
        Me.txtFeldName2.Name = "txtFeldName2"
        Me.txtFeldName2.Size = New System.Drawing.Size(159, 20)
        Me.txtFeldName2.TabIndex = 30
        '
        'txtFeldName1
        '
        Me.txtFeldName1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFeldName1.Location = New System.Drawing.Point(332, 19)
        Me.txtFeldName1.MaxLength = 12
        Me.txtFeldName1.Name = "txtFeldName1"
        Me.txtFeldName1.Size = New System.Drawing.Size(159, 20)
        Me.txtFeldName1.TabIndex = 29
        '
        'chkZusatzSpaltenZeigen
        '
        Me.chkZusatzSpaltenZeigen.AutoSize = True
        Me.chkZusatzSpaltenZeigen.Location = New System.Drawing.Point(23, 40)
        Me.chkZusatzSpaltenZeigen.Name = "chkZusatzSpaltenZeigen"
        Me.chkZusatzSpaltenZeigen.Size = New System.Drawing.Size(78, 17)
        Me.chkZusatzSpaltenZeigen.TabIndex = 0
        Me.chkZusatzSpaltenZeigen.Text = "einblenden"
        Me.chkZusatzSpaltenZeigen.UseVisualStyleBackColor = True
        '
        'frmErwOptionen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(694, 562)
        Me.Controls.Add(Me.C1DockingTab1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmErwOptionen"
        Me.Text = "Erweiterte Optionen"
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1DockingTab1.ResumeLayout(False)
        Me.TabPageAllgemein.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabPageZwischenablage.ResumeLayout(False)
        Me.TabPageZwischenablage.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPageBearbeitung.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents TabPageAllgemein As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TabPageZwischenablage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TabPageBearbeitung As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkZusatzSpaltenZeigen As System.Windows.Forms.CheckBox
    Friend WithEvents lbMessage As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents tbFieldListMask As System.Windows.Forms.TextBox
    Friend WithEvents obFieldListMaskSelection1 As System.Windows.Forms.RadioButton
    Friend WithEvents obFieldListMaskSelection0 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lstSBFields As System.Windows.Forms.ListBox
    Friend WithEvents lstAdrFields As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents chkConfigInProgPath As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDynamicResize As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoColViewByFilter As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoColViewBySort As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents chkFlexToolTip As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents cbDefaultFieldForSearchName1 As System.Windows.Forms.CheckBox
    Friend WithEvents cbDefaultFieldForSearchName0 As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFeldName4 As System.Windows.Forms.TextBox
    Friend WithEvents txtFeldName3 As System.Windows.Forms.TextBox
    Friend WithEvents txtFeldName2 As System.Windows.Forms.TextBox
    Friend WithEvents txtFeldName1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxTapi As System.Windows.Forms.CheckBox
End Class
