Imports impress_2017

''' <summary>The tab Personen: new persons, editing, dates, status, deleting, groups, addresses, mails and Word.</summary>
Public Class PersonTabTests

    <Fact>
    Public Sub NewPersonTakesOverFamilyDataAndCanBeCancelled()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Familie")
        NewPerson("Muster", "Hans", "Bern")
        Edit(fo.teStrasse, "Hauptstr. 1")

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
        Assert.Equal("Hauptstr. 1|Muster Anna, Bern|A", Sql(db, "SELECT Strasse || '|' || AnzeigeName2 || '|' || Status FROM Personen WHERE Vorname = 'Anna'"))
        Assert.False(fo.coName.Visible)

        fo.mnNeuPerson.PerformClick()
        fo.teName.Text = "Abbruch"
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
        Edit(fo.tePlz, "3000")
        Assert.Equal("Bern", fo.teOrt.Text)
        Edit(fo.teAnrede1, "Frau")
        Edit(fo.teMail1, "anna@example.org")
        Assert.Equal("3000|Bern|Schweiz|Anna Muster, Bern|Frau|w|anna@example.org",
                     Sql(db, "SELECT Plz || '|' || Ort || '|' || Land || '|' || AnzeigeName || '|' || Anrede1 || '|' || Geschlecht || '|' || Mail1 FROM Personen"))

        Edit(fo.tePlz, "")
        Edit(fo.teOrt, "Basel")
        Assert.Equal("4000", fo.tePlz.Text)
        Assert.Equal("Basel", Sql(db, "SELECT Ort FROM Personen"))
    End Sub

    ' --- helpers ---

    ''' <summary>Neu ▸ Person, saved through the panel: the new person is the one shown.</summary>
    Private Sub NewPerson(name As String, vorname As String, ort As String)
        Dim fo As foStart = Start()
        Answering(Sub() fo.mnNeuPerson.PerformClick())
        fo.teName.Text = name
        fo.teVorname1.Text = vorname
        fo.teOrt.Text = ort
        Answering(Sub() fo.btPersNeuPanel.PerformClick())
        Pump()
        Run(fo, "grPers_ClickAction")
    End Sub

    ''' <summary>Enters a field, types the text and leaves it, as the user would.</summary>
    Private Sub Edit(box As Control, text As String)
        Dim fo As foStart = Start()
        Run(fo, box.Name & "_GotFocus", box, EventArgs.Empty)
        box.Text = text
        Answering(Sub() Run(fo, box.Name & "_LostFocus", box, EventArgs.Empty))
    End Sub

End Class
