Imports Qualevia.Allgemein.DB
Imports Qualevia.AldeTra.AdressManager.Common

''' <summary>
''' Record of the "ADR" table of an address database (main and additional addresses). The database is the
''' current address database unless FullDatabaseName is set.
''' </summary>
<IsSingleDBObjAttribute>
Public Class cBaseADR
    Inherits SingleDBObj

    ''' <summary>
    ''' The table name is fixed; only the database file differs between instances.
    ''' </summary>
    Private Const tabName As String = "ADR"

    ''' <summary>
    ''' Each new instance takes the address database path from DbPath when it is constructed, so a
    ''' record points at the current address database until FullDatabaseName is set to another file.
    ''' </summary>
    Private mvarFullDatabaseName As String = DbPath.GetDbPath(DbPath.DatabaseEnum.ADR)

    Public Overrides Property FullDatabaseName As String
        Get
            Return mvarFullDatabaseName
        End Get
        Set(value As String)
            ' VB's string <> treats Nothing and "" as equal, so assigning Nothing over "" (or ""
            ' over Nothing) leaves the field as it was; any other different value replaces it.
            If mvarFullDatabaseName <> value Then
                mvarFullDatabaseName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The engine names the table in its SQL from this property, e.g. GetObjectResultList selects
    ''' FROM [ADR].
    ''' </summary>
    Public Overrides ReadOnly Property TabellenName As String
        Get
            Return tabName
        End Get
    End Property

    ''' <summary>
    ''' Primary key set by the database: a new record keeps 0 until it is inserted, and
    ''' InsertSingleDBObjColl with bNurNeue inserts only objects whose key is still 0.
    ''' </summary>
    <IsDBFieldAttribute(IsPrimeryKey:=True, IsAutoIncrement:=True)>
    Public Property ID As Integer

    <IsDBFieldAttribute>
    Public Property Edit As Boolean

    <IsDBFieldAttribute(LenText:=20)>
    Public Property Code As String

    <IsDBFieldAttribute>
    Public Property AdrNr As Integer

    <IsDBFieldAttribute(LenText:=50)>
    Public Property Suchname As String

    <IsDBFieldAttribute(LenText:=50)>
    Public Property Bezeichnung As String

    <IsDBFieldAttribute(LenText:=80)>
    Public Property Name1 As String

    <IsDBFieldAttribute(LenText:=80)>
    Public Property Name2 As String

    <IsDBFieldAttribute(LenText:=80)>
    Public Property Strasse As String

    <IsDBFieldAttribute(LenText:=20)>
    Public Property Postfach As String

    <IsDBFieldAttribute(LenText:=30)>
    Public Property Land As String

    <IsDBFieldAttribute(LenText:=10)>
    Public Property PLZ As String

    <IsDBFieldAttribute(LenText:=50)>
    Public Property Ort As String

    <IsDBFieldAttribute(LenText:=30)>
    Public Property Telefon1 As String

    <IsDBFieldAttribute(LenText:=80)>
    Public Property Ansprechpartner As String

    <IsDBFieldAttribute(LenText:=30)>
    Public Property Telefon2 As String

    <IsDBFieldAttribute(LenText:=30)>
    Public Property Mobil As String

    <IsDBFieldAttribute(LenText:=100)>
    Public Property EMail As String

    <IsDBFieldAttribute(LenText:=100)>
    Public Property Internet As String

    <IsDBFieldAttribute(LenText:=12)>
    Public Property BLZ As String

    <IsDBFieldAttribute(LenText:=60)>
    Public Property Bank As String

    <IsDBFieldAttribute(LenText:=20)>
    Public Property Konto As String

    <IsDBFieldAttribute>
    Public Property Bankeinzug As Boolean

    <IsDBFieldAttribute(LenText:=80)>
    Public Property Briefanrede As String

    <IsDBFieldAttribute(LenText:=255)>
    Public Property Hinweis As String

    ''' <summary>
    ''' Kept as a String of up to 10 characters, unlike Aktualisierung, which is a Date.
    ''' </summary>
    <IsDBFieldAttribute(LenText:=10)>
    Public Property GebDat As String

    <IsDBFieldAttribute>
    Public Property BemerkungHoch As Boolean

    <IsDBFieldAttribute(LenText:=50)>
    Public Property SKZ1 As String

    <IsDBFieldAttribute(LenText:=50)>
    Public Property SKZ2 As String

    <IsDBFieldAttribute(LenText:=50)>
    Public Property SKZ3 As String

    <IsDBFieldAttribute(LenText:=50)>
    Public Property SKZ4 As String

    <IsDBFieldAttribute(LenText:=50)>
    Public Property dosbem As String

    ''' <summary>
    ''' A Date that was never set loads back as Date.MinValue, as IndexDatum does in the BKBNet
    ''' test.
    ''' </summary>
    <IsDBFieldAttribute>
    Public Property Aktualisierung As Date

    <IsDBFieldAttribute(LenText:=30)>
    Public Property LastUser As String

    <IsDBFieldAttribute>
    Public Property Akt_SB_ID As Integer

    <IsDBFieldAttribute(LenText:=1)>
    Public Property Farbkennung As String

    <IsDBFieldAttribute>
    Public Property ASID As Integer

    <IsDBFieldAttribute>
    Public Property ASVersion As Integer

    <IsDBFieldAttribute(LenText:=100)>
    Public Property ASGewerk As String

    <IsDBFieldAttribute(LenText:=100)>
    Public Property Feld1 As String

    <IsDBFieldAttribute(LenText:=100)>
    Public Property Feld2 As String

    <IsDBFieldAttribute(LenText:=100)>
    Public Property Feld3 As String

    <IsDBFieldAttribute(LenText:=100)>
    Public Property Feld4 As String

    <IsDBFieldAttribute(LenText:=30)>
    Public Property Telefax As String

    <IsDBFieldAttribute(LenText:=30)>
    Public Property Steuernummer As String

    <IsDBFieldAttribute>
    Public Property TypAdrID As Integer

    ''' <summary>
    ''' Unlike the other String fields here, Bemerkung_Text has no LenText.
    ''' </summary>
    <IsDBFieldAttribute>
    Public Property Bemerkung_Text As String

    <IsDBFieldAttribute(LenText:=50)>
    Public Property TypBezeichnung As String

    ''' <summary>
    ''' 34 characters is the greatest length an IBAN can have.
    ''' </summary>
    <IsDBFieldAttribute(LenText:=34)>
    Public Property IBAN As String

    ''' <summary>
    ''' 11 characters hold a full BIC; an 8-character BIC fits as well.
    ''' </summary>
    <IsDBFieldAttribute(LenText:=11)>
    Public Property BIC As String

    ''' <summary>
    ''' Stored as a BLOB, so the byte array comes back byte for byte, as the Langtext round trip in
    ''' the tests shows for another table.
    ''' </summary>
    <IsDBFieldAttribute(IsBLOB:=True)>
    Public Property Bemerkung As Byte()

End Class
