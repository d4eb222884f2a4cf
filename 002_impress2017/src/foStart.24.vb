' Event handlers and helpers of the start form that edit a person's keyword groups, manage
' versions of resources, copy field text to the clipboard and attach files to books. Most database
' routines open the shared DAO database dbDao from dbEn at vdbPath, run SQL built from the current
' grid ids (vPersGridId, vResGridId, vBuchGridId) and close it again before returning. Resource
' versions share one VersionId, are numbered by VersionNr, and the Anzeigen flag marks the one
' version the grid shows. File paths from the open dialog, the clipboard or drag and drop all end
' in SaveFilesBuch, which inserts FileBuch rows and then SaveFileDateiLinksBuch writes the
' refreshed file list into the eBooks field of drvBuch.
Imports Microsoft.Office.Interop.Access.Dao

Partial Public Class foStart
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes the link between the person in the grid (vPersGridId) and the first keyword selected
    ''' in liPersGruppe, then rebuilds that list from the database.
    ''' </summary>
    Private Sub liPersGrDel()
        ' Löschen eines Stichwortes

        ' Variablen deklarieren
        Dim vStichwort As String        ' Anzuzeigendes Stichwort
        Dim vStwId As Long              ' Stichwortpositions
        ' Variablen belegen

        Try
            ' With no item selected, SelectedItems(0) throws, and the Catch block below turns that
            ' case into a hint to the user.
            vStichwort = liPersGruppe.SelectedItems(0)
            ' If Seek finds no matching keyword, vStwId stays 0, so the DELETE below runs with
            ' StwId = 0.
            vStwId = 0

            ' RecordSets öffnen
            dbDao = dbEn.OpenDatabase(vdbPath)      ' Datenbank wird geöffnet.

            ' StwId verläßlich bestimmen und bereitstellen
            rsSysTemp = dbDao.OpenRecordset("Stichworte", RecordsetTypeEnum.dbOpenTable)
            ' Seek works only on a table-type recordset with an index set first; it looks for an
            ' exact match on the Stichwort index and sets NoMatch when there is none.
            With rsSysTemp
                .Index = "Stichwort"
                .Seek("=", vStichwort)
                If Not .NoMatch Then vStwId = .Fields("StwId").Value
            End With
            rsSysTemp.Close()

            ' Bezug aus Querytabelle PersStwVerw löschen
            dbDao.Execute("DELETE FROM PersStwVerw WHERE StwId = " & vStwId & " AND PersId = " & vPersGridId & "")

            ' Zum Schluss das geöffnete Stichwortrecordset in gr einfügen
            rsTemp = dbDao.OpenRecordset("SELECT Stichwort, Stichworte.StwId FROM Stichworte, PersStwVerw WHERE Stichworte.StwId=PersStwVerw.StwId And PersStwVerw.PersId = " & vPersGridId & " ORDER BY Stichwort")
            ' The list is refilled from a join of Stichworte and PersStwVerw for this person,
            ' sorted by keyword, so it shows the state after the delete.
            With liPersGruppe
                .Items.Clear()
                Do Until rsTemp.EOF = True
                    liPersGruppe.Items.Add(rsTemp.Fields("Stichwort").Value)
                    rsTemp.MoveNext()
                Loop
            End With
            rsTemp.Close()

            dbDao.Close()   ' Datenbank wird geschlossen

        Catch ex As Exception
            ' The message text is compared with the German wording of the index-out-of-range
            ' exception, which is what an empty selection raises.
            If ex.Message = "Der Index war außerhalb des Arraybereichs." Then
                MessageBox.Show("Bitte wählen Sie exakt das Stichwort aus, welches Sie löschen wollen.", "Fehler beim Löschen des Stichwortes", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Try
            End If
            MsgBox(ex.Message, vbExclamation, Text)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the checkbox state in optResVersion, enables the "+" version button only while it is
    ''' checked and reloads the resource grid.
    ''' </summary>
    Private Sub chResVersionen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chResVersionen.Click
        optResVersion = chResVersionen.Checked
        btResVersionNeu.Enabled = chResVersionen.Checked
        grResFill(True)
    End Sub

    Private Sub liResVersionen_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles liResVersionen.MouseClick
        ' SubItems(3) of a version entry holds its ResId; the double-click handler reads the same
        ' column.
        Dim vNewVersionId As Integer = Val(liResVersionen.SelectedItems(0).SubItems(3).Text)
    End Sub

    ''' <summary>
    ''' "+" at Versionen: the current resource is kept as a version and a further version of it is
    ''' added, a copy with the same VersionId and the next VersionNr whose Ort, Datum, Punkte,
    ''' Kategorie and Wert the user then fills in; its links are copied. The new version is shown.
    ''' </summary>
    Private Sub btResVersionNeu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btResVersionNeu.Click
        ' Nothing happens when no resource is selected or while vNeuRB is set.
        If vResGridId = 0 Or vNeuRB Then Exit Sub
        Dim vAltResId As Integer = vResGridId
        ' Appending "" turns a Null result into an empty string, so Val gives 0 for a resource
        ' that has no version group yet.
        Dim vVersionId As Integer = Val(SqlMitWerten(dbConn, "SELECT VersionId FROM Ressourcen WHERE ResId = ?", vAltResId) & "")
        ' A resource without a group starts a new one: its VersionId becomes the highest VersionId
        ' in use plus one and its VersionNr becomes 1. For example, a highest VersionId of 7 gives
        ' 8.
        If vVersionId = 0 Then
            vVersionId = Val(SqlMitWerten(dbConn, "SELECT Max(VersionId) FROM Ressourcen") & "") + 1
            SqlMitWerten(dbConn, "UPDATE Ressourcen SET VersionId = ?, VersionNr = 1 WHERE ResId = ?", vVersionId, vAltResId)
        End If
        ' The next number follows the highest VersionNr in the group; with versions 1 and 2
        ' present, the new one gets 3.
        Dim vVersionNr As Integer = Val(SqlMitWerten(dbConn, "SELECT Max(VersionNr) FROM Ressourcen WHERE VersionId = ?", vVersionId) & "") + 1

        ' These fields are cleared on the panel before SaveNewRes is called with the group id and
        ' the new number.
        coResOrt.Text = ""
        teResDatum.Text = ""
        teResWert.Text = ""
        teResAblage.Text = ""
        teResAblageNr.Text = ""
        SaveNewRes(vVersionId, vVersionNr)

        ' vResGridId is used here as the id of the new record, which is why the old id was kept in
        ' vAltResId. Every other version of the group gets Anzeigen = False, so only the new one
        ' stays visible.
        SqlMitWerten(dbConn, "UPDATE Ressourcen SET Anzeigen = False WHERE VersionId = ? AND ResId <> ?", vVersionId, vResGridId)
        ' A separate DAO database object is opened just to copy the links from the old resource to
        ' the new one, and it is closed right after.
        Dim db As Database = dbEn.OpenDatabase(vdbPath)
        SaveResStwBibFileWeb(vAltResId, vResGridId, db)
        db.Close()
        grRes_ClickAction()
    End Sub

    ''' <summary>
    ''' Double click on a version: it becomes the version that the grid and the panel show.
    ''' </summary>
    Private Sub liResVersionen_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles liResVersionen.MouseDoubleClick
        ' Exits when no version is selected or while vNeuRB is set.
        If liResVersionen.SelectedItems.Count = 0 Or vNeuRB Then Exit Sub
        Dim vResId As Integer = Val(liResVersionen.SelectedItems(0).SubItems(3).Text)
        Dim vVersionId As Integer = Val(SqlMitWerten(dbConn, "SELECT VersionId FROM Ressourcen WHERE ResId = ?", vResId) & "")
        ' First every version of the group is hidden, then only the chosen ResId is shown. Doing
        ' it in this order leaves exactly one version of the group with Anzeigen = True.
        SqlMitWerten(dbConn, "UPDATE Ressourcen SET Anzeigen = False WHERE VersionId = ?", vVersionId)
        SqlMitWerten(dbConn, "UPDATE Ressourcen SET Anzeigen = True WHERE ResId = ?", vResId)

        sqlgrResFrom = "Ressourcen"
        ' The grid filter matches only this ResId together with the current optResErledigt value,
        ' so the grid holds at most this one row, which is then selected and loaded into the
        ' panel.
        sqlgrResWhere = "Ressourcen.ResId= " & vResId & " AND Erledigt=" & optResErledigt
        grResFill(False)
        grRes.Rows(0).Selected = True
        grRes_ClickAction()
    End Sub

    Private Sub grRes_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grRes.MouseClick
        ' Only a right click runs GridClick; left clicks are handled elsewhere.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then GridClick()
    End Sub

    Private Sub laBuchGelesen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles laBuchGelesen.Click
        ' Liste mit allen gelesenen Büchern
        sqlgrBuchFrom = "Bücher"
        ' Single quotes are doubled so the text fits inside the SQL string literal; for example,
        ' O'Neil becomes O''Neil.
        sqlgrBuchWhere = "Gelesen='" & Replace(coBuchGelesen.Text, "'", "''") & "'"
        sqlgrBuchOrder = "Titel, Untertitel"
        grBuchFill(True)
    End Sub

    ''' <summary>
    ''' An Alt+left click on the notes box calls teResNotizenSub.
    ''' </summary>
    Private Sub teResNotizen_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles teResNotizen.MouseClick
        ' Über diese Ereignisprozedur verändert impress die textbox Teresnotizen von einer Container- zur AutoScroll-Textbox.
        If e.Button = System.Windows.Forms.MouseButtons.Left And My.Computer.Keyboard.AltKeyDown = True Then teResNotizenSub()
    End Sub

    Private Sub laResBuchTitel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles laResBuchTitel.Click
        ' Gehe zu Buch von Buchreferenz

        If coResBuchTitel.Text = "" Then Exit Sub ' Ohne Buchreferenz abbrechen

        ' Index 1 is the Bücher tab, as the comment says; the book title is then entered as a
        ' full-text search on that tab.
        tabMain.SelectTab(1)  ' tab Bücher wird geöffnet.

        ' Buchtitel von Reverenz in volltextsuche eintragen
        coRes.Text = "Volltextsuche"
        teRes.Text = Me.coResBuchTitel.Text
        teRes.Select()
        ' Sending Enter to the focused teRes acts like a user keystroke, so teRes's own key
        ' handling starts the search.
        SendKeys.Send("{ENTER}")

    End Sub

    Private Sub mnBeaVolltext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnBeaVolltext.Click
        ' Menu Beariffen wechselt auf Volltextsuche

        coRes.Focus()               ' Combo auf Volltextsuche stellen
        coRes.Text = "Volltextsuche"
        teRes.Focus()
        teRes.SelectAll()           ' Suchtext wird markiert 
    End Sub

    Private Sub ResWebBrowser_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles ResWebBrowser.DocumentCompleted
    End Sub

    Private Sub mnBeaKopie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnBeaKopie.Click
        ' Markierten Textinhalt kopieren

        Dim i As String = ""

        ' The case is chosen by the TabIndex of the selected tab page. For any other tab, i stays
        ' empty.
        Select Case tabMain.SelectedTab.TabIndex
            Case 0                          ' Textkopie der Fundstelle
                ' Resource fields are joined with " / ", book fields with "; " and ", ", and
                ' person fields as name, street, postcode and town, then mobile number.
                i = teResTitel.Text & " / " & coResArt.Text & " / " & coResOrt.Text & " / " & teResDatum.Text & " / " & teResNotizen.Text
            Case 1                          ' Textkopie der Buches
                i = coBuchAutor.Text & "; " & teBuchTitel.Text & ", " & teBuchUnterTitel.Text & "; " & coBuchVerlag.Text & "; " & teBuchJahr.Text
            Case 2                          ' Textkopie der Person
                i = teVorname1.Text & " " & teName.Text & ", " & teStrasse.Text & ", " & tePlz.Text & " " & teOrt.Text & ", " & teHandy.Text
        End Select
        Clipboard.SetText(i)
    End Sub

    ''' <summary>
    ''' Deletes every person selected in grPers after the user confirms with the shown count.
    ''' </summary>
    Private Sub conPersRowDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conPersRowDel.Click
        Dim vPersGridSelected() As Integer
        Dim fl As Integer = 0

        With grPers
            Dim vRowIndexList As New List(Of Integer)()
            Try
                ' Collects the PersId of each selected row into an array that grows by one with
                ' ReDim Preserve; fl ends up as the number of selected rows.
                For lv As Integer = 0 To .RowCount - 1
                    If .Rows(lv).Selected Then
                        ReDim Preserve vPersGridSelected(fl)
                        vPersGridSelected(fl) = (.Rows(lv).Cells("PersId").Value)
                        fl = fl + 1
                    End If
                Next
                If MessageBox.Show(fl & " Personen sind zur Löschung markiert. Soll impress die Personen löschen? Der Prozess kann nicht rückgängig gemacht werden.", "Warnung vor Löschung", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                    For lv As Integer = 0 To fl - 1
                        ' Each collected PersId is passed to grPersCellMouseClickSub with False.
                        grPersCellMouseClickSub(vPersGridSelected(lv), False)
                    Next
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End With
    End Sub

    Private Sub conPersNeuGruppe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conPersNeuGruppe.Click
        ' Prozess wird dadurch ausgelöst, dass der Anwender mehrere Personen markiert, im Kontextmenü den Befehl <Gruppe zuweisen> wählt und dann über 
        ' ein InputBox einen neuen Gruppennamen zufügt. impress ordnet alle markierten Personen der Gruppe zu.

        Dim vPrompt As String
        Dim vResp As String
        Dim vStichwort As String
        Dim vStwId As Long
        Dim vPersId As String

        vPrompt = "Gruppennamen"
        vResp = InputBox(vPrompt, "Neuer Gruppennamen für markierte Personen eingeben", vPrompt, Left + 150, Top + 250)     ' Position der Box 150, 250 twips kapp unter start
        ' Leaving the default prompt unchanged, clearing the box or pressing Cancel (which returns
        ' "") ends the process.
        If vResp = "Gruppennamen" Or vResp = "" Then
            MessageBox.Show("Der Prozess wird abgebrochen.", "Fehlender Gruppennamen", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        dbDao = dbEn.OpenDatabase(vdbPath)    ' Datenbank wird geöffnet.
        vStichwort = Nothing
        ' Group keywords carry the suffix " (gr)", which is added only if the input does not
        ' already contain it; "Chor" becomes "Chor (gr)".
        If InStr(vResp, "(gr)") = 0 Then
            vStichwort = vResp & " (gr)"
        Else
            vStichwort = vResp
        End If
        vStwId = 0

        ' vstwId neues Stichwort eintragen (ruft Prozedur GrSpeichern mit dem Parameter <Neuen Eintrag nur an erster Stelle> auf)
        vStwId = GrSpeichern(vStichwort)

        'TEST Alle ausgewählten Personen auflisten.
        Dim vPersGridSelected() As Integer
        Dim fl As Integer = 0

        With grPers
            Dim vRowIndexList As New List(Of Integer)()
            Try
                ' Collects the selected PersIds in the same way as the delete handler.
                For lv As Integer = 0 To .RowCount - 1
                    If .Rows(lv).Selected Then
                        ReDim Preserve vPersGridSelected(fl)
                        vPersGridSelected(fl) = (.Rows(lv).Cells("PersId").Value)
                        fl = fl + 1
                    End If
                Next
                Me.Cursor = System.Windows.Forms.Cursors.Default
                ' If the user answers No, the database is closed before leaving.
                If MessageBox.Show(fl & " Personen sind markiert, um der Gruppe zugeordnet <" & vStichwort & "> zu werden. Soll impress den Prozess ausführen?", "Personen Gruppe zuordnen", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then
                    dbDao.Close()
                    Exit Sub
                End If
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                For lv As Integer = 0 To UBound(vPersGridSelected)
                    vPersId = (vPersGridSelected(lv))
                    ' For each person, the keywords already linked are loaded and FindFirst
                    ' searches them for the group name. The link row is inserted only when NoMatch
                    ' is True, so running this twice adds no duplicate links.
                    rsTemp = dbDao.OpenRecordset("SELECT Stichwort, Stichworte.StwId FROM Stichworte, PersStwVerw WHERE Stichworte.StwId=PersStwVerw.StwId And PersStwVerw.PersId = " & vPersId & " ORDER BY Stichwort")
                    With rsTemp
                        .FindFirst("Stichwort = '" & Replace(vStichwort, "'", "''") & "'")  ' Wenn der Text gefunden wird, dann .NoMatch = False, wenn nicht, dann True
                        If .NoMatch = True Then
                            dbDao.Execute("INSERT INTO PersStwVerw (StwId, PersId) VALUES (" & vStwId & ", " & vPersId & ")")
                            .Requery()
                        End If
                        .Close()
                    End With
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End With
        'Ende TEST

        dbDao.Close()

        vKeyCode = 0

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub liResDateiPfad_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles liResDateiPfad.SelectedIndexChanged

    End Sub

    Private Sub grRes_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grRes.CellContentClick

    End Sub
    ''' <summary>
    ''' Reloads the combo box contents of the book, resource, person and main areas, with only the
    ''' first flag set in most of the calls.
    ''' </summary>
    Private Sub btComboRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btComboRefresh.Click
        ' Kombis reinit

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        SetComboBuch(True, False, False, False, False, False, False, False, False)
        SetComboRes(True, False, False, False, False, False, False)
        SetComboPers(True, False)
        SetComboMain(True, True)

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub coRes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles coRes.Click

    End Sub

    ''' <summary>
    ''' When the box is focused, a double click moves the caret to the end of its text.
    ''' </summary>
    Private Sub teRes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles teRes.DoubleClick
        ' positoniert beim doppelklick den Cursor in teRes auf das Ende des Inhalts 

        If teRes.Selected = True Then teRes.SelectionStart = Len(teRes.Text)
    End Sub

    Private Sub ConPersgrPers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConPersgrPers.Click
        ' Pers grid
    End Sub

    Private Sub btBuchDateiNeu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btBuchDateiNeu.MouseDown
        ' Datei in Where Verzeichnis speichern
        ' OpenFileDialog; Der ausgewählte Dateityp im filter wird im lastDir gespeichert : (*.pdf)|*.pdf
        ' Der vorher benutzte Dateityp wird bei Aufruf automatisch gesetzt

        ' MultiSelect in Schalter

        Try
            With Me.OpenFileDialog
                ' e is Nothing when the menu handler ConBuchFileLoadHd calls this method, and the
                ' dialog then starts in optLastDir.
                If IsNothing(e) Then
                    .InitialDirectory = optLastDir
                Else
                    ' Ctrl+left click starts the dialog in a shell namespace folder given by its
                    ' CLSID instead of optLastDir.
                    If e.Button = System.Windows.Forms.MouseButtons.Left And My.Computer.Keyboard.CtrlKeyDown = True Then
                        .InitialDirectory = "shell:::{22877a6d-37a1-461a-91b0-dbda5aaebc99}"
                    Else
                        .InitialDirectory = optLastDir
                    End If
                End If
                .AddExtension = True
                .CheckFileExists = True
                .CheckPathExists = True
                .DereferenceLinks = True
                .ValidateNames = True
                .Title = "Buch als Datei in Bibliothek aufnehmen (mehrere möglich)"
                .Filter = "Alle Dateien (*.*)|*.*|Microsoft Word (*.doc;*.docx)|*.doc;*.docx|Adobe Acrobat Reader (*.pdf)|*.pdf|e-Books (*.EPUB;*.TXT;*.BBeB;*.PDB)|*.EPUB;*.TXT;*.BBeB;*.PDB"
                .Multiselect = True
                .FileName = ""
                ' All chosen paths go to SaveFilesBuch. optLastDir becomes the folder of FileName
                ' (the first selected file) plus a trailing backslash, and the next call starts
                ' there.
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    SaveFilesBuch(.FileNames)
                    optLastDir = System.IO.Path.GetDirectoryName(OpenFileDialog.FileName) & "\"
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message & zs & ex.Source, vbExclamation, Text)
        End Try
    End Sub

    ''' <summary>
    ''' vDateien is untyped, so string arrays as well as a StringCollection from the clipboard can
    ''' be passed in. Each path becomes one FileBuch row linked to vBuchGridId.
    ''' </summary>
    Private Sub SaveFilesBuch(ByVal vDateien)
        ' Aufnahme von Datei oder mehreren Dateien in die Dokumentenbibliothek

        Dim vFilePath As String = Nothing
        Dim vFileName As String = Nothing
        Dim vFileVonDatei As String
        ' DateString gives the current date as text, and every file of one call gets the same
        ' WriteDate.
        Dim vFileWriteDate As String = DateString

        dbDao = dbEn.OpenDatabase(vdbPath)
        For Each vFileVonDatei In vDateien
            ' A Nothing entry ends the loop, and the files after it are not recorded.
            If IsNothing(vFileVonDatei) Then Exit For
            ' The path is split at its last backslash: "C:\Bib\a.pdf" gives Datei "a.pdf" and Pfad
            ' "C:\Bib\".
            vFileName = Mid(vFileVonDatei, InStrRev(vFileVonDatei, "\") + 1)
            vFilePath = Strings.Left(vFileVonDatei, InStrRev(vFileVonDatei, "\"))
            dbDao.Execute("INSERT INTO FileBuch (Datei, Pfad, BuchId, WriteDate) VALUES ('" & Replace(vFileName, "'", "''") & "', '" & Replace(vFilePath, "'", "''") & "', " & vBuchGridId & ",'" & vFileWriteDate & "')")
        Next
        dbDao.Close()
        ' After the inserts, the book's eBooks field is rebuilt from the file list.
        SaveFileDateiLinksBuch()
    End Sub

    Private Sub SaveFileDateiLinksBuch()
        ' Neueste Datei nach links (Datei und eBooks)

        Dim vTempFiles As String = Nothing
        Dim vTempFileLinks As String = Nothing
        ' LiBuchDateiPfad_fill returns the file list as one string; Mid(…, 3) drops its first two
        ' characters.
        vTempFiles = LiBuchDateiPfad_fill(vTempFileLinks)
        vTempFiles = Mid(vTempFiles, 3)

        ' The stored text is cut to at most 255 characters.
        If Len(vTempFiles) > 255 Then vTempFiles = Strings.Left(vTempFiles, 255)

        ' BeginEdit and EndEdit commit eBooks and WriteDate on the current book row together,
        ' before BuchChangeFields runs.
        drvBuch.BeginEdit()
        ' A non-zero length counts as True here; an empty list stores "".
        If Len(vTempFiles) Then
            drvBuch("eBooks") = vTempFiles
        Else
            drvBuch("eBooks") = ""
        End If
        drvBuch("WriteDate") = Now
        drvBuch.EndEdit()

        BuchChangeFields()
    End Sub

    Private Sub ConBuchFileStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConBuchFileStart.Click
        FileOpenSeek("Buch")
    End Sub

    Private Sub conBuchFileLoadClipboard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConBuchFileLoadClipboard.Click
        ' Buchdateien vom Clipboard aufnehmen

        If Clipboard.ContainsFileDropList Then
            ' The files on the clipboard are recorded in place, without being copied.
            Dim vcol As System.Collections.Specialized.StringCollection = Clipboard.GetFileDropList()
            SaveFilesBuch(vcol)
        End If
    End Sub

    Private Sub conBuchFileFromClipboard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConBuchFileFromClipboard.Click
        ' Dateien vom clipboard laden, Dateien in Standarpfad speichern und aufnehmen.

        Dim vcol As System.Collections.Specialized.StringCollection
        Dim vStrings() As String = Nothing
        Dim i As String
        Dim vNewFileName As String = Nothing
        Dim vFileWriteDate As String = DateString
        Dim vOrdnerWord As String

        If Clipboard.ContainsFileDropList Then
            vcol = Clipboard.GetFileDropList()
            ' The target folder is read from the Optionen row of the current rDbName in the system
            ' database. A backslash is appended, so a stored value of c:\ turns into the c:\\ that
            ' the check below rejects.
            rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM Optionen WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
            vOrdnerWord = rsSysTemp.Fields("optOrdnerWord").Value & "\"
            rsSysTemp.Close()

            If vOrdnerWord = "c:\\" Then
                MessageBox.Show("Unter Einstellungen Ordner ist kein Pfad angegeben. impress kann die Datei nur speichern, wenn Sie einen Speicherort angeben.", "Fehlender Ordner für Datenablage", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim vFileCounter As Integer = 0
            For Each i In vcol
                If IsNothing(i) Then Exit For
                ' Each copy gets the name <folder>\<yyyy-MM-dd of today>_<original file name>.
                vNewFileName = vOrdnerWord & Format(Today, "yyyy-MM-dd") & "_" & System.IO.Path.GetFileName(i)
                If System.IO.File.Exists(vNewFileName) Then
                    ' Answering No stops the loop, but the files already copied in this run are
                    ' still recorded before the method exits.
                    If MessageBox.Show("Die Datei <" & vNewFileName & "> ist schon vorhanden. Soll impress der Datei einen erweiterten Namen geben?" & zs & "Mit <Nein> wird der Vorgang abgebrochen.", "impress gibt der Datei einen erweiterten Namen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        If vFileCounter > 0 Then SaveFilesBuch(vStrings)
                        Exit Sub
                    End If
                    ' On a name clash, the value of ZufallsZahl is put between the date and the
                    ' original name.
                    vNewFileName = vOrdnerWord & Format(Today, "yyyy-MM-dd") & "_" & ZufallsZahl() & "_" & System.IO.Path.GetFileName(i)
                End If
                FileCopy(i, vNewFileName)
                ReDim Preserve vStrings(vFileCounter)
                vStrings(vFileCounter) = vNewFileName
                vFileCounter = vFileCounter + 1
            Next
            SaveFilesBuch(vStrings)
        End If
    End Sub

    Private Sub conBuchFileCopyClipboard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConBuchFileToClipboard.Click
        ' Dateien ins clipboard copieren.
        ' .Text is more important than .SubItems("File").Text as item.Text is set to main column

        If liBuchDateiPfad.SelectedItems.Count = 0 Then Exit Sub
        ' Text holds the file name and SubItems(1) its folder; the two are joined directly, so the
        ' folder is expected to end with a separator.
        Dim vFile As String = liBuchDateiPfad.SelectedItems(0).Text
        Dim vPath As String = liBuchDateiPfad.SelectedItems(0).SubItems(1).Text
        If System.IO.File.Exists(vPath & vFile) Then
            Dim vFiles As List(Of String) = New List(Of String)
            vFiles.Add(vPath & vFile)
            Dim d As DataObject
            ' A FileDrop data object lets the file itself be pasted, for example in Explorer,
            ' rather than its path as text.
            d = New DataObject(DataFormats.FileDrop, vFiles.ToArray())
            Clipboard.SetDataObject(d)
        Else
            MessageBox.Show("Die Datei kann nicht gefunden werden. Mit Doppelklick auf die Datei kann nach ihr gesucht werden.", "Fehlende eBook-Datei", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Shows the copy cursor for dropped file paths and for FileGroupDescriptor data, but the drop
    ''' handler below records only FileDrop data.
    ''' </summary>
    Private Sub liBuchDateiPfad_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles liBuchDateiPfad.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
            e.Effect = DragDropEffects.Copy
        ElseIf e.Data.GetDataPresent("FileGroupDescriptor") = True Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub liBuchDateiPfad_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles liBuchDateiPfad.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim vFileName() As String
            vFileName = e.Data.GetData(DataFormats.FileDrop)
            ' Dropped paths are recorded the same way as files picked in the dialog.
            SaveFilesBuch(vFileName)
        End If
    End Sub

    Private Sub ConBuchFileLoadHd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConBuchFileLoadHd.Click
        btBuchDateiNeu_MouseDown(Nothing, Nothing)
    End Sub

    Private Sub ConBuchFilePath_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConBuchFilePath.Click
        ' Abhängig davon ob der Zielpfad ein url enthält oder das Explorerobjekt aufruft

        If liBuchDateiPfad.SelectedItems.Count = 0 Then Exit Sub
        Dim vFile As String = liBuchDateiPfad.SelectedItems(0).Text
        Dim vPath As String = liBuchDateiPfad.SelectedItems(0).SubItems(1).Text
        If System.IO.File.Exists(vPath & vFile) Then
            ' Explorer's command line uses commas to separate its switches, so a path containing a
            ' comma opens only the folder; otherwise the file is selected in it.
            If InStr(vPath & vFile, ",") > 0 Then
                ' Wenn Pfad ein Komma enthält (z.B. https, ftp), dann gibts Probleme, deshalb Pfad ohne Datei
                Process.Start("explorer", "/e," & vPath)
            Else
                ' Normaler Windows Explorer; listet die Dateien.
                Process.Start("explorer", "/e,/select," & vPath & vFile)
            End If
        Else
            MessageBox.Show("Die Datei kann nicht gefunden werden. Mit Doppelklick auf die Datei kann nach ihr gesucht werden.", "Fehlende eBook-Datei", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub


    Private Sub conBuchFileDelDb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConBuchFileDelDb.Click
        ' Both delete menu items call BuchFileDel and differ only in the flag: False here, True in
        ' the handler below.
        BuchFileDel(False)
    End Sub

    Private Sub conBuchFileDelDbHd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConBuchFileDelDbHd.Click
        BuchFileDel(True)
    End Sub

End Class
