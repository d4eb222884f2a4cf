Imports impress_2017

''' <summary>Start, new database, opening, and the upgrades that run when a database is opened.</summary>
Public Class StartTests

    <Fact>
    Public Sub StartWithoutSupportFileEndsWithItsMessage()
        ' An empty, newly made folder becomes XDG_CONFIG_HOME for the child process, so the
        ' program starts without any of its config files there.
        Dim config As String = NewFolder()
        ' The program runs as a separate process under mono. The path is quoted so that spaces in
        ' Bin survive, and UseShellExecute must be False for EnvironmentVariables to be set.
        Dim p As New ProcessStartInfo("mono", """" & Path.Combine(Bin, "impress_2017.exe") & """") With {.UseShellExecute = False}
        p.EnvironmentVariables("XDG_CONFIG_HOME") = config
        Using proc As Process = Process.Start(p)
            Dim found As Boolean = False
            ' Polls up to 60 times at 500 ms each, about 30 seconds in all, for a window titled
            ' "Schwerwiegender Fehler". xdotool prints one window id per line.
            For i As Integer = 1 To 60
                Dim search = Process.Start(New ProcessStartInfo("xdotool", "search --name ""Schwerwiegender Fehler""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                Dim id As String = search.StandardOutput.ReadToEnd().Trim()
                search.WaitForExit()
                ' Empty output means that no such window exists yet, so the loop sleeps and tries
                ' again.
                If id <> "" Then
                    found = True
                    ' Return is sent to the first id only, which dismisses the message. After that
                    ' the process is expected to end on its own.
                    Process.Start("xdotool", "key --window " & id.Split({vbLf}, StringSplitOptions.None)(0) & " Return").WaitForExit()
                    Exit For
                End If
                Threading.Thread.Sleep(500)
            Next
            Assert.True(found)
            ' The process has 20 seconds to exit after the message is dismissed.
            Assert.True(proc.WaitForExit(20000))
        End Using
    End Sub

    <Fact>
    Public Sub NewDatabaseIsCreatedAndOpened()
        Dim fo As foStart = Start()
        Dim file As String = NewDatabase("Neu1")
        Assert.True(IO.File.Exists(file))
        Assert.EndsWith("Neu1.accdb", fo.Text)
        Assert.Equal("Ressourcen (0)", fo.tabRes.Text)
        Assert.Equal("Bücher (0)", fo.tabBuch.Text)
        Assert.Equal("Personen (0)", fo.tabPerson.Text)
        ' The system database holds exactly one Optionen row for the new file, found by its key.
        Assert.Equal(1L, Sql(SysDb, "SELECT count(*) FROM Optionen WHERE rDbName = ?", DbKey(file)))
        ' Shown holds the texts answered during the last Answering call, so an empty list means no
        ' message box appeared.
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub DatabasesOpenFromMenuAndRecentList()
        Dim fo As foStart = Start()
        Dim a As String = NewDatabase("DbA")
        Dim b As String = NewDatabase("DbB")
        Assert.EndsWith("DbB.accdb", fo.Text)
        ' The recent list holds B first, then A.
        Answering(Sub() fo.mnDaOpenFile2.PerformClick())
        Pump()
        Assert.EndsWith("DbA.accdb", fo.Text)
        ' FileOpen1 holds the path opened most recently, so it now follows the switch back to A.
        Assert.Equal(a, Sql(SysDb, "SELECT FileOpen1 FROM FileOpen"))
        ' The path b is queued as the answer for the file dialog that the Open menu shows.
        Answering(Sub() fo.mnDaÖffnen.PerformClick(), b)
        Pump()
        Assert.EndsWith("DbB.accdb", fo.Text)
        Assert.Equal(b, Sql(SysDb, "SELECT FileOpen1 FROM FileOpen"))
    End Sub

End Class
