Imports impress_2017

''' <summary>The five controls whose events had no handler: reorganisation, file search, Office conversion, resource versions.</summary>
Public Class HandlerTests

    ''' <summary>
    ''' Uses the default foOption instance, shown through Answering; each test here closes it again.
    ''' </summary>
    Private Function Options() As foOption
        Dim fo As foOption = Global.impress_2017.My.MyProject.Forms.foOption
        Answering(Sub() fo.Show())
        Return fo
    End Function

    <Fact>
    Public Sub ReorganisationRemovesUnlinkedEntriesAndCompacts()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Reorg")
        NewResource("Predigt", "Römer 8")
        fo.coResStw.Text = "Gnade"
        Answering(Sub() Press(fo.coResStw, "coResStw_KeyDown", Keys.Enter))
        ' These are three entries that nothing valid points to: an unused keyword, an unused Bible
        ' reference and a link to ResId 999, which has no resource. Together they make up the "3
        ' Einträge" of the message. The link to the real resource stays, which is why one
        ' StwResVerw row is left.
        Sql(db, "INSERT INTO Stichworte (Stichwort) VALUES ('Verwaist')")
        Sql(db, "INSERT INTO Bibelstellen (Bibelstelle, Sort) VALUES ('Ps 23', 19023000)")
        Sql(db, "INSERT INTO StwResVerw (StwId, ResId) SELECT StwId, 999 FROM Stichworte WHERE Stichwort = 'Gnade'")

        Dim op As foOption = Options()
        Answering(Sub() op.btDbReorg.PerformClick(), DialogResult.Yes, DialogResult.OK)
        Assert.Contains("3 Einträge wurden entfernt", Shown.Last())
        Answering(Sub() op.Close())

        Assert.Equal("Gnade", Sql(db, "SELECT group_concat(Stichwort) FROM Stichworte"))
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM Bibelstellen"))
        Assert.Equal(1L, Sql(db, "SELECT count(*) FROM StwResVerw"))
        ' Reorganising leaves a copy of the database in DbBackup beside it.
        Assert.NotEmpty(Directory.GetFiles(Path.Combine(Path.GetDirectoryName(db), "DbBackup")))
    End Sub

    <Fact>
    Public Sub FileSearchRelinksEveryMissingFile()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Suche")
        NewResource("Brief", "Rundbrief")
        Dim folder As String = NewFolder()
        File.WriteAllText(Path.Combine(folder, "Rundbrief.pdf"), "PDF")
        ' Both stored paths point at a folder that does not exist, and only Rundbrief.pdf lies in
        ' the search folder. So only the File row is relinked, and the FileBuch row keeps "/weg/".
        Sql(db, "INSERT INTO File (Datei, Pfad, ResId) VALUES ('Rundbrief.pdf', '/weg/', 1)")
        Sql(db, "INSERT INTO FileBuch (Datei, Pfad, BuchId) VALUES ('Nirgends.pdf', '/weg/', 1)")
        Sql(SysDb, "UPDATE Optionen SET optOrdnerSuche = ? WHERE rDbName = ?", folder, DbKey(db))

        Dim op As foOption = Options()
        op.tabOption.SelectedTab = op.tabDatei
        Answering(Sub() op.btOptAutoDateiSuche.PerformClick(), DialogResult.OK)
        Assert.Equal("Dateipfad ersetzt: " & Path.Combine(folder, "Rundbrief.pdf"), op.laDateipfad.Text)
        Assert.Contains("1 Dateipfade wurden ersetzt", Shown.First())
        Answering(Sub() op.Close())

        ' The new Pfad is the search folder with a trailing "/".
        Assert.Equal(folder & "/", Sql(db, "SELECT Pfad FROM File"))
        Assert.Equal("/weg/", Sql(db, "SELECT Pfad FROM FileBuch"))
    End Sub

    <Fact>
    Public Sub OldWordFilesAreConvertedAndRelinked()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Word")
        NewResource("Brief", "Alt")
        Dim folder As String = NewFolder() & "/"
        File.WriteAllText(folder & "Alt.doc", "alt")
        ' Only Alt.doc exists on disk; Neu.docx is listed but is not there.
        Sql(db, "INSERT INTO File (Datei, Pfad, ResId) VALUES ('Alt.doc', ?, 1), ('Neu.docx', ?, 1)", folder, folder)

        Dim op As foOption = Options()
        op.tabOption.SelectedTab = op.tabDatei
        Answering(Sub() op.btConversOffice.PerformClick(), DialogResult.Yes, DialogResult.OK)
        Answering(Sub() op.Close())

        ' The .doc is replaced by a .docx of the same name and its row is renamed; the .docx row
        ' is left as it was.
        Assert.True(File.Exists(folder & "Alt.docx"))
        Assert.False(File.Exists(folder & "Alt.doc"))
        Assert.Equal("Alt.docx,Neu.docx", Sql(db, "SELECT group_concat(Datei) FROM (SELECT Datei FROM File ORDER BY Datei)"))
    End Sub

    <Fact>
    Public Sub ResourceVersionIsAddedShownAndSwitched()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Versionen")
        Answering(Sub() fo.mnNeuRes.PerformClick())
        fo.coResArt.Text = "Predigt"
        fo.teResTitel.Text = "Römer 8"
        fo.coResOrt.Text = "Bern"
        Answering(Sub() fo.btResNeuPanel.PerformClick())
        Pump()
        fo.coResStw.Text = "Gnade"
        Answering(Sub() Press(fo.coResStw, "coResStw_KeyDown", Keys.Enter))

        ' Worked through: the new version gets ResId 2, the original's VersionId 1, VersionNr 2,
        ' Anzeigen 1, no Ort, and a copy of the keyword link. The original drops to Anzeigen 0, so
        ' the grid shows one resource and the versions list shows two.
        Answering(Sub() fo.btResVersionNeu.PerformClick())
        Pump()
        Assert.Equal("1|1|1|0|Bern,2|1|2|1|", Sql(db, "SELECT group_concat(ResId || '|' || VersionId || '|' || VersionNr || '|' || Anzeigen || '|' || ifnull(Ort, '')) FROM Ressourcen"))
        Assert.Equal(1L, Sql(db, "SELECT count(*) FROM StwResVerw WHERE ResId = 2"))
        Assert.Equal(1, fo.grRes.Rows.Count)
        Assert.Equal(2, fo.liResVersionen.Items.Count)

        Dim bern As ListViewItem = fo.liResVersionen.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Bern")
        bern.Selected = True
        ' Double-clicking the version with Ort "Bern" makes it the one shown again: Anzeigen flips
        ' back and its Ort returns to the box.
        Answering(Sub() Run(fo, "liResVersionen_MouseDoubleClick", fo.liResVersionen, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)))
        Assert.Equal("1|1,2|0", Sql(db, "SELECT group_concat(ResId || '|' || Anzeigen) FROM Ressourcen"))
        Assert.Equal("Bern", fo.coResOrt.Text)
        Assert.Empty(Shown)
    End Sub

End Class
