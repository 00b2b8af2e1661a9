Imports Qualevia.Allgemein.DB

''' <summary>
''' Record of the "Projektverwaltung" table (one level of the project hierarchy) in the project database.
''' A level's name is unique under its parent: Exist finds a row with the same StrukturBez and ParentKey.
''' </summary>
<IsSingleDBObjAttribute>
Public Class cBaseProjektverwaltung
    Inherits SingleDBObj

    Private Shared _WinPfad As String = ModBpIniNET.WinPfad("PROJEKT", False)

    Private Const databaseName As String = "PROJEKT.BP3DB"
    Private Const tabName As String = "Projektverwaltung"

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

    <IsDBFieldAttribute(IsSecondaryKey:=True, IsRequired:=True, LenText:=255)>
    Public Property StrukturBez As String

    ''' <summary>ID of the parent level; 0 for a root level.</summary>
    <IsDBFieldAttribute(IsSecondaryKey:=True, IsRequired:=True)>
    Public Property ParentKey As Integer

    <IsDBFieldAttribute()>
    Public Property StrukturTiefe As Short

    ''' <summary>Orders the levels under one parent; a Double, so a level can go between two others.</summary>
    <IsDBFieldAttribute()>
    Public Property LFDNR As Double

    <IsDBFieldAttribute(DefaultValue:=False)>
    Public Property ProjektVorhanden As Boolean

    <IsDBFieldAttribute()>
    Public Property Aktualisierung As Date

    <IsDBFieldAttribute()>
    Public Property LastUser As Integer

End Class
