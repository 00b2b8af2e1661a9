''' <summary>
''' Empty class with no members, state or behaviour.
''' </summary>
Public Class AdressManager

End Class
