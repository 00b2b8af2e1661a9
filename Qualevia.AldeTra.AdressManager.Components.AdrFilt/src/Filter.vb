Imports Qualevia.AldeTra.AdressManager.Common.CustomBusinessObjects.DataObjects

''' <summary>Carries the filter that FilterTree.FilterApply applies.</summary>
Public Class FilterEventArgs : Inherits EventArgs
    Public ReadOnly Property AppliedFilter As cFilterBase

    Public Sub New(ByVal filter As cFilterBase)
        AppliedFilter = filter
    End Sub
End Class

''' <summary>
''' A filter of the tree as the host's DAL runs it: SELECT * FROM SqlFromExpression WHERE SqlWhereExpression on
''' the address database; with Name "Auftragnehmer_" and no FROM, SqlWhereExpression is a whole SELECT of ADRID
''' on the project database. The host takes the SQL as text, so values stand in it as quoted literals.
''' </summary>
Public MustInherit Class cFilterBase
    Public Property Name As String
    Public MustOverride ReadOnly Property SqlWhereExpression As String

    Public Overridable ReadOnly Property SqlFromExpression As String
        Get
            Return "ADR"
        End Get
    End Property

    ''' <summary>The SELECT of the two columns that the filter yields (shown with F4).</summary>
    Public Function CreateSelectSQL(ByVal idColumn As String, ByVal nameColumn As String) As String
        If SqlFromExpression = "" Then Return SqlWhereExpression
        Return "SELECT " & idColumn & ", " & nameColumn & " FROM " & SqlFromExpression & " WHERE " & SqlWhereExpression
    End Function

    Friend Shared Function Literal(ByVal s As String) As String
        Return "'" & If(s, "").Replace("'", "''") & "'"
    End Function
End Class

''' <summary>Addresses with a colour marker: the one-letter code that the main window writes into ADR.Farbkennung.</summary>
Friend Class cColorFilter : Inherits cFilterBase
    Public Enum ColorFilterEnum
        RED
        GREEN
        BLUE
        YELLOW
        ORANGE
    End Enum

    Private ReadOnly sKennung As String

    Public Sub New(ByVal name As String, ByVal farbe As ColorFilterEnum)
        Me.Name = name
        sKennung = "RGBYO".Substring(farbe, 1)
    End Sub

    Public Overrides ReadOnly Property SqlWhereExpression As String
        Get
            Return "ADR.Farbkennung = " & Literal(sKennung)
        End Get
    End Property
End Class

''' <summary>Addresses of a main category, or of a sub category below it (Name then holds "]_UK[").</summary>
Friend Class KatFilter : Inherits cFilterBase
    Private ReadOnly sHaupt, sUnter As String

    Public Sub New(ByVal haupt As String, Optional ByVal unter As String = Nothing)
        sHaupt = haupt : sUnter = unter
        Name = "KAT[" & haupt & If(unter Is Nothing, "]", "]_UK[" & unter & "]")
    End Sub

    Public Overrides ReadOnly Property SqlFromExpression As String
        Get
            Return "ADR INNER JOIN KAT ON ADR.ID = KAT.KAT_AdrID"
        End Get
    End Property

    Public Overrides ReadOnly Property SqlWhereExpression As String
        Get
            Return "KAT.KAT_HauptKategorie = " & Literal(sHaupt) & If(sUnter Is Nothing, "", " AND KAT.KAT_UnterKategorie = " & Literal(sUnter))
        End Get
    End Property
End Class

''' <summary>Addresses taken over from AS with the given trade; without a trade all of them.</summary>
Friend Class ASadrFilter : Inherits cFilterBase
    Private ReadOnly sGewerk As String

    Public Sub New(ByVal gewerk As String)
        sGewerk = gewerk
        Name = "AS[" & gewerk & "]"
    End Sub

    Public Overrides ReadOnly Property SqlWhereExpression As String
        Get
            Return If(sGewerk Is Nothing, "ADR.ASID > 0", "ADR.ASGewerk = " & Literal(sGewerk))
        End Get
    End Property
End Class

