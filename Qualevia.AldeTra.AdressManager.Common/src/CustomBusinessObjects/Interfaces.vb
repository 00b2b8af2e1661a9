Namespace CustomBusinessObjects
    ''' <summary>An address: a row of table ADR (a main address, or an additional address when TypAdrID > 0).</summary>
    Public Interface IADDRESS
        ''' <summary>
        ''' Key of the row. The mapping test expects 1 for the single row of a fresh table, and an
        ''' SB row's SB_AdrID refers to this value.
        ''' </summary>
        Property ID As Integer
        Property Edit As Boolean
        Property Code As String
        Property AdrNr As Integer
        Property Suchname As String
        Property Bezeichnung As String
        Property Name1 As String
        Property Name2 As String
        Property Strasse As String
        Property Postfach As String
        Property Land As String
        Property PLZ As String
        Property Ort As String
        Property Telefon1 As String
        Property Ansprechpartner As String
        Property Telefon2 As String
        Property Mobil As String
        Property EMail As String
        Property Internet As String
        Property BLZ As String
        Property Bank As String
        Property Konto As String
        Property Bankeinzug As Boolean
        Property Briefanrede As String
        Property Hinweis As String
        Property GebDat As String
        Property BemerkungHoch As Boolean
        Property SKZ1 As String
        Property SKZ2 As String
        Property SKZ3 As String
        Property SKZ4 As String
        Property dosbem As String
        Property Aktualisierung As Date
        Property LastUser As String
        ''' <summary>
        ''' Holds the SB_ID of the current contact person. The list query joins ADR.Akt_SB_ID =
        ''' SB.SB_ID with a LEFT JOIN, so an address without a matching SB is still listed, with
        ''' empty SB columns.
        ''' </summary>
        Property Akt_SB_ID As Integer
        Property Farbkennung As String
        Property ASID As Integer
        Property ASVersion As Integer
        Property ASGewerk As String
        Property Feld1 As String
        Property Feld2 As String
        Property Feld3 As String
        Property Feld4 As String
        Property Telefax As String
        Property Steuernummer As String
        ''' <summary>
        ''' Zero or NULL in the table marks a main address. The list query keeps only those, so a
        ''' row with TypAdrID 1 is left out.
        ''' </summary>
        Property TypAdrID As Integer
        Property Bemerkung_Text As String
        Property TypBezeichnung As String
        Property IBAN As String
        Property BIC As String
    End Interface

    ''' <summary>A contact person (Sachbearbeiter) of an address: a row of table SB.</summary>
    Public Interface ISachbearbeiter
        Inherits INotifyPropertyChanged
        ''' <summary>
        ''' The join test requires every property name here and in IADDRESS to be a grid column of
        ''' AdrSbJoin. The names are also the column names of table SB that the list query selects.
        ''' </summary>
        Property SB_ID As Integer
        Property SB_AdrID As Integer
        Property SB_Titel As String
        Property SB_Name As String
        Property SB_Strasse As String
        Property SB_Postfach As String
        Property SB_Land As String
        Property SB_PLZ As String
        Property SB_Ort As String
        Property SB_Telefon1 As String
        Property SB_Telefon2 As String
        Property SB_Telefax As String
        Property SB_Mobil As String
        Property SB_Email As String
        Property SB_Internet As String
        Property SB_BriefAnrede As String
        Property SB_Abteilung As String
        Property SB_GebDat As String
        Property SB_Hinweis As String
        Property SB_BemerkungHoch As Boolean
    End Interface
End Namespace
