Partial Public Class MultiSortEdit

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Private Partial Class frmMultiSort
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
            Me.dgv = New System.Windows.Forms.DataGridView
            Me.COL_TEXT = New System.Windows.Forms.DataGridViewTextBoxColumn
            Me.COL_SPALTE = New System.Windows.Forms.DataGridViewComboBoxColumn
            Me.COL_ORDER = New System.Windows.Forms.DataGridViewComboBoxColumn
            Me.btn_Add = New System.Windows.Forms.Button
            Me.btn_Delete = New System.Windows.Forms.Button
            Me.btn_ShiftUp = New System.Windows.Forms.Button
            Me.btn_ShiftDown = New System.Windows.Forms.Button
            Me.btn_Cancel = New System.Windows.Forms.Button
            Me.btn_OK = New System.Windows.Forms.Button
            CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'dgv
            '
            Me.dgv.AllowUserToAddRows = False
            Me.dgv.AllowUserToDeleteRows = False
            Me.dgv.AllowUserToResizeColumns = False
            Me.dgv.AllowUserToResizeRows = False
            Me.dgv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                        Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.dgv.BackgroundColor = System.Drawing.Color.White
            Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
            Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.COL_TEXT, Me.COL_SPALTE, Me.COL_ORDER})
            Me.dgv.Location = New System.Drawing.Point(12, 41)
            Me.dgv.MultiSelect = False
            Me.dgv.Name = "dgv"
            Me.dgv.RowHeadersVisible = False
            Me.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dgv.Size = New System.Drawing.Size(436, 150)
            Me.dgv.TabIndex = 0
            '
            'COL_TEXT
            '
            Me.COL_TEXT.HeaderText = "Spalte"
            Me.COL_TEXT.Name = "COL_TEXT"
            Me.COL_TEXT.ReadOnly = True
            Me.COL_TEXT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
            '
            'COL_SPALTE
            '
            Me.COL_SPALTE.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
            Me.COL_SPALTE.HeaderText = ""
            Me.COL_SPALTE.Name = "COL_SPALTE"
            Me.COL_SPALTE.Width = 200
            '
            'COL_ORDER
            '
            Me.COL_ORDER.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.COL_ORDER.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
            Me.COL_ORDER.HeaderText = "Reihenfolge"
            Me.COL_ORDER.Items.AddRange(New Object() {"Aufsteigend", "Absteigend"})
            Me.COL_ORDER.Name = "COL_ORDER"
            '
            'btn_Add
            '
            Me.btn_Add.Image = My.Resources.Resources.SortHS
            Me.btn_Add.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.btn_Add.Location = New System.Drawing.Point(12, 12)
            Me.btn_Add.Name = "btn_Add"
            Me.btn_Add.Size = New System.Drawing.Size(137, 23)
            Me.btn_Add.TabIndex = 1
            Me.btn_Add.Text = "Ebene hinzufügen"
            Me.btn_Add.UseVisualStyleBackColor = True
            '
            'btn_Delete
            '
            Me.btn_Delete.Image = My.Resources.Resources.DeleteHS
            Me.btn_Delete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.btn_Delete.Location = New System.Drawing.Point(155, 12)
            Me.btn_Delete.Name = "btn_Delete"
            Me.btn_Delete.Size = New System.Drawing.Size(137, 23)
            Me.btn_Delete.TabIndex = 1
            Me.btn_Delete.Text = "Ebene löschen"
            Me.btn_Delete.UseVisualStyleBackColor = True
            '
            'btn_ShiftUp
            '
            Me.btn_ShiftUp.Image = My.Resources.Resources.ArrowTop
            Me.btn_ShiftUp.Location = New System.Drawing.Point(298, 12)
            Me.btn_ShiftUp.Name = "btn_ShiftUp"
            Me.btn_ShiftUp.Size = New System.Drawing.Size(23, 23)
            Me.btn_ShiftUp.TabIndex = 2
            Me.btn_ShiftUp.UseVisualStyleBackColor = True
            '
            'btn_ShiftDown
            '
            Me.btn_ShiftDown.Image = My.Resources.Resources.ArrowBottom
            Me.btn_ShiftDown.Location = New System.Drawing.Point(327, 12)
            Me.btn_ShiftDown.Name = "btn_ShiftDown"
            Me.btn_ShiftDown.Size = New System.Drawing.Size(23, 23)
            Me.btn_ShiftDown.TabIndex = 2
            Me.btn_ShiftDown.UseVisualStyleBackColor = True
            '
            'btn_Cancel
            '
            Me.btn_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btn_Cancel.Location = New System.Drawing.Point(373, 208)
            Me.btn_Cancel.Name = "btn_Cancel"
            Me.btn_Cancel.Size = New System.Drawing.Size(75, 23)
            Me.btn_Cancel.TabIndex = 3
            Me.btn_Cancel.Text = "Abbrechen"
            Me.btn_Cancel.UseVisualStyleBackColor = True
            '
            'btn_OK
            '
            Me.btn_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btn_OK.Location = New System.Drawing.Point(292, 208)
            Me.btn_OK.Name = "btn_OK"
            Me.btn_OK.Size = New System.Drawing.Size(75, 23)
            Me.btn_OK.TabIndex = 4
            Me.btn_OK.Text = "OK"
            Me.btn_OK.UseVisualStyleBackColor = True
            '
            'frmMultiSort
            '
            Me.AcceptButton = Me.btn_OK
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.CancelButton = Me.btn_Cancel
            Me.ClientSize = New System.Drawing.Size(460, 243)
            Me.Controls.Add(Me.btn_OK)
            Me.Controls.Add(Me.btn_Cancel)
            Me.Controls.Add(Me.btn_ShiftDown)
            Me.Controls.Add(Me.btn_ShiftUp)
            Me.Controls.Add(Me.btn_Delete)
            Me.Controls.Add(Me.btn_Add)
            Me.Controls.Add(Me.dgv)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "frmMultiSort"
            Me.ShowIcon = False
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Erweiterte Sortierung"
            CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents dgv As System.Windows.Forms.DataGridView
        Friend WithEvents btn_Add As System.Windows.Forms.Button
        Friend WithEvents btn_Delete As System.Windows.Forms.Button
        Friend WithEvents btn_ShiftUp As System.Windows.Forms.Button
        Friend WithEvents btn_ShiftDown As System.Windows.Forms.Button
        Friend WithEvents btn_Cancel As System.Windows.Forms.Button
        Friend WithEvents btn_OK As System.Windows.Forms.Button
        Friend WithEvents COL_TEXT As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents COL_SPALTE As System.Windows.Forms.DataGridViewComboBoxColumn
        Friend WithEvents COL_ORDER As System.Windows.Forms.DataGridViewComboBoxColumn
    End Class
End Class
