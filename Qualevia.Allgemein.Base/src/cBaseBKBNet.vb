' Maps one row of the BKBNet table in the PROJEKT.BP3DB file as a SingleDBObj subclass. Each
' property tagged with IsDBFieldAttribute declares a column, with its key role, required flag,
' text length or default. The overridden FullDatabaseName and TabellenName name the file and table
' those columns belong to. The file path is built from a shared directory lookup and copied into
' each new instance, where callers may replace it before use.
Imports Qualevia.Allgemein.DB
Imports Qualevia.Allgemein.Collections
Imports System.Security.Cryptography

Imports BPCore.Enumerations
Imports BPCore.Interfaces
Imports BPCore.Encryption


<IsSingleDBObjAttribute>
Public Class cBaseBKBNet
    Inherits SingleDBObj

    ''' <summary>
    ''' Being Shared, the directory lookup runs once when the type is first initialized. Every
    ''' instance starts from that same value, even if the underlying setting changes later.
    ''' </summary>
    Private Shared _WinPfad As String = ModBpIniNET.WinPfad("PROJEKT", False)

    Private Const databaseName As String = "PROJEKT.BP3DB"
    Private Const tabName As String = "BKBNet"

    ''' <summary>
    ''' The directory and file name are joined with no separator inserted, so the path is only well
    ''' formed if WinPfad returns a directory that already ends in one.
    ''' </summary>
    Private mvarFullDatabaseName As String = _WinPfad & databaseName

    Public Overrides Property FullDatabaseName As String
        Get
            Return mvarFullDatabaseName
        End Get
        Set(value As String)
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

    <IsDBFieldAttribute(IsPrimeryKey:=True, IsAutoIncrement:=True)>
    Public Property ID As Integer

    ''' <summary>
    ''' ProjektID, NachLBoderDIN, bVergl and LfdNr are the four secondary-key columns, and all four
    ''' are required. ProjektID must match an ID in the Projekt table.
    ''' </summary>
    <IsDBFieldAttribute(IsSecondaryKey:=True, IsRequired:=True, IsForeignKey:=True, TableNameFK:="Projekt", FieldNameFK:="ID")>
    Public Property ProjektID As Integer

    <IsDBFieldAttribute(IsSecondaryKey:=True, IsRequired:=True, LenText:=20)>
    Public Property NachLBoderDIN As String

    <IsDBFieldAttribute(IsSecondaryKey:=True, IsRequired:=True)>
    Public Property bVergl As Short

    <IsDBFieldAttribute(IsSecondaryKey:=True, IsRequired:=True)>
    Public Property LfdNr As Double

    <IsDBFieldAttribute()>
    Public Property Erstellungsdatum As Date

    <IsDBFieldAttribute(LenText:=255)>
    Public Property Bezeichnung As String

    <IsDBFieldAttribute()>
    Public Property Aktualisierung As Date

    <IsDBFieldAttribute()>
    Public Property LastUser As Integer

    <IsDBFieldAttribute(DefaultValue:=False)> 'NEU
    Public Property GesGeschaetztFix As Boolean

    <IsDBFieldAttribute(DefaultValue:=False)> 'NEU
    Public Property BruttoFlag As Boolean

    <IsDBFieldAttribute()> 'NEU
    Public Property MWStLosBauFre As Double

    <IsDBFieldAttribute(LenText:=3)>
    Public Property Waehrung As String

    <IsDBFieldAttribute(DefaultValue:=False)> 'NEU
    Public Property GPBudgetGesperrt As Boolean

    <IsDBFieldAttribute()> 'NEU
    Public Property VGLSchaetzSpalten As String

    <IsDBFieldAttribute(DefaultValue:=False)> 'NEU
    Public Property PSP_Imported As Boolean

    <IsDBFieldAttribute(DefaultValue:=False)> 'NEU
    Public Property AktiveSchaetzung As Boolean

    <IsDBFieldAttribute(DefaultValue:=False)> 'NEU
    Public Property Abgeschlossen As Boolean

    <IsDBFieldAttribute()> 'NEU
    Public Property PSP_Export_Dat As Date

    ''' <summary>
    ''' Zeigt an, ob die Position in der Übersicht angezeigt werden soll (also nicht versteckt werden soll)
    ''' </summary>
    <IsDBFieldAttribute(DefaultValue:=True)>
    Public Property ShowInUebersicht As Boolean

    ''' <summary>
    ''' Hier kann beim Export-Modul eine Phase zugeordnet werden. Jeder Detailzeile/ELE kann eine Phase zugeordnet werden.
    ''' </summary>
    <IsDBFieldAttribute(DefaultValue:=0)>
    Public Property Phase As Integer

    ''' <summary>
    ''' With no value assigned, this stays at Date's default of 1 January of year 1, as do the other
    ''' Date columns of this class.
    ''' </summary>
    <IsDBFieldAttribute>
    Public Property IndexDatum As Date

End Class
