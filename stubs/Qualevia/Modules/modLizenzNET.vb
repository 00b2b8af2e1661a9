' Stand-in for the maker's licence members and licence server. The licence server here refuses
' every query, so the program runs as without a licence (no student licence, no customer number).
Public Module modLizenzNET
    ''' <summary>Set by the program when it is started by a module that needs no licence check.</summary>
    Public bNO_LIZ As Boolean
    Private oLizenzServer As clsLizenzServer

    Private Function LizenzServer() As clsLizenzServer
        If oLizenzServer Is Nothing Then oLizenzServer = New clsLizenzServer
        Return oLizenzServer
    End Function

    Public Function IsStudent() As Boolean
        Return LizenzServer().Abfrage("LIZENZART") = "STUDENT"
    End Function

    Public Function GetKundenNummer() As String
        Return LizenzServer().Abfrage("KUNDENNUMMER")
    End Function

    Public Sub DestroyLicenseServer()
        oLizenzServer = Nothing
    End Sub
End Module

''' <summary>Stand-in for the licence server: it refuses every query (empty answer).</summary>
Friend Class clsLizenzServer
    Public Function Abfrage(parWas As String) As String
        Return ""
    End Function
End Class
