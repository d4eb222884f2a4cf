Public Class foFilter

    ''' <summary>
    ''' Holds up to four chosen keywords or groups. Column 0 holds the displayed name, column 1 the
    ''' StwId from coGrStw.SelectedValue as text. Row k corresponds to label number k + 1 in
    ''' teGrSql.
    ''' </summary>
    Dim vGrStwId As String(,) = New String(3, 1) {} 'Feld mit Stichworten und Gruppen
    ''' <summary>
    ''' Next free row of vGrStwId. btGrInsert keeps it at most 4, and btReset sets it back to 0.
    ''' </summary>
    Dim iGr As Integer 'Zähler für das Feld mit Stichworten und Gruppen

    Dim sqlCoFilter As String = ""
    Dim sqlFrom As String = ""
    Dim sqlWhere As String = ""
    Dim sqlOrder As String = ""
    ''' <summary>
    ''' Shared counter. The Apply loops use it as the row index, ErrControl_Stw reads it, and the
    ''' sqlFromFill functions overwrite it with the operator count.
    ''' </summary>
    Dim i As Integer = 0
    ''' <summary>
    ''' Set by coFieldsSub to "Date", "Zahl", "JaNein" or "Text". btFldInsert quotes the value only
    ''' for "Text".
    ''' </summary>
    Dim vFldArt As String

    Private Sub foPersFilter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim vImpAnzeigeName As String = ""

        ' dbDao stays open as long as the form is open. btSave and btDelFilter close and reopen
        ' it, and foFilter_Closing closes it.
        dbDao = dbEn.OpenDatabase(vdbPath)

        boxSortRes.Visible = False
        boxSortPers.Visible = False
        boxSortBuch.Visible = False

        ' The kind is chosen here from optTabMain, while btApply and btSave read
        ' foStart.tabMain.SelectedIndex. Both must agree: 0 = Res, 1 = Buch, 2 = Pers.
        Select Case optTabMain
            Case "Res"
                Text = "Filter für Ressourcen setzen oder löschen"
                vImpAnzeigeName = "SELECT Stichwort, StwId FROM Stichworte WHERE Stichwort NOT LIKE '%(gr)%' ORDER BY Stichwort"
                sqlCoFilter = "SELECT * FROM Filter WHERE FilterArt = 'Res' ORDER BY FilterName"

                ' This recordset only supplies the field names for coFields and is closed at the
                ' end of the load.
                rsTemp = dbDao.OpenRecordset("SELECT Art, Titel, Notizen, Kategorie, Wert, Ort, BuchTitel, BuchNr, Datum, WriteDate, NewDate, Mail, Autor, Erledigt, Dringlichkeit, Punkte, VersionNr FROM Ressourcen")

                boxSortRes.Visible = True
                boxSortRes.Location = New Point(16, 272)
                opResArt.Checked = True

            Case "Buch"
                Text = "Filter für Bücher setzen oder löschen"
                vImpAnzeigeName = "SELECT Stichwort, StwId FROM Stichworte ORDER BY Stichwort"
                sqlCoFilter = "SELECT * FROM Filter WHERE FilterArt = 'Buch' ORDER BY FilterName"

                rsTemp = dbDao.OpenRecordset("SELECT BuchNr, Titel, Untertitel, Jahr, Notizen, NewDate, WriteDate, FachId, Gelesen, ISBN, Spezial, Verlag, Autor, AusgeliehenPerson, AusgeliehenDate, AusgeliehenCheck, Hauptgebiet, Fachgebiet, Wertung, eBooks, Weblink FROM Bücher")

                boxSortBuch.Visible = True
                boxSortBuch.Location = New Point(16, 272)
                opBuchTitel.Checked = True

            Case "Pers"
                Text = "Filter für Personen setzen oder löschen"
                vImpAnzeigeName = "SELECT Stichwort, StwId, Gruppe FROM Stichworte WHERE Gruppe = True ORDER BY Stichwort"
                sqlCoFilter = "SELECT * FROM Filter WHERE FilterArt = 'Pers' ORDER BY FilterName"

                rsTemp = dbDao.OpenRecordset("SELECT Name, Vorname, Vorname2, AnzeigeName, GebDate, Jahrgang, Strasse, AdrZusatz, Plz, Ort, Land, Telefon, Handy, Zivilstand, SocialMedia1, SocialMedia2, Anrede1, Nationalität, KircheFirma, Tätigkeit, Ausbildung1, Ausbildung2, BerufOrt, BerufSocialMedia,Status, Notizen, NewDate, WriteDate, Geschlecht, ArbeitJetztDatum FROM Personen")

                opPersName.Checked = True
                boxSortPers.Visible = True
        End Select

        ' The keyword list is read through the OleDb connection dbConn, not through dbDao.
        ' ValueMember supplies the StwId that btGrInsert later stores in vGrStwId.
        Dim daCoGrStw As New OleDb.OleDbDataAdapter(vImpAnzeigeName, dbConn)
        Dim dsCoGrStw As New DataSet
        daCoGrStw.Fill(dsCoGrStw, "Stichwort")
        With coGrStw
            .DataSource = dsCoGrStw.Tables("Stichwort")
            .DisplayMember = "Stichwort"
            .ValueMember = "StwID"
        End With

        'Alle Filter auflisten, die zurzeit in der Tabelle "Filter" gespeichert sind.
        impress_2017.ModuleDataBinding.SetComboFilter(coFilter, sqlCoFilter)

        coFields.Items.Clear()
        'Felder aufzählen
        For Each tyField As Object In rsTemp.Fields
            coFields.Items.Add(tyField.name)
        Next

        'Alle Werte neu setzen
        btReset_Click(Nothing, Nothing)

        rsTemp.Close()
    End Sub

    Private Sub btEsc_Click(sender As Object, e As EventArgs) Handles btEsc.Click
        Close()
    End Sub

    ''' <summary>
    ''' One of three cases applies, depending on which of teGrSql and teFldSql still hold the
    ''' placeholder. If both do, no command is built and teSQL is left as it is.
    ''' </summary>
    Private Sub btApply_Click(sender As Object, e As EventArgs) Handles btApply.Click
        'Sehr wichtiger Schritt.
        sqlFilter = teSQL.Text
        sqlFrom = ""
        sqlWhere = ""
        sqlOrder = ""

        If foStart.tabMain.SelectedIndex = 0 Then
            'Beurteilen, welche Bedingungen erfüllt sind und Strings für Gruppenabfrage und Feldabfrage zusammenfügen.
            If teGrSql.Text <> "SQL-Befehl (kann auch manuell bearbeitet werden)" And teFldSql.Text = "SQL-Befehl (kann auch manuell bearbeitet werden)" Then
                ApplyResSQL(True, False)
            End If
            If teGrSql.Text <> "SQL-Befehl (kann auch manuell bearbeitet werden)" And teFldSql.Text <> "SQL-Befehl (kann auch manuell bearbeitet werden)" Then
                ApplyResSQL(True, True)
            End If
            If teGrSql.Text = "SQL-Befehl (kann auch manuell bearbeitet werden)" And teFldSql.Text <> "SQL-Befehl (kann auch manuell bearbeitet werden)" Then
                ApplyResSQL(False, True)
            End If

        ElseIf foStart.tabMain.SelectedIndex = 1 Then
            'Beurteilen, welche Bedingungen erfüllt sind und Strings für Gruppenabfrage und Feldabfrage zusammenfügen.
            If teGrSql.Text <> "SQL-Befehl (kann auch manuell bearbeitet werden)" And teFldSql.Text = "SQL-Befehl (kann auch manuell bearbeitet werden)" Then
                ApplyBuchSQL(True, False)
            End If
            If teGrSql.Text <> "SQL-Befehl (kann auch manuell bearbeitet werden)" And teFldSql.Text <> "SQL-Befehl (kann auch manuell bearbeitet werden)" Then
                ApplyBuchSQL(True, True)
            End If
            If teGrSql.Text = "SQL-Befehl (kann auch manuell bearbeitet werden)" And teFldSql.Text <> "SQL-Befehl (kann auch manuell bearbeitet werden)" Then
                ApplyBuchSQL(False, True)
            End If

        ElseIf foStart.tabMain.SelectedIndex = 2 Then
            'Beurteilen, welche Bedingungen erfüllt sind und entsprechende Strings für Gruppenabfrage und Feldabfrage zusamnenfügen.
            If teGrSql.Text <> "SQL-Befehl (kann auch manuell bearbeitet werden)" And teFldSql.Text = "SQL-Befehl (kann auch manuell bearbeitet werden)" Then
                ApplyPersSQL(True, False)
            End If
            If teGrSql.Text <> "SQL-Befehl (kann auch manuell bearbeitet werden)" And teFldSql.Text <> "SQL-Befehl (kann auch manuell bearbeitet werden)" Then
                'Wenn Gruppe AND Feld, dann jetzt Strings zusammenfügen!
                ApplyPersSQL(True, True)
            End If
            If teGrSql.Text = "SQL-Befehl (kann auch manuell bearbeitet werden)" And teFldSql.Text <> "SQL-Befehl (kann auch manuell bearbeitet werden)" Then
                ApplyPersSQL(False, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The search runs over all filters, not only the current kind, so an existing name of any kind
    ''' is overwritten and takes the current kind. Apostrophes are doubled for the DAO criteria
    ''' string.
    ''' </summary>
    Private Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        'Neue oder bestehende Filter speichern und anwenden
        'Bestehende Filter mit allen Befehlen einlesen und Recordset für SysDaten eröffnen
        rsSysTemp = dbDao.OpenRecordset("SELECT * FROM Filter")

        With rsSysTemp
            'Bestehende Filter mit allen Befehlen einlesen
            .FindFirst("FilterName = '" & Replace(teFilterName.Text, "'", "''") & "'")

            'Datensatz suchen und wenn nicht gefunden, neu erfassen
            If .NoMatch Then
                .AddNew()
            Else
                .Edit()
            End If

            'In Tabelle einfügen
            .Fields("FilterName").Value = teFilterName.Text
            .Fields("FilterSQL").Value = teSQL.Text
            If foStart.tabMain.SelectedIndex = 0 Then
                .Fields("FilterArt").Value = "Res"
            ElseIf foStart.tabMain.SelectedIndex = 1 Then
                .Fields("FilterArt").Value = "Buch"
            ElseIf foStart.tabMain.SelectedIndex = 2 Then
                .Fields("FilterArt").Value = "Pers"
            End If

            'Datenbank schliessen und neu öffnen, weil beim Editieren Werte manchmal im Recordset geändert werden aber nicht in der Datenbank selbst.
            .Update()
            .Close()
        End With

        dbDao.Close()

        'Wenn der Datenbestand des combo suchen geändert hat, dann aktualisierem.
        impress_2017.ModuleDataBinding.SetComboFilter(coFilter, sqlCoFilter)

        dbDao = dbEn.OpenDatabase(vdbPath)
    End Sub

    Private Sub foFilter_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        'Wenn der Filter-Dialog geschlossen wird, Filter-Combo anpassen.
        impress_2017.ModuleDataBinding.SetComboFilter(foStart.coFilter, "SELECT * FROM Filter WHERE FilterArt = '" & optTabMain & "'  ORDER BY FilterName")

        'Datenbank schliessen.
        dbDao.Close()
    End Sub

    ''' <summary>
    ''' Returns False and shows a hint while the button still shows "operator", otherwise True. No
    ''' return type is given, so callers get an Object holding a Boolean.
    ''' </summary>
    Public Function CheckOperator(ByVal btOp As Button)
        'Prüfen ob Operator ausgewählt wurde.
        If btOp.Text = "operator" Then
            MessageBox.Show("Bitte wählen Sie zwischen den beiden Gruppen die Abhängigkeit aus:" & zs & ">oder< = alle Personen, Ressourcen oder Bücher in beiden Gruppen." & zs & ">und< = nur Personen, Ressourcen oder Bücher, die in beiden Gruppen vorkommen.", "Fehlende Operanden zwischen den Gruppe setzen", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub btReset_Click(sender As Object, e As EventArgs) Handles btReset.Click
        'Alle Texte löschen.
        teSQL.Text = "SQL-Befehl (kann auch manuell bearbeitet werden)"
        teSQL.Enabled = False
        teGrSql.Text = "SQL-Befehl (kann auch manuell bearbeitet werden)"
        teGrSql.Enabled = False
        teFldSql.Text = "SQL-Befehl (kann auch manuell bearbeitet werden)"
        teFldSql.Enabled = False
        teFilterName.Text = "Filternahmen"
        teFilterName.Enabled = False
        coFldWert.Text = "Wert wählen / eingeben"
        coFldWert.Enabled = False
        btFldOperator.Enabled = False
        btFldInsert.Enabled = False

        ' "operator" is the unset marker that btGrInsert checks before adding a second element.
        btGrOperator.Text = "operator"
        btGrOperator.Enabled = False

        btApply.Enabled = False
        btSqlApply.Enabled = False
        btDelFilter.Enabled = False

        'Momentane Operatoren und die momentanen Klammern zurücksetzen.
        coFldOperator.Text = "operator"
        coFldOperator.Visible = False
        chFldKlammerOf.Checked = False
        chFldKlammerZu.Checked = False

        chGrKlammerOf.Checked = False
        chGrKlammerZu.Checked = False

        ' Clears all four rows. The Apply loops visit every row, so names left from an earlier
        ' build would otherwise be replaced again.
        For i As Integer = 0 To 3
            vGrStwId(i, 0) = ""
            vGrStwId(i, 1) = ""
        Next i
        iGr = 0

        'Listen und combos updaten und auf Filter wählen und bearbeiten einstellen.
        coGrStw.Refresh()
        coFilter.Refresh()
        coFields.Refresh()
        coFields.Text = "Datenfelder wählen"
        coFilter.Text = "Filter wählen"
        If optTabMain = "Pers" Then
            coGrStw.Text = "Gruppe wählen"
            boxGrStw.Text = "Gruppen wählen und kombinieren"
            btGrInsert.Text = "Gruppe hinzufügen "
        Else
            coGrStw.Text = "Stichwort wählen"
            boxGrStw.Text = "Stichworte wählen und kombinieren"
            btGrInsert.Text = "Stichwort hinzufügen"
        End If
    End Sub

    ''' <summary>
    ''' Runs the command as it stands in teSQL. sqlFilter is set even when teSQL holds the
    ''' placeholder, but the grid is refilled only for real text.
    ''' </summary>
    Private Sub btSqlApply_Click(sender As Object, e As EventArgs) Handles btSqlApply.Click
        'Bestehender Filter, der manuell geändert wurde aber ohne SQL Befehle anwenden.
        'So kann nur Sortierung und Leerausblen geändert werden oder muss der Filter zuerst neu angewendet werden und danach geändert.

        'Die globale Variable, die in den Abfragen verwendet wird, auf SQL-Befehl setzen.
        sqlFilter = teSQL.Text

        If teSQL.Text <> "SQL-Befehl (kann auch manuell bearbeitet werden)" Then
            Select Case optTabMain
                Case "Res"
                    grResFill(False)

                Case "Buch"
                    grBuchFill(False)

                Case "Pers"
                    grPersFill(False)

            End Select
        End If

        'Felder freigeben um den Filter unter neuen Namen zu speichern.
        teFilterName.Enabled = True
        btSave.Enabled = True
    End Sub

    ''' <summary>
    ''' 38 and 40 are the Up and Down key codes stored by coFilter_KeyDown. One selection change
    ''' caused by an arrow key is skipped and the flag cleared, so browsing the list does not load
    ''' each filter; Enter loads it.
    ''' </summary>
    Private Sub coFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles coFilter.SelectedIndexChanged
        'Wenn man sich nicht in der Combobox bewegt hat. Dauernde Update in der Grafik
        If vKeyCode = 38 Or vKeyCode = 40 Then
            vKeyCode = 0
        Else
            'Die Sub wird bei der Initalisierung des Forms ausgeführt. Dies verhindern, ist vCancelSub <> True
            If coFilter.SelectedIndex >= 0 AndAlso vCancelSub = False AndAlso (coFilter.Text <> "Bestehende Filter wählen und bearbeiten" And coFilter.Text <> "System.Data.DataRowView" And coFilter.SelectedValue.ToString <> "System.Data.DataRowView") Then
                coFilterSub()
            End If
        End If
    End Sub

    Private Sub coFilter_KeyDown(sender As Object, e As KeyEventArgs) Handles coFilter.KeyDown
        'Wenn Sie die Cursortasten rauf runter betätigen, soll das Dropdown noch nicht ausgeführt werden. Darum diesen Code
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            ' KeyValue of Up is 38 and of Down 40, the values the SelectedIndexChanged handlers
            ' test.
            vKeyCode = e.KeyValue
        End If

        'Wenn Sie eine Wahl treffen, Daten aktualisieren
        If e.KeyCode = Keys.Enter And e.Control = False Then
            coFilterSub()
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub coFilterSub()
        'Wenn diese Combo die grösste Zahl an Filtern anzeigt, ist der Key Down der erste, der ausgeführt wird.
        coFilter.DroppedDown = False

        'Suchen nach dem gewählten Filter.
        rsTemp = dbDao.OpenRecordset(sqlCoFilter)
        With rsTemp
            'Bestehende Filter mit allen Befehlen einlesen
            .FindFirst("FilterName = '" & Replace(coFilter.Text, "'", "''") & "'")
            If Not .NoMatch Then
                'In Filter Formular eintragen
                teSQL.Text = .Fields("FilterSQL").Value
                teSQL.Enabled = True
                teFilterName.Enabled = True

                teFilterName.Text = coFilter.Text
                btSqlApply.Enabled = True
                btSave.Enabled = True
            End If
        End With

        'Löschen nur für einen gefundenen Filter.
        btDelFilter.Enabled = Not rsTemp.NoMatch

        'Und schliessen.
        rsTemp.Close()
    End Sub

    Private Sub btDelFilter_Click(sender As Object, e As EventArgs) Handles btDelFilter.Click
        'Sicherheit muss nicht eingebaut werden denn der Filter kann einfach neu erstellt werden.
        'Die ID des Filters ist in der Combobox des Filters gespeichert (BoundColumn).
        dbDao.Execute("DELETE FROM Filter WHERE FilterId = " & coFilter.SelectedValue.ToString)
        dbDao.Close()
        dbDao = dbEn.OpenDatabase(vdbPath)

        'Neue Abfrage speichern, und Werte neu setzen
        impress_2017.ModuleDataBinding.SetComboFilter(coFilter, sqlCoFilter)
        btReset_Click(Nothing, Nothing)
    End Sub

    '########## coFields ab hier ###########

    Private Sub coFields_GotFocus(sender As Object, e As EventArgs) Handles coFields.GotFocus
        'Damit Wert erst geändert werden kann, wenn etwas effektiv geändert wurde.
        vGotFocus = coFields.Text
    End Sub

    Private Sub coFields_LostFocus(sender As Object, e As EventArgs) Handles coFields.LostFocus
        'Level der vorigen Textbox vergleichen und prüfen, ob in der Combo etwas ausgewählt wurde
        If vGotFocus <> coFields.Text And coFields.Text <> "Datenfeld wählen" And coFields.Text <> "" Then
            coFieldsSub()
        End If
    End Sub

    ''' <summary>
    ''' Selecting a field only unlocks the controls. The value list is filled by coFieldsSub on
    ''' Enter, or when the combo loses focus with changed text.
    ''' </summary>
    Private Sub coFields_SelectedIndexChanged(sender As Object, e As EventArgs) Handles coFields.SelectedIndexChanged
        'Wenn man sich nicht in der Combobox bewegt hat. Dauernde Update in der Grafik
        If vKeyCode = 38 Or vKeyCode = 40 Then
            vKeyCode = 0
        Else
            'Die Sub wird bei der Initalisierung des Forms ausgeführt. Dies verhindern, ist vCancelSub <> True
            If vCancelSub = False And coFields.Text <> "Datenfeld wählen" And coFields.Text <> "" Then
                If coFldOperator.Visible = False Then
                    'Felder freigeben für Auswahl.
                    coFldOperator.Enabled = True
                    coFldOperator.Visible = True
                    teFldSql.Enabled = True
                    teFldSql.Text = "SQL-Befehl (kann auch manuell bearbeitet werden)"
                    btSqlApply.Enabled = False
                    btSave.Enabled = False
                    btApply.Enabled = True
                    teFilterName.Text = "Filternamen eingeben"
                    teFilterName.Enabled = False

                    btFldInsert.Enabled = True
                    coFldWert.Enabled = True
                    btFldInsert.Enabled = True
                End If
            End If
        End If
    End Sub

    Private Sub coFields_KeyDown(sender As Object, e As KeyEventArgs) Handles coFields.KeyDown
        'Wenn Sie die Cursortasten rauf runter betätigen, soll das Dropdown noch nicht ausgeführt werden. Darum diesen Code
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            vKeyCode = e.KeyValue
        End If

        'Wenn Sie eine Wahl treffen, Daten aktualisieren
        If e.KeyCode = Keys.Enter And e.Control = False Then
            coFieldsSub()
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub coFieldsSub()
        Try
            'Das bewirkt dass das Dropdown wieder zugeht.
            coFields.DroppedDown = False

            'Beim zweiten Aufruf ist die Combobox zwar schon disabled, darum die Felder der OR und AND Operatoren auch wieder disabled und überflüssige Text geleert.
            If coFldOperator.Visible = False Then
                'Felder freigeben für Auswahl.
                coFldOperator.Enabled = True
                coFldOperator.Visible = True
                teFldSql.Enabled = True
                teFldSql.Text = "SQL-Befehl (kann auch manuell bearbeitet werden)"
                btSqlApply.Enabled = False
                btSave.Enabled = False
                btApply.Enabled = True
                teFilterName.Text = "Filternamen eingeben"
                teFilterName.Enabled = False

                btFldInsert.Enabled = True
                coFldWert.Enabled = True
                btFldInsert.Enabled = True
            End If

            'Felder aus einer Datenbank lesen und in Wert-Combobox aufzählen
            coFldWert.Items.Clear()

            'Unterschiedliche Abfragearten sind je nach Feld nötig
            If coFields.Text = "Datum" Or coFields.Text = "GebDate" Or coFields.Text = "NewDate" Or coFields.Text = "WriteDate" Or coFields.Text = "ArbeitJetztDatum" Or coFields.Text = "AusgeliehenDate" Then
                ' Year entries need no operator, because btFldInsert writes "=" itself.
                coFldOperator.Enabled = False

                ' Lists the current year and the 20 years before it, 21 entries, each as "<field>
                ' Jahr <year>". btFldInsert later cuts this text at the first space and takes the
                ' last four characters as the year.
                For counter As Double = 0 To -20 Step -1
                    Dim intValue As Integer = CInt(Year(Now) + counter)
                    coFldWert.Items.Add(coFields.Text & " Jahr " & intValue)
                Next counter

                vFldArt = "Date" 'Dieses Datum wird im Filter durchsucht.

            ElseIf coFields.Text = "Wert" Or coFields.Text = "Dringlichkeit" Or coFields.Text = "VersionNr" Or coFields.Text = "Punkte" Or coFields.Text = "Wertung" Or coFields.Text = "Jahr" Or coFields.Text = "Jahrgang" Or coFields.Text = "Punkte" Then
                'Das sind Zahlen.
                Select Case optTabMain
                    Case "Res"
                        ' "WHERE f AND f" uses the field as a condition, so only rows where it is
                        ' non-zero and not Null are listed.
                        rsTemp = dbDao.OpenRecordset("SELECT DISTINCT " & coFields.Text & " FROM Ressourcen WHERE " & coFields.Text & " AND " & coFields.Text & " ORDER BY " & coFields.Text)
                    Case "Buch"
                        rsTemp = dbDao.OpenRecordset("SELECT DISTINCT " & coFields.Text & " FROM Bücher WHERE " & coFields.Text & " AND " & coFields.Text & " ORDER BY " & coFields.Text)
                    Case "Pers"
                        rsTemp = dbDao.OpenRecordset("SELECT DISTINCT " & coFields.Text & " FROM Personen WHERE " & coFields.Text & " AND " & coFields.Text & " ORDER BY " & coFields.Text)
                End Select

                With rsTemp
                    Do While .EOF = False
                        coFldWert.Items.Add(.Fields(coFields.Text).Value)

                        .MoveNext()
                    Loop
                    .Close()

                    vFldArt = "Zahl" 'Wenn kein Apostroph dargestellt wird.
                End With

            ElseIf coFields.Text = "Erledigt" Or coFields.Text = "AusgeliehenCheck" Then
                'Das werden Booleans das heisst True - False Abfragen.
                coFldWert.Items.Add("True")
                coFldWert.Items.Add("False")

                vFldArt = "JaNein" 'Sonst wird Apostroph an SQL angehängt und Abfrage funktioniert nicht.
            Else
                coFldOperator.Enabled = True

                'Records im Datenfeld auslesen und in Combobox setzen.
                Select Case optTabMain
                    Case "Res"
                        'Leerzeilen und Leerzellen auslassen
                        rsTemp = dbDao.OpenRecordset("SELECT DISTINCT " & coFields.Text & " FROM Ressourcen WHERE " & coFields.Text & "<>'' AND " & coFields.Text & "<>'-' ORDER BY " & coFields.Text)

                    Case "Buch"
                        rsTemp = dbDao.OpenRecordset("SELECT DISTINCT " & coFields.Text & " FROM Bücher WHERE " & coFields.Text & "<>'' AND " & coFields.Text & "<>'-' ORDER BY " & coFields.Text)

                    Case "Pers"
                        rsTemp = dbDao.OpenRecordset("SELECT DISTINCT " & coFields.Text & " FROM Personen WHERE " & coFields.Text & "<>'' AND " & coFields.Text & "<>'-' ORDER BY " & coFields.Text)
                End Select

                With rsTemp
                    Do While .EOF = False
                        coFldWert.Items.Add(.Fields(coFields.Text).Value)
                        .MoveNext()
                    Loop
                    .Close()

                    vFldArt = "Text" 'Für den String.
                End With
            End If

        Catch ex As Exception
            If ex.Message = "Der Index war außerhalb des Arraybereichs." Then
                MessageBox.Show("Bitte wählen Sie exakt das Stichwort aus, welches Sie löschen wollen.", "Fehler beim Löschen des Stichworts", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Text)
            End If
        End Try
    End Sub

    '########## coGrStw ab hier ###########

    Public Function CheckOperator2(ByVal btOp As ComboBox)
        'Prüfen ob Operator ausgewählt wurde.
        If btOp.Text = "operator" Then
            MessageBox.Show("Bitte wählen Sie zwischen den Felder die Abhängigkeit aus." & zs & "Dafür stehen Ihnen die verschiedensten Operatoren zur Verfügung." & zs & "z.B. Field: Plz LIKE '*84' zeigt alle Plz, die mit 84 beginnen.", "Fehlende Operatoren zwischen den Feldern setzen", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub foFilter_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        'Formular schliessen
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    Private Sub coGrStw_SelectedIndexChanged(sender As Object, e As EventArgs) Handles coGrStw.SelectedIndexChanged
        'Wenn man sich nicht in der Combobox bewegt hat. Dauernde Update in der Grafik
        If vKeyCode = 38 Or vKeyCode = 40 Then
            vKeyCode = 0
        Else
            'Die Sub wird bei der Initalisierung des Forms ausgeführt. Dies verhindern, ist vCancelSub <> True
            If vCancelSub = False And (coGrStw.Text <> "Gruppe wählen" Or coGrStw.Text <> "Stichwort wählen") Then
                coGrStwSub()
            End If
        End If
    End Sub

    Private Sub coGrStw_KeyDown(sender As Object, e As KeyEventArgs) Handles coGrStw.KeyDown
        'Wenn Sie die Cursortasten rauf runter betätigen, soll das Dropdown noch nicht ausgeführt werden. Darum diesen Code
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            vKeyCode = e.KeyValue
        End If

        'Wenn Sie eine Wahl treffen, Daten aktualisieren
        If e.KeyCode = Keys.Enter And e.Control = False Then
            coGrStwSub()
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub coGrStw_GotFocus(sender As Object, e As EventArgs) Handles coGrStw.GotFocus
        'Damit Wert erst geändert werden kann, wenn etwas effektiv geändert wurde.
        vGotFocus = coGrStw.Text
    End Sub

    Private Sub coGrStw_LostFocus(sender As Object, e As EventArgs) Handles coGrStw.LostFocus
        'Level der vorigen Textbox vergleichen und prüfen, ob in der Combo etwas ausgewählt wurde
        If vGotFocus <> coGrStw.Text And (coGrStw.Text <> "Gruppe wählen" Or coGrStw.Text <> "Stichwort wählen") And coGrStw.Text <> "" Then
            coGrStwSub()
        End If
    End Sub

    ''' <summary>
    ''' Only closes the list and unlocks btGrInsert; the choice itself is read from coGrStw when
    ''' btGrInsert is clicked.
    ''' </summary>
    Private Sub coGrStwSub()
        'Das bewirkt dass das Dropdown wieder zugeht. Die Combobox ist auf Sort gestellt.
        coGrStw.DroppedDown = False
        btGrInsert.Enabled = True
    End Sub

    Private Sub btGrInsert_Click(sender As Object, e As EventArgs) Handles btGrInsert.Click
        'Gruppen und SW - Elemente (siehe vGrStwId) mit der jeweiligen Where-Abfrage verknüpfen.
        'Im SQL Command Gruppe1 = Gruppe1 vGrOperator Gruppe2 = Gruppe2 etc.

        ' A typed name that is not in the list has no StwId to take.
        If coGrStw.Text = "Gruppe wählen" Or coGrStw.Text = "Stichwort wählen" Or coGrStw.FindStringExact(coGrStw.Text) = -1 Then
            MessageBox.Show("Wählen Sie zuerst ein Stichwort oder eine Gruppe aus dem obigen Auswahlfeld.", "Fehlende Stichwort- oder Gruppenwahl", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            If btGrOperator.Enabled = False Then
                ' On the first element the command box returns to its placeholder, so a filter
                ' loaded from coFilter is not applied together with the new groups.
                teSQL.Enabled = False 'Alten vordefinierten Text löschen.
                teSQL.Text = "SQL-Befehl (kann auch manuell bearbeitet werden)"
                btSqlApply.Enabled = False
                btSave.Enabled = False
                btApply.Enabled = True
                teFilterName.Text = "Filternamen eingeben"
                teFilterName.Enabled = False
                teGrSql.Enabled = True

                'Sortierung freigeben
                Select Case optTabMain
                    Case "Res"
                        boxSortRes.Enabled = True
                    Case "Buch"
                        boxSortBuch.Enabled = True
                    Case "Pers"
                        boxSortPers.Enabled = True
                End Select
            End If

            'Anzahl bereits verknüpfter Elemente prüfen.
            Dim XZahl = UBound(teGrSql.Text.Split("{")) + UBound(teGrSql.Text.Split("{"))

            If XZahl > 4 Then 'Bei drei {} gibt es vier Elemente.
                Select Case optTabMain
                    Case "Res", "Buch"
                        MessageBox.Show("In Stichwortfiltern können nicht mehr als vier Stichworte verknüpft werden.", "Zuviele Verknüpfungen", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case "Pers"
                        MessageBox.Show("In Gruppenfiltern können nicht mehr als vier Gruppen verknüpft werden.", "Zuviele Verknüpfungen", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Select

            Else
                'ID der Stichworte einfügen.
                vGrStwId(iGr, 0) = coGrStw.Text
                vGrStwId(iGr, 1) = coGrStw.SelectedValue.ToString

                If teGrSql.Text = "SQL-Befehl (kann auch manuell bearbeitet werden)" Then
                    teGrSql.Text = ""
                    btGrOperator.Enabled = True
                Else
                    If btGrOperator.Text <> "operator" Then
                        'Wenn der Operator gesetzt ist, dann zuerst einen Zeilenumbruch, den Zeichenstring mit dem Operator einfügen.
                        teGrSql.Text = teGrSql.Text & vbCrLf
                        ' The braces mark the operator so ApplyResSQL, ApplyBuchSQL and
                        ' ApplyPersSQL can find "{und}" and "{oder}" and turn them into AND/OR.
                        ' The label of btGrOperator is copied in as it stands.
                        teGrSql.Text = teGrSql.Text & "{" & btGrOperator.Text & "} "
                    Else
                        'Wenn der Operator nicht eingestellt ist, Fehleranzeige.
                        Select Case optTabMain
                            Case "Res", "Buch"
                                MessageBox.Show("Bitte wählen Sie zwischen den beiden Stichworten die Abhängigkeit aus" & zs & ">oder<= alle Ressourcen oder Bücher in beiden Stichworten." & zs & ">und<= nur Ressourcen oder Büche , die beiden Stichworten zugeordnet wurden.", "Fehlende Operanden zwischen den Gruppe setzen", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Case "Pers"
                                MessageBox.Show("Bitte wählen Sie zwischen den beiden Gruppen die Abhängigkeit aus" & zs & ">oder<= alle Personen in beiden Gruppen." & zs & ">und<= nur Personen, die in beiden Gruppen vorkommen.", "Fehlende Operanden zwischen den Stichworten setzen", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Select

                        btGrOperator.Focus()
                        Exit Sub
                    End If
                End If

                iGr = iGr + 1
                'Und einfügen wie im Filter angezeigt
                'Klammer öffnen
                If chGrKlammerOf.Checked Then
                    teGrSql.Text = teGrSql.Text & "("
                End If

                'SQL_Text eingeben.
                Select Case optTabMain
                    Case "Res", "Buch"
                        ' Labels are numbered from 1 after the increment, so row 0 of vGrStwId
                        ' pairs with "Stichwort1". The Apply methods rely on this "Label<n> =
                        ' Name" layout with one space on each side of "=".
                        teGrSql.Text = teGrSql.Text & "Stichwort" & iGr & " = " & coGrStw.Text
                    Case "Pers"
                        teGrSql.Text = teGrSql.Text & "Gruppe" & iGr & " = " & coGrStw.Text
                End Select

                'Klammer schliessen wenn nötig.
                If chGrKlammerZu.Checked Then
                    teGrSql.Text = teGrSql.Text & ")"
                End If
            End If
        End If
    End Sub

    Private Sub ApplyPersSQL(ByVal vGr As Boolean, ByVal vFld As Boolean)
        'Gruppen und Felder - Klausel verknüpfen.
        'vGrStwId ist eine globale Variable im Formfilter, welche die Namen und Ids der Gruppen enthält.

        Dim vGrTe As String
        Dim vFldTe As String
        vGrTe = teGrSql.Text
        vFldTe = teFldSql.Text
        i = 0

        teSQL.Enabled = True

        ' Example: teGrSql "Gruppe1 = A", a line break, then "{und} Gruppe2 = B", with ids 7 and
        ' 9. FROM joins Gr1 and Gr2, and the condition becomes "Gr1.StwId = 7  And Gr2.StwId = 9".
        If vGr = True And vFld = True Then
            ' The loop always runs over all four rows of vGrStwId, since UBound of the first
            ' dimension is 3, not only over the iGr rows filled so far. Row i belongs to the label
            ' number i + 1, so row 0 rewrites "Gruppe1 =". The counter is the class field i
            ' because ErrControl_Stw reads the current row through it.
            While i <> UBound(vGrStwId) + 1
                'Und zugehörige Tabelle in From einstellen
                If InStr(teGrSql.Text, "{und}") > 0 Then
                    vGrTe = Replace(vGrTe, "Gruppe" & i + 1 & " =", "Gr" & i + 1 & ".StwId =")
                Else
                    vGrTe = Replace(vGrTe, "Gruppe" & i + 1 & " =", "PersStwVerw.StwId =")
                End If

                'Namen durch Ids ersetzen.
                vGrTe = Replace(vGrTe, vGrStwId(i, 0), vGrStwId(i, 1), 1, -1)
                ErrControl_Stw(vGrTe)

                i += 1
            End While

            'Und zugehörige Tabelle in From einstellen
            sqlFrom = sqlFromFillPers()
            vGrTe = Replace(vGrTe, "{und}", "And")
            vGrTe = Replace(vGrTe, "{oder}", "Or")

            vGrTe = Replace(vGrTe, vbCrLf, " ")

            ' The comma form "Personen, PersStwVerw" is a cross product, so the PersId link has to
            ' be added in WHERE. The join form already links the tables in FROM.
            If InStr(sqlFrom, "Personen, PersStwVerw") = 0 Then
                sqlWhere = "WHERE (" & vGrTe & ") And (" & vFldTe & ")"
            Else
                sqlWhere = "WHERE (Personen.PersId=PersStwVerw.PersId And (" & vGrTe & ")) And (" & vFldTe & ")"
            End If

        ElseIf vGr = True And vFld = False Then
            While i <> UBound(vGrStwId) + 1
                'Und zugehörige Tabelle in From einstellen
                If InStr(teGrSql.Text, "{und}") > 0 Then 'Dann gibt's aber mehr als eine Gruppe.
                    vGrTe = Replace(vGrTe, "Gruppe" & i + 1 & " =", "Gr" & i + 1 & ".StwId =")

                Else
                    vGrTe = Replace(vGrTe, "Gruppe" & i + 1 & " =", "PersStwVerw.StwId =")
                End If

                'Namen durch Ids ersetzen.
                vGrTe = Replace(vGrTe, vGrStwId(i, 0), vGrStwId(i, 1), 1, -1)
                ErrControl_Stw(vGrTe)

                i += 1
            End While

            'Und zugehörige Tabelle in From einstellen
            sqlFrom = sqlFromFillPers()
            vGrTe = Replace(vGrTe, "{und}", "And")
            vGrTe = Replace(vGrTe, "{oder}", "Or")

            vGrTe = Replace(vGrTe, vbCrLf, " ")

            If InStr(sqlFrom, "Personen, PersStwVerw") = 0 Then
                'Wenn mehr als ein Element, dann steht nur die Bedingung hinter Where.
                sqlWhere = "WHERE " & vGrTe
            Else
                'Wenn nur ein Element, dann steht zuerst die Verknüpfung der Tabellen dahinter.
                sqlWhere = "WHERE Personen.PersId=PersStwVerw.PersId And (" & vGrTe & ")"
            End If

        ElseIf vGr = False And vFld = True Then
            'Tabelle im From einfügen.
            sqlFrom = "FROM Personen"
            vFldTe = Replace(vFldTe, vbCrLf, " ")

            'Where einfügen
            sqlWhere = "WHERE " & vFldTe
        End If

        'Sortieroption einstellen
        If opPersName.Checked Then
            sqlOrder = "AnzeigeName"
        End If

        If opPersVName.Checked Then
            sqlOrder = "AnzeigeName2"
        End If

        If opPersOrt.Checked Then
            sqlOrder = "Ort, " & optImpAnzeigeName
        End If

        If opPersPlz.Checked Then
            sqlOrder = "Plz, " & optImpAnzeigeName
        End If

        If opPersGebDate.Checked Then
            sqlOrder = "GebDate, " & optImpAnzeigeName
        End If

        If opPersGebDateMonth.Checked Then
            sqlOrder = "Month(GebDate), " & optImpAnzeigeName
        End If

        If opPersKircheFirma.Checked Then
            sqlOrder = "KircheFirma, " & optImpAnzeigeName
        End If

        'Leere Werte ausblenden, aber nicht einblenden wenn schon da.
        If chEmpty.Checked Then
            'Beim Geburtsdatum auf 0 prüfen.
            If opPersGebDate.Checked Or opPersGebDateMonth.Checked Then
                sqlWhere = sqlWhere & " And (GebDate<>0)"
            Else
                ' The first column of sqlOrder is the tested column, which is why this check comes
                ' before DESC is appended below.
                sqlWhere = sqlWhere & " And ( " & Split(sqlOrder, ",")(0) & "<>'')"
            End If
        End If

        'Abfolge der Sortierung umkehren
        If chSortDesc.Checked Then
            sqlOrder = sqlOrder & " DESC"
        End If

        teSQL.Text = "SELECT * " & sqlFrom & " " & sqlWhere & " ORDER BY " & sqlOrder
        btSqlApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Counts non-overlapping occurrences by the drop in length. Example: in "x{und}y{oder}z" (14
    ''' characters), removing "{und}" leaves 9, and 5 / 5 = 1. An empty Value would divide by zero.
    ''' </summary>
    Private Function GetCount(ByVal Input As String, ByVal Value As String) As Integer
        'Wie oft finden wir den Value im Input-String?
        Return (Input.Length - Input.Replace(Value, "").Length) / Value.Length
    End Function

    Private Function sqlFromFillPers()
        Dim tx2 As String = ""

        If InStr(teGrSql.Text, "{und}") = 0 Then
            tx2 = "FROM Personen, PersStwVerw"
        Else

            ' The operator count decides the alias count: n operators mean n + 1 elements and
            ' aliases Gr1..Gr(n+1). Only 1 to 3 are handled. btGrInsert stops at three operators,
            ' and any other count, e.g. from hand editing teGrSql, returns an empty string.
            i = GetCount(teGrSql.Text, "{und}") + GetCount(teGrSql.Text, "{oder}")

            Select Case i
                'In diesem String muss dieselbe Anzahl Klammern öffnen wie schliessen!
                Case 1
                    tx2 = "FROM ((Personen INNER JOIN PersStwVerw As Gr1 On Personen.PersId=Gr1.PersId) INNER JOIN PersStwVerw As Gr2 On Personen.PersId=Gr2.PersId)"
                Case 2
                    tx2 = "FROM (((Personen INNER JOIN PersStwVerw As Gr1 On Personen.PersId=Gr1.PersId) INNER JOIN PersStwVerw As Gr2 On Personen.PersId=Gr2.PersId) INNER JOIN PersStwVerw As Gr3 On Personen.PersId=Gr3.PersId)"
                Case 3
                    tx2 = "FROM ((((Personen INNER JOIN PersStwVerw As Gr1 On Personen.PersId=Gr1.PersId) INNER JOIN PersStwVerw As Gr2 On Personen.PersId=Gr2.PersId) INNER JOIN PersStwVerw As Gr3 On Personen.PersId=Gr3.PersId) INNER JOIN PersStwVerw As Gr4 On Personen.PersId=Gr4.PersId)"
            End Select
        End If

        Return tx2
    End Function

    Private Sub ApplyResSQL(ByVal vGr As Boolean, ByVal vFld As Boolean)
        'Gruppen und Felder - Klausel verknüpfen.

        Dim vGrTe As String
        Dim vFldTe As String
        vGrTe = teGrSql.Text
        vFldTe = teFldSql.Text
        i = 0

        teSQL.Enabled = True

        ' Same steps as ApplyPersSQL, with "Stichwort" labels and the StwResVerw link table.
        If vGr = True And vFld = True Then
            While i <> UBound(vGrStwId) + 1
                'Und zugehörige Tabelle in From einstellen
                If InStr(teGrSql.Text, "{und}") > 0 Then 'Dann gibt's aber mehr als eine Gruppe.
                    vGrTe = Replace(vGrTe, "Stichwort" & i + 1 & " =", "Gr" & i + 1 & ".StwId =")
                Else
                    vGrTe = Replace(vGrTe, "Stichwort" & i + 1 & " =", "StwResVerw.StwId =")
                End If

                'Namen durch Ids ersetzen.
                vGrTe = Replace(vGrTe, vGrStwId(i, 0), vGrStwId(i, 1), 1, -1)
                ErrControl_Stw(vGrTe)

                i += 1
            End While

            'Und zugehörige Tabelle in From einstellen
            sqlFrom = sqlFromFillRes()
            vGrTe = Replace(vGrTe, "{und}", "AND")
            vGrTe = Replace(vGrTe, "{oder}", "OR")

            vGrTe = Replace(vGrTe, vbCrLf, " ")

            If InStr(sqlFrom, "Ressourcen, StwResVerw") = 0 Then
                sqlWhere = "WHERE (" & vGrTe & ") AND (" & vFldTe & ")"
            Else
                sqlWhere = "WHERE (Ressourcen.ResId=StwResVerw.ResId And (" & vGrTe & ")) AND (" & vFldTe & ")"
            End If


        ElseIf vGr = True And vFld = False Then
            While i <> UBound(vGrStwId) + 1
                'Und zugehörige Tabelle in From einstellen
                If InStr(teGrSql.Text, "{und}") > 0 Then 'Dann gibt's aber mehr als eine Gruppe.
                    vGrTe = Replace(vGrTe, "Stichwort" & i + 1 & " =", "Gr" & i + 1 & ".StwId =")
                Else
                    vGrTe = Replace(vGrTe, "Stichwort" & i + 1 & " =", "StwResVerw.StwId =")
                End If

                'Namen durch Ids ersetzen.
                vGrTe = Replace(vGrTe, vGrStwId(i, 0), vGrStwId(i, 1), 1, -1)
                ErrControl_Stw(vGrTe)

                i += 1
            End While

            'Und zugehörige Tabelle in From einstellen
            sqlFrom = sqlFromFillRes()
            vGrTe = Replace(vGrTe, "{und}", "AND")
            vGrTe = Replace(vGrTe, "{oder}", "OR")

            vGrTe = Replace(vGrTe, vbCrLf, " ")

            If InStr(sqlFrom, "Ressourcen, StwResVerw") = 0 Then
                'Wenn mehr als ein Element, dann steht nur die Bedingung hinter Where.
                sqlWhere = "WHERE " & vGrTe
            Else
                'Wenn nur ein Element, dann steht zuerst die Verknüpfung der Tabellen dahinter.
                sqlWhere = "WHERE Ressourcen.ResId=StwResVerw.ResId And (" & vGrTe & ")"
            End If

        ElseIf vGr = False And vFld = True Then
            'Tabelle im From einfügen.
            sqlFrom = "FROM Ressourcen"
            vFldTe = Replace(vFldTe, vbCrLf, " ")

            'Where einfügen
            sqlWhere = "WHERE " & vFldTe
        End If

        'Sortieroption einstellen
        If opResArt.Checked Then
            sqlOrder = "Art, Titel"
        End If
        If opResTitel.Checked Then
            sqlOrder = "Titel"
        End If
        If opResAutor.Checked Then
            sqlOrder = "Autor, Art, Titel"
        End If
        If opResDatum.Checked Then
            sqlOrder = "Datum"
        End If
        If opResOrt.Checked Then
            sqlOrder = "Ort, Titel"
        End If
        If opResNote.Checked Then
            sqlOrder = "Punkte, Art, Titel"
        End If
        If opResAblNr.Checked Then
            sqlOrder = "Kategorie, Wert"
        End If

        If chEmpty.Checked Then
            'Beim Datum auf 0 prüfen.
            If opResDatum.Checked Then
                sqlWhere = sqlWhere & " AND (Datum<>0)"
            Else
                ' As in ApplyPersSQL, the first column of sqlOrder is used here before DESC is appended.
                sqlWhere = sqlWhere & " AND ( " & Split(sqlOrder, ",")(0) & "<>'')"
            End If
        End If

        'Abfolge der Sortierung umkehren
        If chSortDesc.Checked Then
            sqlOrder = sqlOrder & " DESC"
        End If

        teSQL.Text = "SELECT * " & sqlFrom & " " & sqlWhere & " ORDER BY " & sqlOrder
        btSqlApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Reads row i through the class field, so it only gives the right row when called from the
    ''' Apply loops. It repeats the name replacement on its own copy of the text and warns when the
    ''' id then occurs more than once. Rows with an empty id are skipped.
    ''' </summary>
    Private Sub ErrControl_Stw(ByVal vGrTe As String)
        'Prüfen, ob die Id nach dem Ersetzen mehrfach vorkommt, was auf einen Namen hinweist, der in einem anderen enthalten ist.
        If vGrStwId(i, 1) <> "" Then 'Wenn ein zweiter Sucharbeitsgang bevorsteht.
            vGrTe = Replace(vGrTe, vGrStwId(i, 0), vGrStwId(i, 1), 1, -1)
            If GetCount(vGrTe, vGrStwId(i, 1)) > 1 Then
                MessageBox.Show("Dieser Fehler entsteht, wenn Sie z.B. zuerst das Stw >Führen< und dann das Stw >Führen mit Leidenschaft< auswählen. Abhilfe: Wählen Sie zuerst die Stichworte, die aus mehreren Begriffen bestehen.", "Fehler in der Identifikation des Stichworts", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Private Function sqlFromFillRes()
        Dim tx2 As String = ""

        If InStr(teGrSql.Text, "{und}") = 0 Then
            tx2 = "FROM Ressourcen, StwResVerw"
        Else
            ' Same alias rule as sqlFromFillPers: n operators give Gr1..Gr(n+1), and only 1 to 3
            ' are handled.
            i = GetCount(teGrSql.Text, "{und}") + GetCount(teGrSql.Text, "{oder}")

            Select Case i
                'In diesem String muss dieselbe Anzahl Klammern öffnen wie schliessen!
                Case 1
                    tx2 = "FROM ((Ressourcen INNER JOIN StwResVerw As Gr1 On Ressourcen.ResId=Gr1.ResId) INNER JOIN StwResVerw As Gr2 On Ressourcen.ResId=Gr2.ResId)"
                Case 2
                    tx2 = "FROM (((Ressourcen INNER JOIN StwResVerw As Gr1 On Ressourcen.ResId=Gr1.ResId) INNER JOIN StwResVerw As Gr2 On Ressourcen.ResId=Gr2.ResId) INNER JOIN StwResVerw As Gr3 On Ressourcen.ResId=Gr3.ResId)"
                Case 3
                    tx2 = "FROM ((((Ressourcen INNER JOIN StwResVerw As Gr1 On Ressourcen.ResId=Gr1.ResId) INNER JOIN StwResVerw As Gr2 On Ressourcen.ResId=Gr2.ResId) INNER JOIN StwResVerw As Gr3 On Ressourcen.ResId=Gr3.ResId) INNER JOIN StwResVerw As Gr4 On Ressourcen.ResId=Gr4.ResId)"
            End Select
        End If

        Return tx2
    End Function

    Private Sub ApplyBuchSQL(ByVal vGr As Boolean, ByVal vFld As Boolean)
        'Gruppen und Felder - Klausel verknüpfen.

        Dim vGrTe As String
        Dim vFldTe As String
        vGrTe = teGrSql.Text
        vFldTe = teFldSql.Text
        i = 0

        teSQL.Enabled = True

        ' Same steps as ApplyPersSQL, with "Stichwort" labels and the StwBuchVerw link table.
        If vGr = True And vFld = True Then
            While i <> UBound(vGrStwId) + 1
                'Und zugehörige Tabelle in From einstellen
                If InStr(teGrSql.Text, "{und}") > 0 Then 'Dann gibt's aber mehr als eine Gruppe.
                    vGrTe = Replace(vGrTe, "Stichwort" & i + 1 & " =", "Gr" & i + 1 & ".StwId =")
                Else
                    vGrTe = Replace(vGrTe, "Stichwort" & i + 1 & " =", "StwBuchVerw.StwId =")
                End If

                'Namen durch Ids ersetzen.
                vGrTe = Replace(vGrTe, vGrStwId(i, 0), vGrStwId(i, 1), 1, -1)
                ErrControl_Stw(vGrTe)

                i += 1
            End While

            'Und zugehörige Tabelle in From einstellen
            sqlFrom = sqlFromFillBuch()
            vGrTe = Replace(vGrTe, "{und}", "AND")
            vGrTe = Replace(vGrTe, "{oder}", "OR")

            vGrTe = Replace(vGrTe, vbCrLf, " ")

            If InStr(sqlFrom, "Bücher, StwBuchVerw") = 0 Then
                sqlWhere = "WHERE (" & vGrTe & ") AND (" & vFldTe & ")"
            Else
                sqlWhere = "WHERE (Bücher.BuchId=StwBuchVerw.BuchId And (" & vGrTe & ")) AND (" & vFldTe & ")"
            End If

        ElseIf vGr = True And vFld = False Then
            While i <> UBound(vGrStwId) + 1
                'Und zugehörige Tabelle in From einstellen
                If InStr(teGrSql.Text, "{und}") > 0 Then 'Dann gibt's aber mehr als eine Gruppe.
                    vGrTe = Replace(vGrTe, "Stichwort" & i + 1 & " =", "Gr" & i + 1 & ".StwId =")
                Else
                    vGrTe = Replace(vGrTe, "Stichwort" & i + 1 & " =", "StwBuchVerw.StwId =")
                End If

                'Namen durch Ids ersetzen.
                vGrTe = Replace(vGrTe, vGrStwId(i, 0), vGrStwId(i, 1), 1, -1)
                ErrControl_Stw(vGrTe)

                i += 1
            End While

            'Und zugehörige Tabelle in From einstellen
            sqlFrom = sqlFromFillBuch()
            vGrTe = Replace(vGrTe, "{und}", "AND")
            vGrTe = Replace(vGrTe, "{oder}", "OR")

            vGrTe = Replace(vGrTe, vbCrLf, " ")

            If InStr(sqlFrom, "Bücher, StwBuchVerw") = 0 Then
                'Wenn mehr als ein Element, dann steht nur die Bedingung hinter Where.
                sqlWhere = "WHERE " & vGrTe
            Else
                'Wenn nur ein Element, dann steht zuerst die Verknüpfung der Tabellen dahinter.
                sqlWhere = "WHERE Bücher.BuchId=StwBuchVerw.BuchId And (" & vGrTe & ")"
            End If

        ElseIf vGr = False And vFld = True Then
            'Tabelle im From einfügen.
            sqlFrom = "FROM Bücher"
            vFldTe = Replace(vFldTe, vbCrLf, " ")

            'Where einfügen
            sqlWhere = "WHERE " & vFldTe
        End If

        'Sortieroption einstellen
        If opBuchTitel.Checked Then
            sqlOrder = "Titel, Untertitel"
        End If
        If opBuchAutor.Checked Then
            sqlOrder = "Autor, Titel"
        End If
        If opBuchVerlag.Checked Then
            sqlOrder = "Verlag, Titel"
        End If
        If opBuchNr.Checked Then
            sqlOrder = "BuchNr"
        End If
        If opBuchJahr.Checked Then
            sqlOrder = "Jahr, Autor, Titel"
        End If
        If opBuchHauptGeb.Checked Then
            sqlOrder = "Hauptgebiet, Fachgebiet, Titel"
        End If
        If opBuchFachGeb.Checked Then
            sqlOrder = "Fachgebiet, Titel"
        End If
        If opBuchWertung.Checked Then
            sqlOrder = "Wertung, Titel"
        End If
        If opBuchAusgelPerson.Checked Then
            sqlOrder = "AusgeliehenPerson, AusgeliehenDate, Titel"
        End If
        If opBuchAusgelDatum.Checked Then
            sqlOrder = "AusgeliehenDate, AusgeliehenPerson, Titel"
        End If

        'Leere Werte ausblenden, aber nicht einblenden wenn schon da.
        If chEmpty.Checked Then
            If opBuchJahr.Checked Then
                sqlWhere = sqlWhere & " AND (Jahr<>0)"
            Else
                sqlWhere = sqlWhere & " AND ( " & Split(sqlOrder, ",")(0) & "<>'')"
            End If
        End If

        'Abfolge der Sortierung umkehren
        If chSortDesc.Checked Then
            sqlOrder = sqlOrder & " DESC"
        End If

        teSQL.Text = "SELECT * " & sqlFrom & " " & sqlWhere & " ORDER BY " & sqlOrder
        btSqlApply.Enabled = True
    End Sub

    Private Function sqlFromFillBuch()
        Dim tx2 As String = ""

        If InStr(teGrSql.Text, "{und}") = 0 Then
            tx2 = "FROM Bücher, StwBuchVerw"
        Else
            ' Same alias rule as sqlFromFillPers: n operators give Gr1..Gr(n+1), and only 1 to 3
            ' are handled.
            i = GetCount(teGrSql.Text, "{und}") + GetCount(teGrSql.Text, "{oder}")

            Select Case i
                'In diesem String muss dieselbe Anzahl Klammern öffnen wie schliessen!
                Case 1
                    tx2 = "FROM ((Bücher INNER JOIN StwBuchVerw As Gr1 On Bücher.BuchId=Gr1.BuchId) INNER JOIN StwBuchVerw As Gr2 On Bücher.BuchId=Gr2.BuchId)"
                Case 2
                    tx2 = "FROM (((Bücher INNER JOIN StwBuchVerw As Gr1 On Bücher.BuchId=Gr1.BuchId) INNER JOIN StwBuchVerw As Gr2 On Bücher.BuchId=Gr2.BuchId) INNER JOIN StwBuchVerw As Gr3 On Bücher.BuchId=Gr3.BuchId)"
                Case 3
                    tx2 = "FROM ((((Bücher INNER JOIN StwBuchVerw As Gr1 On Bücher.BuchId=Gr1.BuchId) INNER JOIN StwBuchVerw As Gr2 On Bücher.BuchId=Gr2.BuchId) INNER JOIN StwBuchVerw As Gr3 On Bücher.BuchId=Gr3.BuchId) INNER JOIN StwBuchVerw As Gr4 On Bücher.BuchId=Gr4.BuchId)"
            End Select
        End If

        Return tx2
    End Function

    ''' <summary>
    ''' Cycles operator → oder → und → operator. "oder" and "und" are copied into teGrSql as
    ''' "{oder}" and "{und}", and "operator" is the unset marker tested by btGrInsert and
    ''' CheckOperator, so the query building depends on these exact labels.
    ''' </summary>
    Private Sub btGrOperator_Click(sender As Object, e As EventArgs) Handles btGrOperator.Click
        With btGrOperator
            'Operator bei Gruppen
            If .Text = "operator" Then
                .Text = "oder"
            ElseIf .Text = "oder" Then
                .Text = "und"
            ElseIf .Text = "und" Then
                .Text = "operator"
            End If
        End With
    End Sub

    Private Sub btFldInsert_Click(sender As Object, e As EventArgs) Handles btFldInsert.Click
        'Feld und Wert mit der jeweiligen Where-Abfrage verknüpfen.
        'Im SQL Command Feld = "Wert" oder "Wert" Operator Feld = "Wert".

        ' A year condition is a date field's "<field> Jahr <year>" entry; a text that holds "Jahr"
        ' stays a text.
        Dim vJahr As Boolean = vFldArt = "Date" And InStr(coFldWert.Text, "Jahr") <> 0

        'Bei Jahresabfragen wird kein Operator benötigt.
        'Sonst prüfen ob der Operator zwischen Datenfeld und Wert gewählt wurde.
        If Not vJahr And coFldOperator.Text = "operator" Then
            MessageBox.Show("Zwischen dem Datenfeld und dem Wert braucht es einen Operator, wie ein Gleichheitszeichen oder ähnlich.", "Fehlender Operand wählen", MessageBoxButtons.OK, MessageBoxIcon.Information)
            coFldOperator.Focus()
            Exit Sub
        Else

            'Personen sortieren freigeben, weil nun eine Auswahl stattfindet.
            boxSortPers.Enabled = True

            ' The first condition has no leading operator. From then on btFldOperator must be set
            ' before each further condition.
            If teFldSql.Text = "SQL-Befehl (kann auch manuell bearbeitet werden)" Then
                teFldSql.Text = "" 'Momentanen Text löschen.
                btFldOperator.Enabled = True
            Else
                If btFldOperator.Text <> "operator" Then
                    '(Bei drei {} gibt es vier Elemente.)
                    Dim XZahl = UBound(teFldSql.Text.Split("{")) + UBound(teFldSql.Text.Split("{"))

                    'Wenn der Operator gesetzt ist, dann zuerst einen Zeilenumbruch und danach den Operator einfügen.
                    teFldSql.Text = teFldSql.Text & vbCrLf
                    If btFldOperator.Text = "und" Then
                        teFldSql.Text = teFldSql.Text & " AND "
                    End If

                    If btFldOperator.Text = "oder" Then
                        teFldSql.Text = teFldSql.Text & " OR "
                    End If
                Else
                    'Wenn der Operator nicht eingestellt ist, Fehleranzeige.
                    MessageBox.Show("Bitte wählen Sie zwischen den beiden Datenfelder die Abhängigkeit aus:" & zs & ">oder< = alle Personen, Ressourcen oder Bücher in beiden Gruppen." & zs & ">und< = nur Personen, Ressourcen oder Bücher, die in beiden Datenfeldern vorkommen.", "Fehlende Operanden zwischen den Datenfeldern setzen", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    'Bei Fehleranzeige Rückverzweigung.
                    btFldOperator.Focus()
                    Exit Sub
                End If
            End If

            'Klammer öffnen
            If chFldKlammerOf.Checked Then
                teFldSql.Text = teFldSql.Text & "("
            End If

            ' A year condition is added to the earlier ones like any other, as YEAR(field) = year.
            If vJahr Then
                teFldSql.Text = teFldSql.Text & " YEAR(" & Strings.Left(coFldWert.Text, InStr(coFldWert.Text, " ")) & ") = " & Strings.Right(coFldWert.Text, 4)
            'Bei LIKE wird das Prozentzeichen vorne und hinten angehängt.
            ElseIf InStr(coFldOperator.Text, "LIKE") > 0 Then
                teFldSql.Text = teFldSql.Text & " " & coFields.Text & " " & coFldOperator.Text & " " & "'%" & Replace(coFldWert.Text, "'", "''") & "%'"
            Else
                'Ohne % bei anderen Operatoren.
                Select Case vFldArt
                    Case "Text"
                        teFldSql.Text = teFldSql.Text & " " & coFields.Text & " " & coFldOperator.Text & " " & "'" & Replace(coFldWert.Text, "'", "''") & "'"

                    ' The value goes in unquoted, so it must be a valid number or True/False.
                    Case "Zahl", "JaNein"
                        'Ohne Apostroph
                        teFldSql.Text = teFldSql.Text & " " & coFields.Text & " " & coFldOperator.Text & " " & coFldWert.Text

                End Select
            End If

            'Klammer schliessen wenn nötig.
            If chFldKlammerZu.Checked Then
                teFldSql.Text = teFldSql.Text & ")"
            End If
        End If

        Select Case optTabMain
            Case "Res"
                boxSortRes.Enabled = True
            Case "Buch"
                boxSortBuch.Enabled = True
            Case "Pers"
                boxSortPers.Enabled = True
        End Select

    End Sub

    Private Sub btFldOperator_Click(sender As Object, e As EventArgs) Handles btFldOperator.Click
        With btFldOperator
            'Operator bei Datenfeldern
            If .Text = "operator" Then
                .Text = "oder"
            ElseIf .Text = "oder" Then
                .Text = "und"
            ElseIf .Text = "und" Then
                .Text = "operator"
            End If
        End With
    End Sub

    Private Sub teFilterName_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles teFilterName.GotFocus
        'Text automatisch markieren
        teFilterName.SelectAll()
    End Sub

    Private Sub coFldOperator_SelectedIndexChanged(sender As Object, e As EventArgs) Handles coFldOperator.SelectedIndexChanged

    End Sub
End Class
