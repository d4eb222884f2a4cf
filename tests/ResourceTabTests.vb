Imports impress_2017

''' <summary>The tab Ressourcen: new, delete, edit, keywords, links, files, pictures and the exports of a resource.</summary>
Public Class ResourceTabTests

    ''' <summary>The user enters a field, types and leaves it.</summary>
    Private Sub Edit(fo As foStart, field As Control, text As String, ParamArray answers() As Object)
        Run(fo, field.Name & "_GotFocus", field, EventArgs.Empty)
        field.Text = text
        Answering(Sub() Run(fo, field.Name & "_LostFocus", field, EventArgs.Empty), answers)
    End Sub

    ''' <summary>Holds a modifier key down on the display while the action runs.</summary>
    Private Sub Holding(key As String, action As Action)
        Dim fo As foStart = Start()
        fo.Activate()
        Pump()
        Process.Start("xdotool", "keydown " & key).WaitForExit()
        Pump()
        Try
            action()
        Finally
            Process.Start("xdotool", "keyup " & key).WaitForExit()
            Pump()
        End Try
    End Sub

    <Fact>
    Public Sub NewResourceIsCancelledOrCopiedWithCtrl()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Neu")
        Answering(Sub() fo.btResNeu.PerformClick())
        fo.coResArt.Text = "Predigt"
        Answering(Sub() fo.btResNeuPanel.PerformClick(), DialogResult.Retry)
        Assert.Equal("Ressource &speichern", fo.btResNeuPanel.Text)
        Answering(Sub() fo.btResWord.PerformClick())
        Assert.Equal("&Neue Ressource", fo.btResNeuPanel.Text)
        Assert.Equal("Neues &Word-Dokument", fo.btResWord.Text)
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM Ressourcen"))

        NewResource("Predigt", "Römer 8")
        Edit(fo, fo.teResAblage, "Ordner")
        Holding("Control_L", Sub() Answering(Sub() fo.btResNeuPanel.PerformClick()))
        Assert.Equal("Römer 8", fo.teResTitel.Text)
        Assert.Equal("", fo.teResAblage.Text)
        fo.teResTitel.Text = "Römer 9"
        Answering(Sub() fo.btResNeuPanel.PerformClick())
        Pump()
        Assert.Equal("Predigt|Römer 8|Ordner,Predigt|Römer 9|", Sql(db, "SELECT group_concat(Art || '|' || Titel || '|' || ifnull(Kategorie, '')) FROM Ressourcen"))
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub ResourcesAreDeletedByButtonKeyClickAndMarkedRows()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Loeschen")
        For Each t In {"A", "B", "C", "D", "E"}
            NewResource("Predigt", t)
        Next
        fo.coResStw.Text = "Gnade"
        Answering(Sub() Press(fo.coResStw, "coResStw_KeyDown", Keys.Enter))
        Answering(Sub() fo.btResDel.PerformClick(), DialogResult.No)
        Assert.Equal(5L, Sql(db, "SELECT count(*) FROM Ressourcen"))
        Answering(Sub() fo.btResDel.PerformClick(), DialogResult.Yes)
        Assert.StartsWith("Vorsicht", Shown(0))
        Assert.Equal("A,B,C,D", Sql(db, "SELECT group_concat(Titel) FROM Ressourcen"))
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM StwResVerw"))

        ShowAll(fo)
        Assert.Equal(4, fo.grRes.Rows.Count)
        Current(fo, "B")
        Answering(Sub() Press(fo.grRes, "grRes_KeyDown", Keys.Delete), DialogResult.Yes)
        Assert.Equal("A,C,D", Sql(db, "SELECT group_concat(Titel) FROM Ressourcen"))

        Dim row As Integer = Current(fo, "A")
        Holding("Control_L Shift_L", Sub() Answering(Sub() Run(fo, "grRes_CellMouseClick", fo.grRes, New DataGridViewCellMouseEventArgs(1, row, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))), DialogResult.Yes))
        Assert.Equal("C,D", Sql(db, "SELECT group_concat(Titel) FROM Ressourcen"))

        ShowAll(fo)
        fo.grRes.SelectAll()
        Answering(Sub() fo.conResRowDel.PerformClick(), DialogResult.Yes)
        Assert.Contains("2 Ressourcen sind zur Löschung markiert", Shown(0))
        Assert.Equal(0L, Sql(db, "SELECT count(*) FROM Ressourcen"))
        Assert.Equal("Ressourcen (0)", fo.tabMain.TabPages(0).Text)
    End Sub

    ''' <summary>Makes the grid row with this Titel the current one; returns its index.</summary>
    Private Function Current(fo As foStart, titel As String) As Integer
        Dim row As DataGridViewRow = fo.grRes.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Titel").Value) = titel)
        fo.grRes.CurrentCell = row.Cells("Art")
        Return row.Index
    End Function

    Private Sub ShowAll(fo As foStart)
        fo.coRes.Text = "Alle anzeigen"
        Answering(Sub() Run(fo, "coRes_KeyDown", fo.coRes, New KeyEventArgs(Keys.Enter)))
        Pump()
    End Sub

    <Fact>
    Public Sub FieldsAreSavedWhenLeft()
        Dim fo As foStart = Start()
        Dim db As String = NewDatabase("Felder")
        NewResource("Predigt", "Römer 8")
        Sql(db, "UPDATE Ressourcen SET WriteDate = '2020-01-01 00:00:00'")
        Edit(fo, fo.teResTitel, "Römer 12")
        Edit(fo, fo.coResArt, "Andacht")
        Edit(fo, fo.coResAutor, "Muster")
        Edit(fo, fo.coResOrt, "Bern")
        Edit(fo, fo.teResDatum, "12.05.2024")
        Edit(fo, fo.teResBuchSeite, "S. 12")
        Edit(fo, fo.teResNotizen, "Notiz")
        Edit(fo, fo.teResMail, "a@example.org")
        Edit(fo, fo.teDringlichkeit, "2")
        Edit(fo, fo.teResWert, "4.5")
        Assert.Equal("Römer 12|Andacht|Muster|Bern|2024-05-12|S. 12|Notiz|a@example.org|2|4.5", Sql(db, "SELECT Titel || '|' || Art || '|' || Autor || '|' || Ort || '|' || substr(Datum, 1, 10) || '|' || BuchSeite || '|' || Notizen || '|' || Mail || '|' || Dringlichkeit || '|' || Punkte FROM Ressourcen"))
        Assert.NotEqual("2020-01-01 00:00:00", Sql(db, "SELECT WriteDate FROM Ressourcen"))
        Assert.Empty(Shown)

        Edit(fo, fo.teResWert, "abc", DialogResult.OK)
        Assert.StartsWith("Nicht mögliche Eingabe", Shown(0))
        Assert.IsType(GetType(DBNull), Sql(db, "SELECT Punkte FROM Ressourcen"))
        Edit(fo, fo.teResDatum, "  .  .")
        Assert.IsType(GetType(DBNull), Sql(db, "SELECT Datum FROM Ressourcen"))
        Edit(fo, fo.coResAutor, New String("x"c, 51), DialogResult.OK)
        Assert.Equal("Muster", Sql(db, "SELECT Autor FROM Ressourcen"))

        Sql(SysDb, "UPDATE Optionen SET teAblageNrAuto = 1 WHERE rDbName LIKE '%Felder'")
        Sql(db, "INSERT INTO Ressourcen (Art, Titel, Kategorie, Wert) VALUES ('Predigt', 'Alt', 'Ordner', 7)")
        Edit(fo, fo.teResAblage, "Ordner")
        Assert.Equal("Ordner|8", Sql(db, "SELECT Kategorie || '|' || CAST(Wert AS INTEGER) FROM Ressourcen WHERE Titel = 'Römer 12'"))
        Edit(fo, fo.teResAblageNr, "3")
        Assert.Equal(3.0, Sql(db, "SELECT Wert FROM Ressourcen WHERE Titel = 'Römer 12'"))

        fo.chErledigt.Checked = True
        Answering(Sub() Run(fo, "chErledigt_Click", fo.chErledigt, EventArgs.Empty))
        Assert.Equal(True, Sql(db, "SELECT Erledigt FROM Ressourcen WHERE Titel = 'Römer 12'"))
    End Sub

End Class
