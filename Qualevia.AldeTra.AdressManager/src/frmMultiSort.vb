' A modal dialog, nested in MultiSortEdit, that builds a multi-column sort expression from grid
' rows. Load fills the column combo with the property names of DataType, so DataType must be set
' before ShowDialog. Each row holds a label, a chosen column and a direction. The add, delete and
' shift handlers keep "Sortieren nach" on the first row, and OK is enabled only while rows exist.
' OK checks that every row names a column, then joins the rows into text such as "A ASC, B DESC".
' It exposes that text through SortDescriptionString and closes with DialogResult OK, while Cancel
' clears it.
#Region "Using-Direktiven"
Imports System.Text
#End Region

Partial Public Class MultiSortEdit
    ''' <summary>
    ''' Ermöglicht das Erzeugen erweiterter Sortierausdrücke.
    ''' </summary>
    Private Class frmMultiSort
        Inherits Form

#Region "Eigenschaften"
        ''' <summary>
        ''' Stays Nothing until OK succeeds, and is reset to Nothing by Cancel.
        ''' </summary>
        Private _SortDescriptionString As String
        Private _DataType As Type
#End Region

        Public Sub New()
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' Read by the Load handler, so a value set after the form has loaded has no effect on the
        ''' combo.
        ''' </summary>
        Public Property DataType() As Type
            Get
                Return _DataType
            End Get
            Set(ByVal value As Type)
                _DataType = value
            End Set
        End Property

        Public ReadOnly Property SortDescriptionString() As String
            Get
                Return _SortDescriptionString
            End Get
        End Property

