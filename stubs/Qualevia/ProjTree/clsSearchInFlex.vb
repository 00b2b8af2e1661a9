' Stand-in for the maker's grid type-ahead helper clsSearchInFlex: the typed characters (Buffer) are looked for at
' the start of the cells of the grid's current column; a second of no typing empties the buffer.
' This assembly does not reference the grid stand-in (stubs/C1), so the C1FlexGrid is held as a Control and used late-bound.
Public Class clsSearchInFlex

    Public Shared Property FlexGrid As Control
    Public Shared Property FromBeginning As Boolean
    Public Shared Property Buffer As String = ""

    Private Shared WithEvents _Timer As New Timer With {.Interval = 1000}
    Private Shared _LetzteSuche As Date

    Public Shared Sub ClearBuffer()
        Buffer = ""
    End Sub

    Public Shared Sub StartTimer()
        _Timer.Start()
    End Sub

    Public Shared Sub EndTimer()
        _Timer.Stop()
        ClearBuffer()
    End Sub

    Private Shared Sub _Timer_Tick(sender As Object, e As EventArgs) Handles _Timer.Tick
        If (Date.Now - _LetzteSuche).TotalMilliseconds >= _Timer.Interval Then ClearBuffer()
    End Sub

    ''' <summary>
    ''' First row from the current one (from the first row when parVonAnfang or FromBeginning, else wrapping round)
    ''' whose cell in the current column starts with Buffer; -1 when none does.
    ''' </summary>
    Public Shared Function Search(ByVal parVonAnfang As Boolean) As Integer
        _LetzteSuche = Date.Now
        Dim g As Object = FlexGrid
        If g Is Nothing OrElse Buffer = "" Then Return -1
        Dim fix As Integer = g.Rows.Fixed, n As Integer = g.Rows.Count - fix
        Dim start As Integer = If(parVonAnfang OrElse FromBeginning OrElse g.Row < fix, 0, g.Row - fix)
        For i As Integer = 0 To n - 1
            Dim r As Integer = fix + (start + i) Mod n
            If Convert.ToString(g.GetData(r, g.Col)).StartsWith(Buffer, StringComparison.CurrentCultureIgnoreCase) Then Return r
        Next
        Return -1
    End Function
End Class
