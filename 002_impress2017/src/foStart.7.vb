Imports System.Data.OleDb
Imports System.IO

Partial Public Class foStart
   Inherits System.Windows.Forms.Form


   '###Code Res
   Private Sub teResTitel_LostFocus(sender As Object, e As System.EventArgs) Handles teResTitel.LostFocus
      'Prüfen, ob Inhalt von teResTitel geändert hat
      If vNeuRB = False Then
         ' vGotFocus is one field shared by all text boxes. Each box must set it in its own
         ' GotFocus, or this comparison would use another box's content.
         If vGotFocus = teResTitel.Text Then
            'hat nicht geändert, kann auch leer sein, ist aber bereits gespeichert
         Else
            'hat geändert; Änderung speichern
            drvRes.BeginEdit()
            drvRes("Titel") = teResTitel.Text
            drvRes("WriteDate") = Now()
            drvRes.EndEdit()

            'in DataTable updaten
            ResChangeFields()
         End If
      End If
   End Sub

   Private Sub teResTitel_GotFocus(sender As Object, e As System.EventArgs) Handles teResTitel.GotFocus
      vGotFocus = teResTitel.Text
      teResTitel.SelectAll()
   End Sub

   Private Sub teResAblage_GotFocus(sender As Object, e As System.EventArgs) Handles teResAblage.GotFocus
      vGotFocus = teResAblage.Text
      teResAblage.SelectAll()
   End Sub

   Private Sub teResAblage_LostFocus(sender As Object, e As System.EventArgs) Handles teResAblage.LostFocus
      'Prüfen, ob Inhalt von teResAblage geändert hat
      If vNeuRB = False Then
         If vGotFocus = teResAblage.Text Then
            'hat nicht geändert, kann auch leer sein, ist aber bereits gespeichert
         Else
            'hat geändert; Änderung speichern
            drvRes.BeginEdit()
            drvRes("Kategorie") = teResAblage.Text
            drvRes("WriteDate") = Now()
            drvRes.EndEdit()
            'in DataTable updaten
            ResChangeFields()
         End If
      End If

      'falls Inhalt, aber keine Nr, Nr setzen
      If Len(teResAblage.Text) <> 0 And Len(teResAblageNr.Text) = 0 Then
         rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM Optionen WHERE rdbName = '" & rDbName & "'")
         ' Automatic numbering is a per-database option, read from the Optionen row of rDbName.
         If rsSysTemp.Fields("teAblageNrAuto").Value = True Then
            dbDao = dbEn.OpenDatabase(vdbPath)
            ' Sorting ascending and then MoveLast gives the highest Wert in the category. For
            ' example, Wert 3, 7 and 12 give 13 as the next number.
            rsTemp = dbDao.OpenRecordset("SELECT Kategorie, Wert FROM Ressourcen WHERE Kategorie = '" & Replace(teResAblage.Text, "'", "''") & "' ORDER BY Wert ASC")
            With rsTemp
               ' With no resource in this category, EOF and BOF are both true and no number is
               ' set.
               If .EOF And .BOF Then
               Else
                  .MoveLast()
                  ' If the last row has no Wert, no number is set.
                  If IsDBNull(.Fields("Wert").Value) Then
                  Else
                     teResAblageNr.Text = .Fields("Wert").Value + 1
                     If vNeuRB = False Then
                        drvRes.BeginEdit()
                        drvRes("Wert") = CDbl(teResAblageNr.Text)
                        drvRes("WriteDate") = Now()
                        drvRes.EndEdit()
                        'in DataTable updaten
                        ResChangeFields()
                     End If
                  End If
               End If
            End With
            rsTemp.Close()
            dbDao.Close()
         End If
         rsSysTemp.Close()
      End If
   End Sub

   Private Sub teResAblageNr_LostFocus(sender As Object, e As System.EventArgs) Handles teResAblageNr.LostFocus
      'Prüfen, ob Inhalt von teResAblageNr geändert hat
      If vNeuRB = False Then
         If vGotFocus = teResAblageNr.Text Then
            'hat nicht geändert, kann auch leer sein, ist aber bereits gespeichert
         Else
            'hat geändert; Änderung speichern
            drvRes.BeginEdit()
            ' An empty box stores null. Text that is not numeric also stores null, after a
            ' message, and the focus goes back to the box.
            If teResAblageNr.Text = "" Then
               drvRes("Wert") = DBNull.Value
            Else
               If IsNumeric(teResAblageNr.Text) Then
                  drvRes("Wert") = CDbl(teResAblageNr.Text)
               Else
                  MessageBox.Show("Das Textfeld <Wert> muss eine Ganzzahl oder Dezimalzahl beinhalten oder leer sein (z.B. 4 oder 4.5).", "Nicht mögliche Eingabe", MessageBoxButtons.OK, MessageBoxIcon.Information)
                  drvRes("Wert") = DBNull.Value
                  teResAblageNr.Focus()
               End If
            End If
            drvRes("WriteDate") = Now()
            drvRes.EndEdit()
            'in DataTable updaten
            ResChangeFields()
         End If
      End If
   End Sub

   Private Sub teResAblageNr_GotFocus(sender As Object, e As System.EventArgs) Handles teResAblageNr.GotFocus
      'Content speichern um Veränderung festzustellen
      vGotFocus = teResAblageNr.Text
      teResAblageNr.SelectAll()
   End Sub
   '################################

   '###Code Stw/Bib
   Private Sub coResStw_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles coResStw.SelectedIndexChanged
      'Keycode, um zu wissen, ob up oder down gedrückt wurde
      If vKeyCode = 38 Or vKeyCode = 40 Or vKeyCode = 34 Or vKeyCode = 33 Then
         vKeyCode = Nothing
      Else
         '...im Sub wird auch geprüft, ob Text in combobox ist, was oft nothing wäre, um beim Neueintragen von Stw in DB zu speichern
         If coResStw.SelectedIndex >= 0 And vCancelSub = False And (coResStw.Text <> "Stichwort wählen / eingeben" And coResStw.Text <> "System.Data.DataRowView" And IsNothing(coResStw.SelectedValue) = False) Then
            coResStwSub()
         End If
      End If
   End Sub

   Private Sub coResStw_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles coResStw.KeyDown
      'verhindert, dass während Eingabe Einträge gefunden werden, die nochmals gewählt und somit gespeichert würden (dabei wird coResStw.droppedown=True und dann bei coResStw_SelectedIndexChanged wird Sub gestartet
      If coResStw.DropDownStyle = ComboBoxStyle.DropDown Then
         ' Closing the list while typing stops a matching entry from being picked automatically,
         ' which would fire SelectedIndexChanged and save it.
         coResStw.DroppedDown = False
      End If

      If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Next Or e.KeyCode = Keys.Prior Then
         ' Only navigation keys are recorded, so any other key leaves vKeyCode as it was.
         vKeyCode = e.KeyValue 'so kann verhindert werden, dass Sub coResStw gestartet wird (da Keycode oben = 0 ist...)
      End If
      If (e.KeyCode = Keys.Enter And e.Control = True) Then
         'coVollTextFilter start with mit Ctrl
         vCoVollTextFilter = "coResStw"
         vComboBox = CType(sender, ComboBox)
         coVollTextFilter(sender, coResStw.Text)

         e.SuppressKeyPress = True 'verhindert Ton beim Enter drücken (wird bei Ctrl-Enter und Filter erst ab 2 Zeichen aktiviert, vorher gibts Ton)
      ElseIf (e.KeyCode = Keys.Enter And e.Control = False) Then        'Text löschen
         If coResStw.Text <> "Stichwort wählen / eingeben" And coResStw.Text <> "" Then 'löschen
            coResStwSub()
            coResStw.SelectAll()
         End If
         e.SuppressKeyPress = True 'verhindert Ton beim Enter drücken (wird bei Ctrl-Enter und Filter erst ab 2 Zeichen aktiviert, vorher gibts Ton)
      End If
   End Sub

   Private Sub coResBibSub()
      Dim vDummy As Long
      Dim vPer As String

      If btGrBibChange.Checked = True Then
         vDummy = coResBib.SelectedValue
         If Len(coResBib.Text) = 0 Then
            'dieser tritt bei Ctrl-Delete auf (löschen Textinhalt Combo)
            Exit Sub
         End If
         vPer = coResBib.Text
         '###Code
         coResBib.DroppedDown = False
         dbDao = dbEn.OpenDatabase(vdbPath)

         ' SelectedValue is 0 when the typed name matches no list entry, so the person does not
         ' exist yet.
         If vDummy = 0 Then
            If MessageBox.Show("Die Person '" & vPer & "' ist noch nicht erfasst. Möchten Sie diese Person neu erfassen? Nach dem Erfassen können Sie die Person hier auswählen und hinzufügen.", "Hinweis: Nicht erfasste Person", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
               ' Tab index 2 must stay the persons tab, because a new person is created there.
               tabMain.SelectTab(2)
               btPersNeu_Click(Nothing, Nothing)
            End If
            dbDao.Close()
            Exit Sub

         Else


            ' With Gruppe checked, the person is linked to the chosen group (PersStwVerw), not to
            ' the current resource (PersResVerw).
            If chResGruppe.Checked = True Then
               'Gruppen-Routine
               If vStwGrId = 0 Then
                  MessageBox.Show("Mit der unten eingeschalteten Option >Gruppe< ordnen Sie Personen einer Gruppe und nicht dieser Ressource zu. Bitte wählen Sie deshalb zuerst eine Gruppe in der nebenstehenden (links) Auswahlbox. Im Unterschied zu Stichworten, trägt eine Gruppe immer den Zusatz >(gr)<, damit Personen zugeordnet werden können.", "Fehlende Gruppenauswahl", MessageBoxButtons.OK, MessageBoxIcon.Information)
                  dbDao.Close()
                  Exit Sub
               End If
               rsTemp = dbDao.OpenRecordset("SELECT " & optImpAnzeigeName & ", Personen.PersId FROM Personen, PersStwVerw WHERE Personen.PersId=PersStwVerw.PersId And PersStwVerw.StwId = " & vStwGrId & " ORDER BY " & optImpAnzeigeName)
               With rsTemp
                  ' Duplicates are detected by display name, not by PersId. Only when no match is
                  ' found is a link inserted and the list reloaded from the requeried recordset.
                  .FindFirst(optImpAnzeigeName & "= '" & Replace(vPer, "'", "''") & "'")
                  If .NoMatch Then
                     dbDao.Execute("INSERT INTO PersStwVerw (PersId, StwId) VALUES (" & vDummy & ", " & vStwGrId & ")")
                     .Requery()
                     liResBib.Items.Clear()
                     While Not rsTemp.EOF
                        liResBib.Items.Add(rsTemp.Fields(optImpAnzeigeName).Value)
                        rsTemp.MoveNext()
                     End While
                  Else
                  End If
               End With
            Else
               'Personen-Routine
               rsTemp = dbDao.OpenRecordset("SELECT " & optImpAnzeigeName & ", Personen.PersId FROM Personen, PersResVerw WHERE Personen.PersId=PersResVerw.PersId And PersResVerw.ResId = " & vResGridId & " ORDER BY " & optImpAnzeigeName)
               With rsTemp
                  .FindFirst(optImpAnzeigeName & "= '" & Replace(vPer, "'", "''") & "'")
                  If .NoMatch Then
                     dbDao.Execute("INSERT INTO PersResVerw (PersId, ResId) VALUES (" & vDummy & ", " & vResGridId & ")")
                     .Requery()
                     liResBib.Items.Clear()
                     While Not rsTemp.EOF
                        liResBib.Items.Add(rsTemp.Fields(optImpAnzeigeName).Value)
                        rsTemp.MoveNext()
                     End While
                  Else
                  End If
               End With
            End If
         End If
      Else
         '------------------------------------------------
         'ist nicht Gruppe-Rebind; Bibelstelle wird hinzugefügt
         '------------------------------------------------
         '------------------------------------------------
         'Bibelstelle abschreiben
         '------------------------------------------------
         Dim vBibStelle As String
         vDummy = coResBib.SelectedValue
         If Len(coResBib.Text) = 0 Then
            'dieser tritt bei Ctrl-Delete auf (löschen Textinhalt Combo)
            Exit Sub
         End If
         vBibStelle = coResBib.Text

         '###Code
         Dim vBi As Long = 0
         ' A return value of 0 means no passage id was obtained, and then no link is written.
         vBi = coResBib_NeueBibelstelle(vBibStelle)
         'am ende kein warning-Sub, das Daten zur prüfung anzeigt...

         coResBib.DroppedDown = False
         'Link schreiben
         If vBi <> 0 Then
            dbDao = dbEn.OpenDatabase(vdbPath)

            'Link mit Bibelstelle beschreiben
            rsTemp = dbDao.OpenRecordset("SELECT Bibelstelle, Bibelstellen.BibId FROM Bibelstellen,BibResVerw WHERE Bibelstellen.BibId=BibResVerw.BibId And BibResVerw.ResId = " & vResGridId & " ORDER BY Sort")
            With rsTemp
               ' An existing link is detected by the passage text, so the same passage is never
               ' linked twice to one resource.
               .FindFirst("Bibelstelle = '" & Replace(vBibStelle, "'", "''") & "'")
               If .NoMatch Then
                  dbDao.Execute("INSERT INTO BibResVerw  (BibId, ResId) VALUES (" & vBi & ", " & vResGridId & ")")
                  .Requery()
                  liResBib.Items.Clear()
                  While Not rsTemp.EOF
                     liResBib.Items.Add(rsTemp.Fields("Bibelstelle").Value)
                     rsTemp.MoveNext()
                  End While
               Else
               End If
            End With
         End If
      End If
      vKeyCode = Nothing

      dbDao.Close()
   End Sub

   ''' <summary>
   ''' Links the keyword in coResStw to the current resource. A keyword that is not in Stichworte
   ''' yet is saved there first (GrSpeichern).
   ''' </summary>
   Private Sub coResStwSub()
      Dim vStw As String = Trim(coResStw.Text)
      If Len(vStw) = 0 Then Exit Sub
      coResStw.DroppedDown = False
      dbDao = dbEn.OpenDatabase(vdbPath)
      Dim vStwId As Long = GrSpeichern(vStw)
      dbDao.Close()
      If SqlMitWerten(dbConn, "SELECT count(*) FROM StwResVerw WHERE StwId = ? AND ResId = ?", vStwId, vResGridId) = 0 Then
         SqlMitWerten(dbConn, "INSERT INTO StwResVerw (StwId, ResId) VALUES (?, ?)", vStwId, vResGridId)
      End If
      LiResStw_fill()
      vKeyCode = Nothing
   End Sub

   ''' <summary>
   ''' Returns the BibId of the Bible reference vBibStelle. A reference that is not in
   ''' Bibelstellen yet is saved there, with its Sort key (BibelSort), once the user agrees;
   ''' 0 when the user declines.
   ''' </summary>
   Private Function coResBib_NeueBibelstelle(ByVal vBibStelle As String) As Long
      coResBib_NeueBibelstelle = 0
      dbDao = dbEn.OpenDatabase(vdbPath)
      Dim rsBib = dbDao.OpenRecordset("Bibelstellen", Microsoft.Office.Interop.Access.Dao.RecordsetTypeEnum.dbOpenTable)
      With rsBib
         .Index = "Bibelstelle"
         .Seek("=", vBibStelle)
         If Not .NoMatch Then
            coResBib_NeueBibelstelle = .Fields("BibId").Value
         ElseIf MessageBox.Show("Die Bibelstelle <" & vBibStelle & "> ist noch nicht erfasst. Soll sie neu gespeichert werden?", "Neue Bibelstelle", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            .AddNew()
            .Fields("Bibelstelle").Value = vBibStelle
            .Fields("Sort").Value = BibelSort(vBibStelle)
            coResBib_NeueBibelstelle = .Fields("BibId").Value
            .Update()
            SetComboMain(False, True)
            SetComboRes(False, False, True)
            SetComboBuch(False, False, True)
         End If
         .Close()
      End With
      dbDao.Close()
   End Function

   Private Sub grRes_ColumnHeaderMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grRes.ColumnHeaderMouseClick
      Dim vCol As String
      Dim vSortorder As String
      ' The header text is placed directly into the stored ORDER BY clause, so it must equal the
      ' field name.
      vCol = grRes.Columns(e.ColumnIndex).HeaderText
      ' SortOrder 1 is ascending and 2 is descending. With 0 (none), the column is added without a
      ' direction.
      vSortorder = grRes.SortOrder
      If vSortorder = 1 Then
         'aufsteigend
         vCol = vCol & " ASC"
      ElseIf vSortorder = 2 Then
         'absteigend
         vCol = vCol & " DESC"
      End If
      If e.Button = Windows.Forms.MouseButtons.Left And My.Computer.Keyboard.CtrlKeyDown = False Then
         vColumnHeader = vCol
      ElseIf e.Button = Windows.Forms.MouseButtons.Left And My.Computer.Keyboard.CtrlKeyDown = True Then
         ' Ctrl-click adds a column to the stored order, for example "Titel ASC, Kategorie DESC".
         ' A plain click replaces it.
         vColumnHeader = vColumnHeader & ", " & vCol
      End If
      ' sqlgrResOrder gets only the last clicked column, while Optionen stores the whole
      ' vColumnHeader list.
      sqlgrResOrder = vCol


      '-----dr UND dr DbSys UPDATEN
      dbSysDao.Execute("UPDATE Optionen SET sqlgrResOrder = '" & vColumnHeader & "' WHERE rDbname = '" & rDbName & "'")
      dbSysDao.Close()
      ' dbSysDao is reopened because other code here uses it after this handler.
      dbSysDao = dbEn.OpenDatabase(vdbSysPath)
   End Sub

   Private Sub teResNotizen_GotFocus(sender As Object, e As System.EventArgs) Handles teResNotizen.GotFocus
      'Content speichern um Veränderung festzustellen
      vGotFocus = teResNotizen.Text
      teResNotizen.SelectAll()
   End Sub

   Private Sub teResNotizen_LostFocus(sender As Object, e As System.EventArgs) Handles teResNotizen.LostFocus
      'Prüfen, ob Inhalt von teResNotizen geändert hat
      If vNeuRB = False Then
         If vGotFocus = teResNotizen.Text Then
            'hat nicht geändert, kann auch leer sein, ist aber bereits gespeichert
         Else
            'hat geändert; Änderung speichern
            drvRes.BeginEdit()
            drvRes("Notizen") = teResNotizen.Text
            drvRes("WriteDate") = Now()
            drvRes.EndEdit()
            'in DataTable updaten
            ResChangeFields()
         End If
      End If
   End Sub
   '################################

   '###Code ResFiles
   'filepath in DB, DateiLinks in MemoField, Dateiname in TB File
   'datei öffnen: Ctrl-click auf Link oder open file with System.Diagnostics.Process.Start(Path & Filesname (VB.net)
   Private Sub SaveFilesRes(ByVal vDateien)
      Dim vDatei As String
      Dim vPfad As String = Nothing
      Dim vName As String = Nothing
      Dim vDateiDate As String = Nothing
      vDateiDate = DateString

      dbDao = dbEn.OpenDatabase(vdbPath)

      For Each sDatei In vDateien
         'nur für Filesystem, nicht für ResId (Rich datenbanken Code oben)
         vDatei = sDatei
         ' An item that is Nothing ends the loop, so later items are not saved.
         If IsNothing(vDatei) Then
            'default
            Exit For
         End If
         '###Code
         vName = Mid(vDatei, InStrRev(vDatei, "\") + 1)
         vPfad = Strings.Left(vDatei, InStrRev(vDatei, "\"))
         dbDao.Execute("INSERT INTO File (Datei, Pfad, ResId, WriteDate) VALUES ('" & Replace(vName, "'", "''") & "', '" & Replace(vPfad, "'", "''") & "', " & vResGridId & ",'" & vDateiDate & "')")
      Next

      dbDao.Close()
      ' After the files are inserted, the DateiLinks text of the resource is rebuilt.
      SaveFileDateiLinks()
   End Sub

   '###Code Filelinks
   Private Sub SaveFileDateiLinks()
      Dim Dummy As String = Nothing
      Dim vPfad1 As String = Nothing
      Dim vName1 As String = Nothing
      'enthält Dummy = C:\Test\DocXYZ.doc" ohne http...
      'vPfad1 = Pfad für Dummy ohne datei (für Ctrl -Doppelklick
      '###Code
      '#####SUB 2
      'prüft und schreibt Temp.Files (Dummy-Link) um in AdrFiles und meldet verschiedene Pfade.
      Dummy = LiResDateiPfad_fill(vPfad1)


      'Anführungszeichen und erstes Komma (von Optionen direkt eingefügt im EnProg) in Dummy entfernen
      Dummy = Mid(Dummy, 3)
      ' DateiLinks is cut to at most 255 characters, so a long list of links is stored incomplete.
      If Len(Dummy) > 255 Then
         Dummy = Strings.Left(Dummy, 255)
      End If

      drvRes.BeginEdit()
      If Len(Dummy) Then
         'enthält DateiLinks
         drvRes("DateiLinks") = Dummy
      Else
         'zurücksetzen (=leeren)
         drvRes("DateiLinks") = ""
      End If
      drvRes("WriteDate") = Now()
      drvRes.EndEdit()
      'in DataTable updaten
      ResChangeFields()
   End Sub
   '################################

   '###Code AdrHpgHist
   Public Sub ResChangeFields()
      'andernfalls fügt er bei neuem call erneut den letzten eintrag ein
      Dim dtResChanges As DataTable = dtRes.GetChanges()
      ' GetChanges returns Nothing when no row has changed, and then the database is not touched.
      If Not dtResChanges Is Nothing Then
         Try
            'öffnen
            If dbConn.State = ConnectionState.Closed Then dbConn.Open()
            daRes.Update(dtResChanges)  'Aktualisiert Datenbank
            ' AcceptChanges must follow a successful Update. Otherwise the same rows stay marked
            ' as changed and are sent again on the next call.
            dtRes.AcceptChanges()  'entfernt Markierungen, dass Record bearbeitet wird (sonst wird immer update aufgerufen) --->wichtig!
            'schliessen
            dbConn.Close()
         Catch ex As Exception
            MessageBox.Show("Fehlermeldung: " & ex.Message & zs & "Unter Umständen wurde die Ressource oder Teile daraus trotzdem gespeichert. Falls das häufiger vorkommt, können Sie einen ScreenShot an support.example senden. Tipp: Kopieren Sie den Text mit CTRL-C, starten Sie impress neu und fügen Sie den Text in der Ressource neu ein.", "Eventueller Speicherfehler", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' On failure, the unsaved edits are discarded in memory, so the table shows the last
            ' accepted state again.
            dtRes.RejectChanges()  'entfernt Änderungen im Datatable...
            'schliessen
            If dbConn.State = ConnectionState.Open Then dbConn.Close()
         End Try
      End If
   End Sub

   Public Sub PersChangeFields()
      'andernfalls fügt er bei neuem call erneut den letzten eintrag ein
      Dim dtPersChanges As DataTable = dtPers.GetChanges()
      If Not dtPersChanges Is Nothing Then
         Try
            'öffnen
            If dbConn.State = ConnectionState.Closed Then dbConn.Open()
            daPers.Update(dtPersChanges)  'Aktualisiert Datenbank
            dtPers.AcceptChanges()  'entfernt Markierungen, dass Record bearbeitet wird (sonst wird immer update aufgerufen) --->wichtig!
            'schliessen
            dbConn.Close()
         Catch ex As Exception
            MessageBox.Show("Fehlermeldung: " & ex.Message & zs & "Unter Umständen wurde die Person oder Teile daraus trotzdem gespeichert. Falls das häufiger vorkommt, können Sie einen ScreenShot an support.example senden.  Tipp: Kopieren Sie den Text mit CTRL-C, starten Sie impress neu und fügen Sie den Text in der Person neu ein.", "Eventueller Speicherfehler", MessageBoxButtons.OK, MessageBoxIcon.Information)
            dtPers.RejectChanges()  'entfernt Änderungen im Datatable...
            'schliessen
            If dbConn.State = ConnectionState.Open Then dbConn.Close()
         End Try

      End If
   End Sub
   '################################

   '###Code internet
   Private Sub btResLinkNeu_Click(sender As System.Object, e As System.EventArgs) Handles btResLinkNeu.Click
      ' This flag marks the next link entered as new rather than as a change to the selected one.
      vResInternetLinkNeu = True
      teResLink.Text = ""
      teResLink.Enabled = True
      teResLinkNotiz.Text = ""
      ' The note stays disabled until a link exists to attach it to.
      teResLinkNotiz.Enabled = False
      liResLinks.Enabled = True

      teResLink.Focus()
   End Sub

   Private Sub teResLink_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles teResLink.MouseDoubleClick
      'öffne Echo-Link im Explorer
      If teResLink.Text <> "" Then
         Process.Start(teResLink.Text, "new") 'new: neues Fenster, aber kein neues Tab
      End If
   End Sub

   Private Sub liResLinks_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles liResLinks.MouseDoubleClick
      'öffne Echo-Link im Explorer
      Process.Start(liResLinks.SelectedItems.Item(0).Text, "new") 'new: neues Fenster, aber kein neues Tab
   End Sub
   '################################

   '###Code Promise Change Resize
   Private Sub liResLinks_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles liResLinks.MouseClick
      '-----wenn nicht die Neueintragung im GUI ausgelöst wurde, ist es ein Update
      teResLink.Enabled = True
      teResLinkNotiz.Enabled = True
      ' This needs a selected item. The text holds the URL, subitem 1 the note and subitem 2 the
      ' link id, so the column order of liResLinks must not change.
      teResLink.Text = liResLinks.SelectedItems.Item(0).Text
      teResLinkNotiz.Text = liResLinks.SelectedItems.Item(0).SubItems(1).Text
      vResInternetId = CInt(liResLinks.SelectedItems.Item(0).SubItems(2).Text)
   End Sub
   '################################

End Class
