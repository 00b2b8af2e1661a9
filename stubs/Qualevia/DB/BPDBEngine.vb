' Stand-in for the maker's DB engine Qualevia.Allgemein.DB.BPDBEngine. Each database file (*.BP3DB, *.BP3AD,
' *.BP3OB …) is an SQLite file at the same path (Microsoft.Data.Sqlite); the Jet SQL given to it is translated
' (JetSql), SELECT rows come back as Hashtables keyed by the UPPER-CASE column name.
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

Namespace Qualevia.Allgemein.DB

    Public Class BPDBEngine

        ''' <summary>1 = Access/Jet; this engine is not Access, so the Access-only branches of the callers stay off.</summary>
        Public Shared Function GETDBMode() As Integer
            Return 2
        End Function

        ''' <summary>Jet connections do not exist here: Nothing, and nResult 1.</summary>
        Public Shared Function getConnection(ByVal DBName As String, ByRef nResult As Integer) As OleDbConnection
            nResult = 1
            Return Nothing
        End Function

        ''' <summary>Rows of a SELECT; values of ParamArray go to @p0, @p1 …</summary>
        Public Shared Function SetUpSELECT(ByVal DBName As String, ByVal SQL As String, ParamArray Werte() As Object) As List(Of Hashtable)
            Return DirectCast(Ausfuehren(DBName, SQL, Werte, True), List(Of Hashtable))
        End Function

        ''' <summary>Runs INSERT/UPDATE/DELETE/CREATE …; returns the number of rows changed.</summary>
        Public Shared Function SetUpNonSELECT(ByVal DBName As String, ByVal SQL As String, ParamArray Werte() As Object) As Integer
            Return CInt(Ausfuehren(DBName, SQL, Werte, False))
        End Function

        Public Shared Function FieldExist(ByVal DBName As String, ByVal TabName As String, ByVal FieldName As String) As Boolean
            Return SetUpSELECT(DBName, "SELECT name FROM pragma_table_info(@p0)", TabName).
                Any(Function(h) String.Equals(CStr(h("NAME")), FieldName, StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>Index IndexName on Fields (e.g. "[ID]"); SQLite index names are per file, so the table name is put in front.</summary>
        Public Shared Sub CreateIndex(ByVal DBName As String, ByVal TabName As String, ByVal Fields As String, ByVal IndexName As String, ByVal bUnique As Boolean)
            SetUpNonSELECT(DBName, "CREATE " & If(bUnique, "UNIQUE ", "") & "INDEX IF NOT EXISTS [" & TabName & "_" & IndexName & "] ON [" & TabName & "] (" & Fields & ")")
        End Sub

        ''' <summary>Objects of ObjType (a SingleDBObj) from its table in DBName; Where and OrderBy are SQL without keyword.
        ''' The last two arguments are Nothing at every call in the repo and change nothing here.</summary>
        Public Shared Function GetObjectResultList(ByVal DBName As String, ByVal ObjType As Type, ByVal Where As String, ByVal OrderBy As String,
                                                   ByVal Reserve1 As Object, ByVal Reserve2 As Object) As List(Of SingleDBObj)
            Dim proto As SingleDBObj = DirectCast(Activator.CreateInstance(ObjType), SingleDBObj)
            Dim sql As String = "SELECT " & String.Join(",", proto.DBFelder(True).Select(Function(p) "[" & p.Name & "]")) & " FROM [" & proto.TabellenName & "]"
            If Where <> "" Then sql &= " WHERE " & Where
            If OrderBy <> "" Then sql &= " ORDER BY " & OrderBy
            Dim l As New List(Of SingleDBObj)
            For Each ht As Hashtable In SetUpSELECT(DBName, sql)
                Dim o As SingleDBObj = DirectCast(Activator.CreateInstance(ObjType), SingleDBObj)
                o.FullDatabaseName = DBName
                o.Fuellen(ht)
                l.Add(o)
            Next
            Return l
        End Function

        ''' <summary>As GetObjectResultList, in a Collection keyed "I" &amp; primary key.</summary>
        Public Shared Function GetObjectResultColl(ByVal DBName As String, ByVal ObjType As Type, ByVal Where As String, ByVal OrderBy As String,
                                                   ByVal Reserve1 As Object, ByVal Reserve2 As Object) As Collection
            Dim c As New Collection
            For Each o As SingleDBObj In GetObjectResultList(DBName, ObjType, Where, OrderBy, Reserve1, Reserve2)
                c.Add(o, "I" & CStr(o.PKWert))
            Next
            Return c
        End Function

        ''' <summary>Inserts each object as a new row of its own FullDatabaseName (the new key is written back).
        ''' bNurNeue: only objects whose key is still 0.</summary>
        Public Shared Sub InsertSingleDBObjColl(ByVal Coll As Collection, ByVal bNurNeue As Boolean)
            For Each o As SingleDBObj In Coll
                If bNurNeue AndAlso CLng(o.PKWert) <> 0 Then Continue For
                o.Einfuegen()
            Next
        End Sub

        Private Shared Function Ausfuehren(DBName As String, SQL As String, Werte() As Object, bZeilen As Boolean) As Object
            Dim sAttach As String = Nothing
            Dim s As String = JetSql.Translate(SQL, sAttach)
            Using con As SqliteConnection = Oeffnen(DBName, Regex.IsMatch(s, "^\s*CREATE\s+TABLE\b", RegexOptions.IgnoreCase))
                Using cmd As SqliteCommand = con.CreateCommand()
                    If sAttach IsNot Nothing Then
                        ' Jet's IN 'file' needs an existing database; SQLite's ATTACH would create an empty one.
                        sAttach = DateiPfad(sAttach)
                        If Not IO.File.Exists(sAttach) Then Throw New IO.FileNotFoundException("Database not found", sAttach)
                        cmd.CommandText = "ATTACH DATABASE @f AS ext"
                        cmd.Parameters.AddWithValue("@f", sAttach)
                        cmd.ExecuteNonQuery()
                        cmd.Parameters.Clear()
                    End If
                    cmd.CommandText = s
                    If Werte IsNot Nothing Then
                        For i As Integer = 0 To Werte.Length - 1
                            cmd.Parameters.AddWithValue("@p" & i, JetSql.ToDb(Werte(i)))
                        Next
                    End If
                    If Not bZeilen Then Return cmd.ExecuteNonQuery()
                    Dim l As New List(Of Hashtable)
                    Using r As SqliteDataReader = cmd.ExecuteReader()
                        While r.Read()
                            Dim ht As New Hashtable
                            For i As Integer = 0 To r.FieldCount - 1
                                Dim n As String = r.GetName(i)
                                ht(n.Substring(n.LastIndexOf("."c) + 1).ToUpperInvariant()) = If(r.IsDBNull(i), DBNull.Value, JetSql.Typed(r.GetValue(i), r.GetDataTypeName(i)))
                            Next
                            l.Add(ht)
                        End While
                    End Using
                    Return l
                End Using
            End Using
        End Function

        ''' <summary>Paths written the Windows way work on Linux too.</summary>
        Private Shared Function DateiPfad(s As String) As String
            Return If(IO.Path.DirectorySeparatorChar = "/"c, s.Replace("\"c, "/"c), s)
        End Function

        ''' <summary>Only CREATE TABLE may create a missing file; anything else on a missing file fails as with Jet.</summary>
        Private Shared Function Oeffnen(DBName As String, bAnlegen As Boolean) As SqliteConnection
            Dim cs As New SqliteConnectionStringBuilder With {.DataSource = DateiPfad(DBName), .Pooling = False,
                .Mode = If(bAnlegen, SqliteOpenMode.ReadWriteCreate, SqliteOpenMode.ReadWrite)}
            Dim con As New SqliteConnection(cs.ToString())
            con.Open()
            Return con
        End Function
    End Class

End Namespace
