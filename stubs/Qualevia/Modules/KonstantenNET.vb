' Stand-in for the maker's module KonstantenNET (suite-wide settings).
Public Module KonstantenNET
    ''' <summary>Language code of the suite: [Programm Version] Sprache (1 = German).</summary>
    Public ReadOnly Property nTransKZ As Integer
        Get
            Return CInt(Val(ModBpIniNET.Bechwin_Eintrag("Programm Version", "Sprache", "1")))
        End Get
    End Property

    ''' <summary>Decimal places of unit prices (EP).</summary>
    Public MYDigitsEP As SByte = 2
End Module
