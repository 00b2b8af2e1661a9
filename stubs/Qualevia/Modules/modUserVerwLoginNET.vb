' Stand-in for the maker's sign-in service (module modUserVerwLoginNET): one logged-in user (id 1),
' whose rights come from the ini section [Benutzerrechte]; whatever is not listed there is granted.
'   <Recht>=0                  denies a function right (ADR_EDIT, PROJ_SUM_SEHEN, PH_STRUKEDIT, …)
'   <Typ>:<Name>=Lesen,Schreiben,Loeschen   the rights on one object (e.g. PR:4711, AD:ADRESSEN.BP3DB)
Public Module modUserVerwLoginNET
    Private Const SEKTION As String = "Benutzerrechte"
    Private Const ALLE_RECHTE As String = "Lesen,Schreiben,Loeschen"

    Public lLoggedInUserId As Integer
    ''' <summary>Object rights "Typ:Name" → {lesen, schreiben, loeschen}.</summary>
    Public dicUserBerechtigungen As New Dictionary(Of String, Boolean())(StringComparer.OrdinalIgnoreCase)

    Public Sub LoginOkNET(parBenutzer As String)
        lLoggedInUserId = 1
    End Sub

    Public Function UserHatRechtNET(parUserId As Integer, parRecht As String, parMitMeldung As Boolean, parTitel As String) As Boolean
        Dim b As Boolean = Val(ModBpIniNET.Bechwin_Eintrag(SEKTION, parRecht, "-1")) <> 0
        If Not b AndAlso parMitMeldung Then MsgBox(Trt("Sie haben keine Berechtigung für diese Funktion."), MsgBoxStyle.Exclamation, parTitel)
        Return b
    End Function

    Private Function Rechte(parText As String) As Boolean()
        Dim s As String = UCase(parText)
        Return {InStr(s, "LESEN") > 0, InStr(s, "SCHREIBEN") > 0, InStr(s, "LOESCHEN") > 0}
    End Function

    Public Sub GetBerechtigungen(parUserId As Integer, parTyp As String, parName As String, ByRef parLesen As Boolean,
                                 ByRef parSchreiben As Boolean, ByRef parLoeschen As Boolean, parFlag As Boolean)
        Dim r() As Boolean = Rechte(ModBpIniNET.Bechwin_Eintrag(SEKTION, parTyp & ":" & parName, ALLE_RECHTE))
        parLesen = r(0) : parSchreiben = r(1) : parLoeschen = r(2)
    End Sub

    Public Function UserHatSchreibBerechtigung(parUserId As Integer, parTyp As String, parName As String) As Boolean
        Dim l, s, d As Boolean
        GetBerechtigungen(parUserId, parTyp, parName, l, s, d, False)
        Return s
    End Function

    ''' <summary>Loads the object rights of one type ("ALLE": of every type) from the ini into the dictionary.</summary>
    Public Sub Fill_dicUserBerechtigungen(parTyp As String, parOptional As Object)
        For Each kv As KeyValuePair(Of String, String) In ModBpIniNET.IniSektion(SEKTION)
            Dim p As Integer = InStr(kv.Key, ":")
            If p > 1 AndAlso (parTyp = "ALLE" OrElse UCase(Strings.Left(kv.Key, p - 1)) = UCase(parTyp)) Then
                dicUserBerechtigungen(kv.Key) = Rechte(kv.Value)
            End If
        Next
    End Sub

    Public Sub SetBerechtigungenInDic(parTyp As String, parName As String, parLesen As Boolean, parSchreiben As Boolean,
                                      parLoeschen As Boolean, parOptional As Object)
        dicUserBerechtigungen(parTyp & ":" & parName) = {parLesen, parSchreiben, parLoeschen}
    End Sub

    Private Function RechteAusDic(parTyp As String, parName As String) As Boolean()
        Dim r() As Boolean = Nothing
        If dicUserBerechtigungen.TryGetValue(parTyp & ":" & parName, r) Then Return r
        Return {True, True, True}
    End Function

    ''' <summary>Read right on the object; parNurLesen tells whether it may be read but not written.</summary>
    Public Function UserHatLeseBerechtigungFromDic(parTyp As String, parName As String, parOptional As Object, ByRef parNurLesen As Boolean) As Boolean
        Dim r() As Boolean = RechteAusDic(parTyp, parName)
        parNurLesen = r(0) AndAlso Not r(1)
        Return r(0)
    End Function

    Public Function UserHatSchreibBerechtigungFromDic(parTyp As String, parName As String, parOptional As Object) As Boolean
        Return RechteAusDic(parTyp, parName)(1)
    End Function
End Module
