' Maps one row of the BKBNetDetail table. KoID ties each row to a BKBNet row, and ParentID ties it
' to another row of this same table, so rows form a tree under one header. Menge and the five
' Decimal price columns keep the assigned value unrounded in a private field and round it only on
' read, using per-instance digit counts. Changing a digit count later therefore changes what is
' read without losing precision. EPFaktor and EPZuschlag derive values from EP and GPSchaetz when
' they are zero, so EP, GPSchaetz and EPFaktor must be assigned before EPZuschlag. Unlike BKBNet,
' FullDatabaseName starts as Nothing and must be set by the caller.
Imports Qualevia.Allgemein.DB
Imports Qualevia.Allgemein.Collections
Imports System.Security.Cryptography

Imports BPCore.Enumerations
Imports BPCore.Interfaces
Imports BPCore.Encryption


<IsSingleDBObjAttribute>
Public Class cBaseBKBNetDetail
    Inherits SingleDBObj


    Private Const tabName As String = "BKBNetDetail"

    Private mvarFullDatabaseName As String
    Private mvarMenge As Double
    Private mvarEP As Decimal
    Private mvarGPBudget As Decimal
    Private mvarGPSchaetz As Decimal
    Private mvarELEPreis As Decimal
    Private mvarEPFaktor As Double = 1
    Private mvarEPZuschlag As Decimal

    Public Overrides Property FullDatabaseName As String
        Get
            Return mvarFullDatabaseName
        End Get
        Set(value As String)
            ' VB compares a Nothing string as equal to an empty one. Assigning an empty string
            ' while the field is still Nothing therefore leaves it Nothing.
            If mvarFullDatabaseName <> value Then
                mvarFullDatabaseName = value
            End If
        End Set
    End Property

    Public Overrides ReadOnly Property TabellenName As String
        Get
            Return tabName
        End Get
    End Property

    ''' <summary>
    ''' These digit counts carry no IsDBFieldAttribute and feed the Math.Round calls in the getters
    ''' below. Math.Round throws ArgumentOutOfRangeException for a negative count, for a count above
    ''' 28 on the Decimal values, and for a count above 15 on Menge.
    ''' </summary>
    Public Property EPRundung As SByte = MYDigitsEP
    Public Property EPZuschlagRundung As SByte = MYDigitsEP
    Public Property ELEPreisRundung As SByte = MYDigitsEP
    Public Property GPSchaetzRundung As SByte = MYDigitsEP
    Public Property GPBudgetRundung As SByte = MYDigitsEP
    ''' <summary>
    ''' Menge rounds to three digits. With AwayFromZero, a stored 0.0625 reads as 0.063 and -0.0625
    ''' as -0.063, where banker's rounding would give 0.062.
    ''' </summary>
    Public Property MengeRundung As SByte = 3

    <IsDBFieldAttribute(IsPrimeryKey:=True, IsAutoIncrement:=True)>
    Public Property ID As Integer

    <IsDBFieldAttribute(IsSecondaryKey:=True, IsRequired:=True, IsForeignKey:=True, TableNameFK:="BKBNet", FieldNameFK:="ID")>
    Public Property KoID As Integer

    ''' <summary>
    ''' ParentID refers to an ID in this same table, which is how one detail row nests under
    ''' another.
    ''' </summary>
    <IsDBFieldAttribute(IsSecondaryKey:=True, IsRequired:=True, IsForeignKey:=True, TableNameFK:="BKBNetDetail", FieldNameFK:="ID")>
    Public Property ParentID As Integer

    'Kennung ist eine Detailbeschreibung der Zeile. Werte nach genauer Auflistung 
    'Bereich = B
    'Titel = T
    'Bauteil = U
    'Nebenleistung = N
    'Element = L
    'Stichworte = S
    'dynamischer Text (ohne Nr) = D
    'LangText = P
    'Sonderzeile (Vergleich) = Z
    'Seitenvorschub = 0
    <IsDBFieldAttribute(IsSecondaryKey:=True, IsRequired:=True, LenText:=5)>
    Public Property Kennung As String

    ''' <summary>
    ''' Nummer bzw. Position des Eintrages (Bereichs)
    ''' </summary>
    ''' <value>Typ String erklärung</value>
    <IsDBFieldAttribute(IsSecondaryKey:=True, IsRequired:=True, LenText:=255)>
    Public Property Nr As String


    ''' <summary>
    ''' Bezeichnung (Bereichs)
    ''' </summary>
    ''' <value>Typ String erklärung</value>
    ''' <returns>Typ String erklärung</returns>
    <IsDBFieldAttribute(LenText:=255)>
    Public Property Bezeichnung As String

    <IsDBFieldAttribute(LenText:=6)>
    Public Property Dimension As String

    <IsDBFieldAttribute()>
    Public Property DimIsKenngroesse As Boolean

    <IsDBFieldAttribute()>
    Public Property Menge As Double
        Get
            ' The getter returns a rounded value while the setter stores whatever it is given.
            ' Reading the value and writing it back therefore stores the rounded value and drops
            ' the extra digits.
            Return Math.Round(Me.mvarMenge, Me.MengeRundung, MidpointRounding.AwayFromZero)
        End Get
        Set(value As Double)
            Me.mvarMenge = value
        End Set
    End Property

    <IsDBFieldAttribute()>
    Public Property EP As Decimal
        Get
            ' With EPRundung at 2, a stored 1.005 reads as 1.01, while the private field still
            ' holds 1.005.
            Return Math.Round(Me.mvarEP, Me.EPRundung, MidpointRounding.AwayFromZero)
        End Get
        Set(value As Decimal)
            Me.mvarEP = value
        End Set
    End Property

    <IsDBFieldAttribute()>
    Public Property HierStufe As Integer

    <IsDBFieldAttribute()>
    Public Property Hide As Boolean

    <IsDBFieldAttribute()>
    Public Property Aktualisierung As Date

    <IsDBFieldAttribute()>
    Public Property LastUser As Integer

    <IsDBFieldAttribute()>
    Public Property VID As Integer

    <IsDBFieldAttribute(DefaultValue:=False)>
    Public Property MengeKZ As Boolean

    <IsDBFieldAttribute()>
    Public Property MWSt As Double

    <IsDBFieldAttribute(LenText:=255)>
    Public Property Bemerkung As String

    <IsDBFieldAttribute(LenText:=20)>
    Public Property FRENRTyp As String

    <IsDBFieldAttribute(IsBLOB:=True)>
    Public Property Langtext As Byte()

    <IsDBFieldAttribute(LenText:=10)>
    Public Property LBNr As String

    <IsDBFieldAttribute(LenText:=50)>
    Public Property DIN81Nr As String

    <IsDBFieldAttribute(LenText:=50)>
    Public Property DIN93Nr As String

    <IsDBFieldAttribute(LenText:=50)>
    Public Property DIN06Nr As String

    <IsDBFieldAttribute(LenText:=50)>
    Public Property AKSNr As String

    <IsDBFieldAttribute(LenText:=50)>
    Public Property TextQuelle As String

    <IsDBFieldAttribute(LenText:=10)>
    Public Property PosTyp As String

    <IsDBFieldAttribute(IsSecondaryKey:=True, IsRequired:=True)>
    Public Property LfdNr As Double

    <IsDBFieldAttribute()>
    Public Property GPBudget As Decimal
        Get
            Return Math.Round(Me.mvarGPBudget, Me.GPBudgetRundung, MidpointRounding.AwayFromZero)
        End Get
        Set(value As Decimal)
            Me.mvarGPBudget = value
        End Set
    End Property

    <IsDBFieldAttribute()>
    Public Property GPSchaetz As Decimal
        Get
            Return Math.Round(Me.mvarGPSchaetz, Me.GPSchaetzRundung, MidpointRounding.AwayFromZero)
        End Get
        Set(value As Decimal)
            Me.mvarGPSchaetz = value
        End Set
    End Property

    <IsDBFieldAttribute()>
    Public Property GPBudgetErrechnet As Boolean

    <IsDBFieldAttribute()>
    Public Property GPSchaetzErrechnet As Boolean 'neu

    ''' <summary>
    ''' Status = 0 --> ausgeblendet; vorher eBreitWertung abgeschalten
    ''' Status = 1 --> Breit wertung an (ein)
    ''' Status = 2 --> breit wertung aus (konstanter Wert oder nicht eingebundene Langtexte (airclick))
    ''' </summary>
    <IsDBFieldAttribute(DefaultValue:=0)>
    Public Property Status As Short

    <IsDBFieldAttribute()>
    Public Property TextQuelleHistory As String

    <IsDBFieldAttribute(LenText:=50)>
    Public Property DINFreiNr As String

    <IsDBFieldAttribute(IsBLOB:=True)>
    Public Property ELEPreishinweis As Byte()

    <IsDBFieldAttribute(IsBLOB:=True)>
    Public Property ELEKomplexbeschreibung As Byte()

    <IsDBFieldAttribute(IsBLOB:=True)>
    Public Property ELEHinweistext As Byte()

    <IsDBFieldAttribute(LenText:=20)>
    Public Property ELENRTyp As String

    ''' <summary>
    ''' ELEFaktor defaults to 0, while EPFaktor below defaults to 1.
    ''' </summary>
    <IsDBFieldAttribute(DefaultValue:=0)>
    Public Property ELEFaktor As Double

    <IsDBFieldAttribute(DefaultValue:=False)>
    Public Property ELEEingebunden As Boolean

    <IsDBFieldAttribute(DefaultValue:=False)>
    Public Property ELEFaktorKZ As Boolean

    <IsDBFieldAttribute()>
    Public Property ELEPreis As Decimal
        Get
            Return Math.Round(Me.mvarELEPreis, Me.ELEPreisRundung, MidpointRounding.AwayFromZero)
        End Get
        Set(value As Decimal)
            Me.mvarELEPreis = value
        End Set
    End Property

    <IsDBFieldAttribute(LenText:=50)>
    Public Property FarbeRGB As String

    <IsDBFieldAttribute(LenText:=50)>
    Public Property LVNr As String

    ''' <summary>
    ''' Standard = 1
    ''' </summary>
    <IsDBFieldAttribute(DefaultValue:=1)>
    Public Property EPFaktor As Double
        Get
            ' This getter also writes. Once both the rounded EP and the rounded GPSchaetz are
            ' positive, a stored factor of 0 is turned into 1 for good. For example, a factor set
            ' to 0 with EP 10 and GPSchaetz 50 reads 1 from then on, while with GPSchaetz 0 it
            ' stays 0.
            If Me.mvarEPFaktor = 0 AndAlso (EP > 0 And GPSchaetz > 0) Then Me.mvarEPFaktor = 1
            Return Me.mvarEPFaktor
        End Get
        Set(value As Double)
            Me.mvarEPFaktor = value
        End Set
    End Property

    <IsDBFieldAttribute(DefaultValue:=0)>
    Public Property EPFaktorKZ As Boolean

    <IsDBFieldAttribute(DefaultValue:=0)>
    Public Property EPZuschlag As Decimal
        Get
            Return Math.Round(Me.mvarEPZuschlag, Me.EPZuschlagRundung, MidpointRounding.AwayFromZero)
        End Get
        Set(value As Decimal)
            Me.mvarEPZuschlag = value
            ' A zero surcharge is replaced by the rounded EP times EPFaktor, computed in Double
            ' and converted back to Decimal, so EP 12.5 and EPFaktor 2 give 25. Reading EPFaktor
            ' here can first turn a stored 0 into 1, which makes the surcharge equal to EP. If EP
            ' is still 0 when this runs, the 0 is kept and is not recomputed when EP is set later.
            If value = 0 AndAlso (EP > 0 And EPFaktor <> 0) Then
                Me.mvarEPZuschlag = CDec(Convert.ToDouble(EP) * EPFaktor)
            End If
        End Set
    End Property

    <IsDBFieldAttribute(LenText:=50)>
    Public Property DIN18Nr As String

    <IsDBFieldAttribute()>
    Public Property Zeit_Einheit As Double

End Class
