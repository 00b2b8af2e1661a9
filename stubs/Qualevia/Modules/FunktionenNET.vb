' Stand-in for the maker's module FunktionenNET (file, form and string helpers of the suite).
Imports System.IO

Public Module FunktionenNET
    ''' <summary>Backslash paths of the code as paths of this system.</summary>
    Private Function SysPfad(parPfad As String) As String
        Return If(Path.DirectorySeparatorChar = "\"c, parPfad, parPfad.Replace("\"c, Path.DirectorySeparatorChar))
    End Function

    ''' <summary>True while a debugger is attached (development environment).</summary>
    Public Function bIstEntwicklungNET() As Boolean
        Return Debugger.IsAttached
    End Function

    ''' <summary>Does the file exist? The two flags change nothing here.</summary>
    Public Function UexistNet(parDatei As String, parFlag1 As Boolean, parFlag2 As Boolean) As Boolean
        Return parDatei <> "" AndAlso File.Exists(SysPfad(parDatei))
    End Function

    ''' <summary>
    ''' Copies a file; parUeberschreiben (the 3rd flag) allows replacing an existing target.
    ''' parFehler is 0 on success, else the error number.
    ''' </summary>
    Public Sub UFileCopyNET(parQuelle As String, parZiel As String, ByRef parFehler As Integer, parFlag1 As Boolean,
                            parFlag2 As Boolean, parUeberschreiben As Boolean, parFlag4 As Boolean, parFlag5 As Boolean)
        Try
            File.Copy(SysPfad(parQuelle), SysPfad(parZiel), parUeberschreiben)
            parFehler = 0
        Catch ex As Exception
            parFehler = If(Err.Number <> 0, Err.Number, 1)
        End Try
    End Sub

    ''' <summary>Creates a missing database from its structure file in the STRUKTUREN folder.</summary>
    Public Sub DateiVorhandenOrStruktur(parDatei As String, parStrukturDatei As String)
        If UexistNet(parDatei, False, False) Then Exit Sub
        File.Copy(ModBpIniNET.WinPfad("STRUKTUREN") & parStrukturDatei, SysPfad(parDatei))
    End Sub

    ''' <summary>The file name without its folder.</summary>
    Public Function OhnePfad(parPfad As String, parFlag As Boolean) As String
        Return Mid(parPfad, InStrRev(parPfad.Replace("/"c, "\"c), "\") + 1)
    End Function

    ''' <summary>Records the last file a module worked on, for the start menu: [LastWorkFile] &lt;module&gt;=file.</summary>
    Public Sub WriteLastWorkFile(parModul As Integer, parFlag1 As Integer, parDatei As String, parFlag2 As Integer, parText As String)
        ModBpIniNET.Bechwin_Schreiben("LastWorkFile", CStr(parModul), parDatei)
    End Sub

    ''' <summary>The program in the PROGRAMM folder, or the bare name (found on PATH) when it is not there.</summary>
    Public Function GetEXEmitPfad(parExe As String) As String
        Dim s As String = ModBpIniNET.WinPfad("PROGRAMM") & parExe
        Return If(UexistNet(s, False, False), s, parExe)
    End Function

    Public Sub Form_SetTopMost(parForm As Form, parTopMost As Boolean, parFlag As Boolean)
        parForm.TopMost = parTopMost
    End Sub

    ''' <summary>Brings the form with this window handle to the front.</summary>
    Public Sub Form_SetActiveWindowThread(parHwnd As Integer)
        Dim f As Form = TryCast(Control.FromHandle(New IntPtr(parHwnd)), Form)
        If f IsNot Nothing Then f.Activate()
    End Sub

    ''' <summary>Number of projects in the project database.</summary>
    Public Function lGetProjektAnzahl() As Integer
        Dim l As List(Of Hashtable) = Qualevia.Allgemein.DB.BPDBEngine.SetUpSELECT(ModBpIniNET.WinPfad("PROJEKT") & "PROJEKT.BP3DB", "SELECT COUNT(*) AS ANZAHL FROM Projekt")
        If l Is Nothing OrElse l.Count = 0 Then Return 0
        Return CInt(l(0)("ANZAHL"))
    End Function

    ''' <summary>Replaces in the passed text itself.</summary>
    Public Sub Ersetz(ByRef parText As String, parSuch As String, parNeu As String, parVergleich As CompareMethod)
        If parText <> "" Then parText = Replace(parText, parSuch, parNeu, Compare:=parVergleich)
    End Sub

    ''' <summary>Doubles single quotes for an SQL string literal.</summary>
    Public Function SetupSqlQuotes(parText As String) As String
        Return parText.Replace("'", "''")
    End Function

    ''' <summary>
    ''' The ComponentOne stand-in draws with plain WinForms, so registering a theme means finding its
    ''' file PROGRAMM\Styles\&lt;name&gt;.c1theme.
    ''' </summary>
    Public Function RegisterTheme(parName As String) As Boolean
        Return UexistNet(ModBpIniNET.WinPfad("PROGRAMM") & "Styles\" & parName & ".c1theme", False, False)
    End Function
End Module
