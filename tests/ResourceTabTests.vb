Imports impress_2017

''' <summary>The tab Ressourcen: new, delete, edit, keywords, links, files, pictures and the exports of a resource.</summary>
Public Class ResourceTabTests

    ''' <summary>The user enters a field, types and leaves it.</summary>
    Private Sub Edit(fo As foStart, field As Control, text As String, ParamArray answers() As Object)
        ' The focus handlers are called by name, so the field's Name must match the handler
        ' prefix. The answers go only to dialogs raised during LostFocus, which is where these
        ' tests expect the value to be saved.
        Run(fo, field.Name & "_GotFocus", field, EventArgs.Empty)
        field.Text = text
        Answering(Sub() Run(fo, field.Name & "_LostFocus", field, EventArgs.Empty), answers)
    End Sub

    ''' <summary>The user clicks into a field, types and clicks into Art (the focus really moves).</summary>
    Private Sub Typed(fo As foStart, field As Control, text As String, ParamArray answers() As Object)
        ' Activate comes first so that Focus can land on the field. Moving the focus on to
        ' coResArt is what triggers the save, and Pump lets the queued focus events run before the
        ' caller checks the database.
        Activate(fo)
        field.Focus()
        field.Text = text
        Answering(Sub() fo.coResArt.Focus(), answers)
        Pump()
    End Sub

    <Fact>
    Public Sub NewResourceIsCancelledOrCopiedWithCtrl()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Neu")
        Answering(Sub() fo.btResNeu.PerformClick())
        fo.coResArt.Text = "Predigt"
        ' Answering Retry to the save leaves the panel in save mode, as the button text shows.
        Answering(Sub() fo.btResNeuPanel.PerformClick(), DialogResult.Retry)
        Assert.Equal("Ressource &speichern", fo.btResNeuPanel.Text)
        ' Clicking the document button while the panel is open cancels the new resource. The panel
        ' button returns to its start text and no row was written.
        Answering(Sub() fo.btResWord.PerformClick())
        Assert.Equal("&Neue Ressource", fo.btResNeuPanel.Text)
        Assert.Equal("Neues &Word-Dokument", fo.btResWord.Text)
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM Ressourcen"))

        NewResource("Predigt", "Römer 8")
        Edit(fo, fo.teResAblage, "Ordner")
        ' Holding left Ctrl while clicking the panel button starts a new resource that copies
        ' Titel but leaves the Ablage field empty.
        Holding("Control_L", Sub() Answering(Sub() fo.btResNeuPanel.PerformClick()))
        Assert.Equal("Römer 8", fo.teResTitel.Text)
        Assert.Equal("", fo.teResAblage.Text)
        fo.teResTitel.Text = "Römer 9"
        Answering(Sub() fo.btResNeuPanel.PerformClick())
        Pump()
        ' The concatenation gives "Predigt|Römer 8|Ordner,Predigt|Römer 9|". The copy has no
        ' Kategorie, which ifnull turns into an empty string.
        Assert.Equal("Predigt|Römer 8|Ordner,Predigt|Römer 9|", Sql(db, "SELECT group_concat(Art || '|' || Titel || '|' || ifnull(Kategorie, '')) FROM Ressourcen"))
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub ResourcesAreDeletedByButtonKeyClickAndMarkedRows()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Loeschen")
        ' AddKeyword-style input goes to the current resource, which is E, the last one created.
        ' That is why E is the one deleted below.
        For Each t In {"A", "B", "C", "D", "E"}
            NewResource("Predigt", t)
        Next
        fo.coResStw.Text = "Gnade"
        Answering(Sub() Press(fo.coResStw, "coResStw_KeyDown", Keys.Enter))
        ' No to the delete question keeps all five rows.
        Answering(Sub() fo.btResDel.PerformClick(), DialogResult.No)
        Assert.Equal(5L, Sql(db, "SELECT count(*) FROM Ressourcen"))
        ' Yes deletes E after a message starting "Vorsicht", and E's keyword link in StwResVerw
        ' goes with it.
        Answering(Sub() fo.btResDel.PerformClick(), DialogResult.Yes)
        Assert.StartsWith("Vorsicht", Shown(0))
        Assert.Equal("A,B,C,D", Sql(db, "SELECT group_concat(Titel) FROM Ressourcen"))
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM StwResVerw"))

        ' ShowAll fills the grid with every remaining resource before the grid-based deletes.
        ShowAll(fo)
        Assert.Equal(4, fo.grRes.Rows.Count)
        ' The Delete key in the grid removes the current row, set here to B.
        Current(fo, "B")
        Answering(Sub() Press(fo.grRes, "grRes_KeyDown", Keys.Delete), DialogResult.Yes)
        Assert.Equal("A,C,D", Sql(db, "SELECT group_concat(Titel) FROM Ressourcen"))

        Dim row As Integer = Current(fo, "A")
        ' A left click with Ctrl and Shift held on a cell also deletes after Yes. The event args
        ' name column 1 and the row index of A returned by Current.
        Holding("Control_L Shift_L", Sub() Answering(Sub() Run(fo, "grRes_CellMouseClick", fo.grRes, New DataGridViewCellMouseEventArgs(1, row, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))), DialogResult.Yes))
        Assert.Equal("C,D", Sql(db, "SELECT group_concat(Titel) FROM Ressourcen"))

        ShowAll(fo)
        ' With all rows selected, the context menu deletes every marked row. The message counts 2,
        ' and the first tab title shows the count that is left.
        fo.grRes.SelectAll()
        Answering(Sub() fo.conResRowDel.PerformClick(), DialogResult.Yes)
        Assert.Contains("2 Ressourcen sind zur Löschung markiert", Shown(0))
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM Ressourcen"))
        Assert.Equal("Ressourcen (0)", fo.tabMain.TabPages(0).Text)
    End Sub

    ''' <summary>Makes the grid row with this Titel the current one; returns its index.</summary>
    Private Function Current(fo As foStart, titel As String) As Integer
        ' First throws if no row has this Titel. Setting CurrentCell on the Art cell makes that
        ' row the current one, which the key and click deletes act on.
        Dim row As DataGridViewRow = fo.grRes.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Titel").Value) = titel)
        fo.grRes.CurrentCell = row.Cells("Art")
        Return row.Index
    End Function

    <Fact>
    Public Sub FieldsAreSavedWhenLeft()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Felder")
        NewResource("Predigt", "Römer 8")
        ' WriteDate is set to a fixed old value so the NotEqual below proves that leaving the
        ' fields rewrites it.
        Sql(db, "UPDATE Ressourcen SET WriteDate = '2020-01-01 00:00:00'")
        Edit(fo, fo.teResTitel, "Römer 12")
        Edit(fo, fo.coResArt, "Andacht")
        Edit(fo, fo.coResAutor, "Muster")
        Edit(fo, fo.coResOrt, "Bern")
        ' The date is typed as day.month.year and stored as year-month-day. Only the first ten
        ' characters are compared, since the stored text may carry more.
        Edit(fo, fo.teResDatum, "12.05.2024")
        Edit(fo, fo.teResBuchSeite, "S. 12")
        Edit(fo, fo.teResNotizen, "Notiz")
        Edit(fo, fo.teResMail, "a@example.org")
        Edit(fo, fo.teDringlichkeit, "2")
        ' teResWert feeds the Punkte column; "4.5" is stored as 4.5.
        Edit(fo, fo.teResWert, "4.5")
        Assert.Equal("Römer 12|Andacht|Muster|Bern|2024-05-12|S. 12|Notiz|a@example.org|2|4.5", Sql(db, "SELECT Titel || '|' || Art || '|' || Autor || '|' || Ort || '|' || substr(Datum, 1, 10) || '|' || BuchSeite || '|' || Notizen || '|' || Mail || '|' || Dringlichkeit || '|' || Punkte FROM Ressourcen"))
        Assert.NotEqual("2020-01-01 00:00:00", Sql(db, "SELECT WriteDate FROM Ressourcen"))
        Assert.Empty(Shown)

        ' Non-numeric Punkte input shows "Nicht mögliche Eingabe" and sets the column to NULL,
        ' which comes back as DBNull.
        Edit(fo, fo.teResWert, "abc", DialogResult.OK)
        Assert.StartsWith("Nicht mögliche Eingabe", Shown(0))
        Assert.IsType(GetType(DBNull), Sql(db, "SELECT Punkte FROM Ressourcen"))
        ' The empty date mask "  .  ." counts as no date and stores NULL.
        Edit(fo, fo.teResDatum, "  .  .")
        Assert.IsType(GetType(DBNull), Sql(db, "SELECT Datum FROM Ressourcen"))
        ' A 51-character author is refused after a message, and the stored Autor keeps its
        ' previous value.
        Edit(fo, fo.coResAutor, New String("x"c, 51), DialogResult.OK)
        Assert.Equal("Muster", Sql(db, "SELECT Autor FROM Ressourcen"))

        ' Automatic Ablage numbering is switched on in the option row of this database in the
        ' system database, found through DbKey.
        Sql(SysDb, "UPDATE Optionen SET teAblageNrAuto = 1 WHERE rDbName = ?", DbKey(db))
        ' Another resource already sits in Kategorie "Ordner" with Wert 7. Leaving teResAblage
        ' with "Ordner" therefore gives this resource 7 + 1 = 8.
        Sql(db, "INSERT INTO Ressourcen (Art, Titel, Kategorie, Wert) VALUES ('Predigt', 'Alt', 'Ordner', 7)")
        Edit(fo, fo.teResAblage, "Ordner")
        Assert.Equal("Ordner|8", Sql(db, "SELECT Kategorie || '|' || CAST(Wert AS INTEGER) FROM Ressourcen WHERE Titel = 'Römer 12'"))
        ' A typed Ablage number replaces the automatic one, and Wert reads back as the Double 3.0.
        Edit(fo, fo.teResAblageNr, "3")
        Assert.Equal(3.0, Sql(db, "SELECT Wert FROM Ressourcen WHERE Titel = 'Römer 12'"))

        ' The handler is run directly, not through a real click, so the box state is set by hand
        ' beforehand.
        fo.chErledigt.Checked = True
        Answering(Sub() Run(fo, "chErledigt_Click", fo.chErledigt, EventArgs.Empty))
        Assert.Equal(True, Sql(db, "SELECT Erledigt FROM Ressourcen WHERE Titel = 'Römer 12'"))
    End Sub

    ''' <summary>Runs the action and types the text into the input box with this title, then OK.</summary>
    Private Sub Typing(title As String, text As String, action As Action)
        ' While the action runs, WhileRunning waits for the form whose caption equals title. It
        ' fills only the first TextBox in that form's Controls and presses its AcceptButton.
        WhileRunning(action, Function(f) f.Text = title,
                     Sub(f)
                         f.Controls.OfType(Of TextBox)().First().Text = text
                         f.AcceptButton.PerformClick()
                     End Sub)
    End Sub

    ''' <summary>
    ''' Adds a keyword to the current resource the way the user does: typing into coResStw and
    ''' pressing Enter.
    ''' </summary>
    Private Sub AddKeyword(fo As foStart, stw As String)
        fo.coResStw.Text = stw
        Answering(Sub() Press(fo.coResStw, "coResStw_KeyDown", Keys.Enter))
    End Sub

    <Fact>
    Public Sub KeywordsAreRemovedRenamedMergedAndDeletedEverywhere()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("StwVerw")
        ' B gets Taufe, and A gets Taufe and Ostern. That makes three links over two keywords, and
        ' A stays current.
        NewResource("Predigt", "B")
        AddKeyword(fo, "Taufe")
        NewResource("Predigt", "A")
        AddKeyword(fo, "Taufe")
        AddKeyword(fo, "Ostern")
        Assert.Equal(3L, Sql(db, "SELECT count(*) FROM StwResVerw"))

        fo.liResStw.SelectedItem = "Ostern"
        ' The Ctrl+Shift click removes Ostern from A only. The keyword row itself stays, so
        ' Stichworte still counts two.
        Holding("Control_L Shift_L", Sub() Answering(Sub() Run(fo, "liResStw_MouseClick", fo.liResStw, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))))
        Assert.Equal("Taufe", String.Join(",", fo.liResStw.Items.Cast(Of String)()))
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM StwResVerw JOIN Stichworte USING (StwId) WHERE Stichwort = 'Ostern'"))
        Assert.Equal(2L, Sql(db, "SELECT count(*) FROM Stichworte"))

        fo.liResStw.SelectedItem = "Taufe"
        ' The rename keeps both links and the group flag 0, giving "Tauffeier|0|2".
        Typing("Umbenennen Stichwort oder Gruppe", "Tauffeier", Sub() Answering(Sub() fo.conResliStwUmbenennen.PerformClick()))
        Assert.Equal("Tauffeier|0|2", Sql(db, "SELECT Stichwort || '|' || Gruppe || '|' || (SELECT count(*) FROM StwResVerw v WHERE v.StwId = s.StwId) FROM Stichworte s WHERE Stichwort LIKE 'Tauf%'"))
        Assert.StartsWith("Das Stichwort / die Gruppe wurde erfolgreich umbenannt", Shown(0))

        ' grRes_ClickAction reloads the current resource so that liResStw shows the new name.
        Run(fo, "grRes_ClickAction")
        fo.liResStw.SelectedItem = "Tauffeier"
        ' Renaming onto an existing keyword is answered Yes and then OK. Ostern had no links left,
        ' so the merge leaves one keyword row, "Ostern|2", holding both links of Tauffeier.
        Typing("Umbenennen Stichwort oder Gruppe", "Ostern", Sub() Answering(Sub() fo.conResliStwUmbenennen.PerformClick(), DialogResult.Yes, DialogResult.OK))
        Assert.Equal("Ostern|2", Sql(db, "SELECT group_concat(Stichwort || '|' || (SELECT count(*) FROM StwResVerw v WHERE v.StwId = s.StwId)) FROM Stichworte s"))
        ' Only the letter case changes: the keyword is renamed, not merged into itself.
        Run(fo, "grRes_ClickAction")
        fo.liResStw.SelectedItem = "Ostern"
        ' Shown.Single requires exactly one message, the rename confirmation.
        Typing("Umbenennen Stichwort oder Gruppe", "OSTERN", Sub() Answering(Sub() fo.conResliStwUmbenennen.PerformClick(), DialogResult.Yes, DialogResult.OK))
        Assert.StartsWith("Das Stichwort / die Gruppe wurde erfolgreich umbenannt", Shown.Single())
        Assert.Equal("OSTERN|2", Sql(db, "SELECT group_concat(Stichwort || '|' || (SELECT count(*) FROM StwResVerw v WHERE v.StwId = s.StwId)) FROM Stichworte s"))

        Run(fo, "grRes_ClickAction")
        fo.liResStw.SelectedItem = "OSTERN"
        Activate(fo)
        ' Yes deletes the keyword from every resource and from Stichworte, so both tables end
        ' empty.
        Answering(Sub() fo.conResliStwDelAll.PerformClick(), DialogResult.Yes)
        Assert.Contains("Stichwort <OSTERN>", Shown(0))
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM Stichworte"))
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM StwResVerw"))
    End Sub

    ''' <summary>
    ''' A left click with Ctrl and Shift held is the unlink gesture for the entry selected in list.
    ''' </summary>
    Private Sub CtrlShiftClick(fo As foStart, list As Control, handler As String)
        Holding("Control_L Shift_L", Sub() Answering(Sub() Run(fo, handler, list, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))))
    End Sub

    <Fact>
    Public Sub PersonsAndBibleReferencesAreLinkedAndUnlinked()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Personen")
        ' The person is created first, and tab 0 is selected again before the resource is added.
        NewPerson("Muster", "Anna", "Bern")
        fo.tabMain.SelectTab(0)
        NewResource("Chorprobe", "Mai")
        fo.coResBib.Text = "Röm 8,28"
        ' The reference is linked after a Yes answer. It shows up later in liResBib and in
        ' Bibelstellen.
        Answering(Sub() Press(fo.coResBib, "coResBib_KeyDown", Keys.Enter), DialogResult.Yes)

        ' btGrBibChange switches coResBib and liResBib from Bible references to persons. The end
        ' of the test switches back.
        Answering(Sub() fo.btGrBibChange.PerformClick())
        ' A typed name that matches no entry leaves no selection on .NET; Mono keeps the old one.
        fo.coResBib.SelectedIndex = -1
        fo.coResBib.Text = "Niemand"
        Answering(Sub() Press(fo.coResBib, "coResBib_KeyDown", Keys.Enter), DialogResult.No)
        Assert.StartsWith("Hinweis: Nicht erfasste Person", Shown(0))
        ' The list uses "name first name, place", unlike the stored display name. Entering that
        ' exact text links the person, giving one PersResVerw row.
        fo.coResBib.Text = "Muster Anna, Bern"
        Answering(Sub() Press(fo.coResBib, "coResBib_KeyDown", Keys.Enter))
        Assert.Equal(1L, Sql(db, "SELECT count(*) FROM PersResVerw"))
        Assert.Equal("Muster Anna, Bern", fo.liResBib.Items(0))

        AddKeyword(fo, "Chor (gr)")
        ' With chResGruppe checked, an entered person is linked to the current keyword "Chor (gr)"
        ' in PersStwVerw rather than to the resource.
        fo.chResGruppe.Checked = True
        Answering(Sub() Run(fo, "chResGruppe_Click", fo.chResGruppe, EventArgs.Empty))
        Run(fo, "grRes_ClickAction")
        fo.coResBib.Text = "Muster Anna, Bern"
        Answering(Sub() Press(fo.coResBib, "coResBib_KeyDown", Keys.Enter))
        Assert.Equal(1L, Sql(db, "SELECT count(*) FROM PersStwVerw JOIN Stichworte USING (StwId) WHERE Stichwort = 'Chor (gr)'"))
        fo.liResBib.SelectedIndex = 0
        ' Unlinking in group mode removes only the PersStwVerw row; the resource link stays.
        CtrlShiftClick(fo, fo.liResBib, "liResBib_MouseClick")
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM PersStwVerw"))
        Assert.Equal(1L, Sql(db, "SELECT count(*) FROM PersResVerw"))

        ' With group mode off again, the same gesture removes the resource link and empties the
        ' list.
        fo.chResGruppe.Checked = False
        Answering(Sub() Run(fo, "chResGruppe_Click", fo.chResGruppe, EventArgs.Empty))
        Run(fo, "grRes_ClickAction")
        fo.liResBib.SelectedIndex = 0
        CtrlShiftClick(fo, fo.liResBib, "liResBib_MouseClick")
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM PersResVerw"))
        Assert.Empty(fo.liResBib.Items)

        ' Back in reference mode, unlinking drops the BibResVerw row but keeps the reference
        ' itself in Bibelstellen.
        Answering(Sub() fo.btGrBibChange.PerformClick())
        Run(fo, "grRes_ClickAction")
        Assert.Equal("Röm 8,28", fo.liResBib.Items(0))
        fo.liResBib.SelectedIndex = 0
        CtrlShiftClick(fo, fo.liResBib, "liResBib_MouseClick")
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM BibResVerw"))
        Assert.Equal(1L, Sql(db, "SELECT count(*) FROM Bibelstellen"))
        Assert.Empty(fo.liResBib.Items)
    End Sub

    <Fact>
    Public Sub WebLinksAreAddedFromTheClipboardEditedAndDeleted()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Links")
        NewResource("Predigt", "Römer 8")
        ' btResLinkNeu prepares a new link. Typing the address and then the note, each followed by
        ' a focus move, saves one Internet row for ResId 1.
        Run(fo, "btResLinkNeu_Click", fo.btResLinkNeu, EventArgs.Empty)
        Typed(fo, fo.teResLink, "https://example.org/a")
        Typed(fo, fo.teResLinkNotiz, "Beispiel")
        Assert.Equal("https://example.org/a|Beispiel|1", Sql(db, "SELECT Internet || '|' || Beschreibung || '|' || ResId FROM Internet"))

        Run(fo, "grRes_ClickAction")
        ' Selecting the entry and clicking it loads the link into the fields. The next typed
        ' address then updates that row instead of adding one, and the note is kept.
        fo.liResLinks.Items(0).Selected = True
        Run(fo, "liResLinks_MouseClick", fo.liResLinks, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Typed(fo, fo.teResLink, "https://example.org/b")
        Assert.Equal("https://example.org/b|Beispiel", Sql(db, "SELECT Internet || '|' || Beschreibung FROM Internet"))

        ' A local listener on a random port answers the one request it accepts with status 200, so
        ' the clipboard address passes the reachability check.
        Dim listener As New Net.HttpListener()
        Dim port As Integer = New Random().Next(20000, 60000)
        listener.Prefixes.Add("http://localhost:" & port & "/")
        listener.Start()
        listener.BeginGetContext(Sub(r)
                                     Dim c = listener.EndGetContext(r)
                                     c.Response.StatusCode = 200
                                     c.Response.Close()
                                 End Sub, Nothing)
        Clipboard.SetText("http://localhost:" & port & "/seite")
        Answering(Sub() fo.conResLinkClipboard.PerformClick())
        ' Once the listener is closed, the second address gets no answer and is refused with
        ' "Fehler bei Internet-Adresse".
        listener.Close()
        Assert.Equal(2L, Sql(db, "SELECT count(*) FROM Internet WHERE ResId = 1"))
        Assert.Equal(2, fo.liResLinks.Items.Count)
        Clipboard.SetText("http://localhost:" & port & "/weg")
        Answering(Sub() fo.conResLinkClipboard.PerformClick())
        Assert.StartsWith("Fehler bei Internet-Adresse", Shown(0))

        ' Deleting the link ending in "/b" after Yes leaves only the clipboard link. Reloading
        ' still shows the single resource.
        fo.liResLinks.Items.Cast(Of ListViewItem)().First(Function(i) i.Text.EndsWith("/b")).Selected = True
        Answering(Sub() fo.conResLinkDel.PerformClick(), DialogResult.Yes)
        Assert.Equal("http://localhost:" & port & "/seite", Sql(db, "SELECT group_concat(Internet) FROM Internet"))
        Assert.Equal(1, fo.liResLinks.Items.Count)
        Run(fo, "grRes_ClickAction")
        Assert.Equal(1, fo.grRes.Rows.Count)
    End Sub

    <Fact>
    Public Sub FilesAreAttachedOpenedAndRemoved()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Dateien")
        NewResource("Brief", "Rundbrief")
        Dim folder As String = NewFolder()
        Dim a As String = Path.Combine(folder, "a.pdf"), b As String = Path.Combine(folder, "b.txt"), c As String = Path.Combine(folder, "c.txt")
        For Each f In {a, b, c}
            File.WriteAllText(f, "x")
        Next
        ' MouseDown on btResDateiNeu asks for a file, answered with a. The drop then adds b and c
        ' in that order.
        Answering(Sub() Run(fo, "btResDateiNeu_MouseDown", fo.btResDateiNeu, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)), a)
        Dim drop As New DataObject(DataFormats.FileDrop, New String() {b, c})
        Answering(Sub() Run(fo, "liResDateiPfad_DragDrop", fo.liResDateiPfad, New DragEventArgs(drop, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)))
        Assert.Empty(Shown)
        ' Joining Pfad and Datei gives back the full paths, so Pfad keeps its trailing separator.
        ' Ordered by FileId, the rows follow the order in which they were added.
        Assert.Equal(String.Join("|", a, b, c), Sql(db, "SELECT group_concat(Pfad || Datei, '|') FROM (SELECT * FROM File WHERE ResId = 1 ORDER BY FileId)"))
        Assert.Equal(3, fo.liResDateiPfad.Items.Count)
        ' The file names are also written as text into DateiLinks of the resource.
        Assert.Contains("b.txt", CStr(Sql(db, "SELECT DateiLinks FROM Ressourcen")))

        ' Finds an entry by the end of its text, which holds the file name.
        Dim item As Func(Of String, ListViewItem) = Function(n) fo.liResDateiPfad.Items.Cast(Of ListViewItem)().First(Function(i) i.Text.EndsWith(n))
        item("a.pdf").Selected = True
        ' The double-click opens a; the test only checks that no "Datei nicht gefunden" message
        ' appeared.
        Answering(Sub() Run(fo, "liResDateiPfad_MouseDoubleClick", fo.liResDateiPfad, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)))
        Assert.DoesNotContain(Shown, Function(m) m.StartsWith("Datei nicht gefunden"))

        ' The selection is cleared so that only b is acted on.
        fo.liResDateiPfad.SelectedItems.Clear()
        item("b.txt").Selected = True
        ' conResFileDelDb removes only the database entry and leaves b on disk. conResFileDelDbHd
        ' below removes both the entry and the file c.
        Answering(Sub() fo.conResFileDelDb.PerformClick())
        item("c.txt").Selected = True
        Answering(Sub() fo.conResFileDelDbHd.PerformClick())
        Assert.True(File.Exists(b))
        Assert.False(File.Exists(c))
        Assert.Equal(a, Sql(db, "SELECT group_concat(Pfad || Datei) FROM File"))
        Assert.Equal(1, fo.liResDateiPfad.Items.Count)
        ' Removing the entries also takes b out of DateiLinks.
        Assert.DoesNotContain("b.txt", CStr(Sql(db, "SELECT DateiLinks FROM Ressourcen")))
    End Sub

    ''' <summary>The newest file of the Office stand-ins whose name starts so.</summary>
    Private Function Office(prefix As String) As String
        ' OrderBy LastWriteTimeUtc with Last picks the newest matching .txt file in that temp
        ' folder. Last throws if there is none.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "impress2017-office")
        Return File.ReadAllText(New DirectoryInfo(folder).GetFiles(prefix & "*.txt").OrderBy(Function(f) f.LastWriteTimeUtc).Last().FullName)
    End Function

    <Fact>
    Public Sub NewWordDocumentIsNumberedSavedAndLinked()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Word54")
        NewResource("Predigt", "Römer 8")
        ' With no document folder in the options, the automatic file link fails with a message.
        Answering(Sub() fo.btResWord.PerformClick())
        Assert.StartsWith("Fehler automatische Dateiverknüpfung", Shown(0))

        Dim folder As String = NewFolder()
        ' With the counter optWordFileNr at 12 and w00012.docx present, the new document becomes
        ' w00013.docx and the counter is stored as 13.
        File.WriteAllText(Path.Combine(folder, "w00012.docx"), "belegt")
        Sql(SysDb, "UPDATE Optionen SET optDateiWordVorlageCheck = 1, optDateiWordVorlage = 'Vorlage.dotx', optOrdnerWord = ?, optWordFileNr = 12, optAutoDaten = 1 WHERE rDbName = ?", folder, DbKey(db))
        Answering(Sub() fo.mnNeuWordDokument.PerformClick())
        Assert.Empty(Shown)
        Assert.Equal("w00013.docx", Sql(db, "SELECT Datei FROM File WHERE ResId = 1"))
        ' The new file starts with the title, a line break, then the Art followed by a comma.
        Assert.StartsWith("Römer 8" & Environment.NewLine & "Predigt, ", File.ReadAllText(Path.Combine(folder, "w00013.docx")))
        Assert.Equal(13L, Sql(SysDb, "SELECT optWordFileNr FROM Optionen WHERE rDbName = ?", DbKey(db)))
        Assert.Equal("w00013.docx", fo.liResDateiPfad.Items(0).Text)
    End Sub

    <Fact>
    Public Sub ResourceIsSentAsOutlookTask()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Aufgabe")
        NewResource("Besuch", "Familie Muster")
        Edit(fo, fo.teResDatum, "01.06.2025")
        Edit(fo, fo.teResNotizen, "Blumen mitnehmen")
        ' With the task export switched off in the options, sending fails with an export error
        ' message.
        Answering(Sub() fo.btErinnernOutlook.PerformClick())
        Assert.StartsWith("Exportfehler der Ressource nach Outlook-Aufgaben", Shown(0))

        ' Once switched on, the subject becomes "Art (text)", the due date is the resource date,
        ' the recipient is the set address, and the body holds the title followed by the notes.
        Sql(SysDb, "UPDATE Optionen SET optAufgabenOutlookJaNein = 1, optAufgabenOutlookText = 'impress', optAufgabenOutlookMail = 'ich@example.org', optErinnernOutlookJaNein = 1 WHERE rDbName = ?", DbKey(db))
        Answering(Sub() fo.btErinnernOutlook.PerformClick())
        Assert.Contains("ich@example.org> gesendet!", Shown(0))
        Dim task As String = Office("task-")
        Assert.Contains("Subject: Besuch (impress)", task)
        Assert.Contains("DueDate: 2025-06-01", task)
        Assert.Contains("Recipients: ich@example.org", task)
        Assert.Contains("Assigned: True", task)
        Assert.Contains("ReminderSet: True", task)
        Assert.Matches("Body: Familie Muster\s+Blumen mitnehmen", task)
    End Sub

    <Fact>
    Public Sub CurrentResourceIsWrittenToWord()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("WordRes")
        NewResource("Predigt", "Römer 8")
        Edit(fo, fo.coResOrt, "Bern")
        Edit(fo, fo.teResNotizen, "Gnade allein")
        AddKeyword(fo, "Gnade")
        AddKeyword(fo, "Ostern")
        Dim bild As String = Path.Combine(NewFolder(), "bild.png")
        Using b As New System.Drawing.Bitmap(4, 4)
            b.Save(bild, System.Drawing.Imaging.ImageFormat.Png)
        End Using
        ' Pfad gets a trailing "/" because the code joins Pfad and Datei directly.
        Sql(db, "INSERT INTO File (Datei, Pfad, ResId) VALUES ('bild.png', ?, 1)", Path.GetDirectoryName(bild) & "/")
        Run(fo, "grRes_ClickAction")
        Answering(Sub() fo.mnExWordRes.PerformClick())
        Assert.Empty(Shown)
        Dim doc As String = Office("document-")
        Assert.StartsWith("Predigt, Bern, ", doc)
        ' Keywords come out as "Ostern, Gnade", the reverse of the order they were added. With no
        ' references, the line ends in the "keine Bibelstellen zugeordnet" text after two spaces.
        Assert.Contains(Environment.NewLine & "Römer 8" & Environment.NewLine & "Unter folgenden Stichworten abgelegt: Ostern, Gnade" & Environment.NewLine & "Unter folgenden Bibelstellen abgelegt:  keine Bibelstellen zugeordnet", doc)
        Assert.Contains("Notizen:" & Environment.NewLine & "Gnade allein", doc)
        Assert.Contains("bild.png", doc)
    End Sub

    <Fact>
    Public Sub ResourceIsCopiedIntoAnotherDatabaseOnce()
        Dim fo As foStart = Start()
        ' The target database is created first and the source second; the resource and its extras
        ' are added to the source.
        Dim ziel As String = NewDatabase("Ziel")
        Dim db As String = NewDatabase("Quelle")
        NewResource("Predigt", "Römer 8")
        AddKeyword(fo, "Gnade")
        Sql(db, "INSERT INTO File (Datei, Pfad, ResId) VALUES ('a.pdf', '/x/', 1)")
        Sql(db, "INSERT INTO Internet (Internet, ResId) VALUES ('https://example.org', 1)")
        Run(fo, "grRes_ClickAction")
        ' The copy asks for the target file, answered with ziel. The record comes over with its
        ' keyword, file entry and web link.
        Answering(Sub() fo.mnBeaCopyDB.PerformClick(), ziel)
        Assert.Contains("Der Datensatz wurde in folgende Datei kopiert", Shown.Last())
        Assert.Equal("Predigt|Römer 8", Sql(ziel, "SELECT Art || '|' || Titel FROM Ressourcen"))
        Assert.Equal("Gnade", Sql(ziel, "SELECT Stichwort FROM Stichworte JOIN StwResVerw USING (StwId)"))
        Assert.Equal("a.pdf", Sql(ziel, "SELECT Datei FROM File"))
        Assert.Equal("https://example.org", Sql(ziel, "SELECT Internet FROM Internet"))
        ' A second copy into the same target is refused as "Doppelte Kopie", and the target keeps
        ' one row.
        Answering(Sub() fo.mnBeaCopyDB.PerformClick(), ziel)
        Assert.StartsWith("Doppelte Kopie", Shown.Last())
        Assert.Equal(1L, Sql(ziel, "SELECT count(*) FROM Ressourcen"))
    End Sub

    <Fact>
    Public Sub LibraryBookIsLinkedAndUnlinked()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Buchtitel")
        Answering(Sub() fo.mnNeuBuch.PerformClick())
        fo.teBuchTitel.Text = "Der Römerbrief"
        fo.coBuchAutor.Text = "Barth"
        ' The three parts are joined with dots into the book number, so "GES", "3" and "12" give
        ' "GES.3.12".
        fo.teBuchNr1.Text = "GES"
        fo.teBuchNr2.Text = "3"
        fo.teBuchNr3.Text = "12"
        Answering(Sub() fo.btBuchNeuPanel.PerformClick())
        Pump()
        fo.tabMain.SelectTab(0)
        NewResource("Predigt", "Römer 8")
        Run(fo, "coResBuchtitel_GotFocus", fo.coResBuchTitel, EventArgs.Empty)
        ' The emptied combo has no selection on .NET; Mono keeps the first entry selected.
        fo.coResBuchTitel.SelectedIndex = -1
        ' Choosing the title fills the book number and the author into the resource fields before
        ' anything is saved. LostFocus then stores BuchTitel and BuchNr.
        fo.coResBuchTitel.SelectedIndex = fo.coResBuchTitel.FindStringExact("Der Römerbrief")
        Assert.Equal("GES.3.12", fo.teResBuchNr.Text)
        Assert.Equal("Barth", fo.coResAutor.Text)
        Answering(Sub() Run(fo, "coResBuchtitel_LostFocus", fo.coResBuchTitel, EventArgs.Empty))
        Assert.Equal("Der Römerbrief|GES.3.12", Sql(db, "SELECT BuchTitel || '|' || BuchNr FROM Ressourcen"))

        Edit(fo, fo.teResBuchSeite, "S. 12")
        Edit(fo, fo.coResBuchTitel, "")
        ' The result "||" shows that all three are empty strings, since a NULL would turn the
        ' whole concatenation into NULL.
        Assert.Equal("||", Sql(db, "SELECT BuchTitel || '|' || BuchNr || '|' || BuchSeite FROM Ressourcen"))
        Assert.Empty(Shown)
    End Sub

    ''' <summary>Runs the action and picks this day in the calendar (foDatum), then OK.</summary>
    Private Sub Picking(day As Date, action As Action)
        ' Waits for a foDatum form, sets the date of its first MonthCalendar and clicks its
        ' AcceptButton.
        WhileRunning(action, Function(f) TypeOf f Is foDatum,
                     Sub(f)
                         f.Controls.OfType(Of MonthCalendar)().First().SetDate(day)
                         CType(f.AcceptButton, Button).PerformClick()
                     End Sub)
    End Sub

    <Fact>
    Public Sub DateIsChosenFromTheCalendar()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Kalender")
        NewResource("Predigt", "Römer 8")
        ' Both the button and Enter in teResDatum open the calendar. The picked day shows as
        ' day.month.year and is stored as year-month-day.
        Picking(New Date(2024, 5, 12), Sub() Answering(Sub() fo.btResDatum.PerformClick()))
        Assert.StartsWith("12.05.2024", fo.teResDatum.Text)
        Assert.StartsWith("2024-05-12", Sql(db, "SELECT substr(Datum, 1, 10) FROM Ressourcen"))
        Picking(New Date(2023, 1, 2), Sub() Answering(Sub() Press(fo.teResDatum, "teResDatum_KeyDown", Keys.Enter)))
        Assert.StartsWith("2023-01-02", Sql(db, "SELECT substr(Datum, 1, 10) FROM Ressourcen"))
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub PictureIsAddedShownAndDeleted()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Bilder")
        NewResource("Gemeinde", "Gemeindebrief Mai")
        Dim bild As String = Path.Combine(NewFolder(), "foto.png")
        Using b As New System.Drawing.Bitmap(8, 8)
            b.Save(bild, System.Drawing.Imaging.ImageFormat.Png)
        End Using
        ' With no picture folder set, saving the picture fails with a message.
        Answering(Sub() fo.mnNeuBild.PerformClick(), bild)
        Assert.StartsWith("Fehler beim Speichern der Bild-Datei", Shown(0))

        Dim folder As String = NewFolder()
        Sql(SysDb, "UPDATE Optionen SET optOrdnerBilder = ? WHERE rDbName = ?", folder, DbKey(db))
        ' With optOrdnerBilder set, the picture is saved there once. Its name holds "Gemeindebr",
        ' the first ten characters of the title, then "_", digits and ".jpeg", though the source
        ' is a PNG.
        Answering(Sub() fo.mnNeuBild.PerformClick(), bild)
        Dim saved As String = Directory.GetFiles(folder).Single()
        Assert.Matches("Gemeindebr_\d+\.jpeg$", saved)
        Assert.Equal(saved, Sql(db, "SELECT group_concat(Pfad || Datei) FROM File"))
        Assert.NotNull(fo.picResBox.Image)

        Run(fo, "grRes_ClickAction")
        Assert.NotNull(fo.picResBox.Image)
        ' Alt with a click on the picture opens foZoom, which loads the saved file.
        Holding("Alt_L", Sub() Answering(Sub() Run(fo, "picResBox_MouseClick", fo.picResBox, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))))
        Dim zoom As Form = Global.impress_2017.My.MyProject.Forms.foZoom
        Assert.True(zoom.Visible)
        Assert.Equal(saved, CType(zoom.Controls.Find("picZoom", True).Single(), PictureBox).ImageLocation)
        zoom.Close()
        ' Yes removes the File row, the file on disk and the picture shown.
        Answering(Sub() fo.conResPicDelDbHd.PerformClick(), DialogResult.Yes)
        Assert.StartsWith("Löschen der Bild-Datei", Shown(0))
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM File"))
        Assert.False(File.Exists(saved))
        Assert.Null(fo.picResBox.Image)
    End Sub

    <Fact>
    Public Sub RecordAndFilesGoThroughTheClipboard()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Ablage")
        NewResource("Predigt", "Römer 8")
        Edit(fo, fo.coResOrt, "Bern")
        Edit(fo, fo.teResDatum, "12.05.2024")
        Edit(fo, fo.teResNotizen, "Gnade")
        ' The main fields go to the clipboard joined by " / ": title, Art, place, date as typed,
        ' notes.
        Answering(Sub() fo.mnBeaKopie.PerformClick())
        Assert.Equal("Römer 8 / Predigt / Bern / 12.05.2024 / Gnade", Clipboard.GetText())

        Dim quelle As String = NewFolder(), ablage As String = NewFolder()
        Dim brief As String = Path.Combine(quelle, "Brief.txt")
        File.WriteAllText(brief, "Brief")
        Dim liste As New Specialized.StringCollection()
        liste.Add(brief)
        Clipboard.SetFileDropList(liste)
        ' conResFileLoadClipboard links the file where it lies, so Pfad and Datei give the source
        ' path.
        Answering(Sub() fo.conResFileLoadClipboard.PerformClick())
        Assert.Equal(brief, Sql(db, "SELECT Pfad || Datei FROM File"))

        Sql(SysDb, "UPDATE Optionen SET optOrdnerWord = ? WHERE rDbName = ?", ablage, DbKey(db))
        Clipboard.SetFileDropList(liste)
        ' conResFileFromClipboard copies the file into the optOrdnerWord folder. The copy's name
        ' is today's date as yyyy-MM-dd, then "_", then the original name.
        Answering(Sub() fo.conResFileFromClipboard.PerformClick())
        Dim kopie As String = Path.Combine(ablage, Format(Today, "yyyy-MM-dd") & "_Brief.txt")
        Assert.True(File.Exists(kopie))
        Assert.Equal(1L, Sql(db, "SELECT count(*) FROM File WHERE Datei = ?", Path.GetFileName(kopie)))
        Clipboard.SetFileDropList(liste)
        ' Copying the same file again is answered Yes and gets an extended name. The folder then
        ' holds two files and the list three entries.
        Answering(Sub() fo.conResFileFromClipboard.PerformClick(), DialogResult.Yes)
        Assert.StartsWith("impress gibt der Datei einen erweiterten Namen", Shown(0))
        Assert.Equal(2, Directory.GetFiles(ablage).Length)
        Assert.Equal(3, fo.liResDateiPfad.Items.Count)

        ' Subitem 1 holds the path and the text holds the name; together they give the full path.
        fo.liResDateiPfad.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(1).Text & i.Text = brief).Selected = True
        Clipboard.Clear()
        ' The clipboard is cleared first, so the check only sees what conResFileToClipboard put
        ' there as a file drop list.
        Answering(Sub() fo.conResFileToClipboard.PerformClick())
        Assert.Equal(brief, CType(Clipboard.GetData(DataFormats.FileDrop), String()).Single())
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub AttachmentsOfTheSelectedMailAreSavedAndLinked()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Outlook")
        NewResource("Sitzung", "Bauplan")
        ' With no optOrdnerWord folder, the attachment import stops at a missing-folder message.
        Answering(Sub() fo.mnNeuOutlookAtt.PerformClick())
        Assert.StartsWith("Fehlender Ordner für Datenspeicherung", Shown(0))

        Dim ablage As String = NewFolder()
        Sql(SysDb, "UPDATE Optionen SET optOrdnerWord = ? WHERE rDbName = ?", ablage, DbKey(db))
        Dim selection As String = Path.Combine(Path.GetTempPath(), "impress2017-office", "selection")
        ' The mail's folder is named after its sender.
        Dim sender As String = "anna." & Guid.NewGuid().ToString("N") & "@example.org"
        Dim mail As String = Path.Combine(selection, sender)
        Directory.CreateDirectory(mail)
        File.WriteAllText(Path.Combine(mail, "Plan.pdf"), "PDF")
        ' Of the three files, image001.png does not end up in the folder or the File table; only
        ' Foto.png and Plan.pdf do.
        File.WriteAllText(Path.Combine(mail, "image001.png"), "PNG")
        Using b As New System.Drawing.Bitmap(4, 4)
            b.Save(Path.Combine(mail, "Foto.png"), System.Drawing.Imaging.ImageFormat.Png)
        End Using
        ' The mail box takes the sender in the person list mode, where the mail controls are usable.
        Answering(Sub() fo.btGrBibChange.PerformClick())
        Try
            Answering(Sub() fo.mnNeuOutlookAtt.PerformClick())
            ' The picture, stored under a path with "\", shows, and the list goes on after it.
            Assert.Empty(Shown)
        Finally
            ' The mail folder is deleted and the list mode switched back even when an assertion
            ' fails.
            Directory.Delete(mail, True)
            Answering(Sub() fo.btGrBibChange.PerformClick())
        End Try
        Dim tag As String = Format(Today, "yyyy-MM-dd") & "_"
        ' Ordinal sorting gives the two dated names a fixed order for the comparison.
        Assert.Equal({tag & "Foto.png", tag & "Plan.pdf"}, Directory.GetFiles(ablage).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal))
        Assert.Equal(tag & "Foto.png," & tag & "Plan.pdf", Sql(db, "SELECT group_concat(Datei) FROM (SELECT Datei FROM File ORDER BY Datei)"))
        Assert.Equal(2, fo.liResDateiPfad.Items.Count)
        Assert.NotNull(fo.picResBox.Image)
        ' The sender also lands in teResMail and in the Mail column of the resource.
        Assert.Equal(sender, fo.teResMail.Text)
        Assert.Equal(sender, Sql(db, "SELECT Mail FROM Ressourcen"))
    End Sub

    <Fact>
    Public Sub FilesArePreviewed()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Vorschau")
        NewResource("Brief", "Vorschau")
        ' The folder gets a trailing "/" because Pfad is stored with its separator.
        Dim folder As String = NewFolder() & "/"
        For Each n In {"a.png", "b.png"}
            Using b As New System.Drawing.Bitmap(4, 4)
                b.Save(folder & n, System.Drawing.Imaging.ImageFormat.Png)
            End Using
        Next
        File.WriteAllText(folder & "Brief.docx", "Brief")
        Sql(db, "INSERT INTO File (Datei, Pfad, ResId) VALUES ('a.png', ?, 1), ('b.png', ?, 1), ('Brief.docx', ?, 1)", folder, folder, folder)
        Answering(Sub() Run(fo, "grRes_ClickAction"))
        Assert.Empty(Shown)
        Dim item As Func(Of String, ListViewItem) = Function(n) fo.liResDateiPfad.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = n)
        item("b.png").Selected = True
        ' Clicking a picture entry shows it in picResBox and keeps its path in
        ' ModuleAllg.vResImage.
        Answering(Sub() Run(fo, "liResDateiPfad_MouseClick", fo.liResDateiPfad, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        Assert.Equal(folder & "b.png", fo.picResBox.ImageLocation)
        Assert.Equal(folder & "b.png", ModuleAllg.vResImage)

        fo.liResDateiPfad.SelectedItems.Clear()
        item("Brief.docx").Selected = True
        ' Ctrl with mouse-up on the document produces a PDF preview under one of two temp names.
        ' The check accepts either, as long as it was written from one second before the action
        ' on.
        Dim pdfs As String() = {Path.Combine(Path.GetTempPath(), "impress1.pdf"), Path.Combine(Path.GetTempPath(), "impress2.pdf")}
        Dim before As Date = Now.AddSeconds(-1)
        Holding("Control_L", Sub() Answering(Sub() Run(fo, "liResDateiPfad_MouseUp", fo.liResDateiPfad, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))))
        Assert.Empty(Shown)
        Assert.Contains(pdfs, Function(p) File.Exists(p) AndAlso File.GetLastWriteTime(p) >= before)
        ' The preview shows in ResWebBrowser while picResBox is hidden.
        Assert.True(fo.ResWebBrowser.Visible)
        Assert.False(fo.picResBox.Visible)
    End Sub

    <Fact>
    Public Sub SelectedResourcesBecomeEbooksWithTheirFilesAndKeywords()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("eBooks")
        NewResource("Buch", "Erstes")
        NewResource("Buch", "Zweites")
        AddKeyword(fo, "Gnade")
        ' Only the second resource gets the keyword, a file and a link, so every extra below must
        ' belong to Zweites.
        Sql(db, "INSERT INTO File (Datei, Pfad, ResId) VALUES ('zwei.epub', '/b/', 2)")
        Sql(db, "INSERT INTO Internet (Internet, ResId) VALUES ('https://example.org/2', 2)")
        ShowAll(fo)
        fo.grRes.SelectAll()
        ' The context menu makes a book of every selected resource, with its file in FileBuch, its
        ' link in Weblink and its keyword in StwBuchVerw.
        Answering(Sub() fo.conResCol_eBook_Bibliothek.PerformClick())
        Pump()
        Assert.Contains("2 eBooks", Shown.Last())
        Assert.Equal("Erstes,Zweites", Sql(db, "SELECT group_concat(Titel) FROM (SELECT Titel FROM Bücher ORDER BY Titel)"))
        Assert.Equal("zwei.epub|Zweites", Sql(db, "SELECT Datei || '|' || Titel FROM FileBuch JOIN Bücher USING (BuchId)"))
        Assert.Equal("https://example.org/2", Sql(db, "SELECT Weblink FROM Bücher WHERE Titel = 'Zweites'"))
        Assert.Equal("Gnade|Zweites", Sql(db, "SELECT Stichwort || '|' || Titel FROM StwBuchVerw JOIN Stichworte USING (StwId) JOIN Bücher USING (BuchId)"))
    End Sub

    <Fact>
    Public Sub HiddenVersionsAreListedOnlyWhenVersionsAreNotCombined()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("VersionenAnzeigen")
        NewResource("Predigt", "Römer 8")
        ' chResVersionen starts checked, so a new version stays hidden in the grid.
        Assert.True(fo.chResVersionen.Checked)
        ' The new version adds a second Ressourcen row while the grid keeps one.
        Answering(Sub() fo.btResVersionNeu.PerformClick())
        Pump()
        ShowAll(fo)
        Assert.Equal(2L, Sql(db, "SELECT count(*) FROM Ressourcen"))
        Assert.Equal(1, fo.grRes.Rows.Count)
        fo.chResVersionen.Checked = False
        ' Unchecked, both rows show and btResVersionNeu is disabled; checking again hides the
        ' version.
        Answering(Sub() Run(fo, "chResVersionen_Click", fo.chResVersionen, EventArgs.Empty))
        Assert.Equal(2, fo.grRes.Rows.Count)
        Assert.False(fo.btResVersionNeu.Enabled)
        fo.chResVersionen.Checked = True
        Answering(Sub() Run(fo, "chResVersionen_Click", fo.chResVersionen, EventArgs.Empty))
        Assert.Equal(1, fo.grRes.Rows.Count)
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub MailToTheLinkedPersonsGetsAsFarAsTheMailProgram()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Mail")
        NewPerson("Muster", "Anna", "Bern")
        Sql(db, "UPDATE Personen SET Mail1 = 'anna@example.org'")
        fo.tabMain.SelectTab(0)
        NewResource("Sitzung", "Vorstand")
        ' The person is linked directly in the table, with 1 and 1 as the ids of the first person
        ' and the first resource.
        Sql(db, "INSERT INTO PersResVerw (PersId, ResId) VALUES (1, 1)")
        ' Mono can't hand a mailto: to the desktop: Process.Start throws after the addresses were read.
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Sub() Run(fo, "btResMail_MouseClick", fo.btResMail, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        Assert.IsType(Of ComponentModel.Win32Exception)(ex.InnerException)
        Assert.Contains("SendMail", ex.InnerException.StackTrace)
        Assert.Contains("Process.Start", ex.InnerException.StackTrace)
    End Sub

End Class
