Namespace Standalone
    ''' <summary>
    ''' Entry point of AdressManager.exe. The start properties come from the command line in this order:
    ''' Modulkennung, AdressID, DatabasePath, ViewMode, SBIDwanted, Caption (missing ones stay empty).
    ''' </summary>
    Friend Module Program
        <STAThread>
        Sub Main(ByVal args() As String)
            Dim arg = Function(i As Integer) If(i < args.Length, args(i), "")
            ApplicationStartup.ModulKennung = arg(0)
            ApplicationStartup.AdressID = arg(1)
            ApplicationStartup.DatabasePath = arg(2)
            ApplicationStartup.ViewMode = arg(3)
            ApplicationStartup.SBIDwanted = arg(4)
            ApplicationStartup.Caption = arg(5)
            ApplicationStartup.RunApplication(False)
        End Sub
    End Module
End Namespace
