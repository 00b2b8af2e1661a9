Imports Qualevia.Allgemein.DB

''' <summary>
''' Helpers of the project tree dialog: the hierarchy (Projektverwaltung) of the project database, the text of
''' an order row and the last used project.
''' </summary>
Friend Module modProjTree

    ''' <summary>
    ''' The id and the ids of all levels below it, comma-separated, e.g. "3, 7, 9" (without the id itself when
    ''' parOhneStrukId). parStrukturen holds the rows (ID, ParentKey); Nothing reads them.
    ''' </summary>
    Friend Function GetAllSubStrukIds(ByVal parStrukId As Integer, ByVal parOhneStrukId As Boolean, ByVal parStrukturen As List(Of Hashtable)) As String
        If parStrukturen Is Nothing Then
            parStrukturen = BPDBEngine.SetUpSELECT(New cBaseProjekt().FullDatabaseName, "SELECT ID, ParentKey FROM Projektverwaltung")
        End If
        Dim lIds As New List(Of String)
        If Not parOhneStrukId Then lIds.Add(parStrukId.ToString)
        For Each lRec As Hashtable In parStrukturen
            If CInt(lRec("PARENTKEY")) = parStrukId AndAlso CInt(lRec("ID")) <> parStrukId Then
                lIds.Add(GetAllSubStrukIds(CInt(lRec("ID")), False, parStrukturen))
            End If
        Next
        Return String.Join(", ", lIds)
    End Function

    ''' <summary>Name of a hierarchy level; "" when there is none.</summary>
    Friend Function GetHutBezeichnung(ByVal parStrukId As Integer) As String
        Dim l As List(Of Hashtable) = BPDBEngine.SetUpSELECT(New cBaseProjekt().FullDatabaseName, "SELECT StrukturBez FROM Projektverwaltung WHERE ID = @p0", parStrukId)
        If l.Count = 0 OrElse IsDBNull(l(0)("STRUKTURBEZ")) Then Return ""
        Return l(0)("STRUKTURBEZ").ToString
    End Function

    ''' <summary>Text of an order row: "17.2   Rohbau", with the firm's search name when parMitFirma.</summary>
    Friend Function get_KoMa_AuftragNodeBez(ByVal parAufNr As String, ByVal parUntNr As String, ByVal parAufBez As String,
                                            ByVal parSuchname As String, ByVal parMitFirma As Boolean) As String
        Dim s As String = parAufNr & "." & parUntNr & "   " & parAufBez
        If parMitFirma AndAlso parSuchname <> "" Then s &= "   (" & parSuchname & ")"
        Return s
    End Function

    ''' <summary>
    ''' The project last worked on, as the suite's programs record it in the ini section [LastProjekt]:
    ''' BPId ("ID_" and Projekt.ID, or a ProNr), TabName, FormId and CalledFrom (date).
    ''' </summary>
    Friend Sub WriteReadLastProjekt(ByRef parLastBPId As String, ByRef parTimeUp As Boolean, ByRef parTabName As String,
                                    ByRef parFormId As Integer, ByRef parCalledFrom As Date)
        parLastBPId = Bechwin_Eintrag("LastProjekt", "BPId", "")
        parTabName = Bechwin_Eintrag("LastProjekt", "TabName", "")
        parFormId = CInt(Val(Bechwin_Eintrag("LastProjekt", "FormId", "0")))
        Date.TryParse(Bechwin_Eintrag("LastProjekt", "CalledFrom", ""), parCalledFrom)
        parTimeUp = False
    End Sub

End Module