''' <summary>A project filter: its SQL selects ADRID on the project database, and the host reads it by the Name "Auftragnehmer_".</summary>
Friend Class AuftragnehmerNewSQL : Inherits cFilterBase
    Private ReadOnly sSql As String

    Public Sub New(ByVal sql As String)
        sSql = sql
        Name = "Auftragnehmer_"
    End Sub

    Public Overrides ReadOnly Property SqlFromExpression As String
        Get
            Return ""
        End Get
    End Property

    Public Overrides ReadOnly Property SqlWhereExpression As String
        Get
            Return sSql
        End Get
    End Property
End Class

''' <summary>One condition of a user filter: Feld (with table prefix ADR. or SB.) Vergleich 'Wert', joined to the one before by AND or OR.</summary>
Friend Class cKriterium
    Public Shared ReadOnly Vergleiche() As String = {"=", "<>", "LIKE", "NOT LIKE", ">", ">=", "<", "<="}
    Public Verknuepfung As String = "AND"
    Public Feld, Vergleich, Wert As String

    ''' <summary>The columns of the addresses and contact persons that a filter can test.</summary>
    Public Shared Function Felder() As String()
        Return GetType(ADDRESS).GetProperties().Select(Function(p) "ADR." & p.Name).
            Concat(GetType(Sachbearbeiter).GetProperties().Select(Function(p) "SB." & p.Name)).ToArray()
    End Function

    Public Function Sql() As String
        Return Feld & " " & Vergleich & " " & cFilterBase.Literal(Wert)
    End Function

    ''' <summary>How it is stored in Tree_Filter.Tag.</summary>
    Public Function Text() As String
        Return String.Join(vbTab, Verknuepfung, Feld, Vergleich, Wert)
    End Function

    Public Shared Function Laden(ByVal s As String) As cKriterium
        Dim t() As String = s.Split(CChar(vbTab))
        Return New cKriterium With {.Verknuepfung = t(0), .Feld = t(1), .Vergleich = t(2), .Wert = t(3)}
    End Function

    Public Function Clone() As cKriterium
        Return DirectCast(MemberwiseClone(), cKriterium)
    End Function

    Public Overrides Function ToString() As String
        Return Feld.Substring(Feld.IndexOf("."c) + 1) & " " & Vergleich & " " & Wert
    End Function
End Class

''' <summary>
''' A user filter stored in Tree_Filter: Text is its name, Tag "SFF;" or "MFF;" followed by its conditions
''' (cKriterium.Text), one a line. dbEntry is that row, brought up to date whenever it is read.
''' </summary>
Friend MustInherit Class cFeldFilterBase : Inherits cFilterBase
    Private oEntry As cDbFilterEntry

    Friend MustOverride ReadOnly Property Kriterien As IList(Of cKriterium)

    Public ReadOnly Property dbEntry As cDbFilterEntry
        Get
            If oEntry Is Nothing Then oEntry = New cDbFilterEntry(0, 0, Nothing, Nothing, Nothing)
            oEntry.Text = Name
            oEntry.Tag = If(TypeOf Me Is cSFF, "SFF;", "MFF;") & String.Join(vbLf, Kriterien.Select(Function(k) k.Text()))
            Return oEntry
        End Get
    End Property

    ''' <summary>Contact-person columns need the SB table joined.</summary>
    Public Overrides ReadOnly Property SqlFromExpression As String
        Get
            Return If(Kriterien.Any(Function(k) k.Feld.StartsWith("SB.", StringComparison.OrdinalIgnoreCase)), "ADR INNER JOIN SB ON ADR.ID = SB.SB_AdrID", "ADR")
        End Get
    End Property

    ''' <summary>The conditions in their order; the link of the first one is not used.</summary>
    Public Overrides ReadOnly Property SqlWhereExpression As String
        Get
            Dim s As String = ""
            For Each k As cKriterium In Kriterien
                s &= If(s = "", "", " " & k.Verknuepfung & " ") & k.Sql()
            Next
            Return s
        End Get
    End Property

    ''' <summary>The filter of a Tree_Filter row, or Nothing for rows that hold no filter (roots, field groups).</summary>
    Public Shared Function TryCreateFilter(ByVal entry As cDbFilterEntry) As cFeldFilterBase
        Dim teile() As String = If(entry.Tag, "").Split(New Char() {";"c}, 2)
        If teile.Length < 2 OrElse (teile(0) <> "SFF" AndAlso teile(0) <> "MFF") Then Return Nothing
        Dim k As List(Of cKriterium) = teile(1).Split(CChar(vbLf)).Select(Function(z) cKriterium.Laden(z)).ToList()
        Dim f As cFeldFilterBase = If(teile(0) = "SFF", New cSFF(k(0)), DirectCast(New cMFF(k), cFeldFilterBase))
        f.Name = entry.Text
        f.oEntry = entry
        Return f
    End Function
End Class

''' <summary>A filter on one field; the tree groups these by FilterFeldOhneTblPrefix.</summary>
Friend Class cSFF : Inherits cFeldFilterBase
    Public Property Kriterium As cKriterium

    Public Sub New(ByVal k As cKriterium)
        Kriterium = k
    End Sub

    Friend Overrides ReadOnly Property Kriterien As IList(Of cKriterium)
        Get
            Return {Kriterium}
        End Get
    End Property

    Public ReadOnly Property FilterFeld As String
        Get
            Return Kriterium.Feld
        End Get
    End Property

    Public ReadOnly Property FilterFeldOhneTblPrefix As String
        Get
            Return FilterFeld.Substring(FilterFeld.IndexOf("."c) + 1)
        End Get
    End Property

    Public Function Clone() As cSFF
        Return New cSFF(Kriterium.Clone()) With {.Name = Name}
    End Function
End Class

''' <summary>A filter of several conditions.</summary>
Friend Class cMFF : Inherits cFeldFilterBase
    Public ReadOnly Liste As List(Of cKriterium)

    Public Sub New(ByVal k As IEnumerable(Of cKriterium))
        Liste = k.ToList()
    End Sub

    Friend Overrides ReadOnly Property Kriterien As IList(Of cKriterium)
        Get
            Return Liste
        End Get
    End Property
End Class
