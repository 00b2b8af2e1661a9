' Stand-in for the maker's module ModBpIniNET (suite ini file, folders, form settings).
' The ini file is the one named by the environment variable ALDETRA_INI (default: AldeTra.ini
' beside the program). Folder keys are in section [Pfade]; a relative folder is taken relative
' to the ini file's folder.
Imports System.IO

Public Module ModBpIniNET
    Private ReadOnly oSperre As New Object

    Friend Function IniDatei() As String
        Dim s As String = Environ("ALDETRA_INI")
        If s = "" Then s = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AldeTra.ini")
        Return Path.GetFullPath(s)
    End Function

    Private Function IniZeilen() As List(Of String)
        If Not File.Exists(IniDatei()) Then Return New List(Of String)
        Return File.ReadAllLines(IniDatei()).ToList()
    End Function

    Private Function IstSektion(parZeile As String, parSektion As String) As Boolean
        Dim t As String = parZeile.Trim()
        Return t.StartsWith("[") AndAlso t.EndsWith("]") AndAlso String.Equals(t.Substring(1, t.Length - 2).Trim(), parSektion, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>All entries of one section (keys without case).</summary>
    Friend Function IniSektion(parSektion As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim bDrin As Boolean = False
        SyncLock oSperre
            For Each z As String In IniZeilen()
                If z.Trim().StartsWith("[") Then
                    bDrin = IstSektion(z, parSektion)
                ElseIf bDrin AndAlso z.IndexOf("="c) > 0 Then
                    Dim v As String = z.Substring(z.IndexOf("="c) + 1).Trim()
                    If v.Length > 1 AndAlso v.StartsWith("""") AndAlso v.EndsWith("""") Then v = v.Substring(1, v.Length - 2)
                    Dim k As String = z.Substring(0, z.IndexOf("="c)).Trim()
                    If Not d.ContainsKey(k) Then d(k) = v
                End If
            Next
        End SyncLock
        Return d
    End Function

    Public Function Bechwin_Eintrag(parSektion As String, parSchluessel As String, Optional parDefault As String = "") As String
        Dim v As String = Nothing
        If IniSektion(parSektion).TryGetValue(parSchluessel, v) Then Return v
        Return parDefault
    End Function

    ''' <summary>Reads from the same ini file as Bechwin_Eintrag.</summary>
    Public Function Calletra_Eintrag(parSektion As String, parSchluessel As String, Optional parDefault As String = "") As String
        Return Bechwin_Eintrag(parSektion, parSchluessel, parDefault)
    End Function

    ''' <summary>Sets a key: replaced in place, added at the end of its section, or a new section.</summary>
    Public Sub Bechwin_Schreiben(parSektion As String, parSchluessel As String, parWert As String)
        SyncLock oSperre
            Dim l As List(Of String) = IniZeilen()
            Dim neu As String = parSchluessel & "=" & parWert
            Dim iSek As Integer = l.FindIndex(Function(z) IstSektion(z, parSektion))
            If iSek < 0 Then
                l.Add("[" & parSektion & "]")
                l.Add(neu)
            Else
                Dim iEnde As Integer = iSek
                For i As Integer = iSek + 1 To l.Count - 1
                    Dim t As String = l(i).Trim()
                    If t.StartsWith("[") Then Exit For
                    If t.IndexOf("="c) > 0 AndAlso String.Equals(t.Substring(0, t.IndexOf("="c)).Trim(), parSchluessel, StringComparison.OrdinalIgnoreCase) Then
                        l(i) = neu
                        File.WriteAllLines(IniDatei(), l)
                        Exit Sub
                    End If
                    If t <> "" Then iEnde = i
                Next
                l.Insert(iEnde + 1, neu)
            End If
            File.WriteAllLines(IniDatei(), l)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Folder of a [Pfade] key (PROGRAMM, Adressen, System, STRUKTUREN, ASCII, OBJEKT, PROJEKT …) with a
    ''' trailing separator; "" when the key is missing. The second argument changes nothing here.
    ''' </summary>
    Public Function WinPfad(parName As String, Optional parOhneMeldung As Boolean = False) As String
        Dim v As String = Bechwin_Eintrag("Pfade", parName, "")
        If v = "" Then Return ""
        v = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(IniDatei()), v.Replace("\"c, Path.DirectorySeparatorChar)))
        If Not v.EndsWith(Path.DirectorySeparatorChar) Then v &= Path.DirectorySeparatorChar
        Return v
    End Function

    ''' <summary>A new empty temporary file; the argument changes nothing here.</summary>
    Public Function GetTempFileName(parDummy As String) As String
        Return Path.GetTempFileName()
    End Function

    Public Function Left(parText As String, parLaenge As Integer) As String
        Return Strings.Left(parText, parLaenge)
    End Function

    ''' <summary>"WindowState;Left;Top;Width;Height" of the form (the normal bounds when maximized).</summary>
    Public Function BuildSettingsStringOfForm(parForm As Form) As String
        Dim r As Rectangle = If(parForm.WindowState = FormWindowState.Normal, parForm.Bounds, parForm.RestoreBounds)
        Return String.Join(";", CInt(parForm.WindowState), r.Left, r.Top, r.Width, r.Height)
    End Function

    Public Sub LoadSettingStringToForm(parForm As Form, parSettings As String)
        Dim t() As String = Split(parSettings, ";")
        If t.Length < 5 Then Exit Sub
        parForm.StartPosition = FormStartPosition.Manual
        parForm.Bounds = New Rectangle(CInt(t(1)), CInt(t(2)), CInt(t(3)), CInt(t(4)))
        If CInt(t(0)) = FormWindowState.Maximized Then parForm.WindowState = FormWindowState.Maximized
    End Sub
End Module
