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
            ' Mono ignores SetUnhandledExceptionMode: an error in an event handler goes to ThreadException; thrown on from
            ' there (its stack trace kept), it leaves Application.Run and ends in RunApplication's error report.
            AddHandler Application.ThreadException, Sub(s, e) Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(e.Exception).Throw()
            ApplicationStartup.RunApplication(False)
            ' The window that such an error leaves open is disposed (Mono's finalizers fail on it when the program ends).
            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList() : f.Dispose() : Next
        End Sub
    End Module
End Namespace
