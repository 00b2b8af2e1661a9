Partial Public Class frmAdressManager

    ''' <summary>
    ''' Long-text filter: the grid shows the addresses whose long text, or the long text of one of their
    ''' additional addresses, holds the keyword (case ignored). Without a keyword the user is asked for one; asked
    ''' for the filter tree (parImBaum), it also becomes a long-text filter node there. False when none is given.
    ''' </summary>
    Private Function FilterApplyWorkLangText(ByVal parStichwort As String, Optional ByVal parImBaum As Boolean = False) As Boolean
        If parStichwort = "" Then
            parStichwort = InputBox(Trt("Stichwort"), Trt("Langtext nach Stichwort suchen"))
            If parStichwort = "" Then Exit Function
            If parImBaum Then
                DAL.Instance.LangtextFilterSpeichern(parStichwort)
                FilterTree1.LangText_Filter_Update("tFilter_" & parStichwort)
            End If
        End If
        Cursor.Current = Cursors.WaitCursor
        Dim sIDs As String = DAL.Instance.GetIDListLangtextStichwort(parStichwort)
        Logic.Instance.Langtext_Filter(If(sIDs = "", "0", sIDs))
        SetColorMarkers()
        Cursor.Current = Cursors.Default
        Return True
    End Function
End Class
