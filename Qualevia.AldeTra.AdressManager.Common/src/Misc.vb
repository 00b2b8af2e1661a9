Namespace Misc
    ''' <summary>
    ''' A row of the postcode/town lists. Positional: the list of towns passes (Ort, PLZ) and the
    ''' list of postcodes (PLZ, Ort), so the first column always holds what the list is sorted by.
    ''' </summary>
    Public Class cPLZ_Ort
        Public ReadOnly Property Ort As String
        Public ReadOnly Property PLZ As String

        Public Sub New(ByVal parSpalte1 As String, ByVal parSpalte2 As String)
            Ort = parSpalte1
            PLZ = parSpalte2
        End Sub
    End Class

    ''' <summary>A row of the bank lists; positional like cPLZ_Ort: (Bank, BLZ …) or, for the BLZ list, (BLZ, Bank …).</summary>
    Public Class cBLZ_Bank
        Public ReadOnly Property Bank As String
        Public ReadOnly Property BLZ As String
        Public ReadOnly Property BIC As String
        Public ReadOnly Property PLZ As String
        Public ReadOnly Property Ort As String
        Public ReadOnly Property Bezeichnung As String

        Public Sub New(ByVal parSpalte1 As String, ByVal parSpalte2 As String, ByVal parBIC As String, ByVal parPLZ As String, ByVal parOrt As String, ByVal parBezeichnung As String)
            Bank = parSpalte1
            BLZ = parSpalte2
            BIC = parBIC
            PLZ = parPLZ
            Ort = parOrt
            Bezeichnung = parBezeichnung
        End Sub
    End Class

    ''' <summary>A value of a default list (Titel, Abteilung, Briefanrede, Bezeichnung, SKZ1–4).</summary>
    Public Class cTitel
        Public ReadOnly Property Titel As String

        Public Sub New(ByVal parTitel As String)
            Titel = parTitel
        End Sub
    End Class

    ''' <summary>A type name of additional addresses.</summary>
    Public Class cZusAddress
        Public Property TypBezeichnung As String
    End Class

    ''' <summary>
    ''' An LV or contract of an address (a row of DAL.Fill_LV_Adress). The order of the properties
    ''' is the order of the grid columns: ProNr first, LVNr second.
    ''' </summary>
    Public Class cLV_Adress
        Public ReadOnly Property ProNr As String
        Public ReadOnly Property LVNr As String
        Public ReadOnly Property LVBezeichnung As String
        Public ReadOnly Property Anschreibedatum As Date?
        Public ReadOnly Property AngebotDatum As Date?
        Public Property VergabeDatum As Date?
        Public Property Aufsumme As Double? ' these three are emptied in the grid for a bid or a contract
        Public Property AufsummeReal As Double?
        Public ReadOnly Property Waehrung As String
        Public ReadOnly Property Kommentar As String
        Public ReadOnly Property BieterID As Integer
        Public ReadOnly Property AuftragnehmerID As Integer
        Public ReadOnly Property Suchname As String
        Public ReadOnly Property AdrID As Integer
        Public ReadOnly Property Rang As Integer

        Public Sub New(ByVal parZeile As Hashtable)
            Dim w = Function(k As String) If(IsDBNull(parZeile(k)), Nothing, parZeile(k))
            Dim d = Function(k As String) If(w(k) Is Nothing, CType(Nothing, Date?), CDate(w(k)))
            ProNr = CStr(w("PRONR"))
            LVNr = CStr(w("LVNR"))
            LVBezeichnung = CStr(w("LVBEZEICHNUNG"))
            Anschreibedatum = d("ANSCHREIBEDATUM")
            AngebotDatum = d("ANGEBOTDATUM")
            VergabeDatum = d("VERGABEDATUM")
            Aufsumme = CDbl(w("AUFSUMME"))
            AufsummeReal = CDbl(w("AUFSUMMEREAL"))
            Waehrung = CStr(w("WAEHRUNG"))
            Kommentar = CStr(w("SKOMMENTAR"))
            BieterID = CInt(w("BIETERID"))
            AuftragnehmerID = CInt(w("AUFTRAGNEHMERID"))
            Suchname = CStr(w("SUCHNAME"))
            AdrID = CInt(w("ADRID"))
            Rang = CInt(w("RANG"))
        End Sub
    End Class
End Namespace
