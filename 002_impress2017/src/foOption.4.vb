' Maintains the option data behind this form: the postcode/place list, per-database settings in
' the Optionen table, file-link repair and conversion, and database cleanup. Postcode/place pairs
' live in the recordset rsPlzOrt and are shown in coPlz as "Plz, Ort", a format the save, delete
' and selection handlers all depend on. Each option handler updates a shared option variable and
' the Optionen row whose rdbName equals rDbName. The maintenance buttons read links from the File
' and FileBuch tables through dbConn and write corrected Pfad or Datei values back per row.
' Cleanup purges dangling link rows before unused keywords, then compacts and reopens through
' dbDao.
Imports System.Runtime.InteropServices
Imports System.IO
Imports Microsoft.Office.Interop

Partial Public Class foOption
    Inherits System.Windows.Forms.Form

    Private Sub coPlz_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles coPlz.SelectedIndexChanged
        ' Mono also raises this event when the chosen entry is removed or the prompt text is set
        ' (index -1); there is no "Plz, Ort" to look up then.
        If coPlz.SelectedIndex < 0 Then Exit Sub
        ' The combo text is split at the first comma: "12345, Berlin" gives Plz = Val("12345") =
        ' 12345 and Ort = "Berlin". Quotes in Ort are doubled so the name stays one string literal
        ' in the criteria.
        With rsPlzOrt
            .FindFirst("Plz=" & Val(Strings.Left(coPlz.Text, InStr(coPlz.Text, ",") - 1)) & " And  Ort='" & Replace(Mid(Me.coPlz.Text, InStr(coPlz.Text, ", ") + 2), "'", "''") & "'")
            ' On a match the stored values are shown and the fields become editable. Otherwise the
            ' fields are cleared and locked.
            If .NoMatch = False Then
                teOrt.Text = .Fields("Ort").Value
                tePlz.Text = .Fields("Plz").Value
                teOrt.Enabled = True
                tePlz.Enabled = True
                btSpeichernPlzOrt.Enabled = True
                btDelPlzOrt.Enabled = True
            Else
                ResetPlzOrt()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Clears and locks the edit fields and both buttons, so save and delete cannot act without a
    ''' chosen entry.
    ''' </summary>
    Private Sub ResetPlzOrt()
        teOrt.Text = ""
        tePlz.Text = ""
        teOrt.Enabled = False
        tePlz.Enabled = False
        btSpeichernPlzOrt.Enabled = False
        btDelPlzOrt.Enabled = False
    End Sub

    Private Sub btSpeichernPlzOrt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSpeichernPlzOrt.Click
        With rsPlzOrt
            ' Looks for the exact pair first, so a duplicate is refused. Val drops leading zeros,
            ' so "01234" is compared as 1234.
            .FindFirst("Plz=" & Val(tePlz.Text) & " And  Ort='" & Replace(teOrt.Text, "'", "''") & "'")
            If .NoMatch = True Then
                .AddNew()
                .Fields("Ort").Value = teOrt.Text
                .Fields("Plz").Value = tePlz.Text
                .Update()
                ' The new entry uses the same "Plz, Ort" text that coPlz_SelectedIndexChanged
                ' parses and btDelPlzOrt_Click removes by value.
                coPlz.Items.Add(tePlz.Text & ", " & teOrt.Text)
            Else
                MessageBox.Show("Postleitzahl und Ort sind schon erfasst.", "Speicherfehler", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        End With

    End Sub

    Private Sub btDelPlzOrt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btDelPlzOrt.Click
        With rsPlzOrt
            .FindFirst("Plz=" & Val(tePlz.Text) & " And  Ort='" & Replace(teOrt.Text, "'", "''") & "'")
            If .NoMatch = False Then
                .Delete()
                ' Items.Remove matches by value, so this text must equal the string added when the
                ' pair was saved.
                coPlz.Items.Remove(tePlz.Text & ", " & teOrt.Text)
                coPlz.Text = "Plz und Ort wählen"
                ResetPlzOrt()
            Else
                MessageBox.Show("Postleitzahl und Ort sind schon gelöscht.", "Speicherfehler", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        End With
    End Sub

    Private Sub teAufgabenOutlookMail_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles teAufgabenOutlookMail.TextChanged

    End Sub

    Private Sub chPersSortSave_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chPersSortSave.CheckStateChanged
    End Sub
 
    Private Sub opWriteDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opWriteDate.Click
        ' Click also fires when the button is already checked. Only the checked state stores the
        ' option, both in memory and in Optionen.
        If opWriteDate.Checked = True Then
            optWriteNewDate = "WriteDate"
            dbSysDao.Execute("UPDATE Optionen SET optWriteNewDate = True WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
        End If
    End Sub


    Private Sub opNewDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opNewDate.Click
        If opNewDate.Checked = True Then
            optWriteNewDate = "NewDate"
            dbSysDao.Execute("UPDATE Optionen SET optWriteNewDate = False WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
        End If
    End Sub

    ''' <summary>
    ''' An empty box stores nothing, so clearing the field keeps the previous sender text in the
    ''' database.
    ''' </summary>
    Private Sub teOptAbsender_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teOptAbsender.LostFocus
        If Len(teOptAbsender.Text) > 0 Then dbSysDao.Execute("UPDATE Optionen SET optResText2 = '" & Replace(teOptAbsender.Text, "'", "''") & "' WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
    End Sub


    Private Sub chAlleAnzeigen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chAlleAnzeigen.CheckedChanged
    End Sub

    ''' <summary>
    ''' Click is not raised when Checked is set from code, so only a user's change is written. When
    ''' Click runs, Checked already holds the new state.
    ''' </summary>
    Private Sub chAlleAnzeigen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chAlleAnzeigen.Click

        If chAlleAnzeigen.Checked = True Then
            dbSysDao.Execute("UPDATE Optionen SET optAlleAnzeigen = 1 WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
            optAlleAnzeigen = True
        Else
            dbSysDao.Execute("UPDATE Optionen SET optAlleAnzeigen = 0 WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
            optAlleAnzeigen = False
        End If

    End Sub

    Private Sub laLinkVoid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles laLinkVoid.Click
        ' Opens the download page in the default browser.
        System.Diagnostics.Process.Start("https://www.voidtools.com/downloads/")
    End Sub

    Private Sub coSearchDrive_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles coSearchDrive.SelectedIndexChanged
        Dim vBuchstabe As String = ""

        ' "alle Laufwerke" is stored as it is. Any other entry keeps its first three characters,
        ' e.g. "D:\ Daten" stores "D:\".
        If coSearchDrive.Text = "alle Laufwerke" Then
            vBuchstabe = "alle Laufwerke"
        Else
            vBuchstabe = Strings.Left(coSearchDrive.Text, 3)
        End If
        dbSysDao.Execute("UPDATE Optionen SET optOrdnerSuche = '" & Replace(vBuchstabe, "'", "''") & "' WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
    End Sub


    ''' <summary>
    ''' Converts one Word file to the newer format beside the original, e.g. "C:\Texte\Brief.doc"
    ''' becomes "C:\Texte\Brief.docx". If that target already exists, nothing is done, so a repeated
    ''' run skips converted files.
    ''' </summary>
    Private Sub ConversWordDateien(ByVal vDatei As String)
        Dim objFile As FileInfo
        Dim sDate As DateTime
        Dim vWordVersion As String = ""
        vWordVersion = vDatei & "x"

        If File.Exists(vWordVersion) = True Then Exit Sub

        '    Original datum speichern
        '    --------------------
        If Strings.Left(vWordVersion, 2) <> "~$" Then
            objFile = (New System.IO.FileInfo(vDatei))
            ' The modification time is read before Word touches the file and is put back on the
            ' new file at the end.
            sDate = objFile.LastWriteTime
            objFile = Nothing

            Dim wordApp As Word.Application
            Try
                ' A running Word instance is reused. If none is running, GetActiveObject throws
                ' and a new instance is started.
                wordApp = CType(Marshal.GetActiveObject("Word.Application"), Word.Application)
            Catch
                wordApp = New Word.Application
            End Try


            With wordApp.Application
                Try
                    Dim Dokument As Word.Document = .Documents.Open(vDatei)

                    With Dokument
                        .SaveAs2(vWordVersion, 16)
                        ' Clears the source's attributes so the delete below is not stopped by a
                        ' read-only flag.
                        SetAttr(vDatei, vbNormal)
                        .Close()
                    End With

                    ' The original goes to the recycle bin and is not deleted permanently.
                    My.Computer.FileSystem.DeleteFile(vDatei, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)

                    '    Original datum wieder zuordnen.
                    File.SetLastWriteTime(vWordVersion, sDate)

                Catch ex As Exception
                    ' Errors are told apart by their exact message text. The Trust Center block
                    ' shows instructions and ends the application. The memory message is passed
                    ' over without a notice. Every other message is only shown, and the caller
                    ' goes on with the next file.
                    If ex.Message = "Sie versuchen, einen Dateityp zu öffnen, der durch Ihre Einstellungen für den Dateizugriffsschutz im Trust Center blockiert wird." Then
                        MessageBox.Show("Die Office-Einstellungen im Trust-Center verhindern den Datenzugriff auf alte Word-Dateien. Öffnen Sie Word/Optionen/Trust-Center/Einstellungen für das Trust Center/Zugriffsschutzeinstellungen. Dort klicken Sie ALLE Word-Dokumente an. Sie können diese Einstellung nach der Konversion wieder rückgängig machen.", "Konvertiert alte WORD-Dateien der aktuellen Festplatte", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                        Application.Exit()
                    ElseIf ex.Message = "Der Arbeitsspeicher oder Festplattenspeiche reicht nicht aus, um die Grafik anzuzeigen oder zu drucken." Then
                    ElseIf ex.Message = "Aufruf wurde durch Aufgerufenen abgelehnt. (Ausnahme von HRESULT: 0x80010001 (RPC_E_CALL_REJECTED))" Then
                        MessageBox.Show(ex.Message.ToString)
                    Else
                        MessageBox.Show(ex.Message.ToString)
                    End If
                End Try
            End With

        End If
    End Sub

    ''' <summary>
    ''' "Reorganisieren Datenbank": after a backup, removes the keywords, groups and Bible references
    ''' that nothing links any more and the link rows whose record is gone, compacts the file and
    ''' opens it again.
    ''' </summary>
    Private Sub btDbReorg_Click(sender As Object, e As EventArgs) Handles btDbReorg.Click
        If MessageBox.Show("Die Datenbank wird gesichert, nicht zugeordnete Stichworte, Gruppen und Bibelstellen werden entfernt und die Datenbank wird komprimiert. Möchten Sie fortfahren?", "Reorganisieren Datenbank", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        ' The OleDb connection is closed before the backup, and dbDao is closed before compacting,
        ' so neither holds the file during those steps.
        If dbConn.State = ConnectionState.Open Then dbConn.Close()
        BackupDatabase(vdbPath)

        Dim vAnzahl As Long = 0
        dbDao = dbEn.OpenDatabase(vdbPath)
        ' The link tables are purged first. Keywords and Bible references reached only through
        ' dangling links then count as unused in the last two statements.
        For Each vSql As String In {"DELETE FROM StwResVerw WHERE ResId NOT IN (SELECT ResId FROM Ressourcen) OR StwId NOT IN (SELECT StwId FROM Stichworte)",
                                   "DELETE FROM StwBuchVerw WHERE BuchId NOT IN (SELECT BuchId FROM Bücher) OR StwId NOT IN (SELECT StwId FROM Stichworte)",
                                   "DELETE FROM PersStwVerw WHERE PersId NOT IN (SELECT PersId FROM Personen) OR StwId NOT IN (SELECT StwId FROM Stichworte)",
                                   "DELETE FROM BibResVerw WHERE ResId NOT IN (SELECT ResId FROM Ressourcen) OR BibId NOT IN (SELECT BibId FROM Bibelstellen)",
                                   "DELETE FROM BibBuchVerw WHERE BuchId NOT IN (SELECT BuchId FROM Bücher) OR BibId NOT IN (SELECT BibId FROM Bibelstellen)",
                                   "DELETE FROM PersResVerw WHERE PersId NOT IN (SELECT PersId FROM Personen) OR ResId NOT IN (SELECT ResId FROM Ressourcen)",
                                   "DELETE FROM Stichworte WHERE StwId NOT IN (SELECT StwId FROM StwResVerw) AND StwId NOT IN (SELECT StwId FROM StwBuchVerw) AND StwId NOT IN (SELECT StwId FROM PersStwVerw)",
                                   "DELETE FROM Bibelstellen WHERE BibId NOT IN (SELECT BibId FROM BibResVerw) AND BibId NOT IN (SELECT BibId FROM BibBuchVerw)"}
            dbDao.Execute(vSql)
            ' vAnzahl adds up the rows affected by each statement for the final count.
            vAnzahl += dbDao.RecordsAffected
        Next
        dbDao.Close()

        DatenbankKomprimieren()
        ' Reopens the compacted file, then reloads the combos, counts and options grid from it.
        dbDao = dbEn.OpenDatabase(vdbPath)

        SetComboMain(True, True)
        SetComboRes(True)
        SetComboBuch(True)
        SetComboPers(True, True)
        DataCount()
        grFill_optTabMain()
        Me.Cursor = Cursors.Default
        MessageBox.Show(vAnzahl & " Einträge wurden entfernt und die Datenbank wurde komprimiert.", "Reorganisieren Datenbank", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' "Suche Starten...": every file linked in File or FileBuch that is missing is searched by name
    ''' under the search folder (DateiSuchen); the path found replaces the link's Pfad.
    ''' </summary>
    Private Sub btOptAutoDateiSuche_Click(sender As Object, e As EventArgs) Handles btOptAutoDateiSuche.Click
        Dim vErsetzt As Integer = 0
        For Each vTabelle As String In {"File", "FileBuch"}
            Dim vId As String = If(vTabelle = "File", "FileId", "eBookId")
            Dim dtDateien As New DataTable
            Dim daDateien As New OleDb.OleDbDataAdapter("SELECT " & vId & ", Datei, Pfad FROM " & vTabelle, dbConn)
            daDateien.Fill(dtDateien)
            ' The maximum is at least 1, so a table with no rows still gives the progress bar a
            ' valid range.
            ProgressBar.Maximum = Math.Max(dtDateien.Rows.Count, 1)
            ProgressBar.Value = 0
            For Each vZeile As DataRow In dtDateien.Rows
                ProgressBar.Value += 1
                ' Pfad is stored with a trailing separator, because the full path is Pfad & Datei.
                ' Rows whose file exists are left alone.
                If File.Exists(vZeile("Pfad").ToString & vZeile("Datei").ToString) Then Continue For
                Dim vGefunden As String = DateiSuchen(vZeile("Datei").ToString)
                If vGefunden = "" Then Continue For
                ' The new Pfad is the found path minus the file name: "D:\Neu\a.pdf" with Datei
                ' "a.pdf" (5 characters) gives "D:\Neu\". The values fill the two ? placeholders
                ' in order.
                SqlMitWerten(dbConn, "UPDATE " & vTabelle & " SET Pfad = ? WHERE " & vId & " = ?", Strings.Left(vGefunden, Len(vGefunden) - Len(vZeile("Datei").ToString)), vZeile(vId))
                laDateipfad.Text = "Dateipfad ersetzt: " & vGefunden
                laDateipfad.Visible = True
                ' Lets the label repaint while the loop keeps the UI thread busy.
                Application.DoEvents()
                vErsetzt += 1
            Next
        Next
        MessageBox.Show(vErsetzt & " Dateipfade wurden ersetzt.", "Suche verlorener Dateiverknüpfungen", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' "Konvertieren...": each linked Word file of the old format (.doc) is converted
    ''' (ConversWordDateien), and its link in File or FileBuch then names the new .docx file.
    ''' </summary>
    Private Sub btConversOffice_Click(sender As Object, e As EventArgs) Handles btConversOffice.Click
        If MessageBox.Show("impress konvertiert alle alten Word-Dateien (*.doc) der Datenbank in das aktuelle Format (*.docx). Möchten Sie fortfahren?", "Konvertiert alte WORD-Dateien der aktuellen Festplatte", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
        Dim vKonvertiert As Integer = 0
        For Each vTabelle As String In {"File", "FileBuch"}
            Dim vId As String = If(vTabelle = "File", "FileId", "eBookId")
            Dim dtDateien As New DataTable
            ' % is the OleDb wildcard, so only names ending in ".doc" are read and ".docx" links
            ' are not.
            Dim daDateien As New OleDb.OleDbDataAdapter("SELECT " & vId & ", Datei, Pfad FROM " & vTabelle & " WHERE Datei LIKE '%.doc'", dbConn)
            daDateien.Fill(dtDateien)
            For Each vZeile As DataRow In dtDateien.Rows
                Dim vDatei As String = vZeile("Pfad").ToString & vZeile("Datei").ToString
                If Not File.Exists(vDatei) Then Continue For
                ConversWordDateien(vDatei)
                ' Success is judged by the .docx existing afterwards. A .docx that was already
                ' there also counts, and the link is switched to it.
                If File.Exists(vDatei & "x") Then
                    SqlMitWerten(dbConn, "UPDATE " & vTabelle & " SET Datei = ? WHERE " & vId & " = ?", vZeile("Datei").ToString & "x", vZeile(vId))
                    vKonvertiert += 1
                End If
            Next
        Next
        MessageBox.Show(vKonvertiert & " Word-Dateien wurden konvertiert.", "Konvertiert alte WORD-Dateien der aktuellen Festplatte", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub BtDataBase_Click(sender As System.Object, e As System.EventArgs) Handles BtDataBase.Click
        Dim MyFolderBrowserDialog As New FolderBrowserDialog
        With MyFolderBrowserDialog
            .Description = "Standard-Ordner für Datenbanken wählen"
            .ShowNewFolderButton = True
            .SelectedPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The chosen folder is saved in the program's per-user settings under
                ' impress2017/System. Cancel changes neither the setting nor the text box.
                SaveSetting(appname:="impress2017", section:="System", key:="DataBaseStandardOrdner", setting:=.SelectedPath)
                TeDatabase.Text = .SelectedPath
            End If
        End With
    End Sub

    Private Sub chPersSortSave_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chPersSortSave.CheckedChanged
        ' Only the shared option variable is updated here. Nothing is written to Optionen.
        optPersSortSave = chPersSortSave.Checked
    End Sub


    Private Sub chPersGrTransfer_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chPersGrTransfer.CheckedChanged
        optPersGrTransfer = chPersGrTransfer.Checked
    End Sub
End Class
