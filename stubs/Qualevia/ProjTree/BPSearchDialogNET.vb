' Stand-in for the maker's search dialog library Qualevia.Allgemein.BPSearchDialogNET: a small non-modal dialog
' that finds a text in the rows of a C1FlexGrid (from the row after the current one, wrapping round) and reports
' each hit to its owner through PressedSuchen; closing it raises EndSearch.
' This assembly does not reference the grid stand-in (stubs/C1), so the grid is held as a Control and used late-bound.
Namespace Qualevia.Allgemein.BPSearchDialogNET

    Public Enum EnumMatchTyp
        BeginOfText
        Contains
    End Enum

    ''' <summary>A hit: the grid row and column.</summary>
    Public Class FoundInfo
        Public Property FlexRowIdx As Integer
        Public Property FlexCol As Integer
    End Class

    Public Class clsBPSearch

        Public Event EndSearch()
        Public Event PressedSuchen(ByVal parFound As FoundInfo, ByVal parNoMsg As Boolean)

        ''' <summary>The C1FlexGrid searched.</summary>
        Public Property FlexForSearch As Control
        Private _MatchTyp As EnumMatchTyp
        Private WithEvents _Form As Form
        Private _txtSuche As TextBox

        Public ReadOnly Property SuchBuffer As String
            Get
                Return If(_txtSuche Is Nothing, "", _txtSuche.Text)
            End Get
        End Property

        ''' <summary>
        ''' Shows the dialog for the grid parFlex (or, when it is open already, only binds it to parFlex). The text
        ''' options and flags after the title are not used by this stand-in.
        ''' </summary>
        Public Sub ShowSearchDialog(ByVal parOwner As Form, ByVal parFlex As Control, ByVal parTitel As String, ByVal parText1 As String, ByVal parText2 As String,
                                    ByVal parOpt1 As Boolean, ByVal parOpt2 As Boolean, ByVal parOpt3 As Boolean, ByVal parOpt4 As Boolean,
                                    ByVal parMatchTyp As EnumMatchTyp, ByVal parWert As Double, ByVal parOpt5 As Boolean)
            FlexForSearch = parFlex
            If _Form IsNot Nothing Then Exit Sub
            _MatchTyp = parMatchTyp
            _txtSuche = New TextBox With {.Location = New Point(8, 10), .Width = 220}
            Dim btnSuchen As New Button With {.Text = "Suchen", .Location = New Point(236, 9)}
            AddHandler btnSuchen.Click, Sub() Suchen()
            _Form = New Form With {.Text = parTitel, .ClientSize = New Size(318, 42), .FormBorderStyle = FormBorderStyle.FixedToolWindow,
                                   .StartPosition = FormStartPosition.CenterParent, .AcceptButton = btnSuchen, .ShowInTaskbar = False}
            _Form.Controls.AddRange({_txtSuche, btnSuchen})
            _Form.Show(parOwner)
        End Sub

        Public Sub EndSearchDialog()
            If _Form IsNot Nothing Then _Form.Close()
        End Sub

        Private Sub _Form_FormClosed(sender As Object, e As FormClosedEventArgs) Handles _Form.FormClosed
            _Form = Nothing
            RaiseEvent EndSearch()
        End Sub

        ''' <summary>The next row below the current one (then from the top) with a cell that matches; Nothing when none does.</summary>
        Private Sub Suchen()
            Dim g As Object = FlexForSearch
            Dim s As String = SuchBuffer.Trim
            Dim found As FoundInfo = Nothing
            If g IsNot Nothing AndAlso s <> "" Then
                Dim fix As Integer = g.Rows.Fixed, n As Integer = g.Rows.Count - fix
                For i As Integer = 1 To n
                    Dim r As Integer = fix + (Math.Max(g.Row, fix - 1) - fix + i) Mod n
                    For c As Integer = 0 To g.Cols.Count - 1
                        Dim t As String = Convert.ToString(g.GetData(r, c))
                        If If(_MatchTyp = EnumMatchTyp.BeginOfText, t.StartsWith(s, StringComparison.CurrentCultureIgnoreCase),
                              t.IndexOf(s, StringComparison.CurrentCultureIgnoreCase) >= 0) Then
                            found = New FoundInfo With {.FlexRowIdx = r, .FlexCol = c}
                            Exit For
                        End If
                    Next
                    If found IsNot Nothing Then Exit For
                Next
            End If
            RaiseEvent PressedSuchen(found, False)
        End Sub
    End Class

End Namespace
