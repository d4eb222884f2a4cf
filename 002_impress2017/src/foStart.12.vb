' Event handlers of the start form for these jobs: adding Word documents and images as resources,
' and linking keywords and Bible references to the current book with page entries. They also
' create, close and convert databases, open notes in the zoom dialog, jump from cross-reference
' lists into the main search combos, drive a full-text filter list, send a resource to Outlook as
' a task, and record book loans. Most database work opens dbDao from vdbPath, runs one statement
' or recordset, closes it again and then refills the affected list. Form-level state ties the
' handlers together: vBuchGridId names the book being edited, and vKeyCode marks arrow-key
' navigation so SelectedIndexChanged skips saving. vComboBox and vCoVollTextFilter remember which
' combo opened the filter list, so a chosen entry can be written back to it.
Imports Microsoft.Office.Interop

Partial Public Class foStart
    Inherits System.Windows.Forms.Form


#Region " Dokumente"

    ''' <summary>
    ''' Reuses the resource Word button handler and passes Nothing as the event args, so
    ''' btResWord_Click must not read e.
    ''' </summary>
    Private Sub mnNeuWordDokument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnNeuWordDokument.Click
        btResWord_Click(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Lets the user pick an image, loads it with Image.FromFile and passes it to SaveImage; the
    ''' dialog starts in the folder used last.
    ''' </summary>
    Private Sub mnNeuBild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnNeuBild.Click
        With OpenFileDialog
            .AddExtension = True
            .CheckFileExists = True
            .CheckPathExists = True
            .Title = "Bild-Datei wählen und mit Ressource verbinden"
            .Filter = "Bild-Dateien (*.jpg;*.png;*.gif;*.bmp;*.jpeg)|" & _
                "*.jpg;*.png;*.gif;*.bmp;*.jpeg|Alle Dateien (*.*)|*.*"
            .InitialDirectory = optLastDir
            .FileName = ""
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim expImage As Image = Image.FromFile(.FileName)
                SaveImage(expImage)
                ' Stores the folder with a trailing backslash, e.g. C:\Bilder\foto.jpg gives
                ' C:\Bilder\, which becomes the next InitialDirectory.
                optLastDir = System.IO.Path.GetDirectoryName(OpenFileDialog.FileName) & "\"
            End If
        End With
    End Sub

#End Region

#Region " Bücher"

#Region " Bibelstelle"

    Private Sub coBuchBib_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles coBuchBib.KeyDown
        ' Closes an open drop-down of an editable combo so the list does not overwrite or complete
        ' the text being typed.
        If coBuchBib.DropDownStyle = ComboBoxStyle.DropDown Then coBuchBib.DroppedDown = False
        ' Records navigation keys so the SelectedIndexChanged event they trigger only clears
        ' vKeyCode instead of linking every entry scrolled past.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.PageDown Or e.KeyCode = Keys.PageUp Then vKeyCode = e.KeyValue
        ' Ctrl+Enter opens the full-text filter; vCoVollTextFilter and vComboBox record this combo
        ' so liVollTextFilterSub can write the chosen entry back into it.
        If e.KeyCode = Keys.Enter And e.Control Then
            vCoVollTextFilter = "coBuchBib"
            vComboBox = CType(sender, ComboBox)
            coVollTextFilter(sender, coBuchBib.Text)
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.Enter And Not e.Control Then
            coBuchBibSub()
            coBuchBib.SelectAll()
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub coBuchBib_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles coBuchBib.SelectedIndexChanged
        ' A change caused by arrow or page keys is consumed here by clearing the flag, so browsing
        ' the list does not create links.
        If vKeyCode = Keys.Up Or vKeyCode = Keys.Down Or vKeyCode = Keys.PageDown Or vKeyCode = Keys.PageUp Then
            vKeyCode = Nothing
        ElseIf coBuchBib.SelectedIndex >= 0 AndAlso Not vCancelSub AndAlso coBuchBib.Text <> "Stichwort wählen / eingeben" AndAlso coBuchBib.Text <> "System.Data.DataRowView" AndAlso coBuchBib.SelectedValue.ToString <> "System.Data.DataRowView" Then
            coBuchBibSub()
        End If
    End Sub

    ''' <summary>
    ''' Ensures the reference in coBuchBib exists through coResBib_NeueBibelstelle, then adds a
    ''' BibBuchVerw row for the current book unless that book already lists the same reference text.
    ''' </summary>
    Private Sub coBuchBibSub()
        coBuchBib.DroppedDown = False
        Dim sBibId As Long
        sBibId = CType(coBuchBib.SelectedValue, Long)
        ' Empty text returns before any database access.
        If Len(coBuchBib.Text) = 0 Then Exit Sub
        Dim newBibText As String = coBuchBib.Text
        Dim newBibId As Long = 0
        ' A returned id of 0 means there is nothing to link, so the database is left untouched.
        newBibId = coResBib_NeueBibelstelle(newBibText)
        If newBibId <> 0 Then
            dbDao = dbEn.OpenDatabase(vdbPath)
            ' Loads the references already linked to book vBuchGridId; FindFirst on the text then
            ' decides whether to insert. Example: if book 12 already has "Joh 3,16", NoMatch is
            ' False and no second link is written.
            rsTemp = dbDao.OpenRecordset("SELECT Bibelstelle, Bibelstellen.BibId FROM Bibelstellen,BibBuchVerw WHERE Bibelstellen.BibId=BibBuchVerw.BibId And BibBuchVerw.BuchId = " & CType(vBuchGridId, String) & " ORDER BY Sort")
            With rsTemp
                ' Doubling apostrophes keeps a quote in the text from ending the SQL string
                ' literal, e.g. Paul's becomes 'Paul''s'.
                .FindFirst("Bibelstelle = '" & Replace(newBibText, "'", "''") & "'")
                If .NoMatch Then
                    ' The recordset and database are closed before LiBuchBib_fill refreshes the
                    ' list; in the matching branch they are closed without a refresh, because
                    ' nothing changed.
                    dbDao.Execute("INSERT INTO BibBuchVerw  (BibId, BuchId) VALUES (" & CType(newBibId, String) & ", " & CType(vBuchGridId, String) & ")")
                    rsTemp.Close()
                    dbDao.Close()
                    LiBuchBib_fill()
                Else
                    rsTemp.Close()
                    dbDao.Close()
                End If
            End With
        End If
        ' Resets the navigation flag so the next selection change is handled as a real choice.
        vKeyCode = Nothing
    End Sub

    ''' <summary>
    ''' Links the keyword in coBuchStw to the current book. A keyword that is not in Stichworte
    ''' yet is saved there first (GrSpeichern).
    ''' </summary>
    Private Sub coBuchStwSub()
        ' Trimming means text of only spaces counts as empty and leaves the method before the
        ' database is opened.
        Dim vStw As String = Trim(coBuchStw.Text)
        If Len(vStw) = 0 Then Exit Sub
        coBuchStw.DroppedDown = False
        ' dbDao is held open only while GrSpeichern runs; it returns the keyword id that is used
        ' for the link.
        dbDao = dbEn.OpenDatabase(vdbPath)
        Dim vStwId As Long = GrSpeichern(vStw)
        dbDao.Close()
        ' The link check and insert use ? placeholders on dbConn; a count of 0 means the keyword
        ' is not yet linked to this book, so pairs are never inserted twice.
        If SqlMitWerten(dbConn, "SELECT count(*) FROM StwBuchVerw WHERE StwId = ? AND BuchId = ?", vStwId, vBuchGridId) = 0 Then
            SqlMitWerten(dbConn, "INSERT INTO StwBuchVerw (StwId, BuchId) VALUES (?, ?)", vStwId, vBuchGridId)
        End If
        LiBuchStw_fill()
        vKeyCode = Nothing
    End Sub

    ''' <summary>
    ''' A left click without Shift loads the selected link's page text (column 1) into the edit box
    ''' and enables its save button. Ctrl+Shift+left click deletes the link by the id in column 2.
    ''' Shift without Ctrl does nothing.
    ''' </summary>
    Private Sub liBuchStw_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles liBuchStw.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left And Not My.Computer.Keyboard.ShiftKeyDown Then
            With teBuchStwSeite
                .Text = liBuchStw.SelectedItems(0).SubItems(1).Text
                .Enabled = True
                .Focus()
                .SelectAll()
            End With
            btBuchStwSeite.Enabled = True
        ElseIf e.Button = Windows.Forms.MouseButtons.Left And My.Computer.Keyboard.ShiftKeyDown And My.Computer.Keyboard.CtrlKeyDown Then
            Try
                Dim StwId As Long = CType(liBuchStw.SelectedItems(0).SubItems(2).Text, Long)
                dbDao = dbEn.OpenDatabase(vdbPath)
                ' The inner Finally closes the database even when DELETE fails; the outer Catch
                ' then shows the error.
                Try
                    dbDao.Execute("DELETE FROM StwBuchVerw WHERE StwId = " & CType(StwId, String) & " AND BuchId = " & CType(vBuchGridId, String))
                Finally
                    dbDao.Close()
                End Try
                LiBuchStw_fill()
            Catch ex As Exception
                ' SelectedItems(0) raises an index-out-of-range error when the click hit no item;
                ' that case is recognised by the German framework message text and gets a specific
                ' hint.
                If ex.Message = "Der Index war außerhalb des Arraybereichs." Then
                    Windows.Forms.MessageBox.Show("Bitte wählen Sie exakt das Stichwort aus, welches Sie löschen wollen.", "Fehler beim Löschen des Stichworts", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                Else : MsgBox(ex.Message, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same click handling as the keyword list: a plain left click edits the page text of a Bible
    ''' link, and Ctrl+Shift+left click removes the BibBuchVerw row for the id in column 2.
    ''' </summary>
    Private Sub liBuchBib_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles liBuchBib.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left And Not My.Computer.Keyboard.ShiftKeyDown Then
            With teBuchBibSeite
                .Text = liBuchBib.SelectedItems(0).SubItems(1).Text
                .Enabled = True
                .Focus()
                .SelectAll()
            End With
            btBuchBibSeite.Enabled = True
        ElseIf e.Button = Windows.Forms.MouseButtons.Left And My.Computer.Keyboard.ShiftKeyDown And My.Computer.Keyboard.CtrlKeyDown Then
            Try
                Dim BibId As Long = CType(liBuchBib.SelectedItems(0).SubItems(2).Text, Long)
                dbDao = dbEn.OpenDatabase(vdbPath)
                dbDao.Execute("DELETE FROM BibBuchVerw WHERE BibId = " & CType(BibId, String) & " AND BuchId = " & CType(vBuchGridId, String))
                dbDao.Close()
                LiBuchBib_fill()
            Catch ex As Exception
                ' Catches the out-of-range error from an empty selection by its German message
                ' text, as in the keyword list.
                If ex.Message = "Der Index war außerhalb des Arraybereichs." Then
                    Windows.Forms.MessageBox.Show("Bitte wählen Sie exakt die Bibelstelle aus, die Sie löschen wollen.", "Fehler beim Löschen der Bibelstelle", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                Else : MsgBox(ex.Message, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
                End If
            End Try
        End If
    End Sub

#End Region

#Region " Seitenangabe"

    ''' <summary>
    ''' Saves the page text for the selected keyword link of the current book, identified by StwId
    ''' from column 2 and vBuchGridId, then refreshes the list. It resets the edit box to its prompt
    ''' and disables it until the next list click.
    ''' </summary>
    Private Sub btBuchStwSeite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBuchStwSeite.Click
        Dim StwId As Long = CType(liBuchStw.SelectedItems(0).SubItems(2).Text, Long)
        dbDao = dbEn.OpenDatabase(vdbPath)
        ' Apostrophes are doubled so page texts like 12' stay inside the SQL string literal.
        dbDao.Execute("UPDATE StwBuchVerw SET BuchSeite = '" & Replace(teBuchStwSeite.Text, "'", "''") & "' WHERE StwId = " & CType(StwId, String) & " AND BuchId = " & CType(vBuchGridId, String))
        dbDao.Close()
        LiBuchStw_fill()
        teBuchStwSeite.Text = "Seitenangaben in Buch zu Stichwort"
        teBuchStwSeite.Enabled = False
    End Sub

    ''' <summary>
    ''' Bible counterpart of btBuchStwSeite_Click: it updates BuchSeite in BibBuchVerw for the
    ''' selected reference and current book, then resets the edit box.
    ''' </summary>
    Private Sub btBuchBibSeite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBuchBibSeite.Click
        Dim BibId As Long = CType(liBuchBib.SelectedItems(0).SubItems(2).Text, Long)
        dbDao = dbEn.OpenDatabase(vdbPath)
        dbDao.Execute("UPDATE BibBuchVerw SET BuchSeite = '" & Replace(teBuchBibSeite.Text, "'", "''") & "' WHERE BibId = " & CType(BibId, String) & " AND BuchId = " & CType(vBuchGridId, String))
        dbDao.Close()
        LiBuchBib_fill()
        teBuchBibSeite.Text = "Seitenangaben in Buch zu Bibelstelle"
        teBuchBibSeite.Enabled = False
    End Sub
    ''' <summary>
    ''' Enter in the page box saves through the button handler; SuppressKeyPress keeps the key out
    ''' of the text box.
    ''' </summary>
    Private Sub teBuchBibSeite_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles teBuchBibSeite.KeyDown
        If e.KeyCode = Keys.Enter Then
            btBuchBibSeite_Click(Me, Nothing)
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' Enter in the keyword page box saves like the button and is then suppressed.
    ''' </summary>
    Private Sub teBuchStwSeite_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles teBuchStwSeite.KeyDown
        If e.KeyCode = Keys.Enter Then
            btBuchStwSeite_Click(Me, Nothing)
            e.SuppressKeyPress = True
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Creates a database by copying the template impressNeuDb.accdb from the program folder to the
    ''' chosen path and making that file the current vdbPath.
    ''' </summary>
    Private Sub mnDaNeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnDaNeu.Click

        Dim dlgNeueDb As New SaveFileDialog

        dlgNeueDb.Filter = "impress Datenbank|*.accdb"
        dlgNeueDb.Title = "Neue impress-Datenbank speichern"
        dlgNeueDb.ShowDialog()
        ' A cancelled dialog leaves FileName empty, so no copy is made and the current database
        ' stays open.
        If dlgNeueDb.FileName <> "" Then
            FileCopy(Application.StartupPath & "\impressNeuDb.accdb", dlgNeueDb.FileName)
            vdbPath = dlgNeueDb.FileName
            DateiMenuZuordnung(0)
        End If
    End Sub

    ''' <summary>
    ''' Closing the database clears the book, resource and person fields before ResetMain.
    ''' </summary>
    Private Sub mnDaSchliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnDaSchliessen.Click
        ResetBuchFelder()
        ResetResFelder()
        ResetPersFelder()
        ResetMain()
    End Sub

    ''' <summary>
    ''' ResetMain runs before the question; the converter is started as a separate process from the
    ''' program folder and is not waited for.
    ''' </summary>
    Private Sub mnDaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnDaImport.Click
        ResetMain()
        If MessageBox.Show("Es können nur impress 2008-Datenbanken konvertiert werden. Die konvertierte Datenbank kann anschliessend über das Menü >Datenbank / Öffnen< in impress 2022 geöffnet und bearbeitet werden. Wollen Sie den Prozess durchführen?", "Datenbank-Konvertierung impress 2008", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
            Process.Start(Application.StartupPath & "\impressConvert_2017.exe")
        End If
    End Sub

#End Region

#Region " Ressourcen"

#Region " Titel, Art, Ort, Datum, Autor"

#End Region


#Region "Tab Notizen"

    Private Sub teResNotizen_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles teResNotizen.KeyDown
        With teResNotizen
            ' Key code 65 is Keys.A, so Ctrl+A selects all notes; Alt+Enter opens the notes in the
            ' zoom dialog.
            If e.Control = True And e.KeyCode = 65 Then
                .SelectAll()
            ElseIf e.Alt = True And e.KeyCode = Keys.Enter Then
                teResNotizenSub()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Shows foZoom modally in text mode, with the web and picture views hidden. vZoomTextBox tells
    ''' the dialog which text box it is working on.
    ''' </summary>
    Private Sub teResNotizenSub()
        With foZoom
            .webZoom.Visible = False
            .picZoom.Visible = False
            .teZoom.Visible = True
            vZoomTextBox = teResNotizen
            .ShowDialog()
        End With
    End Sub

#End Region

#Region "Tab Querverweise"

#Region " Stichwort, Bibelstelle"

    ''' <summary>
    ''' A double-click copies the keyword into the main search combo coStw, focuses it and sends
    ''' Enter, so coStw handles it as if typed. Focus must come first because SendKeys goes to the
    ''' focused control.
    ''' </summary>
    Private Sub liResStw_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles liResStw.MouseDoubleClick
        Try
            coStw.Text = CType(liResStw.SelectedItems(0), String)
            coStw.Focus()
            SendKeys.Send("{ENTER}")
        Catch ex As Exception
            ' An empty selection raises index-out-of-range, recognised by the German message text.
            If ex.Message = "Der Index war außerhalb des Arraybereichs." Then
                Windows.Forms.MessageBox.Show("Bitte wählen Sie exakt das Stichwort aus, welche Sie auswählen wollen.", "Fehler beim Wählen des Stichwortes", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
            Else : MsgBox(ex.Message, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Same jump for Bible references: the double-clicked text goes into coBib, which then receives
    ''' Enter.
    ''' </summary>
    Private Sub liResBib_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles liResBib.MouseDoubleClick
        coBib.Text = CType(liResBib.SelectedItems(0), String)
        coBib.Focus()
        SendKeys.Send("{ENTER}")
    End Sub

    ''' <summary>
    ''' Book list rows are ListViewItems, so the keyword comes from the item Text (column 0); in
    ''' liResStw the items are cast to String directly.
    ''' </summary>
    Private Sub liBuchStw_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles liBuchStw.MouseDoubleClick
        coStw.Text = liBuchStw.SelectedItems(0).Text
        coStw.Focus()
        SendKeys.Send("{ENTER}")
    End Sub

    ''' <summary>
    ''' Sends the double-clicked book reference to coBib and triggers its Enter handling.
    ''' </summary>
    Private Sub liBuchBib_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles liBuchBib.MouseDoubleClick
        coBib.Text = liBuchBib.SelectedItems(0).Text
        coBib.Focus()
        SendKeys.Send("{ENTER}")
    End Sub

#End Region

#End Region

#Region " Volltext"

    Private Sub liVollTextFilter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles liVollTextFilter.KeyDown
        ' Remembers arrow keys so the SelectedIndexChanged they cause does not accept the entry.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then vKeyCode = e.KeyValue
        With liVollTextFilter
            ' Escape hides and empties the filter list and returns focus to the combo that opened
            ' it; Enter accepts only when an entry is selected.
            If e.KeyCode = Keys.Escape Then
                .Visible = False
                .Items.Clear()
                vCoVollTextFilter = Nothing
                vComboBox.Focus()
            ElseIf e.KeyCode = Keys.Enter And Not liVollTextFilter.SelectedIndex = -1 Then
                liVollTextFilterSub()
            End If
        End With
    End Sub

    Private Sub liVollTextFilter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles liVollTextFilter.SelectedIndexChanged
        ' Arrow-key changes just clear the flag; a selection made by mouse is accepted at once.
        If vKeyCode = Keys.Up Or vKeyCode = Keys.Down Then
            vKeyCode = Nothing
        ElseIf liVollTextFilter.SelectedIndex >= 0 And liVollTextFilter.Text <> "System.Data.DataRowView" Then
            vKeyCode = Nothing
            liVollTextFilterSub()
        End If
    End Sub

    ''' <summary>
    ''' Writes the chosen entry into the combo that opened the filter, then closes the list. Outside
    ''' new-resource mode (vNeuRB False), a choice for one of four resource combos is also stored in
    ''' the current resource row drvRes.
    ''' </summary>
    Private Sub liVollTextFilterSub()
        Dim liTemp = liVollTextFilter
        If Not IsNothing(vComboBox) Then
            vComboBox.Text = liTemp.SelectedItems(0)
            vComboBox.Focus()
            vComboBox.SelectAll()
            If vNeuRB = False Then
                If vComboBox.Name = "coResArt" Or vComboBox.Name = "coResOrt" Or vComboBox.Name = "coResAutor" Or vComboBox.Name = "coResBuchTitel" Then
                    With drvRes
                        .BeginEdit()
                        ' The column name is the combo name without its first five characters,
                        ' e.g. coResOrt gives Ort and coResBuchTitel gives BuchTitel.
                        .Item(Mid(vComboBox.Name, 6)) = vComboBox.Text
                        .Item("WriteDate") = Now
                        If vComboBox.Name = "coResBuchTitel" Then
                            ' For a book title, the second field of the selected item supplies the
                            ' book number, which is shown in teResBuchNr and saved as BuchNr.
                            teResBuchNr.Text = coResBuchTitel.SelectedItem(1)
                            .Item("BuchNr") = teResBuchNr.Text
                        End If
                        .EndEdit()
                    End With
                    ResChangeFields()
                End If
            End If
        End If
        ' The list is hidden and both shared references are cleared even when no combo was set, so
        ' the next Ctrl+Enter starts fresh.
        With liTemp
            .Visible = False
            .Items.Clear()
        End With
        vCoVollTextFilter = Nothing
        vComboBox = Nothing
    End Sub

    ''' <summary>
    ''' Losing focus hides and empties the list but leaves vComboBox and vCoVollTextFilter as they
    ''' are.
    ''' </summary>
    Private Sub liVollTextFilter_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles liVollTextFilter.LostFocus
        With liVollTextFilter
            .Visible = False
            .Items.Clear()
        End With
    End Sub

#End Region

#Region " Optionen (Outlook, Access, Word)"

    ''' <summary>
    ''' Sends the current resource to Outlook as an assigned task, using the options row stored for
    ''' rDbName in the system database. Nothing is sent unless optAufgabenOutlookJaNein is True.
    ''' </summary>
    Private Sub btErinnernOutlook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btErinnernOutlook.Click
        rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM Optionen WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
        Dim oApp1 As Outlook.Application
        Try
            ' GetActiveObject fails when Outlook is not running; the Catch then starts a new
            ' instance.
            oApp1 = System.Runtime.InteropServices.Marshal.GetActiveObject("Outlook.Application")
        Catch
            oApp1 = New Outlook.Application
        End Try
        Dim oTask1 As Outlook.TaskItem

        Try
            With rsSysTemp
                If .Fields("optAufgabenOutlookJaNein").Value = True Then
                    oTask1 = oApp1.CreateItem(Outlook.OlItemType.olTaskItem)
                    With oTask1
                        ' The subject is the resource type, plus the option text in parentheses
                        ' when that text is neither null nor empty, e.g. "Predigt (Gemeinde)";
                        ' otherwise it is just "Predigt".
                        If Not IsDBNull(rsSysTemp.Fields("optAufgabenOutlookText").Value) Then
                            If Len(rsSysTemp.Fields("optAufgabenOutlookText").Value) <> 0 Then
                                .Subject = coResArt.Text & " (" & rsSysTemp.Fields("optAufgabenOutlookText").Value & ")"
                            Else
                                .Subject = coResArt.Text
                            End If
                        Else
                            .Subject = coResArt.Text
                        End If
                        .Body = teResTitel.Text & zs & teResNotizen.Text
                        ' DueDate and ReminderTime are converted from the date text box; text that
                        ' is not a valid date raises an error, which the Catch below shows.
                        .DueDate = teResDatum.Text
                        .Owner = rsSysTemp.Fields("optAufgabenOutlookMail").Value
                        .Recipients.Add(rsSysTemp.Fields("optAufgabenOutlookMail").Value)
                        .Recipients.ResolveAll()
                        .Importance = Outlook.OlImportance.olImportanceNormal
                        If rsSysTemp.Fields("optErinnernOutlookJaNein").Value = True Then
                            .ReminderSet = True
                            .ReminderTime = teResDatum.Text
                        Else
                            .ReminderSet = False
                        End If
                        ' Assign makes the task an assignment to the option's mail recipient; the
                        ' item is then saved and closed with olSave.
                        .Assign()
                        .Save()
                        .Close(Outlook.OlInspectorClose.olSave)
                        MsgBox("Aufgabe wurde nach Outlook-Aufgaben " & zs & ">" & oTask1.Owner & "> gesendet!")
                    End With
                Else
                    MessageBox.Show("Aufgaben können erst nach Outlook gesandt werden, wenn unter >Einstellungen / Erinnerung< die Optionen eingeschaltet und ausgefüllt sind.", "Exportfehler der Ressource nach Outlook-Aufgaben", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
        Finally
            ' The Finally releases the Outlook references and closes rsSysTemp in every path,
            ' including a failed send.
            oTask1 = Nothing
            oApp1 = Nothing
            rsSysTemp.Close()
        End Try
    End Sub

#End Region

#Region " Bücher ausgeliehen"

    Private Sub coBuchGeliehen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles coBuchGeliehen.SelectedIndexChanged
        If vKeyCode = Keys.Up Or vKeyCode = Keys.Down Then
            vKeyCode = Nothing
        ElseIf coBuchGeliehen.SelectedIndex >= 0 And Not vCancelSub And coBuchGeliehen.Text <> "Person wählen / eingeben" And coBuchGeliehen.Text <> "System.Data.DataRowView" Then
            coBuchGeliehenSub()
        End If
    End Sub

    Private Sub coBuchGeliehen_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles coBuchGeliehen.KeyDown
        ' Closes the open list while typing and remembers arrow keys, as in the other editable
        ' combos.
        If coBuchGeliehen.DropDownStyle = ComboBoxStyle.DropDown Then coBuchGeliehen.DroppedDown = False
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then vKeyCode = e.KeyValue
        If e.KeyCode = Keys.Enter Then
            coBuchGeliehenSub()
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' Stores the borrower and the loan date text in the current book row, stamps WriteDate, and
    ''' then calls BuchChangeFields after EndEdit.
    ''' </summary>
    Private Sub coBuchGeliehenSub()
        coBuchGelesen.DroppedDown = False
        With drvBuch
            .BeginEdit()
            .Item("AusgeliehenPerson") = coBuchGeliehen.Text
            .Item("AusgeliehenDate") = teBuchGeliehen.Text
            .Item("WriteDate") = Now
            .EndEdit()
        End With
        BuchChangeFields()
        vKeyCode = Nothing
    End Sub

#End Region

#End Region

#Region " Excel"

    Private Sub tabRes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabRes.Click

    End Sub

    ''' <summary>
    ''' The complete-table export menu entry passes "Tabelle" and "Alle" to ExportExcel, which does
    ''' all of the export work.
    ''' </summary>
    Private Sub ExExcelTabelleKomplett_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnExExcelTabelleKomplett.Click
        ExportExcel("Tabelle", "Alle")
    End Sub
#End Region

#Region " Word"

#End Region
End Class
