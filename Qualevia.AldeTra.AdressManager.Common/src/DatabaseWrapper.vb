Imports Qualevia.Allgemein.DB

''' <summary>SQL access to a database file, as the filter tree and the category view get it.</summary>
Public Interface IDatabase
    Function ExecuteSelectSQL(ByVal dbPath As String, ByVal sql As String) As List(Of Hashtable)
    Function ExecuteNonSelectSQL(ByVal dbPath As String, ByVal sql As String) As Integer
End Interface

''' <summary>
''' The one IDatabase of the program, on the DB engine. A SELECT gives one Hashtable per row,
''' keyed by the UPPER-CASE column name without table prefix, NULL as DBNull.Value. A statement
''' that fails is written to the debug log and gives an empty list (SELECT) or -1 (other
''' statements), so the callers' retries and "no row" branches take over. The engine opens and
''' closes the file for each statement: no connection is held between statements.
''' </summary>
Public NotInheritable Class DatabaseWrapper
    Implements IDatabase

    Public Shared ReadOnly Property Instance As New DatabaseWrapper

    Private Sub New()
    End Sub

    Public Function ExecuteSelectSQL(ByVal dbPath As String, ByVal sql As String) As List(Of Hashtable) Implements IDatabase.ExecuteSelectSQL
        Try
            Return BPDBEngine.SetUpSELECT(dbPath, sql)
        Catch ex As Exception
            Melden(ex, dbPath, sql)
            Return New List(Of Hashtable)
        End Try
    End Function

    ''' <summary>Runs INSERT, UPDATE, DELETE …; the number of rows changed, -1 on failure.</summary>
    Public Function ExecuteNonSelectSQL(ByVal dbPath As String, ByVal sql As String) As Integer Implements IDatabase.ExecuteNonSelectSQL
        Try
            Return BPDBEngine.SetUpNonSELECT(dbPath, sql)
        Catch ex As Exception
            Melden(ex, dbPath, sql)
            Return -1
        End Try
    End Function

    ''' <summary>True when the database can be opened.</summary>
    Public Function OpenDbConnection(ByVal dbPath As String) As Boolean
        Return ExecuteSelectSQL(dbPath, "SELECT 1 AS N").Count = 1
    End Function

    Public Function OpenDbConnection(ByVal db As DbPath.DatabaseEnum) As Boolean
        Return OpenDbConnection(DbPath.GetDbPath(db))
    End Function

    ''' <summary>Nothing is held open between statements, so nothing is left to close.</summary>
    Public Sub CloseDbConnection()
    End Sub

    Private Shared Sub Melden(ex As Exception, dbPath As String, sql As String)
        ProgDebugOut("DatabaseWrapper: " & ex.Message & " [" & dbPath & "] " & sql, False)
    End Sub
End Class
