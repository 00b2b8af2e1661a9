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
