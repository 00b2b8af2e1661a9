Partial Public Class frmAdressManager

    ''' <summary>
    ''' Long-text filter: the grid shows the addresses whose long text, or the long text of one of their
    ''' additional addresses, holds the keyword (case ignored). Without a keyword the user is asked for one.
    ''' </summary>
    Private Sub FilterApplyWorkLangText(ByVal parStichwort As String)
        If parStichwort = "" Then parStichwort = InputBox(Trt("Stichwort"), Trt("Langtext nach Stichwort suchen"))
        If parStichwort = "" Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Dim sIDs As String = DAL.Instance.GetIDListLangtextStichwort(parStichwort)
        Logic.Instance.Langtext_Filter(If(sIDs = "", "0", sIDs))
        SetColorMarkers()
        Cursor.Current = Cursors.Default
    End Sub
End Class
