' Stand-in for the maker's debug helpers (module modDebug): design-mode test, debug log, stop watches.
Imports System.IO

Public Module modDebug
    Private ReadOnly oUhren(4) As Stopwatch
    Private ReadOnly oSperre As New Object

    ''' <summary>True while a debugger is attached (the developer's design environment).</summary>
    Public Function IsDesignNET() As Boolean
        Return Debugger.IsAttached
    End Function

    ''' <summary>Appends a time-stamped line to ProgDebugOut.log in the temp folder; where that folder is missing (TMPDIR), the line is skipped.</summary>
    Public Sub ProgDebugOut(parText As String, parOptional As Boolean)
        SyncLock oSperre
            Try
                File.AppendAllText(Path.Combine(Path.GetTempPath(), "ProgDebugOut.log"), Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & " " & parText & Environment.NewLine)
            Catch ex As DirectoryNotFoundException
            End Try
        End SyncLock
    End Sub

    Private Sub StarteUhr(i As Integer)
        oUhren(i) = Stopwatch.StartNew()
    End Sub

    Private Function StoppeUhr(i As Integer) As TimeSpan
        If oUhren(i) Is Nothing Then Return TimeSpan.Zero
        oUhren(i).Stop()
        Return oUhren(i).Elapsed
    End Function

    Public Sub StartStopWatch2()
        StarteUhr(2)
    End Sub
    Public Sub StartStopWatch3()
        StarteUhr(3)
    End Sub
    Public Sub StartStopWatch4()
        StarteUhr(4)
    End Sub
    Public Function EndStopWatch2() As TimeSpan
        Return StoppeUhr(2)
    End Function
    Public Function EndStopWatch3() As TimeSpan
        Return StoppeUhr(3)
    End Function
    Public Function EndStopWatch4() As TimeSpan
        Return StoppeUhr(4)
    End Function

    ''' <summary>The duration in the unit named: "msec" gives whole milliseconds, else seconds.</summary>
    Public Function GetStringOfDuration(parDauer As TimeSpan, parEinheit As String) As String
        If LCase(parEinheit) = "msec" Then Return CLng(parDauer.TotalMilliseconds) & " msec"
        Return parDauer.TotalSeconds.ToString("0.000") & " sec"
    End Function
End Module
