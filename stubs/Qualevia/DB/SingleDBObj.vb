' Stand-in for the maker's table-object base class Qualevia.Allgemein.DB.SingleDBObj and its attributes
' IsSingleDBObjAttribute / IsDBFieldAttribute: one object is one row of TabellenName in FullDatabaseName; its
' columns are the public properties marked IsDBField (named like the property).
Imports System.Reflection

Namespace Qualevia.Allgemein.DB

    <AttributeUsage(AttributeTargets.Class)>
    Public Class IsSingleDBObjAttribute
        Inherits Attribute
    End Class

    <AttributeUsage(AttributeTargets.Property)>
    Public Class IsDBFieldAttribute
        Inherits Attribute
        Public Property IsPrimeryKey As Boolean
        Public Property IsAutoIncrement As Boolean
        Public Property IsSecondaryKey As Boolean
        Public Property IsRequired As Boolean
        Public Property IsForeignKey As Boolean
        Public Property IsBLOB As Boolean
        Public Property TableNameFK As String
        Public Property FieldNameFK As String
        Public Property LenText As Integer
        Public Property DefaultValue As Object
    End Class

    Public MustInherit Class SingleDBObj

        Private mvarFullDatabaseName As String

        Public Overridable Property FullDatabaseName As String
            Get
                Return mvarFullDatabaseName
            End Get
            Set(value As String)
                mvarFullDatabaseName = value
            End Set
        End Property

        Public MustOverride ReadOnly Property TabellenName As String

        ''' <summary>When set: only these columns (key = value = UPPER name) are loaded and saved; the key always is.</summary>
        Public Property CollOfTakeFieldNames As Collection

        ''' <summary>0 = the last Laden found the row; 1 = no such row, 2 = database error (in both the key is then 0).</summary>
        Public Property LastBaseClass_LadenError As Integer

        ''' <summary>Loads the row by primary key, or by the secondary keys while the primary key is 0.</summary>
        Public Sub Laden()
            LadenIntern()
        End Sub

        Public Sub Laden_NoMsg()
            LadenIntern()
        End Sub

        ''' <summary>Updates the row of the primary key if it exists, else inserts a new row.</summary>
        Public Sub Speichern()
            If CLng(PKWert) <> 0 AndAlso CInt(Abfrage("SELECT COUNT(*) AS N FROM [" & TabellenName & "] WHERE [" & PKFeld.Name & "]=@p0", PKWert)(0)("N")) > 0 Then
                Dim f As List(Of PropertyInfo) = DBFelder(False)
                Dim werte As List(Of Object) = f.Select(Function(p) Wert(p)).ToList()
                werte.Add(PKWert)
                BPDBEngine.SetUpNonSELECT(FullDatabaseName, "UPDATE [" & TabellenName & "] SET " & String.Join(",", f.Select(Function(p, i) "[" & p.Name & "]=@p" & i)) &
                                          " WHERE [" & PKFeld.Name & "]=@p" & f.Count, werte.ToArray())
            Else
                Einfuegen()
            End If
        End Sub

        Public Sub Loeschen()
            BPDBEngine.SetUpNonSELECT(FullDatabaseName, "DELETE FROM [" & TabellenName & "] WHERE [" & PKFeld.Name & "]=@p0", PKWert)
        End Sub

        ''' <summary>Primary key of a row with the same secondary-key values (0 = none).</summary>
        Public Function Exist() As Integer
            Dim rows As List(Of Hashtable) = Abfrage("SELECT [" & PKFeld.Name & "] AS K FROM [" & TabellenName & "] WHERE " & SchluesselWhere(NebenSchluessel), NebenSchluessel.Select(Function(p) Wert(p)).ToArray())
            Return If(rows.Count = 0, 0, CInt(rows(0)("K")))
        End Function

        Public Function Clone() As Object
            Return MemberwiseClone()
        End Function

        ' ---- used by BPDBEngine ----

        Friend Function DBFelder(bMitPK As Boolean) As List(Of PropertyInfo)
            Return [GetType]().GetProperties(BindingFlags.Public Or BindingFlags.Instance).
                Where(Function(p) Attr(p) IsNot Nothing AndAlso If(Attr(p).IsPrimeryKey, bMitPK,
                    CollOfTakeFieldNames Is Nothing OrElse CollOfTakeFieldNames.Contains(p.Name.ToUpperInvariant()))).ToList()
        End Function

        Friend ReadOnly Property PKWert As Object
            Get
                Return PKFeld.GetValue(Me, Nothing)
            End Get
        End Property

        Friend Sub Fuellen(ht As Hashtable)
            For Each p As PropertyInfo In DBFelder(True)
                Dim k As String = p.Name.ToUpperInvariant()
                If Not ht.ContainsKey(k) Then Continue For
                Dim v As Object = ht(k)
                If v Is DBNull.Value Then
                    p.SetValue(Me, Nothing, Nothing)
                ElseIf p.PropertyType.IsInstanceOfType(v) Then
                    p.SetValue(Me, v, Nothing)
                Else
                    p.SetValue(Me, Convert.ChangeType(v, p.PropertyType, Globalization.CultureInfo.InvariantCulture), Nothing)
                End If
            Next
        End Sub

        ''' <summary>New row; an auto-numbered key that is 0 is left to the database and then read back.</summary>
        Friend Sub Einfuegen()
            Dim pk As PropertyInfo = PKFeld
            Dim bAuto As Boolean = Attr(pk).IsAutoIncrement AndAlso CLng(PKWert) = 0
            Dim f As List(Of PropertyInfo) = DBFelder(Not bAuto)
            Dim rows As List(Of Hashtable) = Abfrage("INSERT INTO [" & TabellenName & "] (" & String.Join(",", f.Select(Function(p) "[" & p.Name & "]")) & ") VALUES (" &
                String.Join(",", f.Select(Function(p, i) "@p" & i)) & "); SELECT last_insert_rowid() AS NEWID", f.Select(Function(p) Wert(p)).ToArray())
            If bAuto Then pk.SetValue(Me, Convert.ChangeType(rows(0)("NEWID"), pk.PropertyType), Nothing)
        End Sub

        ' ---- intern ----

        Private Sub LadenIntern()
            LastBaseClass_LadenError = 1
            Try
                Dim keys As List(Of PropertyInfo) = If(CLng(PKWert) <> 0, New List(Of PropertyInfo) From {PKFeld}, NebenSchluessel)
                Dim rows As List(Of Hashtable) = Abfrage("SELECT " & String.Join(",", DBFelder(True).Select(Function(p) "[" & p.Name & "]")) & " FROM [" & TabellenName & "] WHERE " &
                                                         SchluesselWhere(keys), keys.Select(Function(p) Wert(p)).ToArray())
                If rows.Count > 0 Then
                    Fuellen(rows(0))
                    LastBaseClass_LadenError = 0
                End If
            Catch ex As Exception
                LastBaseClass_LadenError = 2
            End Try
            If LastBaseClass_LadenError <> 0 Then PKFeld.SetValue(Me, Nothing, Nothing)
        End Sub

        Private Function Abfrage(sql As String, ParamArray werte() As Object) As List(Of Hashtable)
            Return BPDBEngine.SetUpSELECT(FullDatabaseName, sql, werte)
        End Function

        Private Shared Function Attr(p As PropertyInfo) As IsDBFieldAttribute
            Return DirectCast(p.GetCustomAttributes(GetType(IsDBFieldAttribute), True).FirstOrDefault(), IsDBFieldAttribute)
        End Function

        Private ReadOnly Property PKFeld As PropertyInfo
            Get
                Return DBFelder(True).First(Function(p) Attr(p).IsPrimeryKey)
            End Get
        End Property

        Private ReadOnly Property NebenSchluessel As List(Of PropertyInfo)
            Get
                Return DBFelder(True).Where(Function(p) Attr(p).IsSecondaryKey).ToList()
            End Get
        End Property

        Private Shared Function SchluesselWhere(keys As List(Of PropertyInfo)) As String
            If keys.Count = 0 Then Return "0=1"
            Return String.Join(" AND ", keys.Select(Function(p, i) "[" & p.Name & "]=@p" & i))
        End Function

        ''' <summary>Value to store: an unset date (01.01.0001) is NULL, as is Nothing.</summary>
        Private Function Wert(p As PropertyInfo) As Object
            Dim v As Object = p.GetValue(Me, Nothing)
            If TypeOf v Is Date AndAlso CDate(v) = Date.MinValue Then Return Nothing
            Return v
        End Function
    End Class

End Namespace
