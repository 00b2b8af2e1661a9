Imports Qualevia.Allgemein.DB
Imports Qualevia.AldeTra.AdressManager.Common

''' <summary>
''' Record of the "Kategorien" table (the category templates) of the default-values database.
''' </summary>
<IsSingleDBObjAttribute>
Public Class cBaseKategorien
    Inherits SingleDBObj

    Private Const tabName As String = "Kategorien"

    ''' <summary>
    ''' Each instance starts on the default-values database path from DbPath; setting
    ''' FullDatabaseName points it at another file.
    ''' </summary>
    Private mvarFullDatabaseName As String = DbPath.GetDbPath(DbPath.DatabaseEnum.Vorgaben)

    Public Overrides Property FullDatabaseName As String
        Get
            Return mvarFullDatabaseName
        End Get
        Set(value As String)
            ' String <> treats Nothing and "" alike, so switching between those two leaves the
            ' stored path unchanged.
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
    ''' Primary key set by the database; 0 on a record not yet inserted.
    ''' </summary>
    <IsDBFieldAttribute(IsPrimeryKey:=True, IsAutoIncrement:=True)>
    Public Property ID As Integer

    <IsDBFieldAttribute(LenText:=50)>
    Public Property HauptKategorie As String

    <IsDBFieldAttribute(LenText:=50)>
    Public Property UnterKategorie As String

End Class
