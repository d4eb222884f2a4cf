Imports impress_2017

''' <summary>The tab Bücher: new, copied, edited, numbered, lent and deleted books, their keywords, Bible references, eBooks and web link; Excel lists of books.</summary>
Public Class BookTabTests

    ''' <summary>
    ''' Goes the way a user does: open the new-book panel, type only the title, save. Every other
    ''' field keeps what the panel sets for a new entry, which the lending and numbering tests rely
    ''' on when they check that nothing is carried over from the book shown before.
    ''' </summary>
    Private Sub NewBook(titel As String)
        Dim fo As foStart = Start()
        Answering(Sub() fo.btBuchNeu.PerformClick())
        fo.teBuchTitel.Text = titel
        Answering(Sub() fo.btBuchNeuPanel.PerformClick())
        Pump()
    End Sub

    ''' <summary>Edits a field as the user does: focus in, type, focus out.</summary>
    Private Sub Edit(field As Control, handler As String, text As String)
        ' The handler argument is a prefix, not a control: e.g. "coBuchVerlag" runs
        ' coBuchVerlag_GotFocus and then coBuchVerlag_LostFocus with the field as sender. The text
        ' changes between the two, so the focus-in handler sees the old value and the focus-out
        ' handler sees the new one.
        Dim fo As foStart = Start()
        Run(fo, handler & "_GotFocus", field, EventArgs.Empty)
        field.Text = text
        Run(fo, handler & "_LostFocus", field, EventArgs.Empty)
    End Sub

    ''' <summary>Runs an action and hands each other window it shows (InputBox, calendar, message box) to answer.</summary>
    Private Sub Dialog(action As Action, answer As Action(Of Form))
        ' Every form other than foStart reaches answer, including windows it was not meant for.
        ' Each answer must therefore check the window itself and return on any other, as Typed and
        ' the calendar answer do.
        WhileRunning(action, Function(f) Not TypeOf f Is foStart, answer)
    End Sub

    ''' <summary>Types the text into an InputBox (a plain form with a TextBox and OK).</summary>
    Private Function Typed(text As String) As Action(Of Form)
        Return Sub(f)
                   ' The exact-type test skips every subclass of Form, such as foDatum; only a
                   ' plain Form gets the text.
                   If f.GetType() IsNot GetType(Form) Then Return
                   f.Controls.OfType(Of TextBox)().First().Text = text
                   f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub NewBookIsCancelledOrRefusedWithoutTitleThenSavedAndCopied()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Neu")
        ' While a new book is entered, the panel button reads "Buch &speichern" and the grid is
        ' disabled. Clicking btBuchKopie in that state ends the entry without saving, and the
        ' captions and grid return to normal.
        Answering(Sub() fo.btBuchNeu.PerformClick())
        Assert.Equal("Buch &speichern", fo.btBuchNeuPanel.Text)
        Assert.False(fo.grBuch.Enabled)
        fo.btBuchKopie.PerformClick()
        Assert.Equal("&Neues Buch", fo.btBuchNeuPanel.Text)
        Assert.Equal("Aktuelles Buch &kopieren", fo.btBuchKopie.Text)
        Assert.True(fo.grBuch.Enabled)

        Answering(Sub() fo.btBuchNeu.PerformClick())
        ' Saving with no title, with the dialog answered Cancel, must show one message with
        ' "Fehler bei Buch-Neueingabe" and write no row.
        Answering(Sub() fo.btBuchNeuPanel.PerformClick(), DialogResult.Cancel)
        Assert.Contains("Fehler bei Buch-Neueingabe", Shown.Single())
        Assert.Equal("&Neues Buch|Aktuelles Buch &kopieren", fo.btBuchNeuPanel.Text & "|" & fo.btBuchKopie.Text)
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM Bücher"))

        Answering(Sub() fo.btBuchNeu.PerformClick())
        fo.teBuchTitel.Text = "Kirchliche Dogmatik I"
        fo.coBuchAutor.Text = "Barth Karl"
        ' "Dogmatik" is not yet a Hauptgebiet, so leaving the box raises an InputBox. Typed
        ' answers "DOG", which becomes the first part of every BuchNr checked at the end.
        Dialog(Sub() Edit(fo.coBuchHauptGebiet, "coBuchHauptGebiet", "Dogmatik"), Typed("DOG"))
        Edit(fo.coBuchFachgebiet, "coBuchFachgebiet", "Systematik")
        ' The window is active again after the InputBox: the focus leaves Fachgebiet for the button, as a click does.
        fo.btBuchNeuPanel.Focus()
        Pump()
        Answering(Sub() fo.btBuchNeuPanel.PerformClick())
        Pump()
        Assert.Equal("Bücher (1)", fo.tabMain.TabPages(1).Text)
        ' Each copy is made from the book shown, the second from the first copy.
        For copy = 1 To 2
            ' grBuch_ClickAction loads the grid's current row into the panel, so the copy is made
            ' from that book; Yes answers the copy's question.
            Run(fo, "grBuch_ClickAction")
            Answering(Sub() fo.btBuchKopie.PerformClick(), DialogResult.Yes)
            Pump()
        Next
        ' After two copies the grid holds a single row: the second copy, BuchId 3 (original 1,
        ' first copy 2, second copy 3).
        Assert.Equal(1, fo.grBuch.Rows.Count)
        Assert.Equal(3L, CLng(fo.grBuch.Rows(0).Cells("BuchId").Value))
        ' A new book in the copies' Fachgebiet gets the number after theirs.
        Answering(Sub() fo.btBuchNeu.PerformClick())
        fo.teBuchTitel.Text = "Kirchliche Dogmatik IV"
        Edit(fo.coBuchHauptGebiet, "coBuchHauptGebiet", "Dogmatik")
        Edit(fo.coBuchFachgebiet, "coBuchFachgebiet", "Systematik")
        Answering(Sub() fo.btBuchNeuPanel.PerformClick())
        Pump()
        ' Worked through: the original gets DOG.1.1. Each copy keeps title, author and FachId 1
        ' but takes the next last part (DOG.1.2, DOG.1.3), and the new book in the same Fachgebiet
        ' goes on with DOG.1.4, with an empty author because none was typed. ifnull keeps one NULL
        ' field from turning the whole concatenation into NULL.
        Assert.Equal("Kirchliche Dogmatik I|Barth Karl|DOG.1.1|1,Kirchliche Dogmatik I|Barth Karl|DOG.1.2|1,Kirchliche Dogmatik I|Barth Karl|DOG.1.3|1,Kirchliche Dogmatik IV||DOG.1.4|1",
                     Sql(db, "SELECT group_concat(Titel || '|' || ifnull(Autor, '') || '|' || BuchNr || '|' || ifnull(FachId, 'NULL')) FROM (SELECT * FROM Bücher ORDER BY BuchId)"))
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub EditedFieldsAreSavedWhenLeftAndBookIsDeleted()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Felder")
        NewBook("Der Römerbrief")
        ' WriteDate is pushed into the past so the check below can tell that the edits rewrote it
        ' with today's date.
        Sql(db, "UPDATE Bücher SET WriteDate = '2001-01-01 00:00:00'")
        Run(fo, "grBuch_ClickAction")
        ' No save button is pressed: each field is written when focus leaves it, as the query
        ' after the three edits checks.
        Edit(fo.coBuchVerlag, "coBuchVerlag", "Brockhaus")
        Edit(fo.teBuchWertung, "teBuchWertung", "4")
        Edit(fo.teBuchJahr, "teBuchJahr", "2001")
        Assert.Equal("Brockhaus|4|2001", Sql(db, "SELECT Verlag || '|' || Wertung || '|' || Jahr FROM Bücher"))
        Assert.Equal(Today, CDate(Sql(db, "SELECT WriteDate FROM Bücher")).Date)

        fo.tabMain.SelectedTab = fo.tabBuch
        Answering(Sub() fo.btBuchLöschen.PerformClick(), DialogResult.No)
        Assert.Equal(1L, Sql(db, "SELECT count(*) FROM Bücher"))
        Answering(Sub() fo.btBuchLöschen.PerformClick(), DialogResult.Yes)
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM Bücher"))
        Assert.Equal("Bücher (0)", fo.tabMain.TabPages(1).Text)
    End Sub

    <Fact>
    Public Sub BookNumberComesFromHauptgebietAndFachgebiet()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Nummern")
        NewBook("Weltgeschichte")
        Run(fo, "grBuch_ClickAction")
        ' Changing a saved book to a new Hauptgebiet raises a question, answered Yes, and then the
        ' InputBox for its code, which the outer Dialog answers with "GES".
        Dialog(Sub() Answering(Sub() Edit(fo.coBuchHauptGebiet, "coBuchHauptGebiet", "Geschichte"), DialogResult.Yes), Typed("GES"))
        Edit(fo.coBuchFachgebiet, "coBuchFachgebiet", "Antike")
        Assert.Equal("Geschichte|Antike|GES.1.1|1", Sql(db, "SELECT Hauptgebiet || '|' || Fachgebiet || '|' || BuchNr || '|' || FachId FROM Bücher"))
        ' Answering No to another change keeps the old Hauptgebiet: the box shows "Geschichte"
        ' again and the number boxes still give GES, 1 and 1.
        Answering(Sub() Edit(fo.coBuchHauptGebiet, "coBuchHauptGebiet", "Kirche"), DialogResult.No)
        Assert.Equal("Geschichte GES.1.1", fo.coBuchHauptGebiet.Text & " " & fo.teBuchNr1.Text & "." & fo.teBuchNr2.Text & "." & fo.teBuchNr3.Text)
        ' The last number part is set by hand to 5; the next book in the same Fachgebiet continues
        ' from it.
        Edit(fo.teBuchNr3, "teBuchNr3", "5")

        ' Worked through: "Antike 2" lands in FachId 1 after the hand-set 5 and gets GES.1.6.
        ' "Mittelalter" is a second Fachgebiet, so it gets FachId 2 and starts at GES.2.1. In
        ' every row checked, the middle part equals FachId.
        For Each fach In {"Antike", "Mittelalter"}
            Answering(Sub() fo.btBuchNeu.PerformClick())
            fo.teBuchTitel.Text = fach & " 2"
            Answering(Sub() Edit(fo.coBuchHauptGebiet, "coBuchHauptGebiet", "Geschichte"))
            Assert.True(fo.coBuchFachgebiet.Enabled)
            Edit(fo.coBuchFachgebiet, "coBuchFachgebiet", fach)
            Answering(Sub() fo.btBuchNeuPanel.PerformClick())
            Pump()
        Next
        Assert.Equal("GES.1.5|1,GES.1.6|1,GES.2.1|2", Sql(db, "SELECT group_concat(BuchNr || '|' || FachId) FROM Bücher"))
        ' A new book without a Hauptgebiet has no FachId of the book before it.
        NewBook("Ohne Gebiet")
        ' ifnull maps NULL to 0, so the check passes whether the FachId is NULL or 0.
        Assert.Equal(0L, Sql(db, "SELECT ifnull(FachId, 0) FROM Bücher WHERE Titel = 'Ohne Gebiet'"))
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub LendingStoresBorrowerAndCalendarDateAndIsCleared()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Ausleihe")
        NewBook("Ausleihbuch")
        Run(fo, "grBuch_ClickAction")
        ' The check box and the borrower are written when Enter is pressed in the borrower box.
        fo.chBuchGeliehen.Checked = True
        fo.coBuchGeliehen.Text = "Muster Hans"
        Answering(Sub() Press(fo.coBuchGeliehen, "coBuchGeliehen_KeyDown", Keys.Enter))
        Assert.Equal("1|Muster Hans", Sql(db, "SELECT AusgeliehenCheck || '|' || AusgeliehenPerson FROM Bücher"))
        ' btBuchGeliehen opens a foDatum calendar. The answer sets a date and clicks OK, and
        ' returns on any other window.
        Dialog(Sub() fo.btBuchGeliehen.PerformClick(), Sub(f)
                                                          Dim d As foDatum = TryCast(f, foDatum)
                                                          If d Is Nothing Then Return
                                                          d.calDatum.SetDate(#3/1/2026#)
                                                          d.btOK.PerformClick()
                                                      End Sub)
        Assert.Equal(#3/1/2026#, CDate(Sql(db, "SELECT AusgeliehenDate FROM Bücher")))
        ' A new book entered after a lent one is not lent, and the lent one stays lent.
        NewBook("Neues Buch")
        ' The last field is the SQL test AusgeliehenDate IS NULL, so "0||1" reads: not lent, no
        ' borrower, no date.
        Assert.Equal("0||1", Sql(db, "SELECT AusgeliehenCheck || '|' || ifnull(AusgeliehenPerson, '') || '|' || (AusgeliehenDate IS NULL) FROM Bücher WHERE Titel = 'Neues Buch'"))
        Assert.Equal("1|Muster Hans", Sql(db, "SELECT AusgeliehenCheck || '|' || AusgeliehenPerson FROM Bücher WHERE Titel = 'Ausleihbuch'"))
        ShowAll(fo)
        fo.grBuch.CurrentCell = fo.grBuch.Rows(0).Cells("Titel")
        Run(fo, "grBuch_ClickAction")
        ' Unticking the box alone clears the loan. This query has no ifnull, and in SQLite NULL ||
        ' text is NULL, so "0||1" also shows that AusgeliehenPerson is an empty string, not NULL.
        fo.chBuchGeliehen.Checked = False
        Assert.Equal("0||1", Sql(db, "SELECT AusgeliehenCheck || '|' || AusgeliehenPerson || '|' || (AusgeliehenDate IS NULL) FROM Bücher WHERE Titel = 'Ausleihbuch'"))
        Assert.Empty(Shown)
        ' A book lent while it is entered is saved lent today; the book shown before stays as it was.
        Answering(Sub() fo.btBuchNeu.PerformClick())
        fo.teBuchTitel.Text = "Gleich verliehen"
        fo.chBuchGeliehen.Checked = True
        fo.coBuchGeliehen.Text = "Muster Eva"
        Answering(Sub() fo.btBuchNeuPanel.PerformClick())
        ' date() cuts the stored value to yyyy-MM-dd, so it compares with today's date in the same
        ' format.
        Assert.Equal("1|Muster Eva|" & Today.ToString("yyyy-MM-dd"), Sql(db, "SELECT AusgeliehenCheck || '|' || AusgeliehenPerson || '|' || date(AusgeliehenDate) FROM Bücher WHERE Titel = 'Gleich verliehen'"))
        Assert.Equal("0||1", Sql(db, "SELECT AusgeliehenCheck || '|' || AusgeliehenPerson || '|' || (AusgeliehenDate IS NULL) FROM Bücher WHERE Titel = 'Ausleihbuch'"))
    End Sub

    ''' <summary>
    ''' Selects only the first item and runs the named handler on it with one left-button click at
    ''' 0,0.
    ''' </summary>
    Private Sub Click(list As ListView, handler As String)
        list.Items(0).Selected = True
        Answering(Sub() Run(Start(), handler, list, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
    End Sub

    <Fact>
    Public Sub KeywordGetsItsPageNoteAndIsRemoved()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Seiten")
        NewBook("Über die Gnade")
        Run(fo, "grBuch_ClickAction")
        fo.coBuchStw.Text = "Gnade"
        Answering(Sub() Press(fo.coBuchStw, "coBuchStw_KeyDown", Keys.Enter))
        Click(fo.liBuchStw, "liBuchStw_MouseClick")
        Assert.True(fo.teBuchStwSeite.Enabled)
        fo.teBuchStwSeite.Text = "S. 12–15"
        ' Enter saves the note to the link row and to the item's second column, and disables the
        ' note box again.
        Answering(Sub() Press(fo.teBuchStwSeite, "teBuchStwSeite_KeyDown", Keys.Enter))
        Assert.Equal("S. 12–15", Sql(db, "SELECT BuchSeite FROM StwBuchVerw"))
        Assert.Equal("S. 12–15", fo.liBuchStw.Items(0).SubItems(1).Text)
        Assert.False(fo.teBuchStwSeite.Enabled)
        Assert.Empty(Shown)

        fo.liBuchStw.Items(0).Selected = True
        ' The same click with Ctrl and Shift held removes the link, both from StwBuchVerw and from
        ' the list.
        CtrlShift(Sub() Run(fo, "liBuchStw_MouseClick", fo.liBuchStw, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM StwBuchVerw"))
        Assert.Equal(0, fo.liBuchStw.Items.Count)
    End Sub

    ''' <summary>Runs an action with Ctrl and Shift held down on the keyboard.</summary>
    Private Sub CtrlShift(action As Action)
        Dim fo As foStart = Start()
        Cursor.Position = fo.PointToScreen(New Drawing.Point(fo.ClientSize.Width \ 2, fo.ClientSize.Height \ 2))
        ' WaitForExit returns only when the external tool has finished, so the keys are down
        ' before the action runs.
        Process.Start("xdotool", "keydown ctrl+shift").WaitForExit()
        Pump()
        Try
            Answering(action)
        Finally
            ' Releasing in Finally keeps Ctrl and Shift from staying held for later tests when the
            ' action or an assertion throws.
            Process.Start("xdotool", "keyup ctrl+shift").WaitForExit()
            Pump()
        End Try
    End Sub

    <Fact>
    Public Sub BibleReferenceIsLinkedOnceGetsItsPageNoteAndIsRemoved()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Bibelseiten")
        NewBook("Römerbrief")
        Run(fo, "grBuch_ClickAction")
        fo.coBuchBib.Text = "Röm 8,28"
        ' The same reference is entered twice, each question answered Yes, yet the link table must
        ' end with one row.
        Answering(Sub() Press(fo.coBuchBib, "coBuchBib_KeyDown", Keys.Enter), DialogResult.Yes)
        fo.coBuchBib.Text = "Röm 8,28"
        Answering(Sub() Press(fo.coBuchBib, "coBuchBib_KeyDown", Keys.Enter), DialogResult.Yes)
        Assert.Equal(1L, Sql(db, "SELECT count(*) FROM BibBuchVerw"))
        Assert.Equal("Röm 8,28", fo.liBuchBib.Items(0).Text)
        Click(fo.liBuchBib, "liBuchBib_MouseClick")
        fo.teBuchBibSeite.Text = "S. 40"
        Answering(Sub() fo.btBuchBibSeite.PerformClick())
        Assert.Equal("S. 40", Sql(db, "SELECT BuchSeite FROM BibBuchVerw"))
        Assert.Equal("S. 40", fo.liBuchBib.Items(0).SubItems(1).Text)
        fo.liBuchBib.Items(0).Selected = True
        CtrlShift(Sub() Run(fo, "liBuchBib_MouseClick", fo.liBuchBib, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        ' Removing the link deletes only the BibBuchVerw row; the reference itself stays in
        ' Bibelstellen.
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM BibBuchVerw"))
        Assert.Equal(1L, Sql(db, "SELECT count(*) FROM Bibelstellen"))
    End Sub

    <Fact>
    Public Sub EBooksAreAttachedByDialogDropAndClipboard()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("EBooks")
        NewBook("Bibliothek")
        Run(fo, "grBuch_ClickAction")
        Dim folder As String = NewFolder()
        Dim books = {"A.pdf", "B.epub", "C.txt", "D.pdf"}.Select(Function(n) Path.Combine(folder, n)).ToArray()
        For Each b In books
            File.WriteAllText(b, "eBook")
        Next
        ' MouseDown on the new-file button, answered with the first path, attaches A.pdf where it
        ' lies; the drop and the clipboard load below attach B and C the same way.
        Answering(Sub() Run(fo, "btBuchDateiNeu_MouseDown", fo.btBuchDateiNeu, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)), books(0))
        Run(fo, "liBuchDateiPfad_DragDrop", fo.liBuchDateiPfad, New DragEventArgs(New DataObject(DataFormats.FileDrop, {books(1)}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        Dim list As New Specialized.StringCollection()
        list.Add(books(2))
        Clipboard.SetFileDropList(list)
        fo.ConBuchFileLoadClipboard.PerformClick()
        Dim store As String = NewFolder()
        ' With optOrdnerWord set for this database, ConBuchFileFromClipboard copies D.pdf into
        ' that folder under a name prefixed with today's date, joined with a backslash.
        Sql(SysDb, "UPDATE Optionen SET optOrdnerWord = ? WHERE rDbName = ?", store, DbKey(db))
        list(0) = books(3)
        Clipboard.SetFileDropList(list)
        Answering(Sub() fo.ConBuchFileFromClipboard.PerformClick())
        Dim saved As String = store & "\" & Today.ToString("yyyy-MM-dd") & "_D.pdf"
        Assert.True(File.Exists(saved))
        ' Pfad || Datei must give the full path, so Pfad is stored ending in its separator. In
        ' eBookId order the first three point at their originals and the fourth at the copy.
        Assert.Equal(String.Join("|", books.Take(3).Concat({saved})), Sql(db, "SELECT group_concat(Pfad || Datei, '|') FROM (SELECT Pfad, Datei FROM FileBuch ORDER BY eBookId)"))
        Assert.Equal(4, fo.liBuchDateiPfad.Items.Count)
        Assert.Equal(4, Split(CStr(Sql(db, "SELECT eBooks FROM Bücher")), "; ").Length)
        Assert.Empty(Shown)
    End Sub

    ''' <summary>A new book with the given files attached by drag and drop, shown in its panel.</summary>
    Private Function BookWithFiles(ParamArray names() As String) As String()
        Dim fo As foStart = Start()
        NewBook("Mit eBooks")
        Run(fo, "grBuch_ClickAction")
        Dim folder As String = NewFolder()
        ' Files are made in a new folder in the given order, dropped together in one FileDrop, and
        ' returned in that order.
        Dim files = names.Select(Function(n) Path.Combine(folder, n)).ToArray()
        For Each f In files
            File.WriteAllText(f, "eBook")
        Next
        Run(fo, "liBuchDateiPfad_DragDrop", fo.liBuchDateiPfad, New DragEventArgs(New DataObject(DataFormats.FileDrop, files), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        Return files
    End Function

    Private Sub Pick(index As Integer, Optional handler As String = Nothing, Optional clicks As Integer = 1)
        Dim fo As foStart = Start()
        fo.liBuchDateiPfad.Items(index).Selected = True
        ' Without a handler only the selection changes, which is what the context-menu items used
        ' after Pick act on; with one, the handler gets a left click with the given count.
        If handler IsNot Nothing Then Answering(Sub() Run(fo, handler, fo.liBuchDateiPfad, New MouseEventArgs(MouseButtons.Left, clicks, 0, 0, 0)))
    End Sub

    <Fact>
    Public Sub PdfIsPreviewedToggledAndOpened()
        Dim fo As foStart = Start()
        NewDatabase("Vorschau")
        BookWithFiles("Kommentar.pdf", "Notizen.txt")
        fo.tabMain.SelectedTab = fo.tabBuch
        Pick(0, "liBuchDateiPfad_MouseClick")
        Assert.True(fo.BuchWebBrowser.Visible)
        Assert.Equal("txt", fo.BtBuchPdfTxt.Tag)
        fo.BtBuchPdfTxt.PerformClick()
        Assert.False(fo.BuchWebBrowser.Visible)
        fo.BtBuchPdfTxt.PerformClick()
        Assert.True(fo.BuchWebBrowser.Visible)
        Pick(1, "liBuchDateiPfad_MouseClick")
        Assert.False(fo.BuchWebBrowser.Visible)
        Assert.Empty(Shown)
        Pick(1, "liBuchDateiPfad_MouseDoubleClick", 2)
        ' Only the text before the first colon is compared, so the rest of the message may vary.
        Assert.Equal("Datei kann nicht geöffnet werden", Shown.Single().Split(":"c)(0))
    End Sub

    <Fact>
    Public Sub EBookIsCopiedAndRemovedFromDatabaseOrDisk()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Entfernen")
        Dim files = BookWithFiles("A.pdf", "B.pdf", "C.pdf")
        Pick(0)
        fo.ConBuchFileToClipboard.PerformClick()
        Assert.Equal(files(0), CType(Clipboard.GetDataObject().GetData(DataFormats.FileDrop), String())(0))
        ' Explorer is not on this machine: the folder is handed to Process.Start, which fails.
        Dim ex = Assert.Throws(Of ComponentModel.Win32Exception)(Sub() fo.ConBuchFilePath.PerformClick())
        Assert.Contains("Process.Start", ex.StackTrace)
        ' DelDb removes the entry from the database only; the file stays on disk.
        Answering(Sub() fo.ConBuchFileDelDb.PerformClick())
        Assert.True(File.Exists(files(0)))
        Pick(0)
        Answering(Sub() fo.ConBuchFileDelDbHd.PerformClick())
        Assert.False(File.Exists(files(1)))
        ' C is deleted from disk by hand first. Answering No, or OK on a window without a No
        ' button, leaves its entry in FileBuch.
        File.Delete(files(2))
        Pick(0)
        Dialog(Sub() fo.ConBuchFileDelDbHd.PerformClick(), Sub(f)
                                                              ' Mnemonic ampersands are removed before comparing,
                                                              ' so "&Nein" and "&No" match too.
                                                              Dim no = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) {"No", "Nein"}.Contains(b.Text.Replace("&", "")))
                                                              If no IsNot Nothing Then no.PerformClick() Else f.DialogResult = DialogResult.OK
                                                          End Sub)
        Assert.Equal(1L, Sql(db, "SELECT count(*) FROM FileBuch"))
        ' Answered Yes, the missing file gives one "kann nicht gefunden werden" message. The entry
        ' is still removed from the list, from the table and from the book's eBooks field.
        Answering(Sub() fo.ConBuchFileDelDbHd.PerformClick(), DialogResult.Yes)
        Assert.Contains("kann nicht gefunden werden", Shown.Single())
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM FileBuch"))
        Assert.Equal(0, fo.liBuchDateiPfad.Items.Count)
        Assert.Equal("", Sql(db, "SELECT eBooks FROM Bücher"))
    End Sub

    <Fact>
    Public Sub WebLinkIsSavedAndHandedToTheBrowser()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Weblink")
        NewBook("Online-Kommentar")
        Run(fo, "grBuch_ClickAction")
        ' The handler prefix is spelled "teBuchWeblink" while the control is teBuchWebLink; Edit
        ' uses the string as given.
        Edit(fo.teBuchWebLink, "teBuchWeblink", "https://example.org/kommentar")
        Assert.Equal("https://example.org/kommentar", Sql(db, "SELECT Weblink FROM Bücher"))
        ' Clearing the box without leaving it writes nothing, so reloading the row brings the
        ' saved link back.
        fo.teBuchWebLink.Text = ""
        Run(fo, "grBuch_ClickAction")
        Assert.Equal("https://example.org/kommentar", fo.teBuchWebLink.Text)
        ' Mono hands no URL to the desktop: Process.Start fails with the link it was given.
        Dim ex = Assert.Throws(Of Reflection.TargetInvocationException)(Sub() Run(fo, "teBuchWebLink_MouseDoubleClick", fo.teBuchWebLink, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)))
        Assert.IsType(Of ComponentModel.Win32Exception)(ex.InnerException)
        Assert.Contains("Process.Start", ex.InnerException.StackTrace)
    End Sub

    ''' <summary>Runs an action and returns the rows of the one workbook it showed that holds the given text.</summary>
    Private Function Workbook(action As Action, holding As String) As String()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "impress2017-office")
        Directory.CreateDirectory(folder)
        ' Write times are taken before the action, so files that are new or rewritten afterwards
        ' can be told apart from earlier output without deleting anything.
        Dim before = Directory.GetFiles(folder).ToDictionary(Function(f) f, Function(f) File.GetLastWriteTimeUtc(f))
        Answering(action)
        ' Only new or changed files that contain the text count, and Single() fails unless exactly
        ' one does; lines are split on Environment.NewLine with blank ones dropped.
        Dim texts = Directory.GetFiles(folder, "workbook-*.txt").Where(Function(f) Not before.ContainsKey(f) OrElse File.GetLastWriteTimeUtc(f) <> before(f)).Select(Function(f) File.ReadAllText(f)).Where(Function(t) t.Contains(holding))
        Return texts.Single().Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    <Fact>
    Public Sub ExcelListsNewAndChangedBooksByNumber()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Excelliste")
        For Each t In {"Kirchengeschichte alt", "Kirchengeschichte neu", "Kirchengeschichte vergessen"}
            NewBook(t)
        Next
        ' Worked through: BuchId 1 ("alt") gets GES.1.3, BuchId 2 ("neu") gets GES.1.2, and BuchId
        ' 3 ("vergessen") gets GES.1.1.
        Sql(db, "UPDATE Bücher SET Hauptgebiet = 'Geschichte', Fachgebiet = 'Kirche', BuchNr = 'GES.1.' || (4 - BuchId)")
        ' Only book 2 keeps a recent NewDate, so with a 7-day window it is the only new book.
        Sql(db, "UPDATE Bücher SET NewDate = datetime('now', 'localtime', '-30 days') WHERE BuchId <> 2")
        ' Book 3's WriteDate is moved back too, so the changed list holds books 1 and 2, sorted by
        ' BuchNr: GES.1.2 before GES.1.3.
        Sql(db, "UPDATE Bücher SET WriteDate = datetime('now', 'localtime', '-30 days') WHERE BuchId = 3")
        Sql(SysDb, "UPDATE Optionen SET TageNeueEinträge = 7, TageLetzteEinträge = 7 WHERE rDbName = ?", DbKey(db))
        Assert.Equal({"Kirchengeschichte neu" & vbTab & "Geschichte" & vbTab & "Kirche" & vbTab & "GES.1.2"},
                     Workbook(Sub() fo.mnExExcelBuchNeu.PerformClick(), "Kirchengeschichte"))
        Assert.Equal({"Kirchengeschichte neu" & vbTab & "Geschichte" & vbTab & "Kirche" & vbTab & "GES.1.2", "Kirchengeschichte alt" & vbTab & "Geschichte" & vbTab & "Kirche" & vbTab & "GES.1.3"},
                     Workbook(Sub() fo.mnExExcelBuchVerändert.PerformClick(), "Kirchengeschichte"))
        Assert.Empty(Shown)
    End Sub

End Class
