Imports impress_2017

''' <summary>Searching, filters, views and grids of the main window, and the dialogs they open.</summary>
Public Class SearchViewTests

    ''' <summary>
    ''' Joins the captions of all main tabs with "|", so one string assertion checks every tab at
    ''' once. When the captions carry counts, the result reads like "Ressourcen (2)|Bücher
    ''' (1)|Personen (0)".
    ''' </summary>
    Private Shared Function Tabs(fo As foStart) As String
        Return String.Join("|", fo.tabMain.TabPages.Cast(Of TabPage)().Select(Function(t) t.Text))
    End Function

    ''' <summary>Picks a list entry with the mouse; the entry that is already selected (under the placeholder text) is picked anew.</summary>
    Private Shared Sub Pick(combo As ComboBox, text As String)
        ' Clearing the selection first makes the next assignment a real change even when the
        ' wanted entry is already selected, so the selection-change handling of the combo runs
        ' again. If FindStringExact finds no match it returns -1, and the combo stays unselected.
        combo.SelectedIndex = -1
        ' The selection is set inside Answering and the queue is pumped afterwards, so whatever
        ' the selection change starts is handled before the caller asserts.
        Answering(Sub() combo.SelectedIndex = combo.FindStringExact(text))
        Pump()
    End Sub

    ''' <summary>
    ''' The title is typed between the two clicks. Whatever the menu click does to the field happens
    ''' before it, and the panel button then works with the typed title.
    ''' </summary>
    Private Shared Sub NewBook(fo As foStart, titel As String)
        Answering(Sub() fo.mnNeuBuch.PerformClick())
        fo.teBuchTitel.Text = titel
        Answering(Sub() fo.btBuchNeuPanel.PerformClick())
        Pump()
    End Sub

    ''' <summary>
    ''' SelectTab alone does not run the form's tabMain_Click handler, so it is invoked by hand
    ''' right after the selection. The tab-dependent state (optTabMain, the filter list) then
    ''' follows the new tab.
    ''' </summary>
    Private Shared Sub ClickTab(fo As foStart, index As Integer)
        Answering(Sub()
                      fo.tabMain.SelectTab(index)
                      Run(fo, "tabMain_Click", fo.tabMain, EventArgs.Empty)
                  End Sub)
        Pump()
    End Sub

    <Fact>
    Public Sub FieldLabelsFilterByTheShownValue()
        ' A type label, a book label, a church label and a name label each narrow a grid to the
        ' value currently shown in their field; the book and name labels also switch to the tab of
        ' that grid.
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Etiketten")
        NewResource("Predigt", "B-Predigt")
        NewResource("Andacht", "Andacht")
        NewResource("Predigt", "A-Predigt")
        ' Shows a resource in the detail fields, so laResArt has a type to filter by.
        Run(fo, "grRes_ClickAction")
        Answering(Sub() Run(fo, "laResArt_Click", fo.laResArt, EventArgs.Empty))
        Pump()
        ' B-Predigt was created before A-Predigt, so the expected order is not the creation order.
        ' Andacht is left out because its type differs from the shown one.
        Assert.Equal({"A-Predigt", "B-Predigt"}, fo.grRes.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("Titel").Value)).ToArray())
        NewBook(fo, "Der Römerbrief")
        NewBook(fo, "Anderes Buch")
        ' Both books get the same number and author by direct SQL; the lookup below must still
        ' find only the book with the matching title.
        Sql(db, "UPDATE Bücher SET BuchNr = '1', Autor = 'Barth'")
        ' The combo lists are refreshed after the direct database change and before the book title
        ' is used on the resource tab.
        Answering(Sub() fo.btComboRefresh.PerformClick())
        ClickTab(fo, 0)
        Run(fo, "grRes_ClickAction")
        fo.coResBuchTitel.Text = "Der Römerbrief"
        Activate(fo)
        Answering(Sub()
                      Run(fo, "laResBuchTitel_Click", fo.laResBuchTitel, EventArgs.Empty)
                      Pump()
                  End Sub)
        ' The book label moves the view to the book tab (index 1) and leaves the single book whose
        ' title is in coResBuchTitel.
        Assert.Equal(1, fo.tabMain.SelectedIndex)
        Assert.Equal("Der Römerbrief", Assert.Single(fo.grBuch.Rows.Cast(Of DataGridViewRow)()).Cells("Titel").Value)

        NewPerson("Muster", "Anna", "Bern")
        NewPerson("Meier", "Hans", "Basel")
        NewPerson("Keller", "Eva", "Bern")
        ' Meier alone gets no church, so the church filter below must return the other two
        ' persons.
        Sql(db, "UPDATE Personen SET KircheFirma = 'EMK' WHERE Name <> 'Meier'")
        ' Links every EMK person to the resource "Andacht", so the name label later has one linked
        ' resource to show.
        Sql(db, "INSERT INTO PersResVerw (PersId, ResId) SELECT PersId, (SELECT ResId FROM Ressourcen WHERE Titel = 'Andacht') FROM Personen WHERE KircheFirma = 'EMK'")
        fo.teKircheFirma.Text = "EMK"
        Answering(Sub() Run(fo, "laKircheFirma_Click", fo.laKircheFirma, EventArgs.Empty))
        Pump()
        Assert.Equal(2, fo.grPers.Rows.Count)

        ' Switches the toolbar combo to person mode (see BibleReferenceAndPersonSearch); it is
        ' switched back at the end so the form is left as it was found.
        Answering(Sub() fo.btGrBibChange.PerformClick())
        Answering(Sub() Run(fo, "grPers_ClickAction"))
        Activate(fo)
        Answering(Sub()
                      Run(fo, "laAnzeigeName_Click", fo.laAnzeigeName, EventArgs.Empty)
                      Pump()
                  End Sub)
        ' The name label jumps back to the resource tab (index 0) and filters grRes to the
        ' resources linked to the shown person; only "Andacht" is linked.
        Assert.Equal(0, fo.tabMain.SelectedIndex)
        Assert.Equal("Andacht", Assert.Single(fo.grRes.Rows.Cast(Of DataGridViewRow)()).Cells("Titel").Value)
        Answering(Sub() fo.btGrBibChange.PerformClick())
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub FocusKeysEscapeAndTabsDuringANewRecord()
        ' Function keys move the focus to the search fields. While a new record is open, tab
        ' changes are refused and Escape cancels it. The filter list follows the kind of the
        ' selected tab.
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Tasten")
        NewResource("Predigt", "Eins")
        ' Focused is only true while the window has input focus, so the form is activated before
        ' the key presses.
        Activate(fo)
        Press(fo, "foStart_KeyDown", Keys.F7)
        Pump()
        Assert.True(fo.coRes.Focused)
        Press(fo, "foStart_KeyDown", Keys.F12)
        Pump()
        Assert.True(fo.coFilter.Focused)
        Press(fo, "foStart_KeyDown", Keys.F9)
        Pump()
        Assert.True(fo.coStw.Focused)
        Press(fo, "foStart_KeyDown", Keys.F3)
        Pump()
        Assert.True(fo.coResStw.Focused)

        ' Opens a new resource record; the panel button caption changing to the save text shows
        ' the form is in new-record state.
        Answering(Sub() fo.mnNeuRes.PerformClick())
        Assert.Equal("Ressource &speichern", fo.btResNeuPanel.Text)
        ' While the new record is open, a switch to the book tab does not stick and the index
        ' stays 0.
        fo.tabMain.SelectTab(1)
        Assert.Equal(0, fo.tabMain.SelectedIndex)
        ' Escape cancels the record: the caption goes back and no row is added, so the count stays
        ' at the one resource from NewResource.
        Answering(Sub() Press(fo, "foStart_KeyDown", Keys.Escape))
        Assert.Equal("&Neue Ressource", fo.btResNeuPanel.Text)
        Assert.Equal(1L, Sql(db, "SELECT count(*) FROM Ressourcen"))
        ' A filter of kind 'Buch' is inserted directly; coFilter must list it only while the book
        ' tab is active.
        Sql(db, "INSERT INTO Filter (FilterName, FilterSQL, FilterArt) VALUES ('Alle Bücher', 'SELECT * FROM Bücher', 'Buch')")
        ClickTab(fo, 1)
        Assert.Equal(1, fo.tabMain.SelectedIndex)
        ' optTabMain follows the clicked tab: "Buch" for tab 1, "Res" for tab 0.
        Assert.Equal("Buch", optTabMain)
        Assert.True(fo.coFilter.FindStringExact("Alle Bücher") >= 0)
        ClickTab(fo, 0)
        Assert.Equal("Res", optTabMain)
        Assert.Equal(-1, fo.coFilter.FindStringExact("Alle Bücher"))
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub ColumnsAreHiddenConfiguredSizedAndSorted()
        ' Grid columns can be hidden, resized and sorted from the grid, and arranged in
        ' FoSpalteKonf. Every change is stored per database in the system table Optionen and used
        ' again when the grid is reloaded.
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Spalten")
        NewResource("Predigt", "Alpha")
        NewResource("Predigt", "Beta")
        ' Shared tail for the Optionen queries; the ? is bound to DbKey(db), so each read gets the
        ' row of this test database.
        Dim optionen As String = "FROM Optionen WHERE rDbName = ?"
        ' Entering a cell records its column as the target of the column context menu;
        ' conResColKill then hides that column.
        Run(fo, "grRes_CellMouseEnter", fo.grRes, New DataGridViewCellEventArgs(fo.grRes.Columns("Ort").Index, 0))
        Answering(Sub() fo.conResColKill.PerformClick())
        Assert.False(fo.grRes.Columns("Ort").Visible)
        Assert.Equal(False, Sql(SysDb, "SELECT grResOrtJaNein " & optionen, DbKey(db)))
        Run(fo, "grRes_CellMouseEnter", fo.grRes, New DataGridViewCellEventArgs(fo.grRes.Columns("Titel").Index, 0))
        Answering(Sub() fo.conResColKill.PerformClick())
        ' "Art" and "Titel" can never be hidden; the request is refused with this message and no
        ' column changes.
        Assert.Contains("Die Spalten >Art< und >Titel< können nicht ausgeblendet werden", Assert.Single(Shown))

        ' A mouse-down on the grid comes before the width change, in the order of a user's drag;
        ' the new width 300 is then found stored in grResTitelSpalte.
        Run(fo, "grRes_MouseDown", fo.grRes, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        fo.grRes.Columns("Titel").Width = 300
        Assert.Equal(300L, Sql(SysDb, "SELECT grResTitelSpalte " & optionen, DbKey(db)))
        Dim titel As Integer = fo.grRes.Columns("Titel").Index
        fo.grRes.Sort(fo.grRes.Columns(titel), System.ComponentModel.ListSortDirection.Descending)
        ' The header click after sorting stores the grid's current order as an ORDER BY fragment,
        ' here "Titel DESC".
        Run(fo, "grRes_ColumnHeaderMouseClick", fo.grRes, New DataGridViewCellMouseEventArgs(titel, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        Assert.Equal("Titel DESC", Sql(SysDb, "SELECT sqlgrResOrder " & optionen, DbKey(db)))
        ' Reloading through "Alle anzeigen" rebuilds the grid; the saved order puts Beta before
        ' Alpha, and the hidden column and the width survive.
        Answering(Sub() fo.coRes.SelectedItem = "Alle anzeigen")
        Pump()
        Assert.Equal({"Beta", "Alpha"}, fo.grRes.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("Titel").Value)).ToArray())
        Assert.False(fo.grRes.Columns("Ort").Visible)
        Assert.Equal(300, fo.grRes.Columns("Titel").Width)

        ' The dialog is taken from My.Forms, whose default instance is the one the form's code
        ' reaches; it is read again below after each close.
        Dim sk As FoSpalteKonf = Global.impress_2017.My.MyProject.Forms.FoSpalteKonf
        Answering(Sub() sk.Show())
        Assert.Contains("Ort", sk.LiColUnVisible.Items.Cast(Of String)())
        Assert.Equal({"Art", "Titel"}, sk.LiColVisible.Items.Cast(Of String)().Take(2).ToArray())
        sk.LiColUnVisible.SelectedItem = "Ort"
        ' Setting SelectedItem does not raise Click, so the list's click handler is invoked by
        ' hand to make the dialog see the selection before the button press.
        Run(sk, "LiColUnVisible_Click", sk.LiColUnVisible, EventArgs.Empty)
        Answering(Sub() sk.BtColEnable.PerformClick())
        ' BtColEnable appends the shown column at the end of the visible list, and BtColUp moves
        ' it one place up.
        Assert.Equal("Ort", sk.LiColVisible.Items(sk.LiColVisible.Items.Count - 1))
        sk.LiColVisible.SelectedIndex = sk.LiColVisible.Items.Count - 1
        Run(sk, "LiColVisible_Click", sk.LiColVisible, EventArgs.Empty)
        Answering(Sub() sk.BtColUp.PerformClick())
        Assert.Equal("Ort", sk.LiColVisible.Items(sk.LiColVisible.Items.Count - 2))
        ' Index 1 is "Titel". The first two visible columns are fixed, so BtColDisable refuses
        ' with a message.
        sk.LiColVisible.SelectedIndex = 1
        Run(sk, "LiColVisible_Click", sk.LiColVisible, EventArgs.Empty)
        Answering(Sub() sk.BtColDisable.PerformClick())
        Assert.Contains("Die ersten beiden Spalten können nicht verschoben oder gelöscht werden", Assert.Single(Shown))
        sk.LiColVisible.SelectedItem = "Notizen"
        Run(sk, "LiColVisible_Click", sk.LiColVisible, EventArgs.Empty)
        Answering(Sub() sk.BtColDisable.PerformClick())
        Dim sichtbar As String() = sk.LiColVisible.Items.Cast(Of String)().ToArray()
        Answering(Sub() sk.BtSpeichern.PerformClick())
        Answering(Sub() sk.BtAbbrechen.PerformClick())
        Assert.Empty(Shown)
        ' The stored SELECT list begins with the key column and then the visible columns in list
        ' order, comma-separated. For example: "Ressourcen.ResId, Art, Titel, …, ".
        Assert.StartsWith("Ressourcen.ResId, " & String.Join(", ", sichtbar) & ", ", CStr(Sql(SysDb, "SELECT sqlgrResSelect " & optionen, DbKey(db))))
        Assert.Equal(False, Sql(SysDb, "SELECT grResNotizenJaNein " & optionen, DbKey(db)))
        Assert.Equal(True, Sql(SysDb, "SELECT grResOrtJaNein " & optionen, DbKey(db)))
        ' The live grid matches the saved list: its visible columns, taken by DisplayIndex, carry
        ' the same headers in the same order.
        Assert.Equal(sichtbar, fo.grRes.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.HeaderText).ToArray())

        ' Re-read from My.Forms, because the instance closed by BtAbbrechen may be disposed; VB
        ' then hands out a new default instance.
        sk = Global.impress_2017.My.MyProject.Forms.FoSpalteKonf
        Answering(Sub() sk.Show())
        ' BtStandard restores the default column list in the dialog only. Since it is closed with
        ' BtAbbrechen and not saved, Notizen stays hidden in Optionen.
        Answering(Sub() sk.BtStandard.PerformClick())
        Assert.Equal({"Art", "Titel", "Ort", "Notizen", "Datum", "Autor", "DateiLinks"}, sk.LiColVisible.Items.Cast(Of String)().ToArray())
        Answering(Sub() sk.BtAbbrechen.PerformClick())
        Assert.Equal(False, Sql(SysDb, "SELECT grResNotizenJaNein " & optionen, DbKey(db)))

        NewBook(fo, "Buch")
        ' On the book tab the same dialog works on grBuch, so its list begins with the book
        ' columns "Titel" and "Autor".
        ClickTab(fo, 1)
        sk = Global.impress_2017.My.MyProject.Forms.FoSpalteKonf
        Answering(Sub() sk.Show())
        Assert.Equal({"Titel", "Autor"}, sk.LiColVisible.Items.Cast(Of String)().Take(2).ToArray())
        Answering(Sub() sk.BtSpeichern.PerformClick())
        Answering(Sub() sk.BtAbbrechen.PerformClick())
        Assert.True(fo.grBuch.Columns("Autor").Visible)
        Assert.Equal(False, Sql(SysDb, "SELECT grBuchUntertitelJaNein " & optionen, DbKey(db)))
        ' Cells are entered in grRes and then in grBuch by calling OnCellMouseEnter directly.
        ' conBuchColKill then hides the grBuch column "Autor" and stores grBuchAutorJaNein.
        Run(fo.grRes, "OnCellMouseEnter", New DataGridViewCellEventArgs(fo.grRes.Columns("Art").Index, 0))
        Run(fo.grBuch, "OnCellMouseEnter", New DataGridViewCellEventArgs(fo.grBuch.Columns("Autor").Index, 0))
        Answering(Sub() fo.conBuchColKill.PerformClick())
        Assert.False(fo.grBuch.Columns("Autor").Visible)
        Assert.Equal(False, Sql(SysDb, "SELECT grBuchAutorJaNein " & optionen, DbKey(db)))
        Assert.Empty(Shown)

    End Sub

    <Fact>
    Public Sub ClickOrEnterInAGridShowsTheRecord()
        ' Clicking a grid cell or pressing Enter on a grid row loads that record into the detail
        ' fields of its tab.
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Zeilen")
        NewResource("Predigt", "Erste")
        ' Gives the first resource the keyword "Gnade", so the keyword list has an entry to
        ' compare when each resource is shown.
        fo.coResStw.Text = "Gnade"
        Answering(Sub() Press(fo.coResStw, "coResStw_KeyDown", Keys.Enter))
        NewResource("Andacht", "Zweite")
        Sql(db, "UPDATE Ressourcen SET Ort = 'Bern' WHERE Titel = 'Erste'")
        Answering(Sub() fo.coRes.SelectedItem = "Alle anzeigen")
        Pump()
        Dim erste As DataGridViewRow = fo.grRes.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Titel").Value) = "Erste")
        Dim zweite As DataGridViewRow = fo.grRes.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Titel").Value) = "Zweite")
        fo.grRes.CurrentCell = erste.Cells("Titel")
        ' The click loads "Erste" with its place and its keyword, and the status line names its
        ' ResId. For example: ResId 1 gives "Ressource ID 1".
        Answering(Sub() Run(fo, "grRes_CellMouseClick", fo.grRes, New DataGridViewCellMouseEventArgs(fo.grRes.Columns("Titel").Index, erste.Index, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))))
        Assert.Equal("Erste", fo.teResTitel.Text)
        Assert.Equal("Bern", fo.coResOrt.Text)
        Assert.Equal("Gnade", CStr(fo.liResStw.Items(0)))
        Assert.Equal("Ressource ID " & CStr(erste.Cells("ResId").Value), fo.statStatus.Text)
        fo.grRes.CurrentCell = zweite.Cells("Titel")
        ' Enter on the second row loads "Zweite". Its keyword list is empty, which shows that the
        ' list of the record shown before is replaced, not extended.
        Answering(Sub() Press(fo.grRes, "grRes_KeyDown", Keys.Enter))
        Assert.Equal("Zweite", fo.teResTitel.Text)
        Assert.Equal("Andacht", fo.coResArt.Text)
        Assert.Empty(fo.liResStw.Items)

        NewBook(fo, "Buch A")
        NewBook(fo, "Buch B")
        ' The new records must be shown before the grids are searched for their rows.
        ShowAll(fo)
        ClickTab(fo, 1)
        Dim b As DataGridViewRow = fo.grBuch.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Titel").Value) = "Buch A")
        fo.grBuch.CurrentCell = b.Cells("Titel")
        Answering(Sub() Run(fo, "grBuch_CellMouseClick", fo.grBuch, New DataGridViewCellMouseEventArgs(fo.grBuch.Columns("Titel").Index, b.Index, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))))
        Assert.Equal("Buch A", fo.teBuchTitel.Text)

        NewPerson("Muster", "Anna", "Bern")
        NewPerson("Meier", "Hans", "Basel")
        ShowAll(fo)
        ClickTab(fo, 2)
        Dim p As DataGridViewRow = fo.grPers.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Name").Value) = "Muster")
        fo.grPers.CurrentCell = p.Cells("Name")
        Answering(Sub() Press(fo.grPers, "grPers_KeyDown", Keys.Enter))
        Assert.Equal("Anna", fo.teVorname1.Text)
        Assert.Equal("Bern", fo.teOrt.Text)
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub ViewOptionsForPersonsResourcesNotesAndSplitters()
        ' The person and resource views follow menu toggles for active/passive and for completed
        ' records. The note font grows and shrinks, and the splitter position is stored when the
        ' database is closed.
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Ansicht")
        NewPerson("Muster", "Anna", "Bern")
        NewPerson("Meier", "Hans", "Basel")
        ' Status 'P' marks Meier; the default view shows only Muster, with only the "active" menu
        ' item checked.
        Sql(db, "UPDATE Personen SET Status = 'P' WHERE Name = 'Meier'")
        ShowAll(fo)
        Assert.Equal("Muster", Assert.Single(fo.grPers.Rows.Cast(Of DataGridViewRow)()).Cells("Name").Value)
        Assert.True(fo.mnExOptAktAdr.Checked)
        Assert.False(fo.mnExOptPassAdr.Checked)
        ' The two menu items toggle independently. Active checked plus passive clicked gives both
        ' persons. Clicking active then leaves only passive (Meier), and clicking passive again
        ' leaves only active.
        Answering(Sub() fo.mnExOptPassAdr.PerformClick())
        Assert.Equal("Status alle Personen: aktive und passive", fo.statStatus.Text)
        Assert.Equal(2, fo.grPers.Rows.Count)
        Answering(Sub() fo.mnExOptAktAdr.PerformClick())
        Assert.Equal("Status alle Personen: passive", fo.statStatus.Text)
        Assert.Equal("Meier", Assert.Single(fo.grPers.Rows.Cast(Of DataGridViewRow)()).Cells("Name").Value)
        Answering(Sub() fo.mnExOptPassAdr.PerformClick())
        Assert.True(fo.mnExOptAktAdr.Checked)
        Assert.Equal("Status alle Personen: aktive", fo.statStatus.Text)
        Assert.Equal("Muster", Assert.Single(fo.grPers.Rows.Cast(Of DataGridViewRow)()).Cells("Name").Value)

        NewResource("Predigt", "Offen")
        NewResource("Predigt", "Erledigt")
        ' A completed resource is left out of the normal view; the menu toggle shows the completed
        ' ones instead, and a second click restores the open ones.
        Sql(db, "UPDATE Ressourcen SET Erledigt = True WHERE Titel = 'Erledigt'")
        ShowAll(fo)
        Assert.Equal("Offen", Assert.Single(fo.grRes.Rows.Cast(Of DataGridViewRow)()).Cells("Titel").Value)
        Answering(Sub() fo.mnExAnzErledigteRes.PerformClick())
        Assert.Equal("Erledigt", Assert.Single(fo.grRes.Rows.Cast(Of DataGridViewRow)()).Cells("Titel").Value)
        Answering(Sub() fo.mnExAnzErledigteRes.PerformClick())
        Assert.Equal("Offen", Assert.Single(fo.grRes.Rows.Cast(Of DataGridViewRow)()).Cells("Titel").Value)
        Sql(db, "UPDATE Ressourcen SET Dringlichkeit = 1")
        fo.coRes.Text = "Ressourcen: Pendenzen"
        ' The same toggle also governs the "Pendenzen" view once every resource has a
        ' Dringlichkeit. Each toggle is clicked an even number of times, so the view is left as it
        ' started.
        Answering(Sub() Press(fo.coRes.Control, "coRes_KeyDown", Keys.Enter))
        Assert.Equal("Offen", Assert.Single(fo.grRes.Rows.Cast(Of DataGridViewRow)()).Cells("Titel").Value)
        Answering(Sub() fo.mnExAnzErledigteRes.PerformClick())
        Assert.Equal("Erledigt", Assert.Single(fo.grRes.Rows.Cast(Of DataGridViewRow)()).Cells("Titel").Value)
        Answering(Sub() fo.mnExAnzErledigteRes.PerformClick())

        Dim size As Single = fo.teResNotizen.Font.Size
        fo.mnExAnzFontPlus.PerformClick()
        fo.mnExAnzFontPlus.PerformClick()
        ' Two steps up and one down leave both note boxes one point above the starting size.
        fo.mnExAnzFontMinus.PerformClick()
        Assert.Equal(size + 1, fo.teResNotizen.Font.Size)
        Assert.Equal(size + 1, fo.tePersNotizen.Font.Size)

        fo.SplitRes.SplitterDistance = 250
        ' Closing the database stores the splitter distance for this database; the person's status
        ' in the data file is not touched by the view options.
        Answering(Sub() fo.mnDaSchliessen.PerformClick())
        Assert.Equal(250L, Sql(SysDb, "SELECT optResSplitterDistance FROM Optionen WHERE rDbName = ?", DbKey(db)))
        Assert.Equal("P", Sql(db, "SELECT Status FROM Personen WHERE Name = 'Meier'"))
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub FileNamedInAGridCellIsLookedUpWithItsPath()
        ' A file name in the DateiLinks cell, double-clicked on screen, is resolved through the
        ' File table to folder plus name.
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Zelle")
        NewResource("Brief", "Rundbrief")
        ' The stored Pfad carries a trailing "/", since the message expects the folder and the
        ' file name joined directly.
        Dim folder As String = NewFolder() & "/"
        Sql(db, "INSERT INTO File (Datei, Pfad, ResId) SELECT 'Rundbrief.pdf', ?, ResId FROM Ressourcen", folder)
        Sql(db, "UPDATE Ressourcen SET DateiLinks = 'Rundbrief.pdf'")
        ShowAll(fo)
        Dim zelle As DataGridViewCell = fo.grRes.Rows(0).Cells("DateiLinks")
        ' A new database hides the column; the user shows it.
        zelle.OwningColumn.Visible = True
        Pump()
        ' A double-click of the mouse in the cell, on the display.
        Dim r As System.Drawing.Rectangle = fo.grRes.GetCellDisplayRectangle(zelle.ColumnIndex, 0, False)
        ' The point is 5 pixels inside the cell's left edge and halfway down, in screen
        ' coordinates, because xdotool moves the real pointer.
        Dim p As System.Drawing.Point = fo.grRes.PointToScreen(New System.Drawing.Point(r.X + 5, r.Y + r.Height \ 2))
        Answering(Sub()
                      ' Runs the xdotool command-line tool to move the pointer there and send a
                      ' real double-click of button 1, with 50 ms between the clicks. WaitForExit
                      ' holds the test until both clicks are sent, and Pump then lets the grid
                      ' handle them.
                      Process.Start("xdotool", "mousemove " & p.X & " " & p.Y & " click --repeat 2 --delay 50 1").WaitForExit()
                      Pump()
                  End Sub)
        Assert.Contains("Die Datei: <" & folder & "Rundbrief.pdf<", Assert.Single(Shown))
    End Sub

    <Fact>
    Public Sub NotesAreEditedInTheZoomWindowAndWrittenBack()
        ' Alt+Enter in the notes opens the zoom window. Its size and font are enlarged, and its
        ' text is written back to the field, the database and the clipboard, and its height is
        ' stored.
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Zoom")
        NewResource("Predigt", "Notizen")
        Run(fo, "grRes_ClickAction")
        fo.teResNotizen.Text = "Alt"
        Dim zoom As foZoom = Global.impress_2017.My.MyProject.Forms.foZoom
        Dim gesehen As String = Nothing, breite As Integer, höhe As Integer, schrift As Single, hoch As Integer
        ' A WinForms Timer ticks on the UI thread, so it also runs while the zoom window is open
        ' inside the key handler.
        Dim t As New Timer() With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' Acts once: it waits until the window is visible, and after the
                               ' first pass gesehen is set and later ticks return at once.
                               If Not zoom.Visible OrElse gesehen IsNot Nothing Then Return
                               gesehen = zoom.teZoom.Text
                               breite = zoom.Width : höhe = zoom.Height : schrift = zoom.teZoom.Font.Size
                               zoom.btZoomPlus.PerformClick()
                               zoom.btSchriftPlus.PerformClick()
                               Run(zoom, "foZoom_KeyDown", zoom, New KeyEventArgs(Keys.D9 Or Keys.Control))
                               ' Turns the saved start values into differences. The asserts expect
                               ' 100 in width and height and 2 points of font from btZoomPlus,
                               ' btSchriftPlus and Ctrl+9 together.
                               breite = zoom.Width - breite : höhe = zoom.Height - höhe : schrift = zoom.teZoom.Font.Size - schrift
                               hoch = zoom.Height
                               zoom.teZoom.Text = "Neu geschrieben"
                               ' Even after btCancel the asserts below find the edited text in the
                               ' notes field, in the database and on the clipboard.
                               zoom.btCancel.PerformClick()
                           End Sub
        t.Start()
        Answering(Sub() Press(fo.teResNotizen, "teResNotizen_KeyDown", Keys.Enter Or Keys.Alt))
        t.Stop()
        Assert.Equal("Alt", gesehen)
        Assert.Equal(100, breite)
        Assert.Equal(100, höhe)
        Assert.Equal(2.0F, schrift)
        Assert.Equal("Neu geschrieben", fo.teResNotizen.Text)
        Assert.Equal("Neu geschrieben", Sql(db, "SELECT Notizen FROM Ressourcen"))
        Assert.Equal("Neu geschrieben", Clipboard.GetText())
        ' The zoom height is stored with VB's SaveSetting store under "impress2017"/"foZoom", as
        ' the number text of the height.
        Assert.Equal(CStr(hoch), GetSetting("impress2017", "foZoom", "Height", "0"))
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub ReplaceOnThePersonTabAsksFirstAndRefillsTheGrid()
        ' The replace dialog on the person tab offers person fields, refuses empty input, asks
        ' before it replaces, and refreshes the person grid afterwards.
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("ErsetzenPers")
        NewPerson("Muster", "Anna", "Bern")
        NewPerson("Keller", "Eva", "Bern")
        NewPerson("Meier", "Hans", "Basel")
        ShowAll(fo)
        ClickTab(fo, 2)
        Dim er As foErsetzen = Global.impress_2017.My.MyProject.Forms.foErsetzen
        Answering(Sub() er.Show())
        Assert.Contains("Ort", er.coFelder.Items.Cast(Of String)())
        Assert.Contains("Vorname", er.coFelder.Items.Cast(Of String)())
        Answering(Sub() er.btErsetzen.PerformClick())
        Assert.Contains("Bitte füllen Sie zuerst alle Felder aus.", Assert.Single(Shown))
        er.coFelder.Text = "Ort"
        er.teSeek.Text = "Bern"
        er.teReplace.Text = "Thun"
        ' Answered with No, nothing is replaced: both "Bern" rows remain and the search box falls
        ' back to its prompt text, so the fields are filled again before the next try.
        Answering(Sub() er.btErsetzen.PerformClick(), DialogResult.No)
        Assert.Equal("Suchbegriff eingeben", er.teSeek.Text)
        Assert.Equal(2L, Sql(db, "SELECT count(*) FROM Personen WHERE Ort = 'Bern'"))
        er.teSeek.Text = "Bern"
        er.teReplace.Text = "Thun"
        ' Yes and then OK are supplied; the second message (index 1) reports two changed entries,
        ' and the grid already shows "Thun" without a reload.
        Answering(Sub() er.btErsetzen.PerformClick(), DialogResult.Yes, DialogResult.OK)
        Assert.Contains("2 Einträge im Feld Ort wurden", Shown(1))
        Assert.Equal(2L, Sql(db, "SELECT count(*) FROM Personen WHERE Ort = 'Thun'"))
        Assert.Equal(2, fo.grPers.Rows.Cast(Of DataGridViewRow)().Count(Function(r) CStr(r.Cells("Ort").Value) = "Thun"))
        Answering(Sub() Run(er, "foErsetzen_KeyDown", er, New KeyEventArgs(Keys.Escape)))
        Assert.False(er.Visible)
    End Sub

    <Fact>
    Public Sub FileFoundTwiceIsChosenInTheSearchList()
        ' A file missing at its stored path is searched for under optOrdnerSuche. When two copies
        ' are found the search list offers both, and the one double-clicked becomes the new Pfad.
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Mehrfach")
        NewResource("Brief", "Gesucht")
        Dim folder As String = NewFolder()
        For Each f In {"A", "B"}
            Directory.CreateDirectory(Path.Combine(folder, f))
            File.WriteAllText(Path.Combine(folder, f, "Brief.txt"), f)
        Next
        ' '/weg/' holds no file, so each start fails and the search dialog opens.
        Sql(db, "INSERT INTO File (Datei, Pfad, ResId) SELECT 'Brief.txt', '/weg/', ResId FROM Ressourcen")
        Sql(SysDb, "UPDATE Optionen SET optOrdnerSuche = ? WHERE rDbName = ?", folder, DbKey(db))
        Run(fo, "grRes_ClickAction")
        Dim such As foSearch = Global.impress_2017.My.MyProject.Forms.foSearch
        ' schritt counts the times the search dialog was handled: the first opening is left with
        ' btEsc, the second with the Escape key, and the third with a double-click on the copy in
        ' folder B.
        Dim schritt As Integer = 0, liste As String() = Nothing, mitte As Boolean
        Dim t As New Timer() With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               If Not such.Visible Then Return
                               ' The step is copied before the increment, so each tick that sees
                               ' the dialog does exactly one step and the next opening gets the
                               ' next step.
                               Dim s As Integer = schritt
                               schritt += 1
                               Select Case s
                                   Case 0
                                       liste = such.liSearchDateien.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).OrderBy(Function(x) x).ToArray()
                                       ' The dialog counts as centred when its midpoint is within
                                       ' one pixel of the main form's midpoint; "/" divides as
                                       ' floating point, so half pixels count.
                                       mitte = Math.Abs(such.Left + such.Width / 2 - (fo.Left + fo.Width / 2)) <= 1
                                       such.btEsc.PerformClick()
                                   Case 1
                                       Run(such, "foSearch_KeyDown", such, New KeyEventArgs(Keys.Escape))
                                   Case 2
                                       such.btQuit.PerformClick()
                                       Dim item As ListViewItem = such.liSearchDateien.Items.Cast(Of ListViewItem)().First(Function(i) i.Text.Contains("/B/"))
                                       item.Selected = True
                                       Run(such, "liSearchDateien_MouseDoubleClick", such.liSearchDateien, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
                               End Select
                           End Sub
        t.Start()
        For i As Integer = 1 To 3
            fo.liResDateiPfad.Items(0).Selected = True
            ' Iterations 1 and 2 answer OK and end in the not-found message with the path
            ' unchanged. Iteration 3 answers No and then OK, and is followed by the double-click
            ' choice.
            Answering(Sub() fo.conResFileStart.PerformClick(), If(i < 3, DialogResult.OK, DialogResult.No), DialogResult.OK)
            If i < 3 Then
                Assert.Contains("Die Datei <Brief.txt> wurde nicht gefunden.", Assert.Single(Shown))
                Assert.Equal("/weg/", Sql(db, "SELECT Pfad FROM File"))
            End If
        Next
        t.Stop()
        Assert.Equal({Path.Combine(folder, "A", "Brief.txt"), Path.Combine(folder, "B", "Brief.txt")}, liste)
        Assert.True(mitte)
        Assert.Contains("impress muss geschlossen werden.", Shown(0))
        ' The chosen file's folder is written back with a trailing "/", the same form as the
        ' stored path.
        Assert.Equal(Path.Combine(folder, "B") & "/", Sql(db, "SELECT Pfad FROM File"))
        Assert.Equal(CStr(such.Top), GetSetting("impress2017", "foSearch", "Top", ""))
    End Sub

    <Fact>
    Public Sub FilterDialogOpensFromTheMenuAndTheSearchList()
        ' The filter dialog opens from the menu on the book tab and from "Weitere
        ' Filterbefehle..." in coRes on the resource tab, and each time its caption names the kind
        ' of record.
        Dim fo As foStart = Start()
        NewDatabase("FilterOeffnen")
        Dim titel As New List(Of String)
        Dim t As New Timer() With {.Interval = 100}
        ' Each tick closes any visible filter dialog with Escape after noting its caption, so each
        ' open call returns.
        AddHandler t.Tick, Sub()
                               Dim ff = Application.OpenForms.OfType(Of foFilter)().FirstOrDefault(Function(f) f.Visible)
                               If ff Is Nothing Then Return
                               titel.Add(ff.Text)
                               Run(ff, "foFilter_KeyDown", ff, New KeyEventArgs(Keys.Escape))
                           End Sub
        t.Start()
        ClickTab(fo, 1)
        Answering(Sub() fo.mnBeaFilter.PerformClick())
        ClickTab(fo, 0)
        fo.coRes.Text = "Weitere Filterbefehle..."
        Answering(Sub() Press(fo.coRes.Control, "coRes_KeyDown", Keys.Enter))
        t.Stop()
        Assert.Equal({"Filter für Bücher setzen oder löschen", "Filter für Ressourcen setzen oder löschen"}, titel.ToArray())
        ' After the entry has opened the dialog, coRes is cleared, so the command text does not
        ' remain in the box.
        Assert.Equal("", fo.coRes.Text)
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub FilterSortsAndLeavesOutEmptyRows()
        ' With "empty rows" excluded, a filter sorted by a field drops the records that have no
        ' value in that field.
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("FilterSort")
        For Each titel In {"Eins", "Zwei", "Drei"}
            NewResource("Predigt", titel)
            fo.coResStw.Text = "Gnade"
            Answering(Sub() Press(fo.coResStw, "coResStw_KeyDown", Keys.Enter))
        Next
        ' "Drei" gets no Punkte, so sorting by it with chEmpty set must drop "Drei" and order Eins
        ' (3) before Zwei (5).
        Sql(db, "UPDATE Ressourcen SET Punkte = 3 WHERE Titel = 'Eins'")
        Sql(db, "UPDATE Ressourcen SET Punkte = 5 WHERE Titel = 'Zwei'")
        NewBook(fo, "Mit Jahr")
        NewBook(fo, "Ohne Jahr")
        Sql(db, "UPDATE Bücher SET Jahr = 2001 WHERE Titel = 'Mit Jahr'")
        ShowAll(fo)

        ClickTab(fo, 0)
        Dim ff As foFilter = Global.impress_2017.My.MyProject.Forms.foFilter
        Answering(Sub() ff.Show())
        Pick(ff.coGrStw, "Gnade")
        Answering(Sub() ff.btGrInsert.PerformClick())
        ff.opResNote.Checked = True
        ff.chEmpty.Checked = True
        Answering(Sub()
                      ' btApply builds the SQL from the conditions and btSqlApply runs it on the
                      ' grid; both run inside one Answering.
                      ff.btApply.PerformClick()
                      ff.btSqlApply.PerformClick()
                  End Sub)
        Answering(Sub() ff.Close())
        Assert.Equal({"Eins", "Zwei"}, fo.grRes.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("Titel").Value)).ToArray())

        ClickTab(fo, 1)
        ff = Global.impress_2017.My.MyProject.Forms.foFilter
        Answering(Sub() ff.Show())
        ff.coFields.SelectedIndex = ff.coFields.FindStringExact("Titel")
        Answering(Sub() Run(ff, "coFields_KeyDown", ff.coFields, New KeyEventArgs(Keys.Enter)))
        ff.coFldOperator.Text = "LIKE"
        ' Titel LIKE "Jahr" matches both books; only the year sort with chEmpty removes "Ohne
        ' Jahr", which has no Jahr.
        ff.coFldWert.Text = "Jahr"
        Answering(Sub() ff.btFldInsert.PerformClick())
        ff.opBuchJahr.Checked = True
        ff.chEmpty.Checked = True
        Answering(Sub()
                      ff.btApply.PerformClick()
                      ff.btSqlApply.PerformClick()
                  End Sub)
        Answering(Sub() ff.Close())
        Assert.Equal("Mit Jahr", Assert.Single(fo.grBuch.Rows.Cast(Of DataGridViewRow)()).Cells("Titel").Value)
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub FullTextSearchFindsEveryWordAndPendingResources()
        ' Each word of the full-text search must be found unless OR joins the words, and every tab
        ' caption shows its hit count. Date-like input matches date fields, and "Pendenzen" lists
        ' resources by Dringlichkeit.
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Volltext")
        NewResource("Predigt", "Gnade allein")
        NewResource("Andacht", "Glaube und Werke")
        NewResource("Vortrag", "Hoffnung")
        NewBook(fo, "Über die Gnade")
        fo.tabMain.SelectTab(0)
        Answering(Sub() fo.coRes.SelectedItem = "Volltextsuche")
        Assert.True(fo.teRes.Enabled)
        ' The search box stands at its designed width, so what is typed can be read.
        Assert.Equal(280, fo.teRes.Width)
        fo.teRes.Text = "gnade OR glaube"
        Answering(Sub() Press(fo.teRes.Control, "teRes_KeyDown", Keys.Enter))
        Pump()
        ' "OR" widens the search: two resources and the book "Über die Gnade" match one of the two
        ' words.
        Assert.Equal("Ressourcen (2)|Bücher (1)|Personen (0)", Tabs(fo))
        fo.teRes.Text = "gnade allein"
        Answering(Sub() Press(fo.teRes.Control, "teRes_KeyDown", Keys.Enter))
        Pump()
        ' Without OR both words must occur, so only "Gnade allein" matches and the book drops out.
        Assert.Equal("Ressourcen (1)|Bücher (0)|Personen (0)", Tabs(fo))
        Assert.Equal("Gnade allein", fo.grRes.Rows(0).Cells("Titel").Value)
        Sql(db, "UPDATE Ressourcen SET NewDate = '2020-05-01 10:00:00' WHERE Titel = 'Glaube und Werke'")
        ' A day in dd.MM.yyyy form matches the record's NewDate of 2020-05-01, whatever the time
        ' of day.
        fo.teRes.Text = "01.05.2020"
        Answering(Sub() Press(fo.teRes.Control, "teRes_KeyDown", Keys.Enter))
        Pump()
        Assert.Equal("Glaube und Werke", Assert.Single(fo.grRes.Rows.Cast(Of DataGridViewRow)()).Cells("Titel").Value)
        Sql(db, "UPDATE Bücher SET AusgeliehenDate = '2020-05-03 00:00:00'")
        fo.coRes.Text = "Buch: Ausgeliehen Datum/Jahr/Monat"
        Answering(Sub() Press(fo.coRes.Control, "coRes_KeyDown", Keys.Enter))
        ' In the loan-date mode a month as MM.yyyy matches the book lent on 2020-05-03 and
        ' switches to the book tab.
        fo.teRes.Text = "05.2020"
        Answering(Sub() Press(fo.teRes.Control, "teRes_KeyDown", Keys.Enter))
        Pump()
        Assert.Equal(1, fo.tabMain.SelectedIndex)
        Assert.Equal("Über die Gnade", Assert.Single(fo.grBuch.Rows.Cast(Of DataGridViewRow)()).Cells("Titel").Value)
        ClickTab(fo, 0)

        ' Only "Hoffnung" is given a Dringlichkeit, and the "Pendenzen" view returns that single
        ' resource.
        Sql(db, "UPDATE Ressourcen SET Dringlichkeit = 2 WHERE Titel = 'Hoffnung'")
        Answering(Sub() fo.coRes.SelectedItem = "Ressourcen: Pendenzen")
        Pump()
        Assert.Equal(1, fo.grRes.Rows.Count)
        Assert.Equal("Hoffnung", fo.grRes.Rows(0).Cells("Titel").Value)
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub ShortcutButtonShowsTheSavedView()
        ' A context item chooses which view btResShortKey opens; the choice is stored by item name
        ' in Optionen.conResBtSk.
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Kurzwahl")
        NewResource("Predigt", "Neu")
        NewResource("Predigt", "Alt")
        ' The old dates keep "Alt" out of "Neuste Einträge", so only the newly created resource
        ' shows.
        Sql(db, "UPDATE Ressourcen SET NewDate = '2001-01-01 00:00:00', WriteDate = '2001-01-01 00:00:00' WHERE Titel = 'Alt'")
        Answering(Sub() fo.conResBtSkNewDate.PerformClick())
        Assert.Equal("conResBtSkNewDate", Sql(SysDb, "SELECT conResBtSk FROM Optionen WHERE rDbName = ?", DbKey(db)))
        Answering(Sub() fo.btResShortKey.PerformClick())
        Pump()
        Assert.Equal("Neuste Einträge", fo.coRes.Text)
        Assert.Equal(1, fo.grRes.Rows.Count)
        Assert.Equal("Neu", fo.grRes.Rows(0).Cells("Titel").Value)
        Answering(Sub() fo.conResBtSkAlle.PerformClick())
        Answering(Sub() fo.btResShortKey.PerformClick())
        Pump()
        Assert.Equal(2, fo.grRes.Rows.Count)
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub KeywordSearchListsLinkedRecordsAndOffersToDeleteAnUnusedKeyword()
        ' Choosing a keyword lists its linked records. An unused keyword produces a message, and
        ' the answer Yes deletes it. A group keyword ("(gr)") lists persons and shows its group
        ' number.
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("StwSuche")
        NewResource("Predigt", "Getauft")
        fo.coResStw.Text = "Taufe"
        Answering(Sub() Press(fo.coResStw, "coResStw_KeyDown", Keys.Enter))
        NewResource("Predigt", "Anderes")
        ' Inserted directly, with no link to any resource, and made visible in coStw by the
        ' refresh.
        Sql(db, "INSERT INTO Stichworte (Stichwort, Gruppe) VALUES ('Leer', False)")
        Answering(Sub() fo.btComboRefresh.PerformClick())
        Assert.True(fo.coStw.FindStringExact("Leer") >= 0)
        Pick(fo.coStw, "Taufe")
        Assert.Equal(1, fo.grRes.Rows.Count)
        Assert.Equal("Getauft", fo.grRes.Rows(0).Cells("Titel").Value)
        Assert.StartsWith("Ressourcen (1)", Tabs(fo))
        ' Choosing "Leer" brings the message that it is not linked, and the answer Yes removes the
        ' keyword from Stichworte.
        Answering(Sub() fo.coStw.SelectedIndex = fo.coStw.FindStringExact("Leer"), DialogResult.Yes)
        Pump()
        Assert.Contains("Das Stichwort <Leer> ist keiner Ressource", String.Join("", Shown))
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM Stichworte WHERE Stichwort = 'Leer'"))

        NewPerson("Muster", "Anna", "Bern", "Chor (gr)")
        NewPerson("Meier", "Hans", "Basel")
        Answering(Sub() fo.btComboRefresh.PerformClick())
        ' A group keyword switches to the person tab. statGrNr shows its StwId, for example
        ' "(Gruppen-Nummer: 7)" for StwId 7.
        Pick(fo.coStw, "Chor (gr)")
        Assert.Equal(2, fo.tabMain.SelectedIndex)
        Assert.Equal("Muster", Assert.Single(fo.grPers.Rows.Cast(Of DataGridViewRow)()).Cells("Name").Value)
        Assert.Equal("(Gruppen-Nummer: " & CStr(Sql(db, "SELECT StwId FROM Stichworte WHERE Stichwort = 'Chor (gr)'")) & ")", fo.statGrNr.Text)
    End Sub

    <Fact>
    Public Sub BibleReferenceAndPersonSearch()
        ' coBib searches resources by Bible reference. After btGrBibChange it searches by person,
        ' and its entries follow the name order chosen in the options menu.
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("BibSuche")
        NewResource("Predigt", "Gott liebt")
        fo.coResBib.Text = "Joh 3,16"
        ' Enter in coResBib, answered Yes, links the reference to the shown resource; "Ohne
        ' Stelle" gets none and must not appear.
        Answering(Sub() Press(fo.coResBib, "coResBib_KeyDown", Keys.Enter), DialogResult.Yes)
        NewResource("Predigt", "Ohne Stelle")
        Answering(Sub() fo.btComboRefresh.PerformClick())
        Pick(fo.coBib, "Joh 3,16")
        Assert.Equal(1, fo.grRes.Rows.Count)
        Assert.Equal("Gott liebt", fo.grRes.Rows(0).Cells("Titel").Value)

        NewPerson("Muster", "Anna", "Bern")
        ' Anna Muster is linked to "Ohne Stelle", so picking her in person mode shows that
        ' resource.
        Sql(db, "INSERT INTO PersResVerw (PersId, ResId) SELECT PersId, (SELECT ResId FROM Ressourcen WHERE Titel = 'Ohne Stelle') FROM Personen")
        Answering(Sub() fo.btGrBibChange.PerformClick())
        Assert.True(fo.btGrBibChange.Checked)
        Assert.Equal("Person wählen", fo.coBib.Text)
        Pick(fo.coBib, "Muster Anna, Bern")
        Assert.Equal(1, fo.grPers.Rows.Count)
        Assert.Equal(1, fo.grRes.Rows.Count)
        Assert.Equal("Ohne Stelle", fo.grRes.Rows(0).Cells("Titel").Value)
        ' mnExOptAnzVNO lists first name before surname, and mnExOptAnzNVO restores surname first.
        ' The place stays after the comma in both.
        Answering(Sub() fo.mnExOptAnzVNO.PerformClick())
        Assert.True(fo.coBib.FindStringExact("Anna Muster, Bern") >= 0)
        Answering(Sub() fo.mnExOptAnzNVO.PerformClick())
        Assert.True(fo.coBib.FindStringExact("Muster Anna, Bern") >= 0)
        Answering(Sub() fo.btGrBibChange.PerformClick())
        Assert.Equal("Bibelstelle wählen", fo.coBib.Text)
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub FilterIsBuiltFromGroupsAndFieldsSavedAppliedAndDeleted()
        ' Group and field conditions are joined into one SQL query, run on the person grid, saved
        ' as a named filter of kind 'Pers', chosen from coFilter and deleted again.
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Filter")
        NewPerson("Muster", "Anna", "Bern", "Team (gr)", "Vorstand (gr)")
        NewPerson("Meier", "Hans", "Basel", "Team (gr)", "Vorstand (gr)")
        NewPerson("Keller", "Eva", "Bern", "Team (gr)")
        ClickTab(fo, 2)
        Dim ff As foFilter = Global.impress_2017.My.MyProject.Forms.foFilter
        Answering(Sub() ff.Show())
        Assert.Equal("Filter für Personen setzen oder löschen", ff.Text)
        Pick(ff.coGrStw, "Team (gr)")
        Answering(Sub() ff.btGrInsert.PerformClick())
        ' Two clicks on the group operator leave the join "{und}" before the next group; only the
        ' result after two clicks is checked.
        Answering(Sub() ff.btGrOperator.PerformClick())
        Answering(Sub() ff.btGrOperator.PerformClick())
        Pick(ff.coGrStw, "Vorstand (gr)")
        Answering(Sub() ff.btGrInsert.PerformClick())
        Assert.Equal("Gruppe1 = Team (gr)" & vbCrLf & "{und} Gruppe2 = Vorstand (gr)", ff.teGrSql.Text)
        ' A typed group that is not in the list is refused.
        ff.coGrStw.Text = "Unbekannt (gr)"
        Answering(Sub() ff.btGrInsert.PerformClick())
        Assert.StartsWith("Fehlende Stichwort- oder Gruppenwahl", Shown.Single())
        Assert.Equal("Gruppe1 = Team (gr)" & vbCrLf & "{und} Gruppe2 = Vorstand (gr)", ff.teGrSql.Text)
        ff.coFields.SelectedIndex = ff.coFields.FindStringExact("Ort")
        Answering(Sub() Run(ff, "coFields_KeyDown", ff.coFields, New KeyEventArgs(Keys.Enter)))
        ' Enter on a field fills the value list with that field's distinct values in sorted order;
        ' the persons live in Bern and Basel.
        Assert.Equal({"Basel", "Bern"}, ff.coFldWert.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToArray())
        ff.coFldOperator.Text = "="
        ff.coFldWert.Text = "Bern"
        Answering(Sub() ff.btFldInsert.PerformClick())
        ' A year condition is joined to the one before.
        Answering(Sub() ff.btFldOperator.PerformClick())
        Answering(Sub() ff.btFldOperator.PerformClick())
        ff.coFields.SelectedIndex = ff.coFields.FindStringExact("NewDate")
        Answering(Sub() Run(ff, "coFields_KeyDown", ff.coFields, New KeyEventArgs(Keys.Enter)))
        ' The year condition is typed as "NewDate Jahr <year>" and turns into YEAR(NewDate ) =
        ' year. The persons were created during the test, so the current year matches them.
        ff.coFldWert.Text = "NewDate Jahr " & Today.Year
        Answering(Sub() ff.btFldInsert.PerformClick())
        Assert.Equal(" Ort = 'Bern'" & vbCrLf & " AND  YEAR(NewDate ) = " & Today.Year, ff.teFldSql.Text)
        Answering(Sub() ff.btApply.PerformClick())
        ' btApply joins PersStwVerw once per group condition, starting with alias Gr1.
        Assert.StartsWith("SELECT * FROM ((Personen INNER JOIN PersStwVerw As Gr1", ff.teSQL.Text)
        Answering(Sub() ff.btSqlApply.PerformClick())
        Pump()
        Assert.Equal(1, fo.grPers.Rows.Count)
        ' Only Muster is in Bern, in both groups and created this year; Keller lacks "Vorstand
        ' (gr)", and Meier is in Basel.
        Assert.Equal("Muster", fo.grPers.Rows(0).Cells("Name").Value)
        ff.teFilterName.Text = "Bern Team"
        Answering(Sub() ff.btSave.PerformClick())
        Answering(Sub() ff.Close())
        Assert.Equal("Pers", Sql(db, "SELECT FilterArt FROM Filter WHERE FilterName = 'Bern Team'"))
        Assert.Empty(Shown)

        Answering(Sub() fo.coRes.SelectedItem = "Alle anzeigen")
        Pump()
        Assert.Equal(3, fo.grPers.Rows.Count)
        Pick(fo.coFilter, "Bern Team")
        Assert.Equal(1, fo.grPers.Rows.Count)

        ff = Global.impress_2017.My.MyProject.Forms.foFilter
        Answering(Sub() ff.Show())
        ' A typed name of no filter leaves nothing to delete.
        ff.coFilter.Text = "Kein Filter"
        ' Enter with a name matching no saved filter leaves btDelFilter disabled, so nothing can
        ' be deleted.
        Answering(Sub() Run(ff, "coFilter_KeyDown", ff.coFilter, New KeyEventArgs(Keys.Enter)))
        Assert.False(ff.btDelFilter.Enabled)
        ff.coFilter.Text = "Bern Team"
        Answering(Sub() Run(ff, "coFilter_KeyDown", ff.coFilter, New KeyEventArgs(Keys.Enter)))
        Assert.StartsWith("SELECT * FROM ((Personen", ff.teSQL.Text)
        Answering(Sub() ff.btDelFilter.PerformClick())
        Assert.Equal(-1, ff.coFilter.FindStringExact("Bern Team"))
        Answering(Sub() ff.Close())
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM Filter"))
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub HitListFillsTheComboAndTheResourceField()
        ' Ctrl+Enter in a field lists matching entries in liVollTextFilter, and picking an entry
        ' writes it into the field. No hit gives a message.
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Trefferliste")
        NewResource("Predigt", "Ostern")
        For Each stw In {"Auferstehung", "Taufe", "Glaube"}
            fo.coResStw.Text = stw
            Answering(Sub() Press(fo.coResStw, "coResStw_KeyDown", Keys.Enter))
        Next
        Sql(db, "UPDATE Ressourcen SET Ort = 'Bern'")
        NewResource("Predigt", "Pfingsten")
        Run(fo, "grRes_ClickAction")
        ' "er" is found inside "Bern"; the first hit, picked, becomes the Ort of "Pfingsten", the
        ' resource shown by grRes_ClickAction.
        fo.coResOrt.Text = "er"
        Answering(Sub() Press(fo.coResOrt, "coResOrt_KeyDown", Keys.Enter Or Keys.Control))
        fo.liVollTextFilter.SelectedIndex = 0
        Assert.Equal("Bern", Sql(db, "SELECT Ort FROM Ressourcen WHERE Titel = 'Pfingsten'"))
        Answering(Sub() fo.btComboRefresh.PerformClick())
        ' "auf" matches "Auferstehung" (capital A) and "Taufe" but not "Glaube", so the match
        ' ignores case and position within the word.
        fo.coStw.Text = "auf"
        Answering(Sub() Press(fo.coStw, "coStw_KeyDown", Keys.Enter Or Keys.Control))
        Assert.Equal({"Auferstehung", "Taufe"}, fo.liVollTextFilter.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToArray())
        ' Picking a hit copies it into coStw and hides the list.
        fo.liVollTextFilter.SelectedIndex = 1
        Assert.Equal("Taufe", fo.coStw.Text)
        Assert.False(fo.liVollTextFilter.Visible)

        fo.coStw.Text = "xyz"
        Answering(Sub() Press(fo.coStw, "coStw_KeyDown", Keys.Enter Or Keys.Control))
        Assert.Contains("Der Begriff <xyz> kann nicht gefunden werden.", Assert.Single(Shown))
    End Sub

    <Fact>
    Public Sub KeywordOfTheShownResourceIsFollowed()
        ' A keyword of the shown resource can be followed from its context menu: coStw takes the
        ' keyword and grRes lists every resource carrying it.
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Nachverfolgen")
        NewResource("Predigt", "Erste")
        fo.coResStw.Text = "Taufe"
        Answering(Sub() Press(fo.coResStw, "coResStw_KeyDown", Keys.Enter))
        NewResource("Predigt", "Zweite")
        fo.coResStw.Text = "Taufe"
        Answering(Sub() Press(fo.coResStw, "coResStw_KeyDown", Keys.Enter))
        NewResource("Predigt", "Dritte")
        Answering(Sub() fo.btComboRefresh.PerformClick())
        Answering(Sub() fo.coRes.SelectedItem = "Alle anzeigen")
        Pump()
        Assert.Equal(3, fo.grRes.Rows.Count)
        ' Shows the current grid row, whose first keyword is "Taufe"; two of the three resources
        ' carry it, so following it leaves two rows.
        Run(fo, "grRes_ClickAction")
        Dim zeile As Integer = fo.grRes.CurrentRow.Index
        Assert.Equal("Taufe", CStr(fo.liResStw.Items(0)))
        fo.liResStw.SelectedIndex = 0
        Activate(fo)
        Answering(Sub()
                      fo.conResliStwNachverfolgen.PerformClick()
                      Pump()
                  End Sub)
        Assert.Equal("Taufe", fo.coStw.Text)
        Assert.Equal(2, fo.grRes.Rows.Count)
        Assert.Empty(Shown)
    End Sub

End Class
