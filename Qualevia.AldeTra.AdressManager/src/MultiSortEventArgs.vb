''' <summary>
''' Event data that carries one sort string, set when the event args are created and read-only
''' afterwards.
''' </summary>
Public Class MultiSortEventArgs : Inherits EventArgs

  Private ReadOnly _SortString As String
  Public ReadOnly Property SortString As String
    Get
      Return _SortString
    End Get
  End Property

  Public Sub New(ByVal SortString As String)
    _SortString = SortString
  End Sub

End Class
