Imports impress_2017

''' <summary>Import and export: the tables to Excel, the Import/Export dialog, the Obnerel import.</summary>
Public Class ImportExportTests

    ''' <summary>
    ''' The Workbook and Items helpers read from this folder, where each export leaves a text file
    ''' whose name starts with its kind.
    ''' </summary>
    Private Shared ReadOnly Office As String = Path.Combine(Path.GetTempPath(), "impress2017-office")

    ''' <summary>Chooses a list in the search box ("Alle anzeigen", …) as the user does.</summary>
    Private Sub Show(fo As foStart, list As String)
        ' Same sequence as Edit in the book tests, but only the focus-out step runs under
        ' Answering.
        Run(fo, "coRes_GotFocus", fo.coRes, EventArgs.Empty)
        fo.coRes.Text = list
        Answering(Sub() Run(fo, "coRes_LostFocus", fo.coRes, EventArgs.Empty))
    End Sub

    ''' <summary>Runs an export and returns the lines of the one workbook it showed.</summary>
    Private Function Workbook(export As Action) As String()
        ' Old workbook files are deleted first, so Single() finds exactly the one this export
        ' wrote and fails on none or on more than one.
        If Directory.Exists(Office) Then
            For Each f In Directory.GetFiles(Office, "workbook-*.txt")
                File.Delete(f)
            Next
        End If
        Answering(export)
        Return File.ReadAllLines(Directory.GetFiles(Office, "workbook-*.txt").Single())
    End Function

    ''' <summary>Opens the Import/Export dialog through a menu item and runs the body while it is shown; closes it after.</summary>
    Private Sub Dialog(item As ToolStripMenuItem, body As Action(Of foImportExport))
        Dim failure As Exception = Nothing
        ' Tick checks the form's default instance every 50 ms until it is visible, then stops the
        ' timer so the body runs once.
        Dim t As New Timer() With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim d As foImportExport = Global.impress_2017.My.MyProject.Forms.foImportExport
                               If Not d.Visible Then Return
                               t.Stop()
                               ' An exception from the body is kept instead of escaping from Tick,
                               ' and is thrown again, wrapped, once the menu click has returned.
                               Try
                                   body(d)
                               Catch ex As Exception
                                   failure = ex
                               End Try
                               ' The body may have closed the dialog already, as the Escape check
                               ' does; otherwise it is closed here.
                               If d.Visible Then d.Close()
                           End Sub
        t.Start()
        item.PerformClick()
        t.Dispose()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>A minimal .xlsx workbook: each sheet's rows as tab-separated text, every cell an inline string.</summary>
    Private Sub Xlsx(file As String, sheets As Dictionary(Of String, String()))
        ' These are the namespaces of the sheet markup, of the workbook-to-sheet relations and of
        ' the package relations.
        Const main As String = "http://schemas.openxmlformats.org/spreadsheetml/2006/main"
        Const rel As String = "http://schemas.openxmlformats.org/officeDocument/2006/relationships"
        Const pkg As String = "http://schemas.openxmlformats.org/package/2006/relationships"
        Dim parts As New Dictionary(Of String, String)
        ' Content types: defaults for .rels and .xml parts and an override for the workbook; the
        ' loop adds one override per sheet.
        Dim types As String = "<Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/>"
        Dim list As String = ""
        Dim rels As String = ""
        ' n counts sheets from 1 and ties sheetN.xml, sheetId and the relation id rIdN together.
        Dim n As Integer = 0
        For Each sheet In sheets
            n += 1
            types &= "<Override PartName=""/xl/worksheets/sheet" & n & ".xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/>"
            list &= "<sheet name=""" & sheet.Key & """ sheetId=""" & n & """ r:id=""rId" & n & """/>"
            rels &= "<Relationship Id=""rId" & n & """ Type=""" & rel & "/worksheet"" Target=""worksheets/sheet" & n & ".xml""/>"
            Dim data As String = ""
            For r As Integer = 0 To sheet.Value.Length - 1
                ' Row numbers in the markup start at 1, while the array starts at 0.
                data &= "<row r=""" & (r + 1) & """>"
                Dim cells() As String = sheet.Value(r).Split(CChar(vbTab))
                For c As Integer = 0 To cells.Length - 1
                    ' Worked through: c = 0 gives "A" and c = 25 gives "Z". At c = 26, c \ 26 = 1
                    ' gives "A" and c Mod 26 = 0 gives "A", so "AA"; c = 27 gives "AB".
                    Dim col As String = If(c >= 26, ChrW(64 + c \ 26).ToString(), "") & ChrW(65 + c Mod 26)
                    ' Empty cells are not written at all. Because each cell carries its own
                    ' reference, the cells after a gap keep their columns. Escape turns &, <, >
                    ' and quotes into XML entities.
                    If cells(c) <> "" Then data &= "<c r=""" & col & (r + 1) & """ t=""inlineStr""><is><t>" & Security.SecurityElement.Escape(cells(c)) & "</t></is></c>"
                Next
                data &= "</row>"
            Next
            parts.Add("xl/worksheets/sheet" & n & ".xml", "<worksheet xmlns=""" & main & """><sheetData>" & data & "</sheetData></worksheet>")
        Next
        ' The package parts are the content types, the root relation to the workbook, the
        ' workbook's sheet list and its relations to the sheets.
        parts.Add("[Content_Types].xml", "<Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types"">" & types & "</Types>")
        parts.Add("_rels/.rels", "<Relationships xmlns=""" & pkg & """><Relationship Id=""rId1"" Type=""" & rel & "/officeDocument"" Target=""xl/workbook.xml""/></Relationships>")
        parts.Add("xl/workbook.xml", "<workbook xmlns=""" & main & """ xmlns:r=""" & rel & """><sheets>" & list & "</sheets></workbook>")
        parts.Add("xl/_rels/workbook.xml.rels", "<Relationships xmlns=""" & pkg & """>" & rels & "</Relationships>")
        ' The archive writes its directory when it is disposed at End Using, so the file is
        ' complete only after this block.
        Using zip As New Compression.ZipArchive(IO.File.Create(file), Compression.ZipArchiveMode.Create)
            For Each p In parts
                Using w As New StreamWriter(zip.CreateEntry(p.Key).Open())
                    ' StreamWriter writes UTF-8 without a byte-order mark, which matches the
                    ' declaration put before every part.
                    w.Write("<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>" & p.Value)
                End Using
            Next
        End Using
    End Sub

    <Fact>
    Public Sub TablesAreExportedToExcel()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Excel")
        NewResource("Predigt", "Römer 8")
        Answering(Sub() fo.mnNeuBuch.PerformClick())
        fo.teBuchTitel.Text = "Der Römerbrief"
        Answering(Sub() fo.btBuchNeuPanel.PerformClick())
        NewPerson("Muster", "Anna", "Bern")
        Sql(db, "UPDATE Personen SET Anrede1 = 'Frau', BerufAnrede = 'Liebe Anna'")

        fo.tabMain.SelectedIndex = 0
        ' Index 0 of each workbook is the header, so the first data row is at index 1.
        Dim aktuell = Workbook(Sub() fo.mnExExcelTabelleAkt.PerformClick())
        Assert.Contains("Römer 8", aktuell(1))
        Dim all = Workbook(Sub() fo.mnExExcelTabelleKomplett.PerformClick())
        Assert.Contains("Römer 8", all(1))

        fo.tabMain.SelectedIndex = 1
        aktuell = Workbook(Sub() fo.mnExExcelTabelleAkt.PerformClick())
        Assert.Contains("Der Römerbrief", aktuell(1))
        all = Workbook(Sub() fo.mnExExcelTabelleKomplett.PerformClick())
        Assert.Contains("Der Römerbrief", all(1))

        ' On the persons tab, each ticked salutation item adds its column at the end of the header
        ' and of every row.
        fo.tabMain.SelectedIndex = 2
        fo.mnExExcelAnrede1.Checked = True
        fo.mnExExcelAnredeBeruf.Checked = True
        aktuell = Workbook(Sub() fo.mnExExcelTabelleAkt.PerformClick())
        Assert.EndsWith("Anrede1" & vbTab & "BerufAnrede", aktuell(0))
        Assert.StartsWith("Muster" & vbTab & "Anna", aktuell(1))
        Assert.EndsWith("Frau" & vbTab & "Liebe Anna", aktuell(1))
        fo.mnExExcelAnredeBeruf.Checked = False
        all = Workbook(Sub() fo.mnExExcelTabelleKomplett.PerformClick())
        Assert.EndsWith("Anrede1", all(0))
        Assert.EndsWith("Frau", all(1))

        ' Only persons of the status chosen in the options, in the grid's order.
        Sql(db, "INSERT INTO Personen (Name, Vorname, Ort, AnzeigeName, Status) VALUES ('Beispiel', 'Aaron', 'Basel', 'Aaron Beispiel, Basel', 'A'), ('Passiv', 'Paul', 'Thun', 'Paul Passiv, Thun', 'P')")
        ShowAll(fo)
        all = Workbook(Sub() fo.mnExExcelTabelleKomplett.PerformClick())
        Assert.Equal(3, all.Length)
        Assert.Contains("Aaron", all(1))
        Assert.Contains("Anna", all(2))

        ' A saved filter of the persons: its rows, the sort column added to the columns.
        Sql(db, "INSERT INTO Personen (Name, Vorname, Ort, AnzeigeName, Status) VALUES ('Meier', 'Hans', 'Thun', 'Hans Meier, Thun', 'A')")
        ' The doubled quotes give Ort = 'Bern' inside the stored SQL, so only the Bern person
        ' passes. The result is a header and one row, with the filter's sort column AnzeigeName
        ' after Anrede1.
        Sql(db, "INSERT INTO Filter (FilterName, FilterSQL, FilterArt) VALUES ('Bern', 'SELECT * FROM Personen WHERE Ort = ''Bern'' ORDER BY AnzeigeName', 'Pers')")
        fo.coFilter.Text = "Bern"
        Answering(Sub() Press(fo.coFilter, "coFilter_KeyDown", Keys.Enter))
        all = Workbook(Sub() fo.mnExExcelTabelleAkt.PerformClick())
        Assert.EndsWith("Anrede1" & vbTab & "AnzeigeName", all(0))
        Assert.Equal(2, all.Length)
        Assert.EndsWith("Frau" & vbTab & "Anna Muster, Bern", all(1))
        fo.mnExExcelAnrede1.Checked = False
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub PersonsAndGroupsAreImportedFromExcel()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Import")
        ' A person already carries ImpPersId 3. After the import the row with ImpPersId 3 reads
        ' Keller, and the total is three, not four.
        Sql(db, "INSERT INTO Personen (ImpPersId, Name, Vorname, Ort) VALUES (3, 'Alt', 'Eva', 'Thun')")
        Dim xlsxFile As String = Path.Combine(NewFolder(), "Personen.xlsx")
        ' Column names are written with spaces and then turned into tabs, the separator Xlsx
        ' splits cells on.
        Dim columns As String = "PersId Name Vorname GebDate Strasse Plz Ort Anrede1 Anrede2 Zivilstand KircheFirma BerufStrasse BerufPlz BerufOrt Telefon Handy BerufTelefon BerufMail1 BerufAnrede PartnerNachname Notizen Land AdrZusatz PartnerVorname PartnerAnrede Nationalität Mail1 Mail2 Webseite1 SocialMedia1 SocialMedia2 BerufMail2 BerufWebseite1 BerufWebseite2 BerufSocialMedia Weiterbildung1 Weiterbildung2 Weiterbildung3 Weiterbildung4 Ausbildung1 Ausbildung2 Tätigkeit Status NewDate WriteDate Adressgruppen".Replace(" ", vbTab)
        ' The first sheet holds the persons. The second lists each AdressNr with its group codes
        ' between commas, which the group mappings below read.
        Xlsx(xlsxFile, New Dictionary(Of String, String()) From {
            {"Tabelle1", {columns, "1" & vbTab & "Muster" & vbTab & "Anna" & vbTab & "12.06.1986" & vbTab & vbTab & "3000" & vbTab & "Bern",
                          "2" & vbTab & "Meier" & vbTab & "Hans" & vbTab & vbTab & vbTab & "3000" & vbTab & "Bern",
                          "3" & vbTab & "Keller" & vbTab & "Eva" & vbTab & vbTab & vbTab & "3600" & vbTab & "Thun"}},
            {"Export PROFFIX", {"AdressNr" & vbTab & "Adressgruppen" & vbTab & "Ort", "1" & vbTab & ",RNZH," & vbTab & "Bern", "2" & vbTab & ",RNOS,RNZH," & vbTab & "Bern", "3" & vbTab & ",RNOS," & vbTab & "Thun"}}})

        Dialog(fo.mnExImExcel, Sub(d)
                                   Assert.Equal(0, d.tabImportExport.SelectedIndex)
                                   ' Choosing a workbook shows its path, enables starting, and
                                   ' leaves the adcase status box disabled, unlike an .adc file
                                   ' does.
                                   Answering(Sub() d.btImpExcelDatei.PerformClick(), xlsxFile)
                                   Assert.Equal(xlsxFile, d.laImportDatei.Text)
                                   Assert.True(d.btImpStarten.Enabled)
                                   Assert.False(d.chAdcAdrAkt.Enabled)
                                   Answering(Sub() d.btImpStarten.PerformClick(), DialogResult.Yes, DialogResult.OK)
                               End Sub)
        Assert.Contains("3 Personen wurden aus der Excel-Tabelle in die impress-Datenbank importiert", Shown.Last())
        Assert.Equal(3L, Sql(db, "SELECT count(*) FROM Personen"))
        Assert.Equal("Anna Muster, Bern", Sql(db, "SELECT AnzeigeName FROM Personen WHERE ImpPersId = 1"))
        ' The year of the day-month-year birth date in the first sheet becomes Jahrgang.
        Assert.Equal(1986L, Sql(db, "SELECT Jahrgang FROM Personen WHERE ImpPersId = 1"))
        Assert.Equal("Keller", Sql(db, "SELECT Name FROM Personen WHERE ImpPersId = 3"))
        Assert.NotEmpty(Directory.GetFiles(Path.Combine(Path.GetDirectoryName(db), "DbBackup")))

        ' The import closes the database; it is opened again, the dialog keeps the workbook.
        Answering(Sub() fo.mnDaÖffnen.PerformClick(), db)
        Pump()
        Dialog(fo.mnExImExcel, Sub(d)
                                   ' Worked through: RNZH appears in the groups of AdressNr 1 and
                                   ' 2, so two persons are assigned, and the group name gets the
                                   ' suffix " (gr)".
                                   d.coImpExcel.SelectedItem = "Adressgruppen"
                                   Assert.Contains("RNZH", d.coImpExFeldInhalt.Items.Cast(Of Object).Select(Function(x) CStr(x)))
                                   d.coImpExFeldInhalt.Text = "RNZH"
                                   d.teImpImpress.Text = "Region Zürich"
                                   Answering(Sub() d.btPersGr.PerformClick())
                                   Assert.EndsWith(" 2 Personen wurden der Gruppe <Region Zürich (gr)> zugeordnet.", Shown.Single())
                                   Dim row As ListViewItem = d.liImportGruppen.Items.Cast(Of ListViewItem).Single()
                                   ' A mapping row shows column, value and group as its first
                                   ' three subitems.
                                   Assert.Equal({"Adressgruppen", "RNZH", "Region Zürich (gr)"}, row.SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(3).Select(Function(x) x.Text))

                                   ' A second mapping, Ort = Thun, to the group just made finds
                                   ' only AdressNr 3.
                                   d.coImpExcel.SelectedItem = "Ort"
                                   d.coImpExFeldInhalt.Text = "Thun"
                                   d.coImpImpress.SelectedItem = "Region Zürich (gr)"
                                   Answering(Sub() d.btPersGr.PerformClick())
                                   Assert.Contains("1 Personen wurden der Gruppe <Region Zürich (gr)>", Shown.Single())
                                   Assert.Equal(2, d.liImportGruppen.Items.Count)

                                   d.liImportGruppen.Items(0).Selected = True
                                   ' Clicking a mapping puts its three parts back into the boxes.
                                   Run(d, "liImportGruppen_Click", d.liImportGruppen, EventArgs.Empty)
                                   Assert.Equal({"Adressgruppen", "RNZH", "Region Zürich (gr)"}, {d.coImpExcel.Text, d.coImpExFeldInhalt.Text, d.teImpImpress.Text})
                                   ' Shift+Ctrl+left click deletes the chosen mapping after the warning.
                                   Process.Start("xdotool", "keydown shift ctrl").WaitForExit()
                                   Pump()
                                   Try
                                       Answering(Sub() Run(d, "liImportGruppen_MouseDown", d.liImportGruppen, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)), DialogResult.Yes)
                                   Finally
                                       Process.Start("xdotool", "keyup shift ctrl").WaitForExit()
                                       Pump()
                                   End Try
                                   Assert.StartsWith("Vorsicht: Löschvorgang", Shown.Single())
                                   ' After the warning is answered Yes, only the Ort mapping is
                                   ' left.
                                   Assert.Equal("Ort", d.liImportGruppen.Items.Cast(Of ListViewItem).Single().Text)

                                   Answering(Sub() d.btEnd.PerformClick())
                                   Assert.Contains("Die importierten Daten stehen erst zur Verfügung", Shown.Single())
                               End Sub)
        ' There are three links, two from RNZH and one from Thun, all to one keyword with Gruppe
        ' set. They stay even though the RNZH mapping was deleted.
        Assert.Equal(3L, Sql(db, "SELECT count(*) FROM PersStwVerw v JOIN Stichworte s ON s.StwId = v.StwId WHERE s.Stichwort = 'Region Zürich (gr)' AND s.Gruppe"))
        ' The one saved mapping left holds "Thun" in ExcelField.
        Assert.Equal("Thun", Sql(db, "SELECT group_concat(ExcelField) FROM ImportFields"))

        ' A new import with automatic group assignment applies the saved mapping (Ort = Thun).
        Sql(db, "DELETE FROM PersStwVerw")
        Dialog(fo.mnExImExcel, Sub(d)
                                   Answering(Sub() d.btImpExcelDatei.PerformClick(), xlsxFile)
                                   d.chAutoImportGruppe.Checked = True
                                   Answering(Sub() d.btImpStarten.PerformClick(), DialogResult.Yes, DialogResult.Yes)
                                   d.chAutoImportGruppe.Checked = False
                               End Sub)
        Assert.StartsWith("Erfolgreicher Daten-Import", Shown.Last())
        Assert.Equal("Keller", Sql(db, "SELECT group_concat(p.Name) FROM PersStwVerw v JOIN Personen p ON p.PersId = v.PersId"))

        ' One more import in the session, the workbook still open from the last one.
        Answering(Sub() fo.mnDaÖffnen.PerformClick(), db)
        Dialog(fo.mnExImExcel, Sub(d)
                                   Answering(Sub() d.btImpExcelDatei.PerformClick(), xlsxFile)
                                   Answering(Sub() d.btImpStarten.PerformClick(), DialogResult.Yes, DialogResult.OK)
                               End Sub)
        Assert.Contains("3 Personen wurden aus der Excel-Tabelle", Shown.Last())
    End Sub

    ''' <summary>Runs an export and returns the Outlook items of one kind that it saved, each as its text.</summary>
    Private Function Items(kind As String, export As Action) As String()
        ' Old files of this kind are deleted first. Without the folder at all, nothing was written
        ' and an empty array comes back; files are read in name order.
        If Directory.Exists(Office) Then
            For Each f In Directory.GetFiles(Office, kind & "-*.txt")
                File.Delete(f)
            Next
        End If
        Answering(export)
        If Not Directory.Exists(Office) Then Return {}
        Return Directory.GetFiles(Office, kind & "-*.txt").OrderBy(Function(f) f).Select(Function(f) File.ReadAllText(f)).ToArray()
    End Function

    <Fact>
    Public Sub PersonsAndBirthdaysAreExportedToOutlook()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Outlook")
        ' Both persons are active, but only the first has a birth date. So contacts count two,
        ' while each birthday export below covers one person.
        Sql(db, "INSERT INTO Personen (Name, Vorname, Ort, AnzeigeName, AnzeigeName2, Status, GebDate, WriteDate) VALUES ('Muster', 'Anna', 'Bern', 'Anna Muster, Bern', 'Muster Anna, Bern', 'A', '1986-06-12 00:00:00', datetime('now', 'localtime')), ('Meier', 'Hans', 'Thun', 'Hans Meier, Thun', 'Meier Hans, Thun', 'A', NULL, datetime('now', 'localtime'))")
        Answering(Sub() fo.mnDaÖffnen.PerformClick(), db)
        Show(fo, "Alle anzeigen")
        Pump()

        ' One saved category, with the reminder option on, in this database's options row.
        Sql(SysDb, "UPDATE Optionen SET OutlKat1 = 'Familie', optErinnernOutlookJaNein = 1 WHERE rDbName = ?", DbKey(db))
        ' The import menu opens the shared dialog on tab 0; the export menu opens it on tab 1.
        Dialog(fo.mnExImExcel, Sub(d) Assert.Equal(0, d.tabImportExport.SelectedIndex))
        Dialog(fo.mnExExOutlook, Sub(d)
            ' Opened on its tab, the dialog lists the saved categories.
            Assert.Equal(1, d.tabImportExport.SelectedIndex)
            Assert.Equal("True|False", d.tabExKontakte.Visible & "|" & d.tabImpExcel.Visible)
            Assert.Equal({"Familie"}, d.liCheckBoxKategorien.Items.Cast(Of Object).Select(Function(x) CStr(x)))
            ' A newly saved category goes first and pushes the saved one down, so OutlKat1 becomes
            ' "impress" and OutlKat2 "Familie". After tabImportExport_Click the list keeps that
            ' order.
            d.teKategorie.Text = "impress"
            d.btSaveKategorie.PerformClick()
            Assert.Equal({"impress", "Familie"}, d.liCheckBoxKategorien.Items.Cast(Of Object).Select(Function(x) CStr(x)))
            Run(d, "tabImportExport_Click", d.tabImportExport, EventArgs.Empty)
            Assert.Equal({"impress", "Familie"}, d.liCheckBoxKategorien.Items.Cast(Of Object).Select(Function(x) CStr(x)))
            Assert.Equal("impress|Familie", Sql(SysDb, "SELECT OutlKat1 || '|' || OutlKat2 FROM Optionen WHERE rDbName = ?", DbKey(db)))

            ' With no category ticked, and then with two, each export gives one message and writes
            ' no contact file; exactly one must be ticked.
            Assert.Empty(Items("contact", Sub() d.btExOutlKontakte.PerformClick()))
            Assert.Contains("mindestens eine Kategorie", Shown.Single())
            d.liCheckBoxKategorien.SetItemChecked(0, True)
            d.liCheckBoxKategorien.SetItemChecked(1, True)
            Assert.Empty(Items("contact", Sub() d.btExOutlKontakte.PerformClick()))
            Assert.Contains("Sie können nur eine Kategorie markieren", Shown.Single())
            d.liCheckBoxKategorien.SetItemChecked(1, False)
            Dim contacts = Items("contact", Sub() d.btExOutlKontakte.PerformClick())
            Assert.Contains("Es wurden 2 Kontakte nach Outlook exportiert", Shown.Single())
            Assert.Equal(2, contacts.Length)
            ' Carriage returns are dropped, so the category line matches whatever line ending the
            ' file uses.
            Assert.All(contacts, Sub(c) Assert.Contains("Categories: impress" & vbLf, c.Replace(vbCr, "")))
            Assert.Contains(contacts, Function(c) c.Contains("LastName: Muster") AndAlso c.Contains("HomeAddressCity: Bern"))

            ' Calendar, every year, with a prefix.
            d.opExOutlKalender.Checked = True
            d.chExOutlJedesJahr.Checked = True
            Run(d, "chExOutlJedesJahr_Click", d.chExOutlJedesJahr, EventArgs.Empty)
            d.teExOutlGebDateVor.Text = "Geburtstag:"
            Run(d, "teExOutlGebDateVor_LostFocus", d.teExOutlGebDateVor, EventArgs.Empty)
            ' The sample uses a fixed example person, not a row from the database, and shows the
            ' prefix once focus has left the box.
            Assert.Equal("Geburtstag: Erika Muster, Musterhausen (12.06.1986)", d.laExOutlBeispiel.Text)
            Dim yearly = Items("appointment", Sub() d.btExOutlGebDate.PerformClick())
            Assert.Contains("Sie finden die Geburtstage in der Kategorie <impress<", Shown.Single())
            Dim item As String = yearly.Single()
            ' The subject uses AnzeigeName2, surname first.
            Assert.Contains("Subject: Geburtstag: Muster Anna, Bern (12.06.1986)", item)
            Assert.Contains("-06-12 00:00:00", item)
            Assert.Contains("Recurrence: olRecursYearly, Occurrences 10", item)
            Assert.Contains("ReminderMinutesBeforeStart: 1440", item)

            ' Calendar, round birthdays: the prefix box is disabled, each ticked box gives its entries.
            d.chExOutlGebDate05.Checked = True
            Run(d, "chExOutlGebDate05_Click", d.chExOutlGebDate05, EventArgs.Empty)
            Assert.False(d.chExOutlJedesJahr.Checked)
            Assert.False(d.teExOutlGebDateVor.Enabled)
            Dim round = Items("appointment", Sub() d.btExOutlGebDate.PerformClick())
            ' fifth is the first year from now in which the age ends in 5 and the birthday is not
            ' yet past. Twelve years always hold one: an age of 45 already past this year gives
            ' 55, ten years on.
            Dim fifth As Integer = Enumerable.Range(Now.Year, 12).First(Function(y) (y - 1986) Mod 10 = 5 AndAlso New Date(y, 6, 12) >= Today)
            Assert.Contains(round, Function(a) a.Contains("Subject: 5erGeb: Muster Anna, Bern (12.06.1986)") AndAlso a.Contains("Start: " & fifth & "-06-12"))
            Assert.DoesNotContain(round, Function(a) a.Contains("10erGeb"))
            d.chExOutlGebDate05.Checked = False
            d.chExOutlGebDate10.Checked = True
            round = Items("appointment", Sub() d.btExOutlGebDate.PerformClick())
            ' Ages ending in 0 come five years after fifth. Contains only requires this entry to
            ' be there, not to be the first.
            Assert.Contains(round, Function(a) a.Contains("Subject: 10erGeb: Muster Anna, Bern (12.06.1986)") AndAlso a.Contains("Start: " & (fifth + 5) & "-06-12"))
            Assert.DoesNotContain(round, Function(a) a.Contains("5erGeb:"))

            ' Tasks, every year.
            d.opExOutlAufgaben.Checked = True
            Assert.False(d.chExOutlGebDate05.Enabled)
            d.chExOutlGebDate05.Checked = False
            d.chExOutlJedesJahr.Checked = True
            Run(d, "chExOutlJedesJahr_Click", d.chExOutlJedesJahr, EventArgs.Empty)
            Dim tasks = Items("task", Sub() d.btExOutlGebDate.PerformClick())
            Assert.Contains("Es wurden 1 Aufgaben nach Outlook exportiert", Shown.Single())
            item = tasks.Single()
            Assert.Contains("Subject: Geburtstag: Muster Anna, Bern (12.06.1986)", item)
            Assert.Contains("Categories: impress", item)
            Assert.Contains("ReminderSet: True", item)
            Assert.Contains("-06-12 00:00:00", item)

            ' Born on 29 February: the round birthdays in other years are exported too.
            Sql(db, "UPDATE Personen SET GebDate = '1988-02-29 00:00:00' WHERE Name = 'Muster'")
            d.opExOutlKalender.Checked = True
            d.chExOutlGebDate05.Checked = True
            round = Items("appointment", Sub() d.btExOutlGebDate.PerformClick())
            Assert.Contains(round, Function(a) a.Contains("Subject: 5erGeb: Muster Anna, Bern (29.02.1988)"))

            Assert.True(d.KeyPreview)
            ' KeyPreview lets the form's KeyDown see Escape before any control does. Escape hides
            ' the form, so the Dialog helper finds it closed and skips Close.
            Run(d, "foImportExport_KeyDown", d, New KeyEventArgs(Keys.Escape))
            Assert.False(d.Visible)
        End Sub)
    End Sub

    <Fact>
    Public Sub PersonsAndGroupsAreImportedFromAdcase()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Adcase")
        Dim adc As String = Path.Combine(NewFolder(), "Adressen.adc")
        ' The .adc file is built with the same Sql helper as the databases; ID 3 has status P.
        Sql(adc, "CREATE TABLE Adressen (ID INTEGER, Status TEXT, Vorname TEXT, Name TEXT, Ort TEXT, GebDate DATETIME, Strasse TEXT, Plz TEXT, Anrede1 TEXT, Anrede2 TEXT, Zivilstand TEXT, Arbeitgeber TEXT, StrasseG TEXT, PlzG TEXT, OrtG TEXT, Telefon1 TEXT, Handy TEXT, TelefonG1 TEXT, MailG TEXT, FrauNachname TEXT, Bemerkung TEXT, Land TEXT, AdrZusatz TEXT, PartnerVorname TEXT, Nationalität TEXT, Mail1 TEXT, Mail2 TEXT, Website TEXT, Foto TEXT, WebsiteG TEXT, Ausbildung TEXT, Beruf TEXT, NewDate DATETIME, WriteDate DATETIME)")
        Sql(adc, "INSERT INTO Adressen (ID, Status, Vorname, Name, Ort, GebDate, Arbeitgeber) VALUES (1, 'A', 'Anna', 'Muster', 'Bern', '1986-06-12 00:00:00', 'Kirche Bern'), (2, 'A', 'Hans', 'Meier', 'Thun', NULL, NULL), (3, 'P', 'Eva', 'Keller', 'Biel', NULL, NULL)")
        Sql(adc, "CREATE TABLE GrDef (GrNr INTEGER, Gruppe TEXT)")
        Sql(adc, "CREATE INDEX GrNr ON GrDef (GrNr)")
        Sql(adc, "CREATE TABLE GrVerw (Id INTEGER, GrNr INTEGER)")
        Sql(adc, "INSERT INTO GrDef VALUES (7, 'Chor'), (8, 'Vorstand')")
        ' GrNr 9 has no GrDef row, and the only link to group 8 comes from ID 3.
        Sql(adc, "INSERT INTO GrVerw VALUES (1, 7), (2, 7), (3, 8), (2, 9)")

        Dialog(fo.mnExImExcel, Sub(d)
                                   Answering(Sub() d.btImpExcelDatei.PerformClick(), adc)
                                   Assert.True(d.chAdcAdrAkt.Enabled)
                                   ' With both status boxes unticked, the start is refused with
                                   ' "Fehlende Importangaben". Ticking only the first imports the
                                   ' status-A rows.
                                   d.chAdcAdrAkt.Checked = False
                                   d.chAdvAdrPas.Checked = False
                                   Answering(Sub() d.btImpStarten.PerformClick())
                                   Assert.StartsWith("Fehlende Importangaben", Shown.Single())
                                   d.chAdcAdrAkt.Checked = True
                                   Answering(Sub() d.btImpStarten.PerformClick())
                               End Sub)
        Assert.Contains("2 Personen wurden aus der adcase-Datenbank in die impress-Datenbank importiert", Shown.Single())
        ' Arbeitgeber lands in KircheFirma and the birth year in Jahrgang; rows are ordered by the
        ' source ID kept in ImpPersId.
        Assert.Equal("Anna Muster, Bern|Kirche Bern|1986,Hans Meier, Thun||", Sql(db, "SELECT group_concat(AnzeigeName || '|' || ifnull(KircheFirma, '') || '|' || ifnull(Jahrgang, ''), ',') FROM (SELECT * FROM Personen ORDER BY ImpPersId)"))
        ' Only group 7 is linked, to both imported persons: group 8's member was not imported, and
        ' GrNr 9 has no name.
        Assert.Equal("Chor (gr):Anna,Chor (gr):Hans", Sql(db, "SELECT group_concat(s.Stichwort || ':' || p.Vorname) FROM (SELECT * FROM PersStwVerw ORDER BY PersId) v JOIN Stichworte s ON s.StwId = v.StwId JOIN Personen p ON p.PersId = v.PersId"))
    End Sub

    <Fact>
    Public Sub ObnerelAddressesAndGroupsAreImported()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Obnerel")
        Dim op As foOption = Global.impress_2017.My.MyProject.Forms.foOption
        Answering(Sub() op.Show())
        ' Ticking this option is what enables the import menu item checked next.
        op.chOptObnerelCH.Checked = True
        Answering(Sub() op.Close())
        Assert.True(fo.mnExImObnerel.Enabled)
        Dim mdb As String = Path.Combine(NewFolder(), "Export.mdb")
        Sql(mdb, "CREATE TABLE Export (AdressNrADR INTEGER, Adressgruppen TEXT, Anstellungsart_Bezeichnung TEXT, Z_Partner_ist_MA BOOLEAN, Z_Verheiratet INTEGER, Z_Gemeinde INTEGER, Name TEXT, Vorname TEXT, Ort TEXT, Strasse TEXT, Plz TEXT, GeburtsDatum DATETIME, Anrede TEXT, TelPrivat TEXT, Natel TEXT, TelZentrale TEXT, TelDir TEXT, EMail TEXT, Briefanrede TEXT, ErstelltAm DATETIME, GeaendertAm DATETIME)")
        Sql(mdb, "INSERT INTO Export (AdressNrADR, Adressgruppen, Anstellungsart_Bezeichnung, Z_Partner_ist_MA, Z_Verheiratet, Z_Gemeinde, Name, Vorname, Ort, Strasse, Plz, GeburtsDatum, Anrede, Natel, TelZentrale) VALUES " &
            "(100, ',GMDE,', NULL, 0, 0, 0, 'Viva Kirche', NULL, 'Bern', 'Hauptgasse 1', '3000', NULL, NULL, NULL, '031 111 11 11'), " &
            "(123, ',RNZH,', 'Pastor HV', 0, 1, 100, 'Muster', 'Anna', 'Thun', 'Seeweg 2', '3600', '1986-06-12 00:00:00', 'Frau', '079 222 22 22', NULL), " &
            "(124, ',X,', 'Delegierter', 1, 1, 0, 'Muster', 'Hans', 'Thun', 'Seeweg 2', '3600', NULL, 'Herr', NULL, NULL), " &
            "(200, ',X,', 'Sonstige', 0, 0, 0, 'Fremd', 'Max', 'Biel', NULL, NULL, NULL, 'Herr', NULL, NULL)")

        Answering(Sub() fo.mnExImObnerel.PerformClick(), mdb, DialogResult.OK, DialogResult.OK)
        Assert.StartsWith("Viva Kirche-Import aus Proffix-Datenbank", Shown.First())
        Assert.StartsWith("Erfolgreicher Import aus proffix", Shown.Last())
        ' Records 100, 123 and 124 are imported; record 200 is not.
        Assert.Equal("100,123,124", Sql(db, "SELECT group_concat(ImpPersId) FROM (SELECT ImpPersId FROM Personen ORDER BY ImpPersId)"))
        ' Worked through for record 123: Anrede "Frau" gives w, and Z_Verheiratet 1 gives
        ' verheiratet. Z_Gemeinde 100 gives KircheFirma as record 100's Ort and name, and BerufOrt
        ' as its Ort. Natel fills Handy, and the birth date gives 1986.
        Assert.Equal("w|verheiratet|Bern Viva Kirche|Bern|079 222 22 22|1986", Sql(db, "SELECT Geschlecht || '|' || Zivilstand || '|' || KircheFirma || '|' || BerufOrt || '|' || Handy || '|' || Jahrgang FROM Personen WHERE ImpPersId = 123"))
        ' For record 100, the Ort becomes Name and the former Name becomes Vorname.
        Assert.Equal("Bern|Viva Kirche|Bern Viva Kirche", Sql(db, "SELECT Name || '|' || Vorname || '|' || KircheFirma FROM Personen WHERE ImpPersId = 100"))
        ' The group links, sorted by keyword: ",GMDE," puts 100 in Obnerel Gemeinde.
        ' Anstellungsart and Z_Partner_ist_MA put 124 in Delegierte and in Partner von MA. Record
        ' 123 gets Pastor HV and, from ",RNZH,", Region Zürich.
        Assert.Equal("Delegierte (gr):124,Obnerel Gemeinde (gr):100,Partner von MA (gr):124,Pastor HV (gr):123,Region Zürich (gr):123", Sql(db, "SELECT group_concat(x) FROM (SELECT s.Stichwort || ':' || p.ImpPersId AS x FROM PersStwVerw v JOIN Stichworte s ON s.StwId = v.StwId JOIN Personen p ON p.PersId = v.PersId ORDER BY s.Stichwort)"))
        Assert.Equal(29L, Sql(db, "SELECT count(*) FROM Stichworte WHERE Gruppe AND Stichwort LIKE '%(gr)'"))
    End Sub

End Class
