' Stand-in for the SQL handling of the maker's DB library Qualevia.Allgemein.DB: the Jet (Access) dialect of
' the given SQL is turned into SQLite's, and SQLite values into the .NET types that Jet/OleDb returns.
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace Qualevia.Allgemein.DB

    Friend NotInheritable Class JetSql
        Private Const RO As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline

        ''' <summary>
        ''' Jet SQL to SQLite. parAttach gets the file of "INSERT INTO T IN 'file'", whose table is then ext.T.
        ''' </summary>
        Public Shared Function Translate(parSql As String, ByRef parAttach As String) As String
            Dim lits As New List(Of String)
            ' String literals ('…' and Jet's "…") become placeholders, so that no rule below touches their text.
            Dim s As String = Regex.Replace(parSql, "'((?:[^']|'')*)'|""((?:[^""]|"""")*)""",
                Function(m)
                    lits.Add(If(m.Groups(1).Success, m.Groups(1).Value.Replace("''", "'"), m.Groups(2).Value.Replace("""""", """")))
                    Return ChrW(1) & (lits.Count - 1).ToString() & ChrW(2)
                End Function)
            ' LIKE patterns: Jet wildcards * and ? are SQLite's % and _.
            For Each m As Match In Regex.Matches(s, "\bLIKE\s+\x01(\d+)\x02", RO)
                Dim i As Integer = CInt(m.Groups(1).Value)
                lits(i) = lits(i).Replace("*"c, "%"c).Replace("?"c, "_"c)
            Next
            ' Yes/No constants: True is -1 in Jet (names in brackets stay as they are).
            s = Regex.Replace(s, "\[[^\]]*\]|\b(TRUE|FALSE)\b",
                Function(m) If(m.Value.StartsWith("["), m.Value, If(m.Value.ToUpperInvariant() = "TRUE", "-1", "0")), RO)
            s = Regex.Replace(s, "^\s*DELETE\s+\*\s+FROM\b", "DELETE FROM", RO)
            Dim mi As Match = Regex.Match(s, "^\s*INSERT\s+INTO\s+(\S+)\s+IN\s+\x01(\d+)\x02", RO)
            If mi.Success Then
                parAttach = lits(CInt(mi.Groups(2).Value))
                s = "INSERT INTO ext." & mi.Groups(1).Value & s.Substring(mi.Length)
            End If
            ' INSERT INTO T SELECT a, 5 AS b …: Jet appends by name, SQLite by position, so the names become the column list.
            mi = Regex.Match(s, "^(\s*INSERT\s+INTO\s+\S+\s+)(SELECT\s+(?:DISTINCT\s+)?(.+?)\s+FROM\s.*)$", RO)
            If mi.Success AndAlso mi.Groups(3).Value.Trim() <> "*" Then
                s = mi.Groups(1).Value & "(" & String.Join(",", Regex.Split(mi.Groups(3).Value, ",(?![^()]*\))").
                    Select(Function(x) Regex.Match(x, "([\w\[\]]+)\s*$").Groups(1).Value)) & ") " & mi.Groups(2).Value
            End If
            ' UPDATE a INNER JOIN b ON c SET … WHERE w  →  UPDATE a SET … FROM b WHERE (c) AND (w)
            Dim mu As Match = Regex.Match(s, "^\s*UPDATE\s+(.+?)\s+INNER\s+JOIN\s+(.+?)\s+ON\s+(.+?)\s+SET\s+(.+?)(?:\s+WHERE\s+(.+))?$", RO)
            If mu.Success Then
                s = "UPDATE " & mu.Groups(1).Value & " SET " & mu.Groups(4).Value & " FROM " & mu.Groups(2).Value &
                    " WHERE (" & mu.Groups(3).Value & ")" & If(mu.Groups(5).Success, " AND (" & mu.Groups(5).Value & ")", "")
            End If
            ' SET targets without table prefix (SET Adr.Akt_SB_ID = …).
            mu = Regex.Match(s, "^(\s*UPDATE\s+.+?\s+SET\s+)(.+?)(\s+(?:FROM|WHERE)\s+.*)?$", RO)
            If mu.Success Then
                s = mu.Groups(1).Value & Regex.Replace(mu.Groups(2).Value, "(^|,)(\s*)[\w\[\]]+\.(?=[\w\[\]]+\s*=)", "$1$2") & mu.Groups(3).Value
            End If
            ' Jet DDL: COUNTER is an auto-numbered key, MEMO a long text.
            If Regex.IsMatch(s, "^\s*CREATE\s+TABLE\b", RO) Then
                s = Regex.Replace(s, "(?<=[(,]\s*(?:\w+|\[[^\]]+\])\s+)(COUNTER|AUTOINCREMENT)\b(\s+PRIMARY\s+KEY)?", "INTEGER PRIMARY KEY AUTOINCREMENT", RO)
                s = Regex.Replace(s, "\bMEMO\b", "TEXT", RO)
            End If
            Return Regex.Replace(s, "\x01(\d+)\x02", Function(m) "'" & lits(CInt(m.Groups(1).Value)).Replace("'", "''") & "'")
        End Function

        ''' <summary>A .NET value as SQLite stores it: Yes/No as -1/0, dates as ISO text, Nothing as NULL.</summary>
        Public Shared Function ToDb(parWert As Object) As Object
            If parWert Is Nothing Then Return DBNull.Value
            If TypeOf parWert Is Boolean Then Return If(CBool(parWert), -1, 0)
            If TypeOf parWert Is Date Then Return CDate(parWert).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
            Return parWert
        End Function

        ''' <summary>A SQLite value as the .NET type that the column's declared Access type names.</summary>
        Public Shared Function Typed(parWert As Object, parTyp As String) As Object
            Dim t As String = If(parTyp, "").ToUpperInvariant()
            If t.Contains("(") Then t = t.Substring(0, t.IndexOf("("c))
            Try
                Select Case t.Trim()
                    Case "LONG", "INTEGER", "INT", "COUNTER", "AUTOINCREMENT"
                        Dim l As Long = Convert.ToInt64(parWert, CultureInfo.InvariantCulture)
                        If l >= Integer.MinValue AndAlso l <= Integer.MaxValue Then Return CInt(l)
                        Return l
                    Case "SHORT", "SMALLINT" : Return Convert.ToInt16(parWert, CultureInfo.InvariantCulture)
                    Case "BIT" : Return CBool(parWert)
                    Case "DATETIME" : Return ToDate(parWert)
                    Case "DOUBLE", "FLOAT", "REAL" : Return Convert.ToDouble(parWert, CultureInfo.InvariantCulture)
                    Case "CURRENCY" : Return Convert.ToDecimal(parWert, CultureInfo.InvariantCulture)
                    Case "TEXT", "MEMO", "VARCHAR" : Return Convert.ToString(parWert, CultureInfo.InvariantCulture)
                End Select
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
            End Try
            Return parWert
        End Function

        Private Shared Function ToDate(parWert As Object) As Object
            If TypeOf parWert Is String Then
                Dim s As String = CStr(parWert), d As Date
                ' ISO as written here, else a date that the given SQL wrote as a locale string (Now.ToString).
                If Date.TryParseExact(s, {"yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-dd HH:mm:ss.FFFFFFF"}, CultureInfo.InvariantCulture, DateTimeStyles.None, d) OrElse
                   Date.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, d) OrElse
                   Date.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
                Return parWert
            End If
            Return Date.FromOADate(Convert.ToDouble(parWert, CultureInfo.InvariantCulture))
        End Function
    End Class

End Namespace
