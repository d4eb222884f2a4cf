' Implements event handlers on the main form for three tasks: saving a resource's web link note,
' running the search typed into teRes, and filtering by the entry chosen in coBib. All three work
' through shared module state. They assemble SQL fragments into the sqlgr*From, sqlgr*Where and
' sqlgr*Order fields, then call the grid fill routines, which read those fields. Data goes through
' dbDao, opened for each write, and settings live in the system database dbSysDao, which is closed
' and reopened after several writes. The focus handlers rely on GotFocus storing the original text
' in vGotFocus before LostFocus compares against it.
Imports impress_2017.ModuleDataBinding
Partial Public Class foStart
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes only when the note text differs from the snapshot taken in GotFocus, so tabbing
    ''' through the field without editing touches no rows.
    ''' </summary>
    Private Sub teResLinkNotiz_LostFocus(sender As Object, e As EventArgs) Handles teResLinkNotiz.LostFocus
        If vGotFocus = teResLinkNotiz.Text Then Exit Sub
        dbDao = dbEn.OpenDatabase(vdbPath)
        ' Both rows get the same day.month.year stamp with leading zeros, formatted as text rather
        ' than passed as a date value.
        Dim MyDate As String = Format(Now, "dd.MM.yyyy")
        ' Saves link, note and owning resource into the Internet row vResInternetId, with single
        ' quotes doubled so the SQL string literals stay closed. The next statement then stamps
        ' the parent resource so its modification date follows the link edit.
        dbDao.Execute("UPDATE Internet SET Internet = '" & Replace(teResLink.Text, "'", "''") & "', Beschreibung = '" & Replace(teResLinkNotiz.Text, "'", "''") & "', ResId = " & vResGridId & ", WriteDate = '" & MyDate & "' WHERE InternetId = " & vResInternetId)
        dbDao.Execute("UPDATE Ressourcen SET WriteDate = '" & MyDate & "' WHERE ResId = " & vResGridId)
        dbDao.Close()
        ' Reloads the link list so it shows the saved text.
        LiResLinks_fill()
    End Sub

    Private Sub teResLinkNotiz_GotFocus(sender As Object, e As EventArgs) Handles teResLinkNotiz.GotFocus
        ' Records the text at focus time for the change check in LostFocus.
        vGotFocus = teResLinkNotiz.Text
        teResLinkNotiz.SelectAll()
    End Sub

    Private Sub teRes_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles teRes.KeyDown
        If e.KeyData = Keys.Enter Then
            ' Reloads the saved sort orders and resets every FROM to its plain table. This clears
            ' joins and custom orders left by coBibSub or an earlier special search, such as
            ' "Kategorie, Wert DESC".
            rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM Optionen WHERE rdbName = '" & rDbName & "'")
            sqlgrResOrder = rsSysTemp.Fields("sqlgrResOrder").Value
            sqlgrBuchOrder = rsSysTemp.Fields("sqlgrBuchOrder").Value
            sqlgrPersOrder = rsSysTemp.Fields("sqlgrPersOrder").Value
            sqlgrBuchFrom = "Bücher"
            sqlgrResFrom = "Ressourcen"
            sqlgrPersFrom = "Personen"
            sqlFilter = ""
            tabMain.TabPages(0).Text = "Ressourcen (0)"
            tabMain.TabPages(1).Text = "Bücher (0)"
            tabMain.TabPages(2).Text = "Personen (0)"
            ' An empty box or the placeholder text leaves here. By then the tab titles already
            ' read (0) and the WHERE parts are unchanged, and the system database reopen and
            ' SetTabellen are skipped.
            If Len(teRes.Text) = 0 Or teRes.Text = "Suchbegriff eingeben" Then Exit Sub
            Select Case coRes.Text
                Case "Volltextsuche"
                    Dim MyVariable As String = Nothing
                    ' Builds one WHERE clause for each of the three grids, in the order resources,
                    ' books, persons, from the same search text.
                    For MyI As Integer = 0 To 2
                        Select Case MyI
                            Case 0 : MyVariable = "Res"
                            Case 1 : MyVariable = "Buch"
                            Case 2 : MyVariable = "Pers"
                        End Select
                        Dim vVText As String
                        Dim MyTokens As String()
                        Dim MyI2 As Integer
                        Dim MyTemp As String = Nothing
                        MyTemp = ""
                        vVText = RTrim(LTrim(teRes.Text))
                        ' Several unquoted words are treated as separate terms. Text with a double
                        ' quote goes to the single-term branch, so a quoted phrase is searched as
                        ' one pattern.
                        If InStr(vVText, " ") <> 0 And InStr(vVText, """") = 0 Then ' Mehrere Worte
                            MyTokens = Tokenizer(vVText, " ") ' Tokenize the given string
                            For MyI2 = 0 To UBound(MyTokens)
                                If MyTemp = "" Then
                                    ' Each term is wrapped in % wildcards only when the user typed
                                    ' no % anywhere. If any % is present, every token is used
                                    ' exactly as typed, so the user controls the wildcards.
                                    If InStr(teRes.Text, "%") = 0 Then vVText = "%" & MyTokens(MyI2) & "%" Else vVText = MyTokens(MyI2)
                                    MyTemp = SeekSub(MyVariable, vVText)
                                Else
                                    ' Connector tokens "&", "OR" and "AND" produce no condition.
                                    ' They only influence the join chosen below.
                                    If MyTokens(MyI2) = "&" Or UCase(MyTokens(MyI2)) = "OR" Or UCase(MyTokens(MyI2)) = "AND" Then

                                    Else
                                        If InStr(teRes.Text, "%") = 0 Then vVText = "%" & MyTokens(MyI2) & "%" Else vVText = MyTokens(MyI2)
                                        ' The joiner is chosen from the whole input, not per
                                        ' token: any "&" or " AND " makes every join And,
                                        ' otherwise " OR " makes every join Or, otherwise And. For
                                        ' example, "Bern OR Basel" gives (cond(%Bern%) Or
                                        ' cond(%Basel%)), while "a AND b OR c" joins all three
                                        ' with And.
                                        If InStr(teRes.Text, "&") > 0 Or InStr(UCase(teRes.Text), " AND ") > 0 Then
                                            MyTemp = MyTemp & " And " & SeekSub(MyVariable, vVText)
                                        Else
                                            If InStr(UCase(teRes.Text), " OR ") > 0 Then
                                                MyTemp = MyTemp & " Or " & SeekSub(MyVariable, vVText)
                                            Else
                                                MyTemp = MyTemp & " And " & SeekSub(MyVariable, vVText)
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                            ' The parentheses keep an Or chain grouped when the resource case
                            ' appends its Erledigt condition, giving (A Or B) AND (Erledigt=...).
                            MyTemp = "(" & MyTemp & ")"
                        Else ' Ein Wort
                            If InStr(teRes.Text, """") >= 0 Then
                                ' Strips one leading and one trailing double quote, so "neue
                                ' Bibel" in quotes becomes the pattern %neue Bibel%.
                                If Strings.Left(vVText, 1) = """" Then vVText = Mid(vVText, 2)
                                If Strings.Right(vVText, 1) = """" Then vVText = Strings.Left(vVText, Len(vVText) - 1)
                            End If
                            If InStr(vVText, "%") = 0 Then vVText = "%" & vVText & "%"
                            MyTemp = SeekSub(MyVariable, vVText)
                        End If
                        Select Case MyI
                            Case 0
                                ' Only the resource grid is also restricted by the done flag in
                                ' optResErledigt. Book and person conditions are used unchanged.
                                sqlgrResWhere = MyTemp & " AND (Erledigt=" & optResErledigt & ")"
                                sqlgrResFrom = "Ressourcen"
                            Case 1
                                sqlgrBuchWhere = MyTemp
                                sqlgrBuchFrom = "Bücher"
                            Case 2
                                sqlgrPersWhere = MyTemp
                                sqlgrPersFrom = "Personen"
                        End Select
                    Next MyI
                    ' Called once, after all three WHERE parts are set.
                    grFill_optTabMain()
                Case "Art"
                    ' The remaining cases each filter one column with a %text% pattern. Cases with
                    ' only a WHERE line do not fill a grid or change tabs themselves.
                    sqlgrResWhere = "Art LIKE '%" & Replace(teRes.Text, "'", "''") & "%' AND Erledigt=" & optResErledigt
                Case "Ort"
                    sqlgrResWhere = "Ort LIKE '%" & Replace(teRes.Text, "'", "''") & "%'  AND Erledigt=" & optResErledigt
                    ' Sets this case's JaNein flags in the Optionen row for the current rdbName
                    ' before the search result is shown.
                    dbSysDao.Execute("UPDATE Optionen SET grResOrtJaNein = True WHERE rdbName = '" & rDbName & "'")
                Case "Autor"
                    sqlgrResWhere = "Autor LIKE '%" & Replace(teRes.Text, "'", "''") & "%' AND Erledigt=" & optResErledigt
                    dbSysDao.Execute("UPDATE Optionen SET grResAutorJaNein = True WHERE rdbName = '" & rDbName & "'")
                Case "Punkte"
                    sqlgrResWhere = "Punkte LIKE '%" & Replace(teRes.Text, "'", "''") & "%' AND Erledigt=" & optResErledigt
                    dbSysDao.Execute("UPDATE Optionen SET grResPunkteJaNein = True WHERE rdbName = '" & rDbName & "'")
                Case "Ressourcen: Kategorie"
                    sqlgrResWhere = "Kategorie LIKE '%" & Replace(teRes.Text, "'", "''") & "%' AND Erledigt=" & optResErledigt
                    dbSysDao.Execute("UPDATE Optionen SET grResKategorieJaNein = True, grResNrJaNein = True WHERE rdbName = '" & rDbName & "'")
                    ' Category search overrides the stored order and shows only resources: it
                    ' clears the book and person grids, resets the other field sets, selects the
                    ' first tab and refills the resource grid.
                    sqlgrResOrder = "Kategorie, Wert DESC"
                    grBuch.DataSource = Nothing
                    grBuch.Refresh()
                    grPers.DataSource = Nothing
                    grPers.Refresh()
                    ResetBuchFelder()
                    ResetResFelder()
                    tabMain.SelectTab(0)
                    grResFill(True)
                Case "Mail"
                    sqlgrResWhere = "Mail LIKE '%" & Replace(teRes.Text, "'", "''") & "%' AND Erledigt=" & optResErledigt
                    dbSysDao.Execute("UPDATE Optionen SET grResMailJaNein = True, grResNrJaNein = True WHERE rdbName = '" & rDbName & "'")
                Case "Verlag"
                    sqlgrBuchWhere = "Verlag LIKE '%" & Replace(teRes.Text, "'", "''") & "%'"
                Case "Buch: Titel / Untertitel"
                    ' Matches against title and subtitle joined into one string, so a term can hit
                    ' either field.
                    sqlgrBuchWhere = "Titel&Untertitel LIKE '%" & Replace(teRes.Text, "'", "''") & "%'"
                    ' This case and the following Hauptgebiet, Fachgebiet and Ausgeliehen cases
                    ' show only books: they empty the resource and person grids, reset their
                    ' fields, select the second tab and refill the book grid with their own order.
                    sqlgrBuchOrder = "Titel, Untertitel"
                    grRes.DataSource = Nothing
                    grRes.Refresh()
                    grPers.DataSource = Nothing
                    grPers.Refresh()
                    ResetResFelder()
                    ResetPersFelder()
                    tabMain.SelectTab(1)
                    grBuchFill(True)
                Case "Buch: Hauptgebiet"
                    sqlgrBuchWhere = "Hauptgebiet LIKE '%" & Replace(teRes.Text, "'", "''") & "%'"
                    sqlgrBuchOrder = "Hauptgebiet, Fachgebiet"
                    dbSysDao.Execute("UPDATE Optionen SET grBuchHauptgebietJaNein = True, grBuchFachgebietJaNein = True WHERE rdbName = '" & rDbName & "'")
                    grRes.DataSource = Nothing
                    grRes.Refresh()
                    grPers.DataSource = Nothing
                    grPers.Refresh()
                    ResetResFelder()
                    ResetPersFelder()
                    tabMain.SelectTab(1)
                    grBuchFill(True)
                Case "Buch: Fachgebiet"
                    sqlgrBuchWhere = "Fachgebiet LIKE '%" & Replace(teRes.Text, "'", "''") & "%'"
                    sqlgrBuchOrder = "Fachgebiet, Hauptgebiet"
                    dbSysDao.Execute("UPDATE Optionen SET grBuchHauptgebietJaNein = True, grBuchFachgebietJaNein = True WHERE rdbName = '" & rDbName & "'")
                    grRes.DataSource = Nothing
                    grRes.Refresh()
                    grPers.DataSource = Nothing
                    grPers.Refresh()
                    ResetResFelder()
                    ResetPersFelder()
                    tabMain.SelectTab(1)
                    grBuchFill(True)
                Case "BuchNr"
                    sqlgrBuchWhere = "BuchNr LIKE '%" & Replace(teRes.Text, "'", "''") & "%'"
                Case "Erscheinungsjahr"
                    sqlgrBuchWhere = "Jahr LIKE '%" & Replace(teRes.Text, "'", "''") & "%'"
                Case "ISBN"
                    sqlgrBuchWhere = "ISBN LIKE '%" & Replace(teRes.Text, "'", "''") & "%'"
                Case "Gelesen am"
                    sqlgrBuchWhere = "Gelesen LIKE '%" & Replace(teRes.Text, "'", "''") & "%'"
                Case "Buch: Ausgeliehen Person"
                    dbSysDao.Execute("UPDATE Optionen SET grBuchAusgeliehenPersonJaNein = True, grBuchAusgeliehenDateJaNein = True WHERE rdbName = '" & rDbName & "'")
                    sqlgrBuchOrder = "AusgeliehenPerson"
                    sqlgrBuchWhere = "AusgeliehenPerson LIKE '%" & Replace(teRes.Text, "'", "''") & "%'"
                    grRes.DataSource = Nothing
                    grRes.Refresh()
                    grPers.DataSource = Nothing
                    grPers.Refresh()
                    ResetResFelder()
                    ResetPersFelder()
                    tabMain.SelectTab(1)
                    grBuchFill(True)
                Case "Buch: Ausgeliehen Datum/Jahr/Monat"
                    dbSysDao.Execute("UPDATE Optionen SET grBuchAusgeliehenPersonJaNein = True, grBuchAusgeliehenDateJaNein = True WHERE rdbName = '" & rDbName & "'")
                    sqlgrBuchOrder = "AusgeliehenDate DESC"
                    sqlgrBuchWhere = "AusgeliehenDate LIKE '%" & Replace(teRes.Text, "'", "''") & "%'"
                    grRes.DataSource = Nothing
                    grRes.Refresh()
                    grPers.DataSource = Nothing
                    grPers.Refresh()
                    ResetResFelder()
                    ResetPersFelder()
                    tabMain.SelectTab(1)
                    grBuchFill(True)
            End Select
            ' Closes the system database after the Optionen updates and reopens it from
            ' vdbSysPath, so later code works with a newly opened handle.
            dbSysDao.Close()
            dbSysDao = dbEn.OpenDatabase(vdbSysPath)
            SetTabellen()
            ' Stops Enter from also being processed by the text box after the search has run. This
            ' line is not reached when the check above exits early.
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' Returns a parenthesized condition that joins the listed columns with &amp; into one string
    ''' and matches it with LIKE against the pattern. It returns Nothing for an Auswahl other than
    ''' Res, Buch or Pers.
    ''' </summary>
    Private Function SeekSub(ByVal Auswahl As String, ByVal vVText As String)
        Dim vVariable As Object = Nothing
        ' Doubles single quotes so the pattern cannot close the SQL literal early.
        vVText = Replace(vVText, "'", "''")
        Select Case Auswahl
            Case "Res" : vVariable = "(Art&Titel&Notizen&Autor&Ort&Kategorie&Wert&BuchTitel&Punkte&NewDate&WriteDate&DateiLinks&Mail LIKE '" & vVText & "')"
            Case "Buch" : vVariable = "(Titel&Untertitel&Notizen&Autor&Verlag&Hauptgebiet&Fachgebiet&BuchNr&Spezial&Gelesen&AusgeliehenPerson&NewDate&WriteDate&Wertung LIKE '" & vVText & "')"
            Case "Pers" : vVariable = "(Name&Vorname&Vorname2&AnzeigeName&PartnerNachname&GebDate&Jahrgang&Strasse&AdrZusatz&Plz&Ort&Land&Telefon&Handy&Zivilstand&Mail1&" &
                                  "Mail2&Webseite1&SocialMedia1&SocialMedia2&Anrede1&Anrede2&PartnerVorname&PartnerAnrede&Nationalität&KircheFirma&Tätigkeit&" &
                                  "Ausbildung1&BerufStrasse&BerufAdrZusatz&BerufPlz&BerufOrt&BerufLand&BerufTelefon&BerufHandy&BerufMail1&BerufWebseite1&" &
                                  "BerufSocialMedia&BerufAnrede&Weiterbildung1&Weiterbildung2&Weiterbildung3&Weiterbildung4&Ausbildung2&Status&Notizen&NewDate&WriteDate&AnzeigeName2 Like '" &
                                  vVText & "')"
        End Select
        Return vVariable
    End Function

    Private Sub coBib_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles coBib.SelectedIndexChanged
        ' When vKeyCode holds Up (38), Down (40) or Enter (13), this selection change is ignored
        ' once and the code is reset. Moving through the list with the keyboard therefore does not
        ' start a query on every step.
        If vKeyCode = 38 Or vKeyCode = 40 Or vKeyCode = 13 Then
            vKeyCode = 0
            Exit Sub
        End If
        ' Skips the prompt texts and the DataRowView text that appear while the list is being
        ' bound. Otherwise CInt in coBibSub would receive a value that is not numeric.
        If coBib.SelectedIndex >= 0 Then
            If vCancelSub Then Exit Sub
            If coBib.Text = "Bibelstelle wählen / eingeben" Then Exit Sub
            If coBib.Text = "Person wählen / eingeben" Then Exit Sub
            If coBib.Text = "System.Data.DataRowView" Then Exit Sub
            If coBib.SelectedValue.ToString = "System.Data.DataRowView" Then Exit Sub
            coBibSub()
        End If
    End Sub

    Private Sub coBibSub()
        coBib.DroppedDown = False
        If coBib.SelectedIndex >= 0 Then
            sqlFilter = ""
            ' The toggle decides what the combo box lists. When checked, the selected value is a
            ' person id; otherwise it is a passage id.
            If btGrBibChange.Checked = True Then
                vPersId = CInt(coBib.SelectedValue.ToString)
                ' An id of 0 changes nothing.
                If vPersId <> 0 Then
                    rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM Optionen WHERE rdbName = '" & rDbName & "'")
                    sqlgrPersFrom = "Personen"
                    sqlgrPersWhere = "Personen.PersId = " & vPersId
                    ' Falls back to sorting by name and first name when no person order has been
                    ' saved.
                    If IsDBNull(rsSysTemp.Fields("sqlgrPersOrder").Value) Then
                        sqlgrPersOrder = "Name, Vorname"
                    Else
                        sqlgrPersOrder = rsSysTemp.Fields("sqlgrPersOrder").Value
                    End If
                    grPersFill(True)
                    sqlgrResFrom = "Ressourcen, PersResVerw"
                    ' Joins resources through PersResVerw so only resources linked to this person
                    ' appear, still restricted by the done flag.
                    sqlgrResWhere = "(Ressourcen.ResId=PersResVerw.ResId AND PersResVerw.PersId = " & vPersId & ") AND (Erledigt=" & optResErledigt & ")"
                    sqlgrResOrder = rsSysTemp.Fields("sqlgrResOrder").Value
                    grResFill(True)
                    SetTabellen()
                End If
            Else
                ' Passage mode filters both resources and books through their link tables
                ' BibResVerw and BibBuchVerw, using the orders saved in Optionen.
                vBibId = CInt(coBib.SelectedValue.ToString)
                If vBibId <> 0 Then
                    sqlgrResFrom = "Ressourcen, BibResVerw"
                    sqlgrResWhere = "(Ressourcen.ResId=BibResVerw.ResId AND BibResVerw.BibId = " & vBibId & ") AND (Erledigt=" & optResErledigt & ")"
                    rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM Optionen WHERE rdbName = '" & rDbName & "'")
                    sqlgrResOrder = rsSysTemp.Fields("sqlgrResOrder").Value
                    sqlgrBuchFrom = "Bücher, BibBuchVerw"
                    sqlgrBuchWhere = "Bücher.BuchId=BibBuchVerw.BuchId And BibBuchVerw.BibId = " & vBibId
                    sqlgrBuchOrder = rsSysTemp.Fields("sqlgrBuchOrder").Value
                    grResFill(True)
                    grBuchFill(True)
                    CheckFehlendeBib()
                    SetTabellen()
                End If
            End If
        End If
        ' Clears any key code left from navigation, so the next selection change is processed
        ' normally.
        vKeyCode = 0
    End Sub

    Private Sub mnDaLetzteDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnDaLetzteDB.Click
        ' Flips the stored flag in FileOpen row 1 and keeps the menu check mark equal to the value
        ' just written.
        If Not mnDaLetzteDB.Checked Then
            dbSysDao.Execute("UPDATE FileOpen SET LetzteDatenbankJaNein = True WHERE Id = 1")
            mnDaLetzteDB.Checked = True
        Else
            dbSysDao.Execute("UPDATE FileOpen SET LetzteDatenbankJaNein = False WHERE Id = 1")
            mnDaLetzteDB.Checked = False
        End If
        dbSysDao.Close()
        ' Reopens the system database after the write, as the search handler does.
        dbSysDao = dbEn.OpenDatabase(vdbSysPath)
    End Sub

End Class
