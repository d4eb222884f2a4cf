Imports impress_2017

''' <summary>The database life cycle (last database at start, close, converter, quit), the settings dialog and the help menu.</summary>
Public Class LifeCycleSettingsTests

    ''' <summary>Opens a modal form through its action and runs work on it once it shows (the work closes it).</summary>
    Private Sub InDialog(Of T As Form)(open As Action, work As Action(Of T))
        ' The timer runs on the UI thread and polls every 50 ms. The opening action blocks while
        ' the modal form's own message loop runs, and that loop still raises the ticks, so the
        ' work runs inside the dialog while open() has not yet returned.
        Dim done As Boolean = False
        Dim failure As Exception = Nothing
        Dim timer As New Timer() With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   ' Only a visible form of type T counts, so a hidden instance of
                                   ' the same type is not picked up before the dialog shows.
                                   Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                   ' The done flag keeps the work from running a second time if a
                                   ' tick that was already queued fires before the Stop below
                                   ' takes effect.
                                   If f Is Nothing OrElse done Then Return
                                   done = True
                                   timer.Stop()
                                   Try
                                       work(f)
                                   Catch ex As Exception
                                       ' An exception cannot leave the tick handler usefully, so
                                       ' it is kept and raised again after open() returns.
                                       failure = ex
                                       ' Closing the form ends its modal loop, so open() returns
                                       ' and the test fails instead of hanging on a dialog that is
                                       ' still open.
                                       f.Close()
                                   End Try
                               End Sub
        ' The timer has to start before open(), because open() does not return until the dialog is
        ' closed.
        timer.Start()
        Try
            open()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        ' The original exception is kept as the inner exception, and its message is repeated so
        ' the xUnit output shows where the failure happened.
        If failure IsNot Nothing Then Throw New Exception("In the dialog: " & failure.Message, failure)
        ' If done is still false, no visible form of type T appeared while open() ran, so the
        ' action never showed the expected dialog.
        Assert.True(done)
    End Sub

    ''' <summary>Runs an action and answers its folder dialog with the given folder.</summary>
    Private Sub InFolderDialog(open As Action, folder As String)
        ' The folder dialog under Mono is a form whose type is named DialogForm. Its tree view, OK
        ' button and owning FolderBrowserDialog are private fields, so they are reached through
        ' reflection with these flags.
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim t As New Timer() With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso x.GetType().Name = "DialogForm")
                               If f Is Nothing Then Return
                               t.Stop()
                               ' The DialogForm's private owner field holds the
                               ' FolderBrowserDialog that the code under test created, as the
                               ' CType below relies on.
                               Dim owner = f.GetType().GetField("owner", flags).GetValue(f)
                               Dim tree = owner.GetType().GetField("folderBrowserTreeView", flags).GetValue(owner)
                               ' The path is set on the tree view and on the dialog object before
                               ' OK is clicked, so the dialog returns OK with exactly the given
                               ' folder.
                               tree.GetType().GetProperty("SelectedPath").SetValue(tree, folder)
                               CType(owner, FolderBrowserDialog).SelectedPath = folder
                               CType(owner.GetType().GetField("okButton", flags).GetValue(owner), Button).PerformClick()
                           End Sub
        t.Start()
        Try
            open()
        Finally
            t.Stop()
            t.Dispose()
        End Try
    End Sub

    ''' <summary>Runs an action and cancels its file dialog.</summary>
    Private Sub Cancelling(open As Action)
        ' This works like InFolderDialog, but it only presses the dialog form's CancelButton, so
        ' the opening action sees a cancelled dialog.
        Dim t As New Timer() With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso x.GetType().Name = "DialogForm")
                               If f Is Nothing Then Return
                               t.Stop()
                               f.CancelButton.PerformClick()
                           End Sub
        t.Start()
        Try
            open()
        Finally
            t.Stop()
            t.Dispose()
        End Try
    End Sub

    ''' <summary>Opens Extra ▸ Einstellungen and runs work in the dialog, which then closes it with Beenden.</summary>
    Private Sub InSettings(work As Action(Of foOption))
        ' Start() returns the main form, and the settings dialog is opened from its menu. Beenden
        ' runs after the work, so each check made after InSettings sees what closing the dialog
        ' stored.
        InDialog(Of foOption)(Sub() Start().mnExEinstellungen.PerformClick(),
                              Sub(op)
                                  work(op)
                                  op.btEnd.PerformClick()
                              End Sub)
    End Sub

    ''' <summary>Clicks a check box until it shows the given state, as the user would.</summary>
    Private Sub Tick(box As CheckBox, value As Boolean)
        ' The box is clicked through OnClick instead of setting Checked, so its Click handlers run
        ' as they would for a user. A box already in the wanted state is left alone, so calling
        ' this twice with the same value clicks only once.
        If box.Checked <> value Then Run(box, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Leaves a box of the settings dialog: its LostFocus handler runs.</summary>
    Private Sub Leave(op As foOption, box As Control)
        ' Setting Text does not move the focus, so the handler is invoked by name. That name is
        ' the control's Name followed by "_LostFocus", and the dialog must have a method of
        ' exactly that name.
        Run(op, box.Name & "_LostFocus", box, EventArgs.Empty)
    End Sub

    ''' <summary>A column of the options row of the given database.</summary>
    Private Function Opt(db As String, column As String) As Object
        ' The column name is pasted into the SQL text, so it must be a plain column name. Only the
        ' database key is passed as a parameter.
        Return Sql(SysDb, "SELECT " & column & " FROM Optionen WHERE rDbName = ?", DbKey(db))
    End Function

    <Fact>
    Public Sub LastDatabaseReopensAtStartWhenSwitchedOn()
        ' The same main form serves the whole test. The program's start is replayed by calling its
        ' Load handler rather than by starting a new process.
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Zuletzt")
        NewResource("Predigt", "Joh 3")
        ' Starting from the unticked state makes the single click below a switch-on, whatever an
        ' earlier test left behind.
        If fo.mnDaLetzteDB.Checked Then fo.mnDaLetzteDB.PerformClick()
        Assert.False(CBool(Sql(SysDb, "SELECT LetzteDatenbankJaNein FROM FileOpen WHERE Id = 1")))
        fo.mnDaLetzteDB.PerformClick()
        Assert.True(fo.mnDaLetzteDB.Checked)
        Assert.True(CBool(Sql(SysDb, "SELECT LetzteDatenbankJaNein FROM FileOpen WHERE Id = 1")))
        ' The stored last database is the one just created, so switching the option on records the
        ' database that is open at that moment.
        Assert.Equal(db, Sql(SysDb, "SELECT LetzteDatenbank FROM FileOpen WHERE Id = 1"))

        ' The program's start (its Load) opens the last database by itself.
        fo.mnDaSchliessen.PerformClick()
        ' foStart_Load is called directly so the start logic runs on the closed window. It should
        ' open the stored last database without any message, as the next assertion shows.
        Answering(Sub() Run(fo, "foStart_Load", fo, EventArgs.Empty))
        Pump()
        Assert.Empty(Shown)
        Assert.EndsWith("Zuletzt.accdb", fo.Text)
        Assert.StartsWith("Anzahl Ressourcen: 1", fo.statRes.Text)
        Assert.True(fo.mnDaSchliessen.Enabled)

        ' A last database that is gone: the start tells so and opens nothing.
        fo.mnDaSchliessen.PerformClick()
        ' Renaming the file, instead of deleting it, lets the test put it back at the end for the
        ' other checks.
        File.Move(db, db & ".weg")
        Answering(Sub() Run(fo, "foStart_Load", fo, EventArgs.Empty))
        Assert.Contains("impress kann die zuletzt geöffnete Datei <" & db & "> nicht finden.", Shown.Single())
        Assert.Equal("impress 2022", fo.Text)
        File.Move(db & ".weg", db)
        ' The option lives in the shared system database, so it is switched off again to keep
        ' later tests from reopening this database at their start.
        Sql(SysDb, "UPDATE FileOpen SET LetzteDatenbankJaNein = 0")
    End Sub

    <Fact>
    Public Sub ClosingEmptiesTheWindowAndKeepsTheOptionsForTheNextOpen()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Schluss")
        NewResource("Brief", "Rundbrief")
        ' The distance is read back after it is set, because the split container can move the
        ' value to fit its limits. The test compares with what the control really holds, not with
        ' 420.
        fo.SplitRes.SplitterDistance = 420
        Dim distance As Integer = fo.SplitRes.SplitterDistance
        ' The SplitterMoved and tabMain_Click handlers are run by hand, since setting the distance
        ' or selecting a tab in code does not by itself go through the handlers that record these
        ' values in the options.
        Run(fo, "SplitRes_SplitterMoved", fo.SplitRes, New SplitterEventArgs(0, 0, 0, 0))
        fo.tabMain.SelectTab(1)
        Run(fo, "tabMain_Click", fo.tabMain, EventArgs.Empty)

        fo.mnDaSchliessen.PerformClick()
        Assert.Equal("impress 2022", fo.Text)
        Assert.Equal("Ressourcen (0)", fo.tabRes.Text)
        Assert.Null(fo.grRes.DataSource)
        Assert.Equal("", fo.statRes.Text)
        Assert.Equal("", fo.statPers.Text)
        Assert.False(fo.mnDaSchliessen.Enabled)
        Assert.False(fo.mnNeuRes.Enabled)
        Assert.True(fo.mnDaNeu.Enabled)
        ' The stored value comes back from the database as a Long, hence the CLng on the expected
        ' Integer.
        Assert.Equal(CLng(distance), Opt(db, "optResSplitterDistance"))
        ' With tab index 1 selected, the options row records "Buch" as the active start tab. This
        ' is what brings the tab back when the database is reopened.
        Assert.Equal("Buch", Opt(db, "coStartAktiv"))
        ' Öffnen, cancelled, opens nothing.
        Cancelling(Sub() fo.mnDaÖffnen.PerformClick())
        Assert.Equal("impress 2022", fo.Text)

        ' Another database has its own options; the closed one comes back with its own.
        NewDatabase("Anders")
        ' The freshly created database starts with its own default distance of 300, not the
        ' 420-range value of the closed one.
        Assert.Equal(300, fo.SplitRes.SplitterDistance)
        ' Anders is now the first recent entry, so entry 2 is Schluss, which should come back with
        ' its stored distance and tab.
        Answering(Sub() fo.mnDaOpenFile2.PerformClick())
        Pump()
        Assert.EndsWith("Schluss.accdb", fo.Text)
        Assert.StartsWith("Anzahl Ressourcen: 1", fo.statRes.Text)
        Assert.Equal(distance, fo.SplitRes.SplitterDistance)
        Assert.Equal(1, fo.tabMain.SelectedIndex)
    End Sub

    <Fact>
    Public Sub RecentEntryOfAMissingFileIsRemoved()
        Dim fo As foStart = Start()
        ' Creating Weg first and then Da puts Da at the top of the recent list and Weg second, so
        ' clicking entry 2 targets the deleted file.
        Dim a As String = NewDatabase("Weg")
        Dim b As String = NewDatabase("Da")
        File.Delete(a)
        Answering(Sub() fo.mnDaOpenFile2.PerformClick())
        Assert.Equal("Fehlende Datei:  Die Datei <" & a & "> kann nicht gefunden werden und wird aus der Dateiliste gelöscht.", Shown.Single())
        Assert.Equal(b, Sql(SysDb, "SELECT FileOpen1 FROM FileOpen"))
        ' The count over all eight recent columns is zero only if the missing path was removed
        ' everywhere, not just from the slot that was clicked.
        Assert.Equal(0L, Sql(SysDb, "SELECT count(*) FROM FileOpen WHERE ? IN (FileOpen1, FileOpen2, FileOpen3, FileOpen4, FileOpen5, FileOpen6, FileOpen7, FileOpen8)", a))
        Assert.EndsWith("Da.accdb", fo.mnDaOpenFile1.Text)
        Assert.DoesNotContain("Weg.accdb", fo.mnDaOpenFile2.Text)
    End Sub

    <Fact>
    Public Sub ImportClosesTheDatabaseAndStartsTheConverter()
        Dim fo As foStart = Start()
        NewDatabase("Konvert")
        ' The question is answered with No. The current database is still closed, as the two
        ' checks after the message show.
        Answering(Sub() fo.mnDaImport.PerformClick(), DialogResult.No)
        Assert.StartsWith("Datenbank-Konvertierung impress 2008:", Shown.Single())
        Assert.Equal("impress 2022", fo.Text)
        Assert.False(fo.mnDaSchliessen.Enabled)

        ' Yes starts the converter from the program folder (here the test host's).
        For Each f In {"impressConvert_2017.exe"}
            ' The converter executable is copied next to the running program, because the import
            ' starts it from Application.StartupPath.
            File.Copy(Path.Combine(Bin, f), Path.Combine(Application.StartupPath, f), True)
        Next
        Answering(Sub() fo.mnDaImport.PerformClick(), DialogResult.Yes)
        ' A non-empty id means a new window with that title appeared, apart from any windows that
        ' already matched before.
        Assert.NotEqual("", WaitForWindow("Datenbank-Konvertierung"))
        ' The converter is found through Linux's /proc. A process is killed only if its command
        ' line names the converter and the fourth field of its stat line, the parent process id,
        ' is this test process.
        For Each d In Directory.GetDirectories("/proc").Where(Function(x) IsNumeric(Path.GetFileName(x)))
            Try
                ' An IOException is ignored for processes that end while their /proc entries are
                ' being read.
                If File.ReadAllText(d & "/cmdline").Contains("impressConvert_2017.exe") AndAlso File.ReadAllText(d & "/stat").Split(" "c)(3) = CStr(Process.GetCurrentProcess().Id) Then Process.GetProcessById(CInt(Path.GetFileName(d))).Kill()
            Catch ex As IOException
            End Try
        Next
    End Sub

    ''' <summary>Runs xdotool and returns its output.</summary>
    Private Function XDo(args As String) As String
        ' Standard output is read to the end before WaitForExit, so a full output pipe cannot
        ' block the child process while the test waits for it.
        Dim p = Process.Start(New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim s As String = p.StandardOutput.ReadToEnd().Trim()
        p.WaitForExit()
        Return s
    End Function

    ''' <summary>Waits for a window of that name that is not one of the test's own; returns its id.</summary>
    Private Function WaitForWindow(name As String) As String
        ' xdotool treats the name as a pattern. The ids that already match are recorded first, so
        ' windows of the test's own forms, which share the title, are never returned.
        Dim own As String() = XDo("search --name """ & name & """").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        ' There are at most 80 tries with 250 ms between them, roughly 20 seconds, before an empty
        ' string is returned.
        For i As Integer = 1 To 80
            Dim id = XDo("search --name """ & name & """").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Except(own).FirstOrDefault()
            If id IsNot Nothing Then Return id
            Threading.Thread.Sleep(250)
        Next
        Return ""
    End Function

    <Fact>
    Public Sub QuitKeepsWindowSizeForTheNextStart()
        ' A fresh HOME and XDG_CONFIG_HOME give the started program its own configuration and its
        ' own Mono registry, so the stored window size cannot come from or leak into other runs.
        Dim home As String = NewFolder()
        Dim config As String = Path.Combine(home, ".config", "pelvoza", "impress2017")
        Directory.CreateDirectory(config)
        ' The program finds its system database and the postal-code database in this configuration
        ' folder, so both are copied there before it starts.
        For Each f In {"impress2017Sys.accdb", "impressPlzChDA.accdb"}
            File.Copy(Path.Combine(Bin, f), Path.Combine(config, f))
        Next
        Dim p As New ProcessStartInfo("mono", """" & Path.Combine(Bin, "impress_2017.exe") & """") With {.UseShellExecute = False}
        p.EnvironmentVariables("HOME") = home
        p.EnvironmentVariables("XDG_CONFIG_HOME") = Path.Combine(home, ".config")
        Using proc As Process = Process.Start(p)
            ' The pattern is anchored, so only a window titled exactly "impress 2022" matches.
            ' Nothing is excluded yet, because the test shows no such window of its own before
            ' this call.
            Dim id As String = WaitForWindow("^impress 2022$")
            Assert.NotEqual("", id)
            ' The window shows before the program's start is over, which sets its size once more: resized until the size holds.
            For i As Integer = 1 To 20
                ' --sync makes xdotool wait until the window has taken the new size. There are up
                ' to 20 tries, each with a 500 ms pause, roughly 10 seconds.
                XDo("windowsize --sync " & id & " 1400 900")
                Threading.Thread.Sleep(500)
                If XDo("getwindowgeometry " & id).Contains("1400x900") Then Exit For
            Next
            ' Alt+F4 closes the window through the normal path, as a user's quit would, and the
            ' program should exit within 20 seconds.
            Threading.Thread.Sleep(1000)
            XDo("key --window " & id & " alt+F4")
            Assert.True(proc.WaitForExit(20000))
        End Using
        ' Under Mono, values stored through the VB registry settings end up in values.xml files
        ' below ~/.mono/registry. Exactly one such file must belong to impress2017.
        Dim values As String = File.ReadAllText(Directory.GetFiles(Path.Combine(home, ".mono", "registry"), "values.xml", SearchOption.AllDirectories).Single(Function(f) f.ToLower().Contains("impress2017")))
        Assert.Contains("name=""Width""", values)

        ' The same start info is reused, so the second run sees the same HOME and therefore the
        ' registry values the first run wrote.
        Using proc As Process = Process.Start(p)
            Dim id As String = WaitForWindow("^impress 2022$")
            Assert.NotEqual("", id)
            Dim geometry As String = ""
            ' The geometry is polled up to 20 times at 250 ms, about 5 seconds, because the size
            ' may be applied only after the window first shows.
            For i As Integer = 1 To 20
                Threading.Thread.Sleep(250)
                geometry = XDo("getwindowgeometry " & id)
                If geometry.Contains("1400x900") Then Exit For
            Next
            ' The process is killed before the assertion, so a failing check does not leave the
            ' program running. Nothing has to be saved on this second run.
            proc.Kill()
            Assert.Contains("1400x900", geometry)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsShowTheStoredValuesAndKeepTheChanges()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Einstellungen")
        ' The options row and the shared FileOpen row are seeded first, so the dialog's first look
        ' can be checked against known values.
        Sql(SysDb, "UPDATE Optionen SET TageNeueEinträge = 21, optAufgabenOutlookMail = 'ich@example.org', optAufgabenOutlookJaNein = 1 WHERE rDbName = ?", DbKey(db))
        Sql(SysDb, "UPDATE FileOpen SET LöschWarnung = 1")
        Dim folder As String = NewFolder()

        InSettings(Sub(op)
                       op.tabOption.SelectedTab = op.tabAllgemein
                       ' O1: the stored settings.
                       Assert.Equal("21", op.teAllgNeu.Text)
                       Assert.True(op.chLöschWarnung.Checked)
                       Assert.Equal("ich@example.org", op.teAufgabenOutlookMail.Text)
                       Assert.True(op.chAufgabenOutlookJaNein.Checked)
                       Assert.Equal("Schweiz", op.coLand.Text)
                       Assert.Contains("alle Laufwerke", op.coSearchDrive.Items.Cast(Of String)())
                       ' O3
                       InFolderDialog(Sub() op.BtDataBase.PerformClick(), folder)
                       Assert.Equal(folder, op.TeDatabase.Text)
                       ' O4
                       op.teAllgNeu.Text = "30" : Leave(op, op.teAllgNeu)
                       op.teAllgZuletzt.Text = "7" : Leave(op, op.teAllgZuletzt)
                       op.opWriteDate.PerformClick()
                       Tick(op.chAlleAnzeigen, True)
                       ' O6
                       Tick(op.chLetzteDB, True)
                       ' Ticking the box in the dialog also ticks the main menu's option at once,
                       ' and unticking clears it again. The final state is off.
                       Assert.True(fo.mnDaLetzteDB.Checked)
                       Tick(op.chLetzteDB, False)
                       Assert.False(fo.mnDaLetzteDB.Checked)
                       Tick(op.chLöschWarnung, False)
                       Tick(op.chOptObnerelCH, True)
                       ' O9
                       Tick(op.chResAblageNr, True)
                       ' O13
                       Tick(op.chPersSortSave, True)
                       Tick(op.chPersGrTransfer, True)
                   End Sub)

        ' All checks from here on run after Beenden has closed the dialog, so they show what the
        ' dialog kept.
        Assert.Equal(folder, GetSetting("impress2017", "System", "DataBaseStandardOrdner"))
        Assert.Equal(30L, Opt(db, "TageNeueEinträge"))
        Assert.Equal(7L, Opt(db, "TageLetzteEinträge"))
        Assert.True(CBool(Opt(db, "optWriteNewDate")))
        ' optAlleAnzeigen is compared as the number 1 rather than as a Boolean.
        Assert.Equal(1L, CLng(Opt(db, "optAlleAnzeigen")))
        Assert.False(CBool(Sql(SysDb, "SELECT LöschWarnung FROM FileOpen")))
        ' vLöschWarnung is the program's in-memory copy of the delete warning. It must follow the
        ' stored column, not only the database row.
        Assert.False(vLöschWarnung)
        Assert.False(CBool(Sql(SysDb, "SELECT LetzteDatenbankJaNein FROM FileOpen")))
        Assert.True(CBool(Opt(db, "optObnerelCH")))
        Assert.True(fo.mnExImObnerel.Enabled)
        Assert.True(CBool(Opt(db, "teAblageNrAuto")))
        Assert.True(CBool(Opt(db, "optRes2Boolean")))
        Assert.Equal("True", GetSetting("impress2017", "System", "optPersGrTransfer"))

        ' O2: Esc closes as well; the next opening (after a new start) shows what was kept.
        Global.impress_2017.My.MyProject.Forms.foOption = Nothing
        InDialog(Of foOption)(Sub() fo.mnExEinstellungen.PerformClick(),
                              Sub(op)
                                  Assert.Equal("30", op.teAllgNeu.Text)
                                  Assert.True(op.opWriteDate.Checked)
                                  Assert.False(op.chLöschWarnung.Checked)
                                  Assert.True(op.chPersSortSave.Checked)
                                  Assert.True(op.chPersGrTransfer.Checked)
                                  Assert.Equal(folder, op.TeDatabase.Text)
                                  Tick(op.chPersGrTransfer, False)
                                  ' Escape goes through the form's KeyDown handler. The check
                                  ' below shows that closing this way still keeps the unticked
                                  ' value.
                                  Run(op, "foOption_KeyDown", op, New KeyEventArgs(Keys.Escape))
                              End Sub)
        Assert.Equal("False", GetSetting("impress2017", "System", "optPersGrTransfer"))
        ' The delete warning holds for every database: it is switched on again for the other tests.
        Sql(SysDb, "UPDATE FileOpen SET LöschWarnung = 1")
        ' The program's global copy is switched back on together with the database row, so both
        ' agree for later tests.
        vLöschWarnung = True
    End Sub

    <Fact>
    Public Sub PersonSettingsNamesMailsAndPostalCodes()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Personen")
        ' The person has two different display names, so the name-order options below can be told
        ' apart in the main form's name box.
        Sql(db, "INSERT INTO Personen (Name, Vorname, Ort, AnzeigeName, AnzeigeName2) VALUES ('Muster', 'Anna', 'Bern', 'Anna Muster, Bern', 'Muster Anna, Bern')")
        Dim plz As String = Path.Combine(UserFolder, "impressPlzChDA.accdb")

        ' J08: a database without a country opens the settings by itself, after a message.
        NewDatabase("Land")
        Sql(SysDb, "UPDATE Optionen SET optLand = NULL WHERE rDbName = ?", DbKey(db))
        ' Answering wraps the reopening so the message is taken in. InDialog catches the settings
        ' dialog that follows, sets Deutschland and closes it.
        InDialog(Of foOption)(Sub() Answering(Sub() fo.mnDaOpenFile2.PerformClick()),
                              Sub(op)
                                  op.tabOption.SelectedTab = op.tabPersonen
                                  op.coLand.SelectedItem = "Deutschland"
                                  op.btEnd.PerformClick()
                              End Sub)
        Pump()
        Assert.StartsWith("Fehlende Länderangabe:", Shown.Single())
        Assert.EndsWith("Personen.accdb", fo.Text)
        Assert.Equal("Deutschland", Opt(db, "optLand"))

        InSettings(Sub(op)
                       op.tabOption.SelectedTab = op.tabPersonen
                       ' O10
                       op.opVornameName.PerformClick()
                       ' Each order option changes the main form's name box at once: first name
                       ' first shows AnzeigeName, and last name first shows AnzeigeName2. The last
                       ' choice is the one stored.
                       Assert.Equal("Anna Muster, Bern", fo.coName.Text)
                       op.opNameVorname.PerformClick()
                       Assert.Equal("Muster Anna, Bern", fo.coName.Text)
                       ' O11
                       op.opMailBeruf.PerformClick()
                       op.teMailPersönlich.Text = "anna@example.org" : Leave(op, op.teMailPersönlich)
                       op.teOptAbsender.Text = "Anna Muster, Bern" : Leave(op, op.teOptAbsender)
                       ' O12: a postal code is added and deleted again.
                       op.coLand.SelectedItem = "Deutschland"
                       op.coLand.SelectedItem = "Schweiz"
                       Dim count As Integer = op.coPlz.Items.Count
                       ' The first entry is selected before new values are typed into the code and
                       ' place boxes.
                       op.coPlz.SelectedIndex = 0
                       op.tePlz.Text = "9999" : op.teOrt.Text = "Testdorf"
                       ' Saving adds the pair both to the list, as "code, place", and to the
                       ' Schweiz table of the postal-code database.
                       op.btSpeichernPlzOrt.PerformClick()
                       Assert.Contains("9999, Testdorf", op.coPlz.Items.Cast(Of String)())
                       Assert.Equal(1L, Sql(plz, "SELECT count(*) FROM Schweiz WHERE Plz = 9999 AND Ort = 'Testdorf'"))
                       ' Saving the same pair again is refused with a message and adds nothing.
                       Answering(Sub() op.btSpeichernPlzOrt.PerformClick())
                       Assert.Contains("Postleitzahl und Ort sind schon erfasst.", Shown.Single())
                       op.coPlz.SelectedItem = "9999, Testdorf"
                       op.btDelPlzOrt.PerformClick()
                       ' Deleting the selected pair brings the list back to its first count and
                       ' removes the row from the table.
                       Assert.Equal(count, op.coPlz.Items.Count)
                       Assert.Equal(0L, Sql(plz, "SELECT count(*) FROM Schweiz WHERE Plz = 9999"))
                   End Sub)

        Assert.Equal("AnzeigeName2", Opt(db, "optImpAnzeigeName"))
        Assert.True(CBool(Opt(db, "optMailBeruf")))
        Assert.Equal("anna@example.org", Opt(db, "optMailPersönlich"))
        ' The sender text ends up in the options column optResText2.
        Assert.Equal("Anna Muster, Bern", Opt(db, "optResText2"))
        Assert.Equal("Schweiz", Opt(db, "optLand"))
    End Sub

    <Fact>
    Public Sub OutlookFileAndCopySettingsAreStored()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Dateien")
        Dim other As String = NewDatabase("Ziel")
        ' Ziel was created last, so entry 2 reopens Dateien. All settings below belong to Dateien,
        ' while Ziel only serves as the copy target path.
        Answering(Sub() fo.mnDaOpenFile2.PerformClick())
        Pump()
        Dim bilder As String = NewFolder()
        Dim word As String = NewFolder()
        Dim vorlage As String = Path.Combine(word, "Brief.dotx")
        ' An empty template file is enough, because the file dialog below only needs an existing
        ' path to return.
        File.WriteAllText(vorlage, "")

        InSettings(Sub(op)
                       ' O14: no task without a mail address.
                       op.tabOption.SelectedTab = op.tabOutlook
                       op.teAufgabenOutlookMail.Text = ""
                       Tick(op.chAufgabenOutlookJaNein, True)
                       ' Moving the focus away with an empty mail address shows the message.
                       ' Afterwards the box is unticked, false is stored and the reminder group is
                       ' disabled.
                       Answering(Sub() op.teAufgabenOutlookText.Focus())
                       Assert.Contains("Die Eingabe einer Mailadresse ist zwingend nötig.", Shown.Single())
                       Assert.False(op.chAufgabenOutlookJaNein.Checked)
                       Assert.False(CBool(Opt(db, "optAufgabenOutlookJaNein")))
                       Assert.False(op.grErinnernOutlook.Enabled)
                       op.teAufgabenOutlookMail.Text = "ich@example.org"
                       ' With an address present, ticking the box holds, and the reminder group
                       ' can then be used.
                       Tick(op.chAufgabenOutlookJaNein, True)
                       Leave(op, op.teAufgabenOutlookMail)
                       Tick(op.chErinnernOutlook, True)
                       op.teAufgabenOutlookText.Text = "[impress]" : Leave(op, op.teAufgabenOutlookText)
                       ' O15, O16, O17
                       op.tabOption.SelectedTab = op.tabDatei
                       InFolderDialog(Sub() op.btOrdnerBilder.PerformClick(), bilder)
                       ' The auto-link group stays disabled until the Word template option is
                       ' ticked.
                       Assert.False(op.grBoxAutoVerknüpfung.Enabled)
                       Assert.True(op.chOptDateiWordVorlage.Enabled)
                       Tick(op.chOptDateiWordVorlage, True)
                       Assert.True(op.grBoxAutoVerknüpfung.Enabled)
                       InFolderDialog(Sub() op.btOptOrdnerWord.PerformClick(), word)
                       ' Here the string given to Answering is the answer to the file dialog, just
                       ' as at 436, where the copy target is chosen.
                       Answering(Sub() op.btOptDateiWordVorlage.PerformClick(), vorlage)
                       Tick(op.chAutoDaten, True)
                       Run(op, "teWordFileNr_GotFocus", op.teWordFileNr, EventArgs.Empty)
                       ' The number is shown padded to five digits, so "42" becomes "00042", while
                       ' the options row keeps the number 42.
                       op.teWordFileNr.Text = "42" : Leave(op, op.teWordFileNr)
                       Assert.Equal("00042", op.teWordFileNr.Text)
                       op.coSearchDrive.SelectedItem = "alle Laufwerke"
                       ' O5
                       op.tabOption.SelectedTab = op.tabAllgemein
                       Answering(Sub() op.btCopyDB.PerformClick(), other)
                       Assert.Equal(other, op.teCopyDB.Text)
                       Tick(op.chCopyDB, True)
                   End Sub)

        Assert.True(CBool(Opt(db, "optAufgabenOutlookJaNein")))
        Assert.Equal("ich@example.org", Opt(db, "optAufgabenOutlookMail"))
        Assert.True(CBool(Opt(db, "optErinnernOutlookJaNein")))
        Assert.Equal("[impress]", Opt(db, "optAufgabenOutlookText"))
        Assert.Equal(bilder, Opt(db, "optOrdnerBilder"))
        Assert.Equal(word, Opt(db, "optOrdnerWord"))
        Assert.Equal(vorlage, Opt(db, "optDateiWordVorlage"))
        Assert.True(CBool(Opt(db, "optDateiWordVorlageCheck")))
        Assert.True(CBool(Opt(db, "optAutoDaten")))
        Assert.Equal(42L, CLng(Opt(db, "optWordFileNr")))
        Assert.Equal("alle Laufwerke", Opt(db, "optOrdnerSuche"))
        Assert.Equal(other, Opt(db, "optResText1"))
        Assert.True(CBool(Opt(db, "optRes1Boolean")))
    End Sub

    <Fact>
    Public Sub HelpSupportAboutAndDonations()
        Dim fo As foStart = Start()
        ' J95: each help page goes to the desktop through Process.Start, which Mono cannot do.
        For Each item In {fo.mnHiTipps, fo.mnHiAbkAusn, fo.mnHiChangeImpress2017, fo.mnHiFeedback}
            ' Each of the four items must throw. The loop stops at the first item that does not.
            Assert.Throws(Of ComponentModel.Win32Exception)(Sub() item.PerformClick())
        Next

        ' J96: support (closed with Esc), about with its version and the bank details, donations.
        InDialog(Of foSupport)(Sub() fo.mnHiSupport.PerformClick(),
                               Sub(f)
                                   Assert.Equal("impress / Support", f.Text)
                                   Run(f, "foSupport_KeyDown", f, New KeyEventArgs(Keys.Escape))
                               End Sub)
        InDialog(Of foImpress)(Sub() fo.mnHiImpressum.PerformClick(),
                               Sub(f)
                                   ' The version shown must equal the version of the program's own
                                   ' assembly.
                                   Assert.Equal("Aktuelle Version: " & GetType(foStart).Assembly.GetName().Version.ToString(), f.laVersion.Text)
                                   ' A nested InDialog works because each helper waits only for
                                   ' its own form type. The bank form opens while the about
                                   ' dialog's modal loop is still running.
                                   InDialog(Of foBankDaten)(Sub() Run(f, "Label6_Click", f.Label6, EventArgs.Empty),
                                                            Sub(b) Run(b, "foBankDaten_KeyDown", b, New KeyEventArgs(Keys.Escape)))
                                   f.btEnd.PerformClick()
                               End Sub)
        ' Donations opens the bank-details form directly, without going through the about dialog.
        InDialog(Of foBankDaten)(Sub() fo.mnHiSpenden.PerformClick(),
                                 Sub(b)
                                     Assert.Equal("Bankverbindung", b.Text)
                                     b.btEnd.PerformClick()
                                 End Sub)
    End Sub

End Class
