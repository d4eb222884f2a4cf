Imports impressConvert_2017

Public Class ConverterTests

    ''' <summary>Two old databases with three tables, rows and an index, converted one after the other, each become a new .accdb file holding them all.</summary>
    <Fact>
    Public Sub ConvertsOldDatabaseIntoNewFile()
        ' The old database gets three tables, an index with a dot in its name, and rows: ResId 2
        ' has a NULL date, and StwResVerw links keyword 1 to it.
        Dim dir As String = NewFolder()
        Dim old As String = Path.Combine(dir, "Alt.imp")
        Sql(old, "CREATE TABLE Ressourcen (ResId INTEGER PRIMARY KEY AUTOINCREMENT, Titel VARCHAR(255), Datum DATETIME)")
        Sql(old, "CREATE INDEX ""Ressourcen.Titel"" ON Ressourcen (Titel)")
        Sql(old, "CREATE TABLE Stichworte (StwId INTEGER PRIMARY KEY AUTOINCREMENT, Stichwort VARCHAR(255))")
        Sql(old, "CREATE TABLE StwResVerw (StwId INTEGER, ResId INTEGER)")
        Sql(old, "INSERT INTO Ressourcen (Titel, Datum) VALUES ('Römer 8', '2020-03-01 00:00:00'), ('Psalm 23', NULL)")
        Sql(old, "INSERT INTO Stichworte (Stichwort) VALUES ('Gnade')")
        Sql(old, "INSERT INTO StwResVerw VALUES (1, 2)")

        ' A copy whose file name holds an apostrophe is converted second; its .accdb keeps that
        ' name.
        Dim second As String = Path.Combine(dir, "Zweite's.imp")
        File.Copy(old, second)

        ' The project's default form instance is used, and Button2 is made visible before it is
        ' clicked.
        Dim fo As foKonvert = Global.impressConvert_2017.My.MyProject.Forms.foKonvert
        fo.Show()
        fo.Button2.Visible = True
        For Each source In {old, second}
            ' Each pass points the form at one source and clicks convert; a message naming the
            ' .accdb beside the source is expected.
            fo.vFileSource = source
            Answering(Sub() fo.Button2.PerformClick())
            ' Each conversion starts the bar again: three tables bring it to 15.
            Assert.Equal(15, fo.ToolStripProgressBar1.Value)
            Assert.Contains(Shown, Function(s) s.Contains(Path.ChangeExtension(source, ".accdb")))
        Next
        fo.Close()

        Assert.Equal(2L, Sql(Path.Combine(dir, "Zweite's.accdb"), "SELECT count(*) FROM Ressourcen"))
        Dim dest As String = Path.Combine(dir, "Alt.accdb")
        Assert.True(File.Exists(dest))
        Assert.Equal(2L, Sql(dest, "SELECT count(*) FROM Ressourcen"))
        Assert.Equal("Psalm 23", Sql(dest, "SELECT Titel FROM Ressourcen WHERE ResId = 2"))
        Assert.Equal("Gnade", Sql(dest, "SELECT Stichwort FROM Stichworte"))
        Assert.Equal(1L, Sql(dest, "SELECT count(*) FROM StwResVerw WHERE StwId = 1 AND ResId = 2"))
        ' The index is carried over under its own name, dot included.
        Assert.Equal(1L, Sql(dest, "SELECT count(*) FROM sqlite_master WHERE type = 'index' AND name = 'Ressourcen.Titel'"))
    End Sub

End Class
