Imports Qualevia.Allgemein.DB

''' <summary>
''' Record of the "Projekt" table of the project database: the members the project tree dialog (004) uses.
''' Laden finds the row by ID, or by ProNr while ID is 0.
''' </summary>
<IsSingleDBObjAttribute>
Public Class cBaseProjekt
    Inherits SingleDBObj

    Private Shared _WinPfad As String = ModBpIniNET.WinPfad("PROJEKT", False)

    Private Const databaseName As String = "PROJEKT.BP3DB"
    Private Const tabName As String = "Projekt"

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

    <IsDBFieldAttribute(IsSecondaryKey:=True, IsRequired:=True, LenText:=50)>
    Public Property ProNr As String

End Class
