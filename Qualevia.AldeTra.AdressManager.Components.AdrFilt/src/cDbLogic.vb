Imports Qualevia.AldeTra.AdressManager.Common
Imports Qualevia.Allgemein.DB

''' <summary>
''' Database side of the filter tree. The user's filters are rows of Tree_Filter in the configuration
''' database; categories (KAT) and AS trades (ADR.ASGewerk) come from the address database, projects
''' with contractors from the project database. Reads go through InterfaceDB; statements that carry
''' values go to the DB engine with parameters, as IDatabase takes plain SQL only.
''' </summary>
Friend Class cDbLogic
    Public Shared ReadOnly dbLogic As New cDbLogic

    Public Property InterfaceDB As IDatabase

    Private ReadOnly Property ConfigDb As String
        Get
            Return DbPath.GetDbPath(DbPath.DatabaseEnum.ADRConfig)
        End Get
    End Property

    ''' <summary>Every Tree_Filter row in ID order; NULL texts give Nothing, a NULL ParentID 0.</summary>
    Public Function DbGetFilterEntries() As IList(Of cDbFilterEntry)
        Return InterfaceDB.ExecuteSelectSQL(ConfigDb, "SELECT ID, ParentID, [Key], [Text], [Tag] FROM Tree_Filter ORDER BY ID").
            Select(Function(h) New cDbFilterEntry(CInt(h("ID")), If(IsDBNull(h("PARENTID")), 0, CInt(h("PARENTID"))),
                                                  Text(h("KEY")), Text(h("TEXT")), Text(h("TAG")))).ToList()
    End Function

    ''' <summary>Inserts the row and gives e the new ID.</summary>
    Public Function DbInsertFilterEntry(ByVal e As cDbFilterEntry) As Boolean
        Try
            If BPDBEngine.SetUpNonSELECT(ConfigDb, "INSERT INTO Tree_Filter ([ParentID], [Key], [Text], [Tag]) VALUES (@p0, @p1, @p2, @p3)",
                                         e.ParentID, e.Key, e.Text, e.Tag) <> 1 Then Return False
            e.ID = CInt(BPDBEngine.SetUpSELECT(ConfigDb, "SELECT MAX(ID) AS MAXID FROM Tree_Filter")(0)("MAXID"))
            Return True
        Catch ex As Exception
            ProgDebugOut("DbInsertFilterEntry: " & ex.Message, False)
            Return False
        End Try
    End Function

    Public Function DbUpdateFilterEntry(ByVal e As cDbFilterEntry) As Boolean
        Try
            Return BPDBEngine.SetUpNonSELECT(ConfigDb, "UPDATE Tree_Filter SET [ParentID] = @p0, [Key] = @p1, [Text] = @p2, [Tag] = @p3 WHERE ID = @p4",
                                             e.ParentID, e.Key, e.Text, e.Tag, e.ID) = 1
        Catch ex As Exception
            ProgDebugOut("DbUpdateFilterEntry: " & ex.Message, False)
            Return False
        End Try
    End Function

    ''' <summary>Runs sql when it is given, otherwise deletes the rows of the listed entries.</summary>
    Public Sub DbDeleteFilterEntries(ByVal entries As List(Of cDbFilterEntry), ByVal sql As String)
        If Not String.IsNullOrEmpty(sql) Then
            InterfaceDB.ExecuteNonSelectSQL(ConfigDb, sql)
            Return
        End If
        For Each e As cDbFilterEntry In entries
            BPDBEngine.SetUpNonSELECT(ConfigDb, "DELETE FROM Tree_Filter WHERE ID = @p0", e.ID)
        Next
    End Sub

    ''' <summary>The main and sub categories given to addresses, one per pair.</summary>
    Public Function GetKategorien() As IList(Of cKAT)
        Return InterfaceDB.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR),
            "SELECT DISTINCT KAT_HauptKategorie, KAT_UnterKategorie FROM KAT WHERE KAT_HauptKategorie IS NOT NULL ORDER BY KAT_HauptKategorie, KAT_UnterKategorie").
            Select(Function(h) New cKAT With {.HauptKategorie = CStr(h("KAT_HAUPTKATEGORIE")), .UnterKategorie = Text(h("KAT_UNTERKATEGORIE"))}).ToList()
    End Function

    ''' <summary>The trades of the addresses taken over from AS.</summary>
    Public Function GetAS_GewerkNamen() As IList(Of cAS_ADR)
        Return InterfaceDB.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.ADR), "SELECT DISTINCT ASGewerk FROM ADR WHERE ASGewerk IS NOT NULL ORDER BY ASGewerk").
            Select(Function(h) New cAS_ADR With {.AS_GewerkName = CStr(h("ASGEWERK"))}).ToList()
    End Function

    ''' <summary>The projects that have contractors (ProjAdr rows of an LV), as the project filters select them.</summary>
    Public Function GetAuftragnehmer() As IList(Of cProNr_ProBez)
        Return InterfaceDB.ExecuteSelectSQL(DbPath.GetDbPath(DbPath.DatabaseEnum.Projekt),
            "SELECT DISTINCT Projekt.ID, Projekt.ProNr, Projekt.ProBez FROM Projekt INNER JOIN ProjAdr ON Projekt.ID = ProjAdr.ProjID WHERE ProjAdr.LvId > 0 ORDER BY Projekt.ProNr").
            Select(Function(h) New cProNr_ProBez With {.ProjektID = CInt(h("ID")), .ProjektNummer = Text(h("PRONR")), .ProjektBezeichnung = Text(h("PROBEZ"))}).ToList()
    End Function

    Private Shared Function Text(ByVal o As Object) As String
        Return If(IsDBNull(o), Nothing, CStr(o))
    End Function
End Class

''' <summary>A row of Tree_Filter.</summary>
Friend Class cDbFilterEntry
    Public Property ID As Integer
    Public Property ParentID As Integer
    Public Property Key As String
    Public Property Text As String
    Public Property Tag As String

    Public Sub New(ByVal ID As Integer, ByVal ParentID As Integer, ByVal Key As String, ByVal Text As String, ByVal Tag As String)
        Me.ID = ID : Me.ParentID = ParentID : Me.Key = Key : Me.Text = Text : Me.Tag = Tag
    End Sub
End Class

Friend Class cKAT
    Public Property HauptKategorie As String
    Public Property UnterKategorie As String
End Class

Friend Class cAS_ADR
    Public Property AS_GewerkName As String
End Class

Friend Class cProNr_ProBez
    Public Property ProjektID As Integer
    Public Property ProjektNummer As String
    Public Property ProjektBezeichnung As String

    Public Overrides Function ToString() As String
        Return (ProjektNummer & " " & ProjektBezeichnung).Trim()
    End Function
End Class
