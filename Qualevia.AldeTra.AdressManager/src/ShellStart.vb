''' <summary>
''' The start of a document or URL ("mailto:…", "http…") by the desktop's opener. Windows' shell opens it from the start
''' info itself; Mono's shell start runs programs only (a URL fails with "file not found"), so on Unix xdg-open opens it.
''' </summary>
Friend Module ShellStart
    Friend Function ShellStartInfo(parInfo As ProcessStartInfo) As ProcessStartInfo
        If Environment.OSVersion.Platform <> PlatformID.Unix OrElse Not parInfo.UseShellExecute Then Return parInfo
        Return New ProcessStartInfo("xdg-open", """" & parInfo.FileName & """") With {.UseShellExecute = False}
    End Function
End Module
