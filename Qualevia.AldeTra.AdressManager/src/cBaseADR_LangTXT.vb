' Configures a cBaseADR for the long-text database, restricting the taken fields to ID and
' Bemerkung, both keyed by their upper-case names.
Imports Qualevia.AldeTra.AdressManager.Common
''' <summary>
''' Instanz dieser Klasse 
''' </summary>
Public Class cBaseADR_LangTXT
    Inherits cBaseADR
    Public Sub New()
        Dim CollOfSelectedFields As New Collection
        Me.FullDatabaseName = DbPath.GetDbPath(DbPath.DatabaseEnum.LangtextDB)
        CollOfSelectedFields.Add("ID".ToUpper, "ID".ToUpper)
        CollOfSelectedFields.Add("Bemerkung".ToUpper, "Bemerkung".ToUpper)
        Me.CollOfTakeFieldNames = CollOfSelectedFields
    End Sub


End Class
