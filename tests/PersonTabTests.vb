Imports impress_2017

''' <summary>The tab Personen: new persons, editing, dates, status, deleting, groups, addresses, mails and Word.</summary>
Public Class PersonTabTests

    <Fact>
    Public Sub NewPersonTakesOverFamilyDataAndCanBeCancelled()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Familie")
        NewPerson("Muster", "Hans", "Bern")
        Edit(fo.teStrasse, "Hauptstr. 1")

        ' btPersNeu shows the name box coName. Choosing the first entry, the existing "Muster",
        ' and pressing Enter copies the family data, such as the name and the street, into the new
        ' person.
        fo.btPersNeu.PerformClick()
        Assert.True(fo.coName.Visible)
        fo.coName.SelectedIndex = 0
        Answering(Sub() Press(fo.coName, "coName_KeyDown", Keys.Enter))
        Assert.StartsWith("Familien-Daten wurden übernommen:", Shown(0))
        Assert.Equal("Muster", fo.teName.Text)
        Assert.Equal("Hauptstr. 1", fo.teStrasse.Text)
        fo.teVorname1.Text = "Anna"
        Answering(Sub() fo.btPersNeuPanel.PerformClick())
        Pump()
        ' The saved row keeps the copied street, gets the display name "Name Vorname, Ort", and
        ' gets status "A".
        Assert.Equal("Hauptstr. 1|Muster Anna, Bern|A", Sql(db, "SELECT Strasse || '|' || AnzeigeName2 || '|' || Status FROM Personen WHERE Vorname = 'Anna'"))
        Assert.False(fo.coName.Visible)

        fo.mnNeuPerson.PerformClick()
        fo.teName.Text = "Abbruch"
        ' btPersStatus, pressed during a new entry, cancels it. The panel button goes back to
        ' "&Neue Person", the name is cleared, and no third row is written.
        fo.btPersStatus.PerformClick()
        Assert.Equal("&Neue Person", fo.btPersNeuPanel.Text)
        Assert.Equal("", fo.teName.Text)
        Assert.Equal(2L, Sql(db, "SELECT count(*) FROM Personen"))
    End Sub

    <Fact>
    Public Sub FieldsAreSavedWhenLeftAndTheTownFollowsThePostalCode()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Felder")
        NewPerson("Muster", "Anna", "")
        ' Leaving the postcode field fills in the town. Setting "Frau" as the salutation is
        ' expected to set Geschlecht to "w", and Land becomes "Schweiz".
        Edit(fo.tePlz, "3000")
        Assert.Equal("Bern", fo.teOrt.Text)
        Edit(fo.teAnrede1, "Frau")
        Edit(fo.teMail1, "anna@example.org")
        Assert.Equal("3000|Bern|Schweiz|Anna Muster, Bern|Frau|w|anna@example.org",
                     Sql(db, "SELECT Plz || '|' || Ort || '|' || Land || '|' || AnzeigeName || '|' || Anrede1 || '|' || Geschlecht || '|' || Mail1 FROM Personen"))

        ' The postcode is cleared first, so that typing the town afterwards fills the postcode the
        ' other way round.
        Edit(fo.tePlz, "")
        Edit(fo.teOrt, "Basel")
        Assert.Equal("4000", fo.tePlz.Text)
        Assert.Equal("Basel", Sql(db, "SELECT Ort FROM Personen"))

        ' Without postcodes, a postcode typed for a new person leaves the shown person alone.
        Dim op As foOption = Global.impress_2017.My.MyProject.Forms.foOption
        Answering(Sub() op.Show())
        op.coLand.SelectedItem = "Sonstige (ohne Postleitzahlen)"
        Answering(Sub() op.Close())
        Dim plz As Object = Sql(db, "SELECT Plz FROM Personen")
        Answering(Sub() fo.mnNeuPerson.PerformClick())
        Edit(fo.tePlz, "9999")
        fo.btPersStatus.PerformClick()
        ' The shown person's postcode must be the same as before the option change.
        Assert.Equal(plz, Sql(db, "SELECT Plz FROM Personen"))
    End Sub

    <Fact>
    Public Sub DatesArePickedFromTheCalendar()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Daten")
        NewPerson("Muster", "Anna", "Bern")
        ' Picking a birth date sets Jahrgang from its year. Picking the second date,
        ' ArbeitJetztDatum, must leave Jahrgang alone.
        Picking(Sub() fo.btGebDate.PerformClick(), #3/14/1985#)
        Assert.Equal("1985", fo.teJahrgang.Text)
        Picking(Sub() fo.btArbeitJetztDatum.PerformClick(), #8/1/2020#)
        Assert.Equal("1985", fo.teJahrgang.Text)
        Assert.Equal("1985-03-14|1985|2020-08-01", Sql(db, "SELECT date(GebDate) || '|' || Jahrgang || '|' || date(ArbeitJetztDatum) FROM Personen"))
    End Sub

    <Fact>
    Public Sub BirthdayGoesIntoTheOutlookCalendarOnlyWithADate()
        Dim fo As foStart = Start()
        NewDatabase("Geburtstag")
        NewPerson("Muster", "Anna", "Bern")
        Answering(Sub() fo.btOutlGebDate.PerformClick())
        ' Without a birth date, nothing is written and a "Fehlende Angaben" message appears.
        Assert.StartsWith("Fehlende Angaben", Shown(0))

        Picking(Sub() fo.btGebDate.PerformClick(), #3/5/1970#)
        Dim item As String = Written(Sub() Answering(Sub() fo.btOutlGebDate.PerformClick()), "appointment")
        Assert.StartsWith("Outlook-Kalender: ", Shown(0))
        ' The appointment falls on the next 5 March. If that day is already past this year, it
        ' falls next year; on the day itself, it falls this year.
        Dim jahr As Integer = If(New Date(Today.Year, 3, 5) < Today, Today.Year + 1, Today.Year)
        Assert.Contains("Subject: GebTag: Muster Anna, Bern (05.03.1970)", item)
        Assert.Contains("Start: " & jahr & "-03-05 00:00:00", item)
        Assert.Contains("AllDayEvent: True", item)
        Assert.Contains("Categories: impressDirekt-GebDate", item)
    End Sub

    <Fact>
    Public Sub PassivePersonLeavesTheListOfActiveOnes()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Status")
        NewPerson("Muster", "Anna", "Bern")
        NewPerson("Beispiel", "Hans", "Basel")
        ' Extra ▸ Ansicht: "Passive Adressen" unticked, only the active ones are listed.
        fo.mnExOptPassAdr.Checked = True
        fo.mnExOptAktAdr.Checked = True
        fo.mnExOptPassAdr.PerformClick()
        AllPersons()
        Assert.Equal(2, fo.grPers.Rows.Count)
        ' Rows(1) is expected to be "Muster", which the status assertion confirms.
        ' grPers_ClickAction loads the current row into the panel.
        fo.grPers.CurrentCell = fo.grPers.Rows(1).Cells("Name")
        fo.grPers.Rows(1).Selected = True
        Run(fo, "grPers_ClickAction")
        Assert.Equal("Status aktuelle Person: Aktiv", fo.statPersonStatus.Text)
        ' The status button turns the person passive. Because passive addresses are hidden, the
        ' grid is expected to drop that row at once.
        fo.btPersStatus.PerformClick()
        Assert.Equal("P", Sql(db, "SELECT Status FROM Personen WHERE Name = 'Muster'"))
        Assert.Equal(1, fo.grPers.Rows.Count)
        Assert.Equal("Beispiel", fo.grPers.Rows(0).Cells("Name").Value)
        ' Clicking again turns passive addresses back on in the shared window for later tests.
        fo.mnExOptPassAdr.PerformClick()
    End Sub

    <Fact>
    Public Sub PersonsAreDeletedOnlyWhenAgreed()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Löschen")
        NewPerson("Muster", "Anna", "Bern")
        NewPerson("Beispiel", "Hans", "Basel")
        NewPerson("Dritte", "Eva", "Thun")
        ' The group goes to the person shown last, "Dritte". Its link must vanish together with
        ' the person.
        fo.coPersGruppe.Text = "Chor"
        Answering(Sub() Press(fo.coPersGruppe, "coPersGruppe_KeyDown", Keys.Enter))
        AllPersons()
        Dim dritte As DataGridViewRow = fo.grPers.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Name").Value) = "Dritte")
        fo.grPers.CurrentCell = dritte.Cells("Name")
        Answering(Sub() fo.btPersDel.PerformClick(), DialogResult.No)
        Assert.Equal(3L, Sql(db, "SELECT count(*) FROM Personen"))
        Answering(Sub() fo.btPersDel.PerformClick(), DialogResult.Yes)
        Assert.Equal(2L, Sql(db, "SELECT count(*) FROM Personen"))
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM PersStwVerw"))
        Assert.Equal("Personen (2)", fo.tabMain.TabPages(2).Text)

        ' The Delete key in the grid deletes the current row in the same way, after a Yes. The tab
        ' caption follows the count.
        Answering(Sub() Press(fo.grPers, "grPers_KeyDown", Keys.Delete), DialogResult.Yes)
        Assert.Equal(1L, Sql(db, "SELECT count(*) FROM Personen"))
        Assert.Equal("Personen (1)", fo.tabMain.TabPages(2).Text)
    End Sub

    <Fact>
    Public Sub GroupsAreAssignedToMarkedPersonsAndRemoved()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Gruppe")
        NewPerson("Muster", "Anna", "Bern")
        NewPerson("Beispiel", "Hans", "Basel")
        NewPerson("Dritte", "Eva", "Thun")
        AllPersons()
        fo.grPers.ClearSelection()
        ' Rows 0 and 2 are marked. The group command acts only on marked rows, so two links are
        ' expected.
        fo.grPers.Rows(0).Selected = True
        fo.grPers.Rows(2).Selected = True
        ' An empty group name stops the command with a message and writes nothing.
        Typing(Sub() Answering(Sub() fo.conPersNeuGruppe.PerformClick()), "")
        Assert.StartsWith("Fehlender Gruppennamen", Shown(0))
        Typing(Sub() Answering(Sub() fo.conPersNeuGruppe.PerformClick(), DialogResult.Yes), "Chor")
        Assert.StartsWith("Personen Gruppe zuordnen:  2 Personen sind markiert, um der Gruppe zugeordnet <Chor (gr)>", Shown(0))
        Assert.Equal(2L, Sql(db, "SELECT count(*) FROM PersStwVerw JOIN Stichworte USING (StwId) WHERE Stichwort = 'Chor (gr)'"))

        ' The group chosen in "Stichwort wählen" lists its members; Ctrl+Alt+click removes one.
        fo.coStw.Text = "Chor (gr)"
        Answering(Sub() Press(fo.coStw, "coStw_KeyDown", Keys.Enter))
        Assert.Equal(2, fo.grPers.Rows.Count)
        ' The handler gets a mouse event, and a mouse event carries no modifier keys. The keys are
        ' therefore held on the display while it runs. Ctrl+Alt removes only the link: the person
        ' stays and the grid shrinks to one row.
        Holding("ctrl+alt", Sub()
                                fo.grPers.CurrentCell = fo.grPers.Rows(0).Cells("Name")
                                Run(fo, "grPers_CellMouseClick", fo.grPers, New DataGridViewCellMouseEventArgs(0, 0, 1, 1, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)))
                            End Sub)
        Assert.Equal(1, fo.grPers.Rows.Count)
        Assert.Equal("Personen (1)", fo.tabMain.TabPages(2).Text)
        Assert.Equal(1L, Sql(db, "SELECT count(*) FROM PersStwVerw"))
        Assert.Equal(3L, Sql(db, "SELECT count(*) FROM Personen"))

        ' Ctrl+Shift+click on a group in the person's list unlinks it.
        fo.grPers.CurrentCell = fo.grPers.Rows(0).Cells("Name")
        Run(fo, "grPers_ClickAction")
        Assert.Equal("Chor (gr)", fo.liPersGruppe.Items(0))
        fo.liPersGruppe.SelectedIndex = 0
        ' The person's own list is cleared, and so is the link table.
        Holding("ctrl+shift", Sub() Answering(Sub() Run(fo, "liPersGruppe_MouseClick", fo.liPersGruppe, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))))
        Assert.Equal(0, fo.liPersGruppe.Items.Count)
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM PersStwVerw"))
    End Sub

    <Fact>
    Public Sub PostalAddressGoesToTheClipboard()
        Dim fo As foStart = Start()
        NewDatabase("Adresse")
        NewPerson("Muster", "Hans", "")
        Edit(fo.teAnrede1, "Herr")
        Edit(fo.teStrasse, "Hauptstr. 1")
        Edit(fo.tePlz, "3000")
        Dim klick As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
        Run(fo, "btPersAdrClpb_MouseClick", fo.btPersAdrClpb, klick)
        ' The address lines are joined with a single carriage return, and "Bern" is filled in from
        ' postcode 3000 when the field is left.
        Assert.Equal("Herr" & vbCr & "Hans Muster" & vbCr & "Hauptstr. 1" & vbCr & "3000 Bern" & vbCr & "Schweiz", Clipboard.GetText())

        ' Ctrl+click: the couple, once salutations and the partner's first name are there.
        Holding("ctrl", Sub() Answering(Sub() Run(fo, "btPersAdrClpb_MouseClick", fo.btPersAdrClpb, klick)))
        Assert.StartsWith("Fehlende Angaben", Shown(0))
        Edit(fo.tePartnerAnrede, "Frau")
        Edit(fo.tePartnerVorname, "Anna")
        Holding("ctrl", Sub() Run(fo, "btPersAdrClpb_MouseClick", fo.btPersAdrClpb, klick))
        Assert.Equal("Herr und Frau" & vbCr & "Hans und Anna Muster" & vbCr & "Hauptstr. 1" & vbCr & "3000 Bern" & vbCr & "Schweiz", Clipboard.GetText())

        ' Ctrl+Shift+click: the business address.
        Edit(fo.teKircheFirma, "Kirche Bern")
        Edit(fo.teBerufAnrede, "Herrn")
        Edit(fo.teBerufStrasse, "Kirchweg 2")
        Edit(fo.teBerufPlz, "3011")
        ' The business address uses its own salutation, street and postcode; 3011 resolves to
        ' "Bern".
        Holding("ctrl+shift", Sub() Run(fo, "btPersAdrClpb_MouseClick", fo.btPersAdrClpb, klick))
        Assert.Equal("Herrn" & vbCr & "Kirche Bern" & vbCr & "Hans Muster" & vbCr & "Kirchweg 2" & vbCr & "3011 Bern" & vbCr & "Schweiz", Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub MailWebAndMapLinksAreHandedToTheDesktop()
        Dim fo As foStart = Start()
        NewDatabase("Links")
        NewPerson("Muster", "Anna", "Bern")
        Edit(fo.teMail1, "@example.org")
        Edit(fo.teWebseite, "Musterseite")
        ' With an incomplete mail address and a web page without a scheme, these calls are
        ' expected to return without an exception. The test would fail if anything were handed on.
        Run(fo, "laMail1_Click", fo.laMail1, EventArgs.Empty)
        Press(fo.teWebseite, "teWebseite_KeyDown", Keys.Enter)

        Edit(fo.teMail1, "anna@example.org")
        Edit(fo.teBerufWebseite1, "https://example.org")
        Edit(fo.teStrasse, "Hauptstr. 1")
        ' Enter in the mail field reaches Process.Start through teMail1_MouseDoubleClick. HandedOn
        ' checks that member name.
        HandedOn(Sub() Press(fo.teMail1, "teMail1_KeyDown", Keys.Enter), "teMail1_MouseDoubleClick")
        HandedOn(Sub() Run(fo, "teBerufWebseite1_MouseDoubleClick", fo.teBerufWebseite1, Nothing), "teBerufWebseite1_MouseDoubleClick")
        HandedOn(Sub() Run(fo, "laStrasse_Click", fo.laStrasse, EventArgs.Empty), "laStrasse_Click")
    End Sub

    <Fact>
    Public Sub MailToAllPersonsOfTheGridReadsTheirAddresses()
        Dim fo As foStart = Start()
        NewDatabase("Rundmail")
        NewPerson("Muster", "Anna", "Bern")
        Edit(fo.teMail1, "anna@example.org")
        NewPerson("Beispiel", "Hans", "Basel")
        Edit(fo.teBerufMail1, "hans@example.org")
        AllPersons()
        ' Both persons' addresses are read from the grid, one private and one business. The mail
        ' goes out through SendMail.
        HandedOn(Sub() Run(fo, "btPersMail_MouseClick", fo.btPersMail, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)), "SendMail")
    End Sub

    <Fact>
    Public Sub EnvelopeAndLabelGetSenderAndAddressInWord()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Brief")
        NewPerson("Muster", "Anna", "")
        Edit(fo.teAnrede1, "Frau")
        Edit(fo.teStrasse, "Hauptstr. 1")
        Edit(fo.tePlz, "3000")
        ' Without a sender in the options, a "Fehlender Absender" message appears and no document
        ' is written.
        Answering(Sub() fo.mnExWordBriefC5.PerformClick())
        Assert.StartsWith("Fehlender Absender", Shown(0))

        Sql(SysDb, "UPDATE Optionen SET optResText2 = ? WHERE rDbName = ?", "Muster & Co, Bern", DbKey(db))
        Dim adresse As String = "Frau|Anna Muster|Hauptstr. 1|3000 Bern|Schweiz".Replace("|", Environment.NewLine)
        Dim doc As String = Written(Sub() Answering(Sub() fo.mnExWordBriefC5.PerformClick()), "document")
        Assert.Empty(Shown)
        ' The test expects the sender's "&" to come out as a line break with its neighbouring
        ' spaces kept. An empty line separates the sender from the address.
        Assert.Equal("Muster " & Environment.NewLine & " Co, Bern" & Environment.NewLine & Environment.NewLine & adresse, doc)

        ' For input "4", the label is expected in table 1, cell 2,3.
        doc = Written(Sub() Typing(Sub() Answering(Sub() fo.mnExWordA4EtikettenAdressen6xHerma4653.PerformClick()), "4"), "document")
        Assert.Empty(Shown)
        Assert.Contains("[table 1, cell 2,3]" & Environment.NewLine & "Muster " & Environment.NewLine & " Co, Bern" & Environment.NewLine & Environment.NewLine & adresse, doc)

        ' An empty answer to the label prompt must end without any message.
        Typing(Sub() Answering(Sub() fo.mnExWordA4EtikettenAdressen6xHerma4653.PerformClick()), "")
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub SerialMailIsSentThroughOutlookWithAccountAndAttachments()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Serie")
        NewPerson("Muster", "Hans", "Bern")
        Edit(fo.teAnrede1, "Herr")
        Edit(fo.teMail1, "hans@example.org")
        NewPerson("Beispiel", "Eva", "Basel")
        Edit(fo.teAnrede1, "Frau")
        Edit(fo.teMail1, "eva@example.org")
        AllPersons()
        ' The program reads the mail accounts from accounts.txt in the shared office folder. The
        ' finally block deletes it, so later tests don't see it.
        Dim konten As String = Path.Combine(Path.GetTempPath(), "impress2017-office", "accounts.txt")
        Dim anhang As String = Path.Combine(NewFolder(), "Programm.txt")
        File.WriteAllText(anhang, "Programm")
        File.WriteAllLines(konten, {"ich@example.org", "verein@example.org"})
        Dim sm As foSerienMail = Global.impress_2017.My.MyProject.Forms.foSerienMail
        Try
            sm.Show()
            sm.opAnredeSie.Checked = True
            sm.teBetreff.Text = "Einladung"
            sm.teNachricht.Text = "Hallo" & vbCrLf & "Welt"
            ' Without a default account in the options, no mail is written and the second message
            ' names what is missing.
            Assert.Empty(WrittenAll(Sub() Answering(Sub() sm.btSend.PerformClick(), DialogResult.OK, DialogResult.OK), "mail"))
            Assert.StartsWith("Fehlende Standard-Mailadresse", Shown(1))
            Sql(SysDb, "UPDATE Optionen SET optAufgabenOutlookMail = ? WHERE rDbName = ?", "ich@example.org", DbKey(db))
            Dim mails = WrittenAll(Sub() Answering(Sub() sm.btSend.PerformClick(), DialogResult.OK, DialogResult.OK), "mail")
            Assert.StartsWith("Serienmail-Versand erfolgreich", Shown(1))
            Dim alle As String = String.Join("", mails)
            Assert.Equal(2, mails.Count)
            Assert.Contains("To: hans@example.org" & vbLf & "Subject: Einladung" & vbLf & "SendUsingAccount: ich@example.org", alle)
            ' opAnredeSie makes the formal salutation: "Sehr geehrter Herr" or "Sehr geehrte
            ' Frau", followed by the name. The line breaks of the text become "<br>".
            Assert.Contains("HTMLBody: Sehr geehrter Herr Muster<br><br>Hallo<br>Welt", alle)
            Assert.Contains("HTMLBody: Sehr geehrte Frau Beispiel<br><br>Hallo<br>Welt", alle)
            Assert.All(mails, Sub(m) Assert.Contains("Actions: Send", m))
            ' Sending must not change the text typed into the form.
            Assert.Equal("Hallo" & vbCrLf & "Welt", sm.teNachricht.Text)

            ' A test mail is a single mail to the own account, only displayed, not sent.
            Dim test = WrittenAll(Sub() Answering(Sub() sm.btTestMail.PerformClick()), "mail")
            Assert.Single(test)
            Assert.Contains("Actions: Display" & vbLf & "To: ich@example.org", test(0))

            ' Ticking chMailAdr1 fills the account box from accounts.txt and shows a prompt as its
            ' text.
            Run(sm.chMailAdr1, "OnClick", EventArgs.Empty)
            Assert.Equal({"ich@example.org", "verein@example.org"}, sm.coMailKonto.Items.Cast(Of String)())
            Assert.Equal("Versand-Mail-Konto wählen", sm.coMailKonto.Text)
            sm.coMailKonto.Text = "verein@example.org"
            Answering(Sub() sm.btDateien.PerformClick(), anhang)
            Assert.Equal(anhang, sm.teDateien.Text)
            mails = WrittenAll(Sub() Answering(Sub() sm.btSend.PerformClick(), DialogResult.OK, DialogResult.OK), "mail")
            Assert.Equal(2, mails.Count)
            Assert.All(mails, Sub(m) Assert.Contains("SendUsingAccount: verein@example.org", m))
            Assert.All(mails, Sub(m) Assert.Contains("Attachments: Programm.txt", m))
        Finally
            sm.Close()
            File.Delete(konten)
        End Try
    End Sub

    <Fact>
    Public Sub SerialMailTextIsSavedOpenedClearedAndFormatted()
        Dim fo As foStart = Start()
        NewDatabase("Text")
        NewPerson("Muster", "Anna", "Bern")
        Dim offen As Boolean
        ' btSerienMail opens the form as a dialog. The handler closes it with btEsc, and offen
        ' proves that it appeared at all.
        Dialog(Sub() fo.btSerienMail.PerformClick(), "foSerienMail", Sub(f)
                                                                     offen = True
                                                                     CType(f, foSerienMail).btEsc.PerformClick()
                                                                 End Sub)
        Assert.True(offen)

        Dim sm As foSerienMail = Global.impress_2017.My.MyProject.Forms.foSerienMail
        Try
            sm.Show()
            sm.teBetreff.Text = "Einladung"
            sm.teNachricht.Text = "Liebe Gruesse"
            Answering(Sub() sm.btSaveTextFile.PerformClick())
            ' The message names the saved file between "<" and ">". The file name ends with "#"
            ' and the subject.
            Dim datei As String = Shown(0).Substring(Shown(0).IndexOf("<") + 1).Split(">"c)(0)
            Assert.EndsWith("#Einladung.smail", datei)
            Assert.True(File.Exists(datei))

            Run(sm.chMailAdr1, "OnClick", EventArgs.Empty)
            sm.btNewMail.PerformClick()
            ' btNewMail clears subject, text and attachments but keeps the ticked account choice.
            Assert.Equal("", sm.teBetreff.Text & sm.teNachricht.Text & sm.teDateien.Text)
            Assert.True(sm.chMailAdr1.Checked)

            Answering(Sub() sm.btOpenTextFile.PerformClick(), datei)
            Assert.Equal("Einladung", sm.teBetreff.Text)
            Assert.StartsWith("Liebe Gruesse", sm.teNachricht.Text)

            sm.teNachricht.Text = "Hallo Welt"
            sm.teNachricht.Select(0, 5)
            sm.btFontBold.PerformClick()
            sm.teNachricht.Select(sm.teNachricht.Text.Length - 4, 4)
            Typing(Sub() sm.btLink.PerformClick(), "https://example.org")
            ' Bold and link each wrap the current selection in HTML tags in place.
            Assert.Equal("<b>Hallo</b> <a href='https://example.org'>Welt</a>", sm.teNachricht.Text)
        Finally
            sm.Close()
        End Try
    End Sub

    ' --- helpers ---

    ''' <summary>Neu ▸ Person, saved through the panel: the new person is the one shown.</summary>
    Private Sub NewPerson(name As String, vorname As String, ort As String)
        ' Unlike MainProgram.NewPerson, this adds no groups. The click action loads the new person
        ' into the panel, so later field edits apply to it.
        MainProgram.NewPerson(name, vorname, ort)
        Run(Start(), "grPers_ClickAction")
    End Sub

    ''' <summary>Enters a field, types the text and leaves it, as the user would.</summary>
    Private Sub Edit(box As Control, text As String)
        ' Fields are saved when they are left, so the text is set between the focus events, just
        ' as typing would do.
        Run(box, "OnGotFocus", EventArgs.Empty)
        box.Text = text
        Answering(Sub() Run(box, "OnLostFocus", EventArgs.Empty))
    End Sub

    ''' <summary>Lists all persons, as "Alle anzeigen" does.</summary>
    Private Sub AllPersons()
        ' Tab index 2 is the Personen tab, whose caption shows the count.
        Start().tabMain.SelectTab(2)
        ShowAll(Start())
    End Sub

    ''' <summary>Runs an action and handles the window of that name when it shows.</summary>
    Private Sub Dialog(action As Action, name As String, handle As Action(Of Form))
        ' A forms timer ticks only while messages are pumped, which means inside the dialog that
        ' the action opens and waits for.
        Dim t As New Timer() With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               ' OpenForms is copied first, because handle may close forms while
                               ' the loop is still running.
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If f.Visible AndAlso f.Name = name Then
                                       ' The timer stops before handle runs, so it can't fire
                                       ' again while the dialog handles its own messages.
                                       t.Stop()
                                       handle(f)
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            ' The timer is stopped and disposed even if the action throws or the window never
            ' shows.
            t.Stop()
            t.Dispose()
        End Try
    End Sub

    ''' <summary>Runs an action and picks the given day in the calendar window it opens.</summary>
    Private Sub Picking(action As Action, day As Date)
        Dialog(action, "foDatum", Sub(f)
                                      f.Controls.OfType(Of MonthCalendar)().First().SetDate(day)
                                      f.Controls.OfType(Of Button)().First(Function(b) b.Name = "btOK").PerformClick()
                                  End Sub)
    End Sub

    ''' <summary>Runs an action and types the text into the input box it opens.</summary>
    Private Sub Typing(action As Action, text As String)
        ' The input box is the first visible form that comes from neither the program nor a
        ' message box and has a text box. An empty text is passed on as is, to test a missing
        ' answer.
        WhileRunning(action, Function(f) f.GetType().Assembly IsNot GetType(foStart).Assembly AndAlso f.GetType().Name <> "MessageBoxForm" AndAlso f.Controls.OfType(Of TextBox)().Any(),
                     Sub(f)
                         f.Controls.OfType(Of TextBox)().First().Text = text
                         f.AcceptButton.PerformClick()
                     End Sub)
    End Sub

    ''' <summary>Runs an action and returns the text of the one Office item of that kind it wrote.</summary>
    Private Function Written(action As Action, kind As String) As String
        Dim neu As List(Of String) = WrittenAll(action, kind)
        ' On failure, the messages shown are joined into the assertion text to explain why there
        ' was no single item.
        Assert.True(neu.Count = 1, String.Join("/", Shown))
        Return neu(0)
    End Function

    ''' <summary>Runs an action and returns the texts of the Office items of that kind it wrote.</summary>
    Private Function WrittenAll(action As Action, kind As String) As List(Of String)
        Dim folder As String = Path.Combine(Path.GetTempPath(), "impress2017-office")
        Directory.CreateDirectory(folder)
        ' Each file's write time is recorded, so that both new files and rewritten ones count as
        ' written by the action.
        Dim before = Directory.GetFiles(folder, kind & "-*").ToDictionary(Function(f) f, Function(f) File.GetLastWriteTimeUtc(f))
        action()
        Dim neu = Directory.GetFiles(folder, kind & "-*").Where(Function(f) Not before.ContainsKey(f) OrElse before(f) <> File.GetLastWriteTimeUtc(f))
        Return neu.Select(Function(f) File.ReadAllText(f)).ToList()
    End Function

    ''' <summary>The action ends in Process.Start of a document, URL or mailto, called by the given member (Mono can't hand those on).</summary>
    Private Sub HandedOn(action As Action, caller As String)
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(action)
        ' Handlers run through Run may arrive wrapped in TargetInvocationException, so the inner
        ' exception is the one checked.
        If TypeOf ex Is Reflection.TargetInvocationException Then ex = ex.InnerException
        Assert.IsType(Of ComponentModel.Win32Exception)(ex)
        ' Frames are trimmed and skipped up to Process.Start(String …), so frames(1) is the member
        ' that called it. The trailing space makes the name match a whole member name only.
        Dim frames = ex.StackTrace.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) l.Trim()).SkipWhile(Function(l) Not l.StartsWith("at System.Diagnostics.Process.Start (System.String")).ToList()
        Assert.Contains("." & caller & " ", frames(1))
    End Sub

End Class
