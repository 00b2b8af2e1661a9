' Stand-in for the maker's module ModAllgTranNet (translation server). The program's texts are
' German and the stand-in shows them as written: no translation server exists here.
Public Module ModAllgTranNet
    Public Function Trt(parText As String) As String
        Return parText
    End Function

    ''' <summary>Leaves the form's texts as designed.</summary>
    Public Sub TransForm(parForm As Form, parOptional As Object)
    End Sub

    ''' <summary>No translation server is held, so there is nothing to release.</summary>
    Public Sub DestroyTranslateServer()
    End Sub
End Module
