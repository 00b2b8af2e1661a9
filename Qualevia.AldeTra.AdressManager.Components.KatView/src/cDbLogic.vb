Imports Qualevia.AldeTra.AdressManager.Common
Imports Qualevia.Allgemein.DB

''' <summary>
''' The categories of the addresses: table KAT of the address database (a row per main category
''' with UnterKategorie "", and a row per sub category), and the category templates offered for
''' selection: table Kategorien of the defaults database (AdrVorgabe). Both are found through
''' DbPath. The statements carry values, so they run with parameters on the DB engine; InterfaceDB
''' is kept for the host.
''' </summary>
Public Class cDbLogic
    Public Shared ReadOnly dbLogic As New cDbLogic

    Public Property InterfaceDB As IDatabase

    Private Shared ReadOnly Property AdrDb As String
        Get
            Return DbPath.GetDbPath(DbPath.DatabaseEnum.Adressen)
        End Get
    End Property

    Private Shared ReadOnly Property VorgabeDb As String
        Get
            Return DbPath.GetDbPath(DbPath.DatabaseEnum.Vorgaben)
        End Get
    End Property

    ''' <summary>Main categories before their sub categories, by name; Nothing when the database can't be read.</summary>
    Public Function GetKategorienForAdrID(ByVal AdrID As Integer) As IList(Of cKAT)
        Try
            Return BPDBEngine.SetUpSELECT(AdrDb, "SELECT KAT_HauptKategorie, KAT_UnterKategorie FROM KAT WHERE KAT_AdrID = @p0 ORDER BY KAT_HauptKategorie, KAT_UnterKategorie", AdrID).
                Select(Function(h) New cKAT With {.HauptKategorie = h("KAT_HAUPTKATEGORIE").ToString, .UnterKategorie = h("KAT_UNTERKATEGORIE").ToString}).ToList
        Catch ex As Exception
            ProgDebugOut("KatView: " & ex.Message, False)
            Return Nothing
        End Try
    End Function

    ''' <summary>Assigns the main category (once) and adds it to the templates when missing.</summary>
    Public Sub SetHauptKatForAdrID(ByVal AdrID As Integer, ByVal HauptKat As String)
        SetKat(AdrID, HauptKat, "")
    End Sub

    ''' <summary>Assigns the sub category and its main category (each once), and adds both to the templates when missing.</summary>
    Public Sub SetUnterKatForAdrID(ByVal AdrID As Integer, ByVal HauptKat As String, ByVal UnterKat As String)
        SetKat(AdrID, HauptKat, "")
        SetKat(AdrID, HauptKat, UnterKat)
    End Sub

    Private Sub SetKat(ByVal AdrID As Integer, ByVal HauptKat As String, ByVal UnterKat As String)
        If Not UnterKatExistiertForAdrID(AdrID, HauptKat, UnterKat) Then
            BPDBEngine.SetUpNonSELECT(AdrDb, "INSERT INTO KAT (KAT_AdrID, KAT_HauptKategorie, KAT_UnterKategorie) VALUES (@p0, @p1, @p2)", AdrID, HauptKat, UnterKat)
        End If
        If BPDBEngine.SetUpSELECT(VorgabeDb, "SELECT ID FROM Kategorien WHERE HauptKategorie = @p0 AND UnterKategorie = @p1", HauptKat, UnterKat).Count = 0 Then
            BPDBEngine.SetUpNonSELECT(VorgabeDb, "INSERT INTO Kategorien (HauptKategorie, UnterKategorie) VALUES (@p0, @p1)", HauptKat, UnterKat)
        End If
    End Sub

    ''' <summary>Removes the main category and its sub categories from the address.</summary>
    Public Sub RemoveHauptKatForAdrID(ByVal AdrID As Integer, ByVal HauptKat As String)
        BPDBEngine.SetUpNonSELECT(AdrDb, "DELETE FROM KAT WHERE KAT_AdrID = @p0 AND KAT_HauptKategorie = @p1", AdrID, HauptKat)
    End Sub

    ''' <summary>Removes the sub category; its main category stays assigned.</summary>
    Public Sub RemoveUnterKatForAdrID(ByVal AdrID As Integer, ByVal HauptKat As String, ByVal UnterKat As String)
        BPDBEngine.SetUpNonSELECT(AdrDb, "DELETE FROM KAT WHERE KAT_AdrID = @p0 AND KAT_HauptKategorie = @p1 AND KAT_UnterKategorie = @p2", AdrID, HauptKat, UnterKat)
    End Sub

    Public Sub DeleteAllCategoriesForAdrID(ByVal AdrID As Integer)
        BPDBEngine.SetUpNonSELECT(AdrDb, "DELETE FROM KAT WHERE KAT_AdrID = @p0", AdrID)
    End Sub

    Public Function HauptKatExistiertForAdrID(ByVal AdrID As Integer, ByVal HauptKat As String) As Boolean
        Return BPDBEngine.SetUpSELECT(AdrDb, "SELECT KAT_ID FROM KAT WHERE KAT_AdrID = @p0 AND KAT_HauptKategorie = @p1", AdrID, HauptKat).Count > 0
    End Function

    Public Function UnterKatExistiertForAdrID(ByVal AdrID As Integer, ByVal HauptKat As String, ByVal UnterKat As String) As Boolean
        Return BPDBEngine.SetUpSELECT(AdrDb, "SELECT KAT_ID FROM KAT WHERE KAT_AdrID = @p0 AND KAT_HauptKategorie = @p1 AND KAT_UnterKategorie = @p2", AdrID, HauptKat, UnterKat).Count > 0
    End Function

    ''' <summary>True when no other address has this main category.</summary>
    Public Function HauptKatIsExclusivelyUsedByAdrID(ByVal AdrID As Integer, ByVal HauptKat As String) As Boolean
        Return BPDBEngine.SetUpSELECT(AdrDb, "SELECT KAT_ID FROM KAT WHERE KAT_AdrID <> @p0 AND KAT_HauptKategorie = @p1", AdrID, HauptKat).Count = 0
    End Function

    ''' <summary>Deletes the main category and its sub categories from the templates.</summary>
    Public Sub DeleteHauptKatFromAdrVorgabe(ByVal HauptKat As String)
        BPDBEngine.SetUpNonSELECT(VorgabeDb, "DELETE FROM Kategorien WHERE HauptKategorie = @p0", HauptKat)
    End Sub

    ''' <summary>
    ''' Templates not yet assigned to the address: the main categories (without "LB") when HauptKat
    ''' is Nothing, else the sub categories of HauptKat; by name.
    ''' </summary>
    Friend Function GetVorgabenForAdrID(ByVal AdrID As Integer, ByVal HauptKat As String) As List(Of String)
        Dim l As List(Of Hashtable)
        If HauptKat Is Nothing Then
            l = BPDBEngine.SetUpSELECT(VorgabeDb, "SELECT DISTINCT HauptKategorie AS KAT FROM Kategorien WHERE HauptKategorie > '' AND HauptKategorie <> @p0 ORDER BY HauptKategorie", "LB")
        Else
            l = BPDBEngine.SetUpSELECT(VorgabeDb, "SELECT DISTINCT UnterKategorie AS KAT FROM Kategorien WHERE HauptKategorie = @p0 AND UnterKategorie > '' ORDER BY UnterKategorie", HauptKat)
        End If
        Dim vorhanden As IList(Of cKAT) = If(GetKategorienForAdrID(AdrID), New List(Of cKAT))
        Return l.Select(Function(h) CStr(h("KAT"))).
            Where(Function(k) Not vorhanden.Any(Function(v) If(HauptKat Is Nothing, v.HauptKategorie = k, v.HauptKategorie = HauptKat AndAlso v.UnterKategorie = k))).ToList
    End Function
End Class

''' <summary>Lets the files of this part call the shared instance as a bare dbLogic.</summary>
Friend Module modDbLogic
    Friend ReadOnly Property dbLogic As cDbLogic
        Get
            Return cDbLogic.dbLogic
        End Get
    End Property
End Module
