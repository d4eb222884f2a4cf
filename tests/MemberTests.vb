Imports impress_2017

''' <summary>The program's own routines that were missing: keywords, Bible references, groups, replacing, the file search.</summary>
Public Class MemberTests

    <Fact>
    Public Sub KeywordsAreLinkedToResourceAndBookAndCreatedWhenNew()
        ' Start hands back the same window on every call, so all tests share it. Each test gets
        ' its own data only because NewDatabase saves a new file in a fresh folder.
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Stichworte")
        NewResource("Predigt", "Gnade allein")
        fo.coResStw.Text = "Gnade"
        Answering(Sub() Press(fo.coResStw, "coResStw_KeyDown", Keys.Enter))
        ' The second entry differs only in case. The test expects it to add neither a keyword row
        ' nor a second link, and the list keeps the first spelling, "Gnade".
        fo.coResStw.Text = "gnade"
        Answering(Sub() Press(fo.coResStw, "coResStw_KeyDown", Keys.Enter))
        Assert.Equal(1L, Sql(db, "SELECT count(*) FROM Stichworte"))
        Assert.Equal(1L, Sql(db, "SELECT count(*) FROM StwResVerw"))
        Assert.Equal("Gnade", fo.liResStw.Items(0))

        Answering(Sub() fo.mnNeuBuch.PerformClick())
        fo.teBuchTitel.Text = "Über die Gnade"
        Answering(Sub() fo.btBuchNeuPanel.PerformClick())
        Pump()
        ' "Gnade" already exists, so the book gets a link to the existing row. The name ending in
        ' " (gr)" is stored as a new keyword with Gruppe set to true.
        fo.coBuchStw.Text = "Gnade"
        Answering(Sub() Press(fo.coBuchStw, "coBuchStw_KeyDown", Keys.Enter))
        fo.coBuchStw.Text = "Jugend (gr)"
        Answering(Sub() Press(fo.coBuchStw, "coBuchStw_KeyDown", Keys.Enter))
        Assert.Equal(2L, Sql(db, "SELECT count(*) FROM StwBuchVerw"))
        Assert.Equal(True, Sql(db, "SELECT Gruppe FROM Stichworte WHERE Stichwort = 'Jugend (gr)'"))
        Assert.Equal(False, Sql(db, "SELECT Gruppe FROM Stichworte WHERE Stichwort = 'Gnade'"))
        Assert.Equal(2, fo.liBuchStw.Items.Count)
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub NewBibleReferenceIsSavedWithItsSortKeyOnlyWhenAgreed()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Bibel")
        NewResource("Predigt", "Kinder Gottes")
        fo.coResBib.Text = "Joh 1,12"
        ' With No, the reference is neither saved nor linked, so Bibelstellen stays empty.
        Answering(Sub() Press(fo.coResBib, "coResBib_KeyDown", Keys.Enter), DialogResult.No)
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM Bibelstellen"))
        fo.coResBib.Text = "Röm 8,28"
        Answering(Sub() Press(fo.coResBib, "coResBib_KeyDown", Keys.Enter), DialogResult.Yes)
        ' The expected Sort value is the key the program computes for this reference; it is fixed
        ' here rather than derived.
        Assert.Equal(45008028L, Sql(db, "SELECT Sort FROM Bibelstellen WHERE Bibelstelle = 'Röm 8,28'"))
        Assert.Equal(1L, Sql(db, "SELECT count(*) FROM BibResVerw"))
        Assert.Equal("Röm 8,28", fo.liResBib.Items(0))
    End Sub

    <Fact>
    Public Sub GroupIsCreatedOnceAndLinkedToThePerson()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Gruppen")
        Answering(Sub() fo.mnNeuPerson.PerformClick())
        fo.teName.Text = "Muster"
        Answering(Sub() fo.btPersNeuPanel.PerformClick())
        Pump()
        fo.coPersGruppe.Text = "Chor"
        Answering(Sub() Press(fo.coPersGruppe, "coPersGruppe_KeyDown", Keys.Enter))
        ' "Chor" was entered first and "Chor (gr)" second. The test expects one row named "Chor
        ' (gr)" with Gruppe 1 and a single link, so both entries end at the same group.
        fo.coPersGruppe.Text = "Chor (gr)"
        Answering(Sub() Press(fo.coPersGruppe, "coPersGruppe_KeyDown", Keys.Enter))
        Assert.Equal("Chor (gr)|1", Sql(db, "SELECT group_concat(Stichwort || '|' || Gruppe) FROM Stichworte"))
        Assert.Equal(1L, Sql(db, "SELECT count(*) FROM PersStwVerw"))
        Assert.Equal("Chor (gr)", fo.liPersGruppe.Items(0))
    End Sub

    <Fact>
    Public Sub ReplaceChangesTheFieldInEveryRecordAndCounts()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Ersetzen")
        NewResource("Predigt", "Römer 8")
        NewResource("Predigt", "Römer 12")
        NewResource("Andacht", "Psalm 23")
        Dim er As foErsetzen = Global.impress_2017.My.MyProject.Forms.foErsetzen
        er.Show()
        er.coFelder.Text = "Titel"
        er.teSeek.Text = "Römer"
        er.teReplace.Text = "Röm"
        ' Two answers are given: Yes lets the replacement run, and OK closes the message that
        ' follows. Shown(1), the second message, carries the count.
        Answering(Sub() er.btErsetzen.PerformClick(), DialogResult.Yes, DialogResult.OK)
        er.Close()
        Assert.Contains("2 Einträge im Feld Titel", Shown(1))
        ' The titles are sorted in a subquery so that group_concat joins them in a fixed order.
        ' Only the two titles containing "Römer" change.
        Assert.Equal("Psalm 23|Röm 12|Röm 8", Sql(db, "SELECT group_concat(Titel, '|') FROM (SELECT Titel FROM Ressourcen ORDER BY Titel)"))
    End Sub

    <Fact>
    Public Sub MissingFileIsFoundUnderTheSearchFolderAndRelinked()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Dateien")
        NewResource("Brief", "An die Gemeinde")
        Dim folder As String = NewFolder()
        Directory.CreateDirectory(Path.Combine(folder, "Archiv"))
        File.WriteAllText(Path.Combine(folder, "Archiv", "Brief.txt"), "Text")
        ' The file row points to a folder that doesn't exist, so opening it has to search for it.
        Sql(db, "INSERT INTO File (Datei, Pfad, ResId) SELECT 'Brief.txt', '/nicht/mehr/da/', ResId FROM Ressourcen")
        ' The search folder lives in the system database's options row, which DbKey finds for this
        ' database.
        Sql(SysDb, "UPDATE Optionen SET optOrdnerSuche = ? WHERE rDbName = ?", folder, DbKey(db))
        Run(fo, "grRes_ClickAction")
        fo.liResDateiPfad.Items(0).Selected = True
        ' The file lies one level below the search folder, in Archiv. The new path is stored and
        ' shown with a trailing "/".
        Answering(Sub() Run(fo, "liResDateiPfad_MouseDoubleClick", fo.liResDateiPfad, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)))
        Assert.Equal(Path.Combine(folder, "Archiv") & "/", Sql(db, "SELECT Pfad FROM File"))
        Assert.Equal(Path.Combine(folder, "Archiv") & "/", fo.liResDateiPfad.Items(0).SubItems(1).Text)
    End Sub

End Class
