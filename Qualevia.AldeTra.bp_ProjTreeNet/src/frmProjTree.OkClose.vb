Partial Public Class frmProjTree
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes the selected row's key (UserData, e.g. "PR12", "LV5", "AU3", "ZA8", "ST4") as OutAufrufparameter and
    ''' closes the dialog with OK. Without a selected row nothing happens.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click, ToolStripButtonTakeOk.Click
        With C1FlexGrid1
            If .Row < .Rows.Fixed OrElse .Row > .Rows.Count - 1 Then Exit Sub
            mvarOutAufrufparameter = .Rows(.Row).UserData.ToString
        End With
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ToolStripButtonClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonClose.Click
        Me.Close()
    End Sub

End Class
