Imports impress_2017

''' <summary>The tab Bücher: new, copied, edited, numbered, lent and deleted books, their keywords, Bible references, eBooks and web link; Excel lists of books.</summary>
Public Class BookTabTests

    Private Sub NewBook(titel As String)
        Dim fo As foStart = Start()
        Answering(Sub() fo.btBuchNeu.PerformClick())
        fo.teBuchTitel.Text = titel
        Answering(Sub() fo.btBuchNeuPanel.PerformClick())
        Pump()
    End Sub

    ''' <summary>Edits a field as the user does: focus in, type, focus out.</summary>
    Private Sub Edit(field As Control, handler As String, text As String)
        Dim fo As foStart = Start()
        Run(fo, handler & "_GotFocus", field, EventArgs.Empty)
        field.Text = text
        Run(fo, handler & "_LostFocus", field, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub NewBookIsCancelledOrRefusedWithoutTitleThenSavedAndCopied()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Neu")
        Answering(Sub() fo.btBuchNeu.PerformClick())
        Assert.Equal("Buch &speichern", fo.btBuchNeuPanel.Text)
        Assert.False(fo.grBuch.Enabled)
        fo.btBuchKopie.PerformClick()
        Assert.Equal("&Neues Buch", fo.btBuchNeuPanel.Text)
        Assert.Equal("Aktuelles Buch &kopieren", fo.btBuchKopie.Text)
        Assert.True(fo.grBuch.Enabled)

        Answering(Sub() fo.btBuchNeu.PerformClick())
        Answering(Sub() fo.btBuchNeuPanel.PerformClick(), DialogResult.Cancel)
        Assert.Contains("Fehler bei Buch-Neueingabe", Shown.Single())
        Assert.Equal("&Neues Buch", fo.btBuchNeuPanel.Text)
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM Bücher"))

        Answering(Sub() fo.btBuchNeu.PerformClick())
        fo.teBuchTitel.Text = "Römerbrief-Kommentar"
        fo.coBuchAutor.Text = "Muster"
        fo.teBuchNr3.Text = "7"
        Answering(Sub() fo.btBuchNeuPanel.PerformClick())
        Pump()
        Assert.Equal("Bücher (1)", fo.tabMain.TabPages(1).Text)
        Run(fo, "grBuch_ClickAction")
        Answering(Sub() fo.btBuchKopie.PerformClick(), DialogResult.Yes)
        Pump()
        Assert.Equal("Römerbrief-Kommentar|Muster|..7,Römerbrief-Kommentar|Muster|..8", Sql(db, "SELECT group_concat(Titel || '|' || Autor || '|' || BuchNr) FROM Bücher"))
        Assert.Equal(1, fo.grBuch.Rows.Count)
        Assert.Equal(2L, CLng(fo.grBuch.Rows(0).Cells("BuchId").Value))
    End Sub

    <Fact>
    Public Sub EditedFieldsAreSavedWhenLeftAndBookIsDeleted()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Felder")
        NewBook("Der Römerbrief")
        Sql(db, "UPDATE Bücher SET WriteDate = '2001-01-01 00:00:00'")
        Run(fo, "grBuch_ClickAction")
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

End Class
