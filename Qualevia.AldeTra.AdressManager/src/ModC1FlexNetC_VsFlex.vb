Imports C1.Win.C1FlexGrid.Classic

''' <summary>
''' Export and quick print of the classic grid. The classic grid is a C1FlexGrid, so both are handed to
''' ModC1FlexNet.
''' </summary>
Friend Module ModC1FlexNetC_VsFlex

    Public Sub C1FlexExportieren(parForm As Form, C1Flex As C1FlexGridClassic, parProjektDir As String, parSaveAsFileName As String,
                                 parMussFelder As String)
        C1FlexExportierenNET(parForm, C1Flex, parProjektDir, parSaveAsFileName, parMussFelder)
    End Sub

    Public Sub C1FlexSchnelldruck(parForm As Form, C1Flex As C1FlexGridClassic, parKopfzeile As String, parRowsToHideSepBySemikolon As String,
                                  parAcrobatFileName As String, parTextBeforeFlex As String, parFusszeile As String)
        C1FlexSchnelldruckNET(parForm, C1Flex, parKopfzeile, parRowsToHideSepBySemikolon, parAcrobatFileName, parTextBeforeFlex, parFusszeile)
    End Sub
End Module
