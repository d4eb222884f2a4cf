Imports impress_2017

''' <summary>Import and export: the tables to Excel, the Import/Export dialog, the Obnerel import.</summary>
Public Class ImportExportTests

    Private Shared ReadOnly Office As String = Path.Combine(Path.GetTempPath(), "impress2017-office")

    ''' <summary>Runs an export and returns the lines of the one workbook it showed.</summary>
    Private Function Workbook(export As Action) As String()
        If Directory.Exists(Office) Then
            For Each f In Directory.GetFiles(Office, "workbook-*.txt")
                File.Delete(f)
            Next
        End If
        Answering(export)
        Return File.ReadAllLines(Directory.GetFiles(Office, "workbook-*.txt").Single())
    End Function

    <Fact>
    Public Sub TablesAreExportedToExcel()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Excel")
        NewResource("Predigt", "Römer 8")
        Answering(Sub() fo.mnNeuBuch.PerformClick())
        fo.teBuchTitel.Text = "Der Römerbrief"
        Answering(Sub() fo.btBuchNeuPanel.PerformClick())
        Answering(Sub() fo.mnNeuPerson.PerformClick())
        fo.teName.Text = "Muster"
        fo.teVorname1.Text = "Anna"
        fo.teOrt.Text = "Bern"
        Answering(Sub() fo.btPersNeuPanel.PerformClick())
        Sql(db, "UPDATE Personen SET Anrede1 = 'Frau', BerufAnrede = 'Liebe Anna'")
        Pump()

        fo.tabMain.SelectedIndex = 0
        Dim aktuell = Workbook(Sub() fo.mnExExcelTabelleAkt.PerformClick())
        Assert.Contains("Römer 8", aktuell(1))
        Dim all = Workbook(Sub() fo.mnExExcelTabelleKomplett.PerformClick())
        Assert.Contains("Römer 8", all(1))

        fo.tabMain.SelectedIndex = 1
        aktuell = Workbook(Sub() fo.mnExExcelTabelleAkt.PerformClick())
        Assert.Contains("Der Römerbrief", aktuell(1))
        all = Workbook(Sub() fo.mnExExcelTabelleKomplett.PerformClick())
        Assert.Contains("Der Römerbrief", all(1))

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
        fo.mnExExcelAnrede1.Checked = False
        Assert.Empty(Shown)
    End Sub

End Class