#Region "Ereignisse"
        Private Sub btn_Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Cancel.Click
            _SortDescriptionString = Nothing
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End Sub

        ''' <summary>
        ''' When validation fails, DialogResult stays unset, so the dialog remains open for
        ''' correction.
        ''' </summary>
        Private Sub btn_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_OK.Click
            If Not IsSortSettingsCorrect() Then
                MsgBox(Trt("Für alle Sortierkriterien muss eine Spalte angegeben werden. Überprüfen Sie die ausgewählten Sortierkriterien, und " & _
                           "versuchen Sie es erneut."), MsgBoxStyle.Exclamation, Trt("Erweiterte Sortierung"))
            Else
                _SortDescriptionString = CreateSortDescriptionString()
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        End Sub

        Private Sub frmMultiSort_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            Dim bs As BindingSource = New BindingSource()
            ' Assigning a Type lets the currency manager describe that type's properties without
            ' any instance; these descriptors supply the combo items.
            bs.DataSource = DataType
            dgv.EditMode = DataGridViewEditMode.EditOnEnter
            ' Column 0 is a display label, column 1 the chosen property (empty until picked) and
            ' column 2 the direction; only columns 1 and 2 feed the sort string.
            dgv.Rows.Add(New String() {"Sortieren nach", String.Empty, "Aufsteigend"})
            Dim combo As DataGridViewComboBoxColumn = CType(dgv.Columns(1), DataGridViewComboBoxColumn)
            For Each pd As System.ComponentModel.PropertyDescriptor In bs.CurrencyManager.GetItemProperties
                combo.Items.Add(pd.Name)
            Next
        End Sub

        Private Sub btn_Add_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Add.Click
            If dgv.Rows.Count > 0 Then
                dgv.Rows.Add(New String() {"Dann nach", String.Empty, "Aufsteigend"})
            Else
                dgv.Rows.Add(New String() {"Sortieren nach", String.Empty, "Aufsteigend"})
            End If
        End Sub

        Private Sub btn_Delete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Delete.Click
            If dgv.CurrentRow IsNot Nothing Then
                dgv.Rows.Remove(dgv.CurrentRow)
                ' If the first row was deleted, the new first row is relabelled so the list still
                ' begins with "Sortieren nach".
                If dgv.Rows.Count > 0 _
                        AndAlso dgv(0, 0).Value.ToString = "Dann nach" Then
                    dgv(0, 0).Value = "Sortieren nach"
                End If
            End If
        End Sub

        Private Sub btn_ShiftUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_ShiftUp.Click
            If dgv.CurrentRow IsNot Nothing Then
                ' Only columns 1 and 2 swap with the row above; the labels stay put. The current
                ' cell then moves up with the values. For example, rows (A, ASC), (B, DESC) with
                ' row 1 current become (B, DESC), (A, ASC) with row 0 current.
                If dgv.CurrentRow.Index > 0 Then
                    Dim tmp1 As Object = dgv.CurrentRow.Cells(1).Value
                    Dim tmp2 As Object = dgv.CurrentRow.Cells(2).Value

                    dgv.CurrentRow.Cells(1).Value = dgv(1, (dgv.CurrentRow.Index - 1)).Value
                    dgv.CurrentRow.Cells(2).Value = dgv(2, (dgv.CurrentRow.Index - 1)).Value

                    dgv(1, (dgv.CurrentRow.Index - 1)).Value = tmp1
                    dgv(2, (dgv.CurrentRow.Index - 1)).Value = tmp2

                    dgv.CurrentCell = dgv(dgv.CurrentCell.ColumnIndex, (dgv.CurrentCell.RowIndex - 1))
                End If
            End If
        End Sub

        Private Sub btn_ShiftDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_ShiftDown.Click
            If dgv.CurrentRow IsNot Nothing Then
                ' This mirrors ShiftUp, swapping with the row below; the last row cannot move
                ' down.
                If dgv.CurrentRow.Index < (dgv.Rows.Count - 1) Then
                    Dim tmp1 As Object = dgv.CurrentRow.Cells(1).Value
                    Dim tmp2 As Object = dgv.CurrentRow.Cells(2).Value

                    dgv.CurrentRow.Cells(1).Value = dgv(1, (dgv.CurrentRow.Index + 1)).Value
                    dgv.CurrentRow.Cells(2).Value = dgv(2, (dgv.CurrentRow.Index + 1)).Value

                    dgv(1, (dgv.CurrentRow.Index + 1)).Value = tmp1
                    dgv(2, (dgv.CurrentRow.Index + 1)).Value = tmp2

                    dgv.CurrentCell = dgv(dgv.CurrentCell.ColumnIndex, (dgv.CurrentCell.RowIndex + 1))
                End If
            End If
        End Sub

        Private Sub dgv_RowsAdded(ByVal sender As Object, ByVal e As DataGridViewRowsAddedEventArgs) Handles dgv.RowsAdded
            ' Together with the RowsRemoved handler, this keeps OK enabled exactly while at least
            ' one row exists, so CreateSortDescriptionString always has an entry to trim.
            If btn_OK.Enabled = False Then
                btn_OK.Enabled = True
            End If
        End Sub

        Private Sub dgv_RowsRemoved(ByVal sender As Object, ByVal e As DataGridViewRowsRemovedEventArgs) Handles dgv.RowsRemoved
            If dgv.Rows.Count = 0 Then
                btn_OK.Enabled = False
            End If
        End Sub
#End Region

#Region "Methoden"
        Private Function IsSortSettingsCorrect() As Boolean
            For Each r As DataGridViewRow In dgv.Rows
                ' The String.Empty placed by Load and by the add handler counts as a missing
                ' column.
                If String.IsNullOrEmpty(r.Cells(1).Value.ToString) Then
                    Return False
                End If
            Next
            Return True
        End Function

        Private Function CreateSortDescriptionString() As String
            Dim sb As New StringBuilder
            For Each r As DataGridViewRow In dgv.Rows
                sb.Append(r.Cells(1).Value.ToString)
                ' Only the exact text "Aufsteigend" yields ASC; any other value yields DESC.
                If r.Cells(2).Value.ToString = "Aufsteigend" Then
                    sb.Append(" ASC, ")
                Else
                    sb.Append(" DESC, ")
                End If
            Next
            ' Drops the trailing ", " of the last entry: rows A ascending and B otherwise give "A
            ' ASC, B DESC, ", which becomes "A ASC, B DESC".
            sb.Length -= 2
            Return sb.ToString
        End Function
#End Region

    End Class
End Class
