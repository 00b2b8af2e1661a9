' Example: the project tree dialog (004) for the StartmenueKonstante given on the command line (1100 projects,
' 3200 LVs, 4400 orders with payments, …); after OK it prints the selected row's key (OutAufrufparameter).
' The databases are found through the suite's ini (environment variable ALDETRA_INI): [Pfade] PROJEKT is the
' folder of PROJEKT.BP3DB, [Pfade] OBJEKT that of the <ProNr>.BP3OB files.
Module Program
    <STAThread>
    Sub Main(args() As String)
        Using f As New Qualevia.AldeTra.bp_ProjTreeNet.frmProjTree With {.StartmenueKonstante = If(args.Length > 0, CInt(args(0)), 1100)}
            If f.ShowDialog() = DialogResult.OK Then Console.WriteLine(f.OutAufrufparameter)
        End Using ' a dialog left to the finalizer lays out its tool strip, whose images may be finalized already
    End Sub
End Module
