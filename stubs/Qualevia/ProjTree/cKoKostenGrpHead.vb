' Stand-in for the cost-planning library's class cKoKostenGrpHead (Qualevia.AldeTra.BPBaupreisDatenNet): the
' display name of a cost-planning method (BKBNet.NachLBoderDIN).
Namespace Qualevia.AldeTra.BPBaupreisDatenNet

    Public Class cKoKostenGrpHead

        ''' <summary>"DIN06" → "DIN 276 (2006)" …; an unknown code is shown as it is.</summary>
        Public Shared Function GetAnzeigeNameFromName(ByVal parName As String) As String
            Select Case parName
                Case "AKS" : Return "AKS"
                Case "DIN06" : Return "DIN 276 (2006)"
                Case "DIN18" : Return "DIN 276 (2018)"
                Case "DIN81" : Return "DIN 276 (1981)"
                Case "DIN93" : Return "DIN 276 (1993)"
                Case "$_ELEMENTE_$" : Return "Elemente"
                Case "LB" : Return "Leistungsbereiche"
                Case Else : Return parName
            End Select
        End Function
    End Class

End Namespace
