Imports impress_2017

''' <summary>New resources, books and persons are saved through their panels and shown in their grids.</summary>
Public Class RecordTests

    <Fact>
    Public Sub ResourceBookAndPersonAreSavedAndShown()
        ' Each record type goes the same way: a menu click opens its panel, the fields are filled,
        ' and the panel button saves. The grids are read only after Pump has run.
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Daten")

        Answering(Sub() fo.mnNeuRes.PerformClick())
        fo.coResArt.Text = "Predigt"
        fo.teResTitel.Text = "Römer 8"
        Answering(Sub() fo.btResNeuPanel.PerformClick())
        Pump()
        Assert.Equal(1, fo.grRes.Rows.Count)
        Assert.Equal("Römer 8", fo.grRes.Rows(0).Cells("Titel").Value)
        Assert.Equal("Predigt", Sql(db, "SELECT Art FROM Ressourcen"))

        Answering(Sub() fo.mnNeuBuch.PerformClick())
        fo.teBuchTitel.Text = "Der Römerbrief"
        Answering(Sub() fo.btBuchNeuPanel.PerformClick())
        Pump()
        Assert.Equal(1, fo.grBuch.Rows.Count)
        Assert.Equal("Der Römerbrief", Sql(db, "SELECT Titel FROM Bücher"))

        Answering(Sub() fo.mnNeuPerson.PerformClick())
        fo.teName.Text = "Muster"
        fo.teVorname1.Text = "Anna"
        fo.teOrt.Text = "Bern"
        Answering(Sub() fo.btPersNeuPanel.PerformClick())
        Pump()
        Assert.Equal(1, fo.grPers.Rows.Count)
        ' The stored display name puts the first name before the name, then the place after a
        ' comma. It does not follow the order of the fields as typed.
        Assert.Equal("Anna Muster, Bern", Sql(db, "SELECT AnzeigeName FROM Personen"))
        Assert.Empty(Shown)
    End Sub

End Class
