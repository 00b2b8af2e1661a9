' Example: frmAuswahl, the AdressManager's (007) public selection dialog that other programs open. It lists two
' addresses (several can be marked); after OK (the tick in the tool bar) it prints the chosen RetID and RetIDs.
Imports Qualevia.AldeTra.AdressManager

Module Program
    Private Function Adresse(parID As Integer, parSuchname As String, parName As String, parOrt As String) As Hashtable
        Return New Hashtable From {{"ID", parID}, {"ADRSUCHNAME", parSuchname}, {"BEZEICHNUNG", ""}, {"NAME1", parName}, {"NAME2", ""}, {"STRASSE", ""},
                                   {"PLZ", ""}, {"ORT", parOrt}, {"TELEFON2", ""}, {"TELEFAX", ""}, {"MOBIL", ""}, {"EMAIL", ""}}
    End Function

    <STAThread>
    Sub Main()
        Dim f As New frmAuswahl With {.typeOfObjects = GetType(Common.CustomBusinessObjects.IADDRESS), .bWithMultilineSelect = True,
                                      .CollOfHashtable = New List(Of Hashtable) From {Adresse(1, "MUELLER", "Müller Bau GmbH", "München"), Adresse(2, "SCHMIDT", "Schmidt Elektro KG", "Berlin")}}
        f.ShowDialog()
        Console.WriteLine("RetID=" & f.RetID & " RetIDs=" & f.RetIDs)
    End Sub
End Module
