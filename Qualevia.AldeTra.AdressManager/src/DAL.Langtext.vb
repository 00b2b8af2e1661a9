Imports Qualevia.AldeTra.AdressManager.Common

Partial Friend Class DAL

    ''' <summary>
    ''' Comma-separated IDs of the main addresses whose long text (ADR.Bemerkung, an editor document) holds
    ''' parStichwort, case ignored; a hit in an additional address counts for its main address.
    ''' </summary>
    Public Function GetIDListLangtextStichwort(ByVal parStichwort As String) As String
        Dim ids As New List(Of Integer)
        For Each ht As Hashtable In DatabaseWrapper.Instance.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR),
                                                                              "SELECT ID, TypAdrID, Bemerkung FROM ADR WHERE NOT Bemerkung IS NULL")
            If InStr(LangtextAlsText(CType(ht("BEMERKUNG"), Byte())), parStichwort, CompareMethod.Text) = 0 Then Continue For
            Dim id As Integer = CInt(Val(ht("TYPADRID").ToString()))
            If id <= 0 Then id = CInt(ht("ID"))
            If Not ids.Contains(id) Then ids.Add(id)
        Next
        Return String.Join(",", ids)
    End Function

    ''' <summary>Stores parStichwort as a long-text filter of the filter tree: a Tree_Filter row below the root row Suchwort, key "tFilter_" and the keyword.</summary>
    Public Sub LangtextFilterSpeichern(ByVal parStichwort As String)
        Qualevia.Allgemein.DB.BPDBEngine.SetUpNonSELECT(DbPath.GetDbPath(DbPath.DatabaseEnum.ADRConfig), "INSERT INTO Tree_Filter (ParentID, [Key], [Text]) SELECT ID, @p0, @p1 FROM Tree_Filter WHERE [Key] = @p2",
                                                        "tFilter_" & parStichwort, parStichwort, "Suchwort")
    End Sub

    ''' <summary>The text of a long text: an RTF document is read through a RichTextBox, anything else is plain text.</summary>
    Private Shared Function LangtextAlsText(ByVal parLangtext As Byte()) As String
        Dim s As String = Text.Encoding.GetEncoding(28591).GetString(parLangtext)
        If Not s.StartsWith("{\rtf") Then Return s
        Using rtb As New RichTextBox
            rtb.Rtf = s
            Return rtb.Text
        End Using
    End Function
End Class
