' Maps one row of the Beschriftung table. A row holds a required original text of up to 254
' characters, the form and application names it belongs to, and up to three translated versions in
' Uebersetzt2 to Uebersetzt4. The database path starts as an empty string and nothing here fills
' it, so FullDatabaseName stays empty until a caller sets it.
Imports Qualevia.Allgemein.DB
Imports Qualevia.Allgemein.Collections
Imports System.Security.Cryptography

Imports BPCore.Enumerations
Imports BPCore.Interfaces
Imports BPCore.Encryption


<IsSingleDBObjAttribute>
Public Class cBaseBeschriftung
    Inherits SingleDBObj


    Private Const tabName As String = "Beschriftung"

    Private mvarFullDatabaseName As String = ""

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

    ''' <summary>
    ''' ID is the only column in this class marked both auto-increment and required.
    ''' </summary>
    <IsDBFieldAttribute(IsPrimeryKey:=True, IsAutoIncrement:=True, IsRequired:=True)>
    Public Property ID As Integer

    <IsDBFieldAttribute(IsSecondaryKey:=True, IsRequired:=True, LenText:=254)>
    Public Property Original As String

    <IsDBFieldAttribute(LenText:=30)>
    Public Property FormName As String

    <IsDBFieldAttribute(LenText:=30)>
    Public Property ApplicationName As String

    <IsDBFieldAttribute(LenText:=254)>
    Public Property Uebersetzt2 As String

    <IsDBFieldAttribute()>
    Public Property Aktualisierung As Date

    <IsDBFieldAttribute(LenText:=254)>
    Public Property Uebersetzt3 As String

    <IsDBFieldAttribute(LenText:=254)>
    Public Property Uebersetzt4 As String
End Class
