<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMehrfachAuswahlSuchKZ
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMehrfachAuswahlSuchKZ))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbSKZ4 = New C1.Win.C1List.C1Combo()
        Me.cmbSKZ3 = New C1.Win.C1List.C1Combo()
        Me.cmbSKZ2 = New C1.Win.C1List.C1Combo()
        Me.cmbSKZ1 = New C1.Win.C1List.C1Combo()
        Me.chkSuchK3 = New System.Windows.Forms.CheckBox()
        Me.chkSuchK2 = New System.Windows.Forms.CheckBox()
        Me.chkSuchK1 = New System.Windows.Forms.CheckBox()
        Me.chkSuchK0 = New System.Windows.Forms.CheckBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.cmbSKZ4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSKZ3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSKZ2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSKZ1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbSKZ4)
        Me.GroupBox1.Controls.Add(Me.cmbSKZ3)
        Me.GroupBox1.Controls.Add(Me.cmbSKZ2)
        Me.GroupBox1.Controls.Add(Me.cmbSKZ1)
        Me.GroupBox1.Controls.Add(Me.chkSuchK3)
        Me.GroupBox1.Controls.Add(Me.chkSuchK2)
        Me.GroupBox1.Controls.Add(Me.chkSuchK1)
        Me.GroupBox1.Controls.Add(Me.chkSuchK0)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(384, 254)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Suchkennzeichen ersetzen"
        '
        'cmbSKZ4
        '
        Me.cmbSKZ4.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbSKZ4.Caption = ""
        Me.cmbSKZ4.CaptionHeight = 17
        Me.cmbSKZ4.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbSKZ4.ColumnCaptionHeight = 17
        Me.cmbSKZ4.ColumnFooterHeight = 17
        Me.cmbSKZ4.ContentHeight = 15
        Me.cmbSKZ4.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbSKZ4.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbSKZ4.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSKZ4.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSKZ4.EditorHeight = 15
        Me.cmbSKZ4.Images.Add(CType(resources.GetObject("cmbSKZ4.Images"), System.Drawing.Image))
        Me.cmbSKZ4.ItemHeight = 15
        Me.cmbSKZ4.Location = New System.Drawing.Point(128, 153)
        Me.cmbSKZ4.MatchEntryTimeout = CType(2000, Long)
        Me.cmbSKZ4.MaxDropDownItems = CType(5, Short)
        Me.cmbSKZ4.MaxLength = 10
        Me.cmbSKZ4.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbSKZ4.Name = "cmbSKZ4"
        Me.cmbSKZ4.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cmbSKZ4.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbSKZ4.Size = New System.Drawing.Size(197, 21)
        Me.cmbSKZ4.TabIndex = 7
        Me.cmbSKZ4.PropBag = resources.GetString("cmbSKZ4.PropBag")
        '
        'cmbSKZ3
        '
        Me.cmbSKZ3.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbSKZ3.Caption = ""
        Me.cmbSKZ3.CaptionHeight = 17
        Me.cmbSKZ3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbSKZ3.ColumnCaptionHeight = 17
        Me.cmbSKZ3.ColumnFooterHeight = 17
        Me.cmbSKZ3.ContentHeight = 15
        Me.cmbSKZ3.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbSKZ3.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbSKZ3.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSKZ3.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSKZ3.EditorHeight = 15
        Me.cmbSKZ3.Images.Add(CType(resources.GetObject("cmbSKZ3.Images"), System.Drawing.Image))
        Me.cmbSKZ3.ItemHeight = 15
        Me.cmbSKZ3.Location = New System.Drawing.Point(128, 115)
        Me.cmbSKZ3.MatchEntryTimeout = CType(2000, Long)
        Me.cmbSKZ3.MaxDropDownItems = CType(5, Short)
        Me.cmbSKZ3.MaxLength = 10
        Me.cmbSKZ3.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbSKZ3.Name = "cmbSKZ3"
        Me.cmbSKZ3.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cmbSKZ3.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbSKZ3.Size = New System.Drawing.Size(197, 21)
        Me.cmbSKZ3.TabIndex = 6
        Me.cmbSKZ3.PropBag = resources.GetString("cmbSKZ3.PropBag")
        '
        'cmbSKZ2
        '
        Me.cmbSKZ2.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbSKZ2.Caption = ""
        Me.cmbSKZ2.CaptionHeight = 17
        Me.cmbSKZ2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbSKZ2.ColumnCaptionHeight = 17
        Me.cmbSKZ2.ColumnFooterHeight = 17
        Me.cmbSKZ2.ContentHeight = 15
        Me.cmbSKZ2.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbSKZ2.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbSKZ2.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSKZ2.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSKZ2.EditorHeight = 15
        Me.cmbSKZ2.Images.Add(CType(resources.GetObject("cmbSKZ2.Images"), System.Drawing.Image))
        Me.cmbSKZ2.ItemHeight = 15
        Me.cmbSKZ2.Location = New System.Drawing.Point(128, 74)
        Me.cmbSKZ2.MatchEntryTimeout = CType(2000, Long)
        Me.cmbSKZ2.MaxDropDownItems = CType(5, Short)
        Me.cmbSKZ2.MaxLength = 10
        Me.cmbSKZ2.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbSKZ2.Name = "cmbSKZ2"
        Me.cmbSKZ2.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cmbSKZ2.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbSKZ2.Size = New System.Drawing.Size(197, 21)
        Me.cmbSKZ2.TabIndex = 5
        Me.cmbSKZ2.PropBag = resources.GetString("cmbSKZ2.PropBag")
        '
        'cmbSKZ1
        '
        Me.cmbSKZ1.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cmbSKZ1.Caption = ""
        Me.cmbSKZ1.CaptionHeight = 17
        Me.cmbSKZ1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbSKZ1.ColumnCaptionHeight = 17
        Me.cmbSKZ1.ColumnFooterHeight = 17
        Me.cmbSKZ1.ContentHeight = 15
        Me.cmbSKZ1.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbSKZ1.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cmbSKZ1.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSKZ1.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSKZ1.EditorHeight = 15
        Me.cmbSKZ1.Images.Add(CType(resources.GetObject("cmbSKZ1.Images"), System.Drawing.Image))
        Me.cmbSKZ1.ItemHeight = 15
        Me.cmbSKZ1.Location = New System.Drawing.Point(128, 36)
        Me.cmbSKZ1.MatchEntryTimeout = CType(2000, Long)
        Me.cmbSKZ1.MaxDropDownItems = CType(5, Short)
        Me.cmbSKZ1.MaxLength = 10
        Me.cmbSKZ1.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbSKZ1.Name = "cmbSKZ1"
        Me.cmbSKZ1.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cmbSKZ1.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbSKZ1.Size = New System.Drawing.Size(197, 21)
        Me.cmbSKZ1.TabIndex = 4
        Me.cmbSKZ1.PropBag = resources.GetString("cmbSKZ1.PropBag")
        '
        'chkSuchK3
        '
        Me.chkSuchK3.AutoSize = True
        Me.chkSuchK3.Location = New System.Drawing.Point(22, 153)
        Me.chkSuchK3.Name = "chkSuchK3"
        Me.chkSuchK3.Size = New System.Drawing.Size(77, 17)
        Me.chkSuchK3.TabIndex = 3
        Me.chkSuchK3.Text = "Suchkz. 4:"
        Me.chkSuchK3.UseVisualStyleBackColor = True
        '
        'chkSuchK2
        '
        Me.chkSuchK2.AutoSize = True
        Me.chkSuchK2.Location = New System.Drawing.Point(22, 115)
        Me.chkSuchK2.Name = "chkSuchK2"
        Me.chkSuchK2.Size = New System.Drawing.Size(77, 17)
        Me.chkSuchK2.TabIndex = 2
        Me.chkSuchK2.Text = "Suchkz. 3:"
        Me.chkSuchK2.UseVisualStyleBackColor = True
        '
        'chkSuchK1
        '
        Me.chkSuchK1.AutoSize = True
        Me.chkSuchK1.Location = New System.Drawing.Point(22, 74)
        Me.chkSuchK1.Name = "chkSuchK1"
        Me.chkSuchK1.Size = New System.Drawing.Size(77, 17)
        Me.chkSuchK1.TabIndex = 1
        Me.chkSuchK1.Text = "Suchkz. 2:"
        Me.chkSuchK1.UseVisualStyleBackColor = True
        '
        'chkSuchK0
        '
        Me.chkSuchK0.AutoSize = True
        Me.chkSuchK0.Location = New System.Drawing.Point(22, 36)
        Me.chkSuchK0.Name = "chkSuchK0"
        Me.chkSuchK0.Size = New System.Drawing.Size(77, 17)
        Me.chkSuchK0.TabIndex = 0
        Me.chkSuchK0.Text = "Suchkz. 1:"
        Me.chkSuchK0.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(289, 282)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(107, 31)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "&Abbrechen"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(176, 282)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(107, 31)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'frmMehrfachAuswahlSuchKZ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(412, 331)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMehrfachAuswahlSuchKZ"
        Me.Text = "Importoptionen"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.cmbSKZ4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSKZ3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSKZ2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSKZ1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSuchK3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSuchK2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSuchK1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSuchK0 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmbSKZ1 As C1.Win.C1List.C1Combo
    Friend WithEvents cmbSKZ4 As C1.Win.C1List.C1Combo
    Friend WithEvents cmbSKZ3 As C1.Win.C1List.C1Combo
    Friend WithEvents cmbSKZ2 As C1.Win.C1List.C1Combo
End Class
