Imports impress_2017

''' <summary>The upgrade steps that run when an older user database or an older system database is opened.</summary>
Public Class UpgradeTests

    <Fact>
    Public Sub OlderUserDatabaseIsUpgradedToTheCurrentSchema()
        Dim fo As foStart = Start()
        ' The copy sits in its own new folder, so the DbBackup entry that is replaced later
        ' belongs to this test alone.
        Dim old As String = Path.Combine(NewFolder(), "Alt2008.accdb")
        File.Copy(Path.Combine(Bin, "impressNeuDb.accdb"), old)
        ' These statements undo the current schema to mimic an old database. They drop newer
        ' tables and columns, rename Kategorie back to Ablage, add Nr, Wertung and ResVersionen,
        ' and insert one resource with one version row. Order matters, because the inserts use
        ' columns added earlier in the list.
        For Each s In {"DROP TABLE Personen", "DROP TABLE ImportFields", "DROP TABLE PersStwVerw", "DROP TABLE PersResVerw", "DROP TABLE FileBuch",
                       "ALTER TABLE Stichworte DROP COLUMN Gruppe", "ALTER TABLE Stichworte DROP COLUMN GruppeText",
                       "ALTER TABLE Ressourcen RENAME COLUMN Kategorie TO Ablage", "ALTER TABLE Ressourcen DROP COLUMN Wert", "ALTER TABLE Ressourcen DROP COLUMN Punkte",
                       "ALTER TABLE Ressourcen ADD COLUMN Nr VARCHAR(255)", "ALTER TABLE Ressourcen ADD COLUMN Wertung VARCHAR(255)",
                       "ALTER TABLE Ressourcen DROP COLUMN Mail", "ALTER TABLE Ressourcen DROP COLUMN GrPersAnbinden", "ALTER TABLE Ressourcen DROP COLUMN Erledigt",
                       "ALTER TABLE Ressourcen DROP COLUMN Dringlichkeit", "ALTER TABLE Ressourcen DROP COLUMN VersionId", "ALTER TABLE Ressourcen DROP COLUMN VersionNr",
                       "ALTER TABLE Ressourcen DROP COLUMN Anzeigen", "ALTER TABLE Bücher DROP COLUMN eBooks", "ALTER TABLE Bücher DROP COLUMN Weblink",
                       "CREATE TABLE ResVersionen (ResId INTEGER, Datum DATETIME, Ort VARCHAR(255), Ablage VARCHAR(255), Nr VARCHAR(255), Wertung VARCHAR(255))",
                       "INSERT INTO Ressourcen (Art, Titel, Ort, Ablage, Nr, Wertung) VALUES ('Predigt', 'Römer 8', 'Bern', 'A', '7', '3')",
                       "INSERT INTO ResVersionen VALUES (1, '2023-04-15 00:00:00', 'Basel', 'B', '8', '2')"}
            ' Each statement runs over its own connection and is committed before the file is
            ' opened.
            Sql(old, s)
        Next

        Answering(Sub() fo.mnDaÖffnen.PerformClick(), old)
        Pump()

        Assert.EndsWith("Alt2008.accdb", fo.Text)
        ' The version reached is stored per database in the system database, not in the file
        ' itself.
        Assert.Equal("update0008", Sql(SysDb, "SELECT dbVersion FROM Optionen WHERE rDbName = ?", DbKey(old)))
        Assert.Equal(0L, Sql(old, "SELECT count(*) FROM Personen"))
        Assert.Equal(1L, Sql(old, "SELECT count(*) FROM sqlite_master WHERE name = 'FileBuch'"))
        Assert.Equal(0L, Sql(old, "SELECT count(*) FROM sqlite_master WHERE name = 'ResVersionen'"))
        ' Worked example: resource 1, inserted with Ablage 'A', Nr '7' and Wertung '3', comes back
        ' as Kategorie A, Wert 7.0, Punkte 3.0, VersionNr 1 and Anzeigen 1.
        Assert.Equal("A|7.0|3.0|1|1", Sql(old, "SELECT Kategorie || '|' || Wert || '|' || Punkte || '|' || VersionNr || '|' || Anzeigen FROM Ressourcen WHERE ResId = 1"))
        ' The ResVersionen row (Basel, B, 8, 2) becomes resource 2, with Wert 8.0, VersionNr 2 and
        ' Anzeigen 0.
        Assert.Equal("Basel|B|8.0|2|0", Sql(old, "SELECT Ort || '|' || Kategorie || '|' || Wert || '|' || VersionNr || '|' || Anzeigen FROM Ressourcen WHERE ResId = 2"))
        ' The message joins any answered texts so that a failure shows them.
        Assert.True(Shown.Count = 0, String.Join(" | ", Shown))

        ' A step that fails, here because a file takes the backup folder's name, is not stored as
        ' done: the next opening runs it again.
        Sql(SysDb, "UPDATE Optionen SET dbVersion = 'update0007' WHERE rDbName = ?", DbKey(old))
        Dim blocker As String = Path.Combine(Path.GetDirectoryName(old), "DbBackup")
        ' The first opening left a DbBackup folder beside the file, since Directory.Delete
        ' requires it to exist. A plain file with the same name then takes its place.
        Directory.Delete(blocker, True)
        File.WriteAllText(blocker, "")
        Answering(Sub() fo.mnDaÖffnen.PerformClick(), old)
        Pump()
        ' Exactly one message box appears, and its text starts with this error wording.
        Assert.StartsWith("Fehler beim Update der Datenbank", Shown.Single())
        Assert.Equal("update0007", Sql(SysDb, "SELECT dbVersion FROM Optionen WHERE rDbName = ?", DbKey(old)))
        ' Once the file is removed, the third opening reruns the step and reaches update0008
        ' without any message.
        File.Delete(blocker)
        Answering(Sub() fo.mnDaÖffnen.PerformClick(), old)
        Pump()
        Assert.Equal("update0008", Sql(SysDb, "SELECT dbVersion FROM Optionen WHERE rDbName = ?", DbKey(old)))
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub OlderSystemDatabaseIsUpgraded()
        Start()
        ' Renaming the two columns back and setting the version to updateSys0005 mimics a system
        ' database from before step six.
        Sql(SysDb, "ALTER TABLE Optionen RENAME COLUMN grBucheBooksSpalte TO optResZahl2")
        Sql(SysDb, "ALTER TABLE Optionen RENAME COLUMN grBucheBooksJaNein TO optReserveBoolean1")
        Sql(SysDb, "UPDATE FileOpen SET dbSysVersion = 'updateSys0005'")

        NewDatabase("NachSysUpdate")

        Assert.Equal("updateSys0006", Sql(SysDb, "SELECT dbSysVersion FROM FileOpen"))
        ' The StandardDB row is expected to hold 30 in the renamed column after the upgrade.
        Assert.Equal(30L, Sql(SysDb, "SELECT grBucheBooksSpalte FROM Optionen WHERE rDbName = 'StandardDB'"))
        Assert.Empty(Shown)
    End Sub

End Class
