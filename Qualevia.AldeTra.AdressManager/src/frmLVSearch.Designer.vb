<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLVSearch
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLVSearch))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.FlexAdr = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.FlexAdrOrd = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdLVBearbeiten = New System.Windows.Forms.Button()
        Me.cmdAngebotLaden = New System.Windows.Forms.Button()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.mnuBeenden = New System.Windows.Forms.ToolStripButton()
        Me.mnuPrint = New System.Windows.Forms.ToolStripButton()
        Me.mnuExport = New System.Windows.Forms.ToolStripButton()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.FlexAdr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.FlexAdrOrd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Location = New System.Drawing.Point(12, 40)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1354, 203)
        Me.Panel1.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.FlexAdr)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1348, 197)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'FlexAdr
        '
        Me.FlexAdr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.FlexAdr.Cols = 5
        Me.FlexAdr.ColumnInfo = "5,1,0,0,0,95,Columns:1{Style:""Font:Microsoft Sans Serif, 8.25pt, style=Bold;Text" & _
    "Align:RightCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Style:""Font:Microsoft Sans Serif, 8.25pt, style=Bold;TextAlign:RightCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.FlexAdr.ExtendLastCol = True
        Me.FlexAdr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FlexAdr.GridColor = System.Drawing.Color.Black
        Me.FlexAdr.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.FlexAdr.GridLines = C1.Win.C1FlexGrid.Classic.GridStyleSettings.flexGridNone
        Me.FlexAdr.Location = New System.Drawing.Point(9, 19)
        Me.FlexAdr.Name = "FlexAdr"
        Me.FlexAdr.NodeClosedPicture = Nothing
        Me.FlexAdr.NodeOpenPicture = Nothing
        Me.FlexAdr.OutlineCol = -1
        Me.FlexAdr.Rows = 9
        Me.FlexAdr.Size = New System.Drawing.Size(1330, 172)
        Me.FlexAdr.StyleInfo = resources.GetString("FlexAdr.StyleInfo")
        Me.FlexAdr.TabIndex = 9
        Me.FlexAdr.TreeColor = System.Drawing.Color.DarkGray
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Location = New System.Drawing.Point(15, 259)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1348, 269)
        Me.Panel2.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.FlexAdrOrd)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 14)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1336, 249)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'FlexAdrOrd
        '
        Me.FlexAdrOrd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.FlexAdrOrd.ColumnInfo = "10,1,0,0,0,95,Columns:1{Style:""Font:Microsoft Sans Serif, 8.25pt, style=Bold;"";}" & _
    Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.FlexAdrOrd.ExtendLastCol = True
        Me.FlexAdrOrd.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.FlexAdrOrd.Location = New System.Drawing.Point(6, 0)
        Me.FlexAdrOrd.Name = "FlexAdrOrd"
        Me.FlexAdrOrd.NodeClosedPicture = Nothing
        Me.FlexAdrOrd.NodeOpenPicture = Nothing
        Me.FlexAdrOrd.OutlineCol = -1
        Me.FlexAdrOrd.Size = New System.Drawing.Size(1315, 243)
        Me.FlexAdrOrd.TabIndex = 5
        Me.FlexAdrOrd.TreeColor = System.Drawing.Color.DarkGray
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.Controls.Add(Me.cmdCancel)
        Me.Panel3.Controls.Add(Me.cmdLVBearbeiten)
        Me.Panel3.Controls.Add(Me.cmdAngebotLaden)
        Me.Panel3.Location = New System.Drawing.Point(15, 551)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1345, 52)
        Me.Panel3.TabIndex = 4
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdCancel.Location = New System.Drawing.Point(1192, 10)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(140, 36)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "&Abbrechen"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdLVBearbeiten
        '
        Me.cmdLVBearbeiten.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdLVBearbeiten.Location = New System.Drawing.Point(1046, 10)
        Me.cmdLVBearbeiten.Name = "cmdLVBearbeiten"
        Me.cmdLVBearbeiten.Size = New System.Drawing.Size(140, 36)
        Me.cmdLVBearbeiten.TabIndex = 9
        Me.cmdLVBearbeiten.Text = "&LV bearbeiten"
        Me.cmdLVBearbeiten.UseVisualStyleBackColor = True
        '
        'cmdAngebotLaden
        '
        Me.cmdAngebotLaden.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdAngebotLaden.Location = New System.Drawing.Point(900, 10)
        Me.cmdAngebotLaden.Name = "cmdAngebotLaden"
        Me.cmdAngebotLaden.Size = New System.Drawing.Size(140, 36)
        Me.cmdAngebotLaden.TabIndex = 8
        Me.cmdAngebotLaden.Text = "Angebot/Auftrag &laden"
        Me.cmdAngebotLaden.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBeenden, Me.mnuPrint, Me.mnuExport})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1366, 25)
        Me.ToolStrip1.TabIndex = 5
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'mnuBeenden
        '
        Me.mnuBeenden.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.mnuBeenden.Image = My.Resources.Resources.exit32
        Me.mnuBeenden.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuBeenden.Name = "mnuBeenden"
        Me.mnuBeenden.Size = New System.Drawing.Size(23, 22)
        Me.mnuBeenden.ToolTipText = "Beenden"
        '
        'mnuPrint
        '
        Me.mnuPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.mnuPrint.Image = My.Resources.Resources.Drucken____16__FilePrint
        Me.mnuPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Size = New System.Drawing.Size(23, 22)
        Me.mnuPrint.ToolTipText = "Drucken"
        '
        'mnuExport
        '
        Me.mnuExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.mnuExport.Image = My.Resources.Resources.Exportieren_kopieren_nach_32x32
        Me.mnuExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuExport.Name = "mnuExport"
        Me.mnuExport.Size = New System.Drawing.Size(23, 22)
        Me.mnuExport.ToolTipText = "Export"
        '
        'frmLVSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1366, 612)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmLVSearch"
        Me.Text = "LV's zur aktuellen Adresse"
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.FlexAdr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.FlexAdrOrd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents FlexAdr As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents FlexAdrOrd As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdLVBearbeiten As System.Windows.Forms.Button
    Friend WithEvents cmdAngebotLaden As System.Windows.Forms.Button
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents mnuBeenden As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuExport As System.Windows.Forms.ToolStripButton
End Class
