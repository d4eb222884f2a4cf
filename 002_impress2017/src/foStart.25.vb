' Handles the book tab of the start form. It deletes a book's file entry from disk and database,
' previews a selected PDF in the embedded browser and toggles that preview, copies selected
' resource rows into the book library, and opens the book's web link. It also fills combo boxes
' when a tab is chosen. File actions read folder, file name and id from the selected item of
' liBuchDateiPfad. Database work opens dbEn's database into the shared field dbDao. The export
' relies on btBuchNeuPanel_Click and SaveBook running before related rows are copied, because
' those copies take their BuchId from vBuchGridID.
Imports System.IO
Imports Access = Microsoft.Office.Interop.Access
Imports Microsoft.Office.Interop.Access.Dao
Imports System.Threading

Partial Public Class foStart
    Inherits System.Windows.Forms.Form

    '###########################################################################################################

    'BUCH
    Private Sub BuchFileDel(ByVal vDelAll As Boolean)
        Dim vNewPfad As String
        Dim vID As Long
        ' The full path is the folder in subitem 1 followed by the file name in the item text, so
        ' the folder text must end with a separator. Item(0) throws when nothing is selected.
        vNewPfad = liBuchDateiPfad.SelectedItems.Item(0).SubItems(1).Text & liBuchDateiPfad.SelectedItems.Item(0).Text
        ' Subitem 2 holds the eBookId used by the DELETE below. The text is converted implicitly
        ' to Long, so non-numeric text throws here, before anything is deleted.
        vID = liBuchDateiPfad.SelectedItems.Item(0).SubItems(2).Text

        ' When vDelAll is False, the file on disk is left alone and only the database row is
        ' removed. When it is True, an existing file goes to the recycle bin, and a missing file
        ' first asks whether the row should still be dropped.
        If vdelall = True Then
            If File.Exists(vNewPfad) Then
                Try
                    My.Computer.FileSystem.DeleteFile(vNewPfad, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
                Catch ex As System.IO.IOException
                    ' An IOException on a non-PDF file is caught and ignored, so execution
                    ' continues to the DELETE and the database row is removed while the file
                    ' stays.
                    If UCase(System.IO.Path.GetExtension(vNewPfad)) = ".PDF" Then
                        ' This one HResult shows a warning and leaves the method before the
                        ' database is touched, so both the file and its row remain.
                        If ex.HResult = -2147024864 Then
                            MessageBox.Show("Die Datei:  " & vNewPfad & zs & " kann nicht gelöscht werden, weil impress sie schon für die Vorschau geöffnet hat. Wählen Sie zuerst ein anderes Buch und als zweites nochmals dieses eBook. Klicken Sie nun mit der rechten Maustaste direkt auf die Datei und löschen Sie diese.", "eBook-Datei kann nicht gelöscht werden", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        Else
                            ' For other IO errors on a PDF, the browser is replaced in its panel
                            ' and after a three-second wait the delete is tried once more; if that
                            ' retry throws, the exception leaves this method and the database row
                            ' stays.
                            Me.BuchWebBrowser.Navigate("About:Blank")
                            ' The old browser is disposed so it no longer holds the file before a
                            ' new one is docked into panelBuch2.
                            Me.BuchWebBrowser.Dispose()
                            Me.BuchWebBrowser = New System.Windows.Forms.WebBrowser
                            Me.BuchWebBrowser.Dock = DockStyle.Fill
                            Me.panelBuch2.Controls.Add(Me.BuchWebBrowser)
                            Me.BuchWebBrowser.BringToFront()
                            Me.BuchWebBrowser.Refresh(WebBrowserRefreshOption.Completely)
                            ' Sleep blocks the UI thread for the full three seconds before the
                            ' retry.
                            Thread.Sleep(3000)
                            My.Computer.FileSystem.DeleteFile(vNewPfad, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
                            ' This line is reached only if the retry succeeded; the freshly
                            ' created browser is then hidden.
                            Me.BuchWebBrowser.Visible = False
                        End If
                    End If
                End Try
            Else
                ' Answering No keeps the row; Yes falls through to the DELETE as if the file had
                ' been removed.
                If MsgBox("Die Datei:  " & vNewPfad & zs & "kann nicht gefunden werden. Soll der Eintrag aus der Datenbank gelöscht werden?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Fehlende eBook-Datei") = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

        End If

        ' dbDao is opened for this single statement and closed again. The list is reloaded and
        ' SaveFileDateiLinksBuch runs afterwards, so the view reflects the table without the
        ' deleted eBookId.
        dbDao = dbEn.OpenDatabase(vdbPath)
        dbDao.Execute("DELETE FROM FileBuch WHERE eBookId = " & vID)
        dbDao.Close()
        LiBuchDateiPfad_fill()
        SaveFileDateiLinksBuch()

    End Sub

    Private Sub liBuchDateiPfad_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles liBuchDateiPfad.MouseDoubleClick
        ' A double-click hands the work to FileOpenSeek with the section key "Buch".
        FileOpenSeek("Buch")
    End Sub

    Private Sub liBuchDateiPfad_MouseClick(sender As Object, e As MouseEventArgs) Handles liBuchDateiPfad.MouseClick
        Try
            Dim vNewPfad As String
            ' The path is built the same way as in BuchFileDel, so preview and delete act on the
            ' same file.
            vNewPfad = liBuchDateiPfad.SelectedItems.Item(0).SubItems(1).Text & liBuchDateiPfad.SelectedItems.Item(0).Text


            If File.Exists(vNewPfad) Then
                If UCase(System.IO.Path.GetExtension(vNewPfad)) = ".PDF" Then
                    ' A PDF preview sets the button to the text icon with Tag "txt". This is the
                    ' state in which the next BtBuchPdfTxt_Click hides the browser again.
                    BuchWebBrowser.Visible = True
                    ' FromFile resolves the bare file name against the current working directory.
                    Me.BtBuchPdfTxt.Image = System.Drawing.Image.FromFile("document-Text.png")
                    Me.BtBuchPdfTxt.Tag = "txt"
                    BuchWebBrowser.Navigate(vNewPfad, False)
                Else
                    ' Non-PDF files only hide the preview; nothing is opened for them.
                    BuchWebBrowser.Visible = False
                End If
            Else
                MessageBox.Show("Die Datei <" & vNewPfad & "> existiert nicht.", "Fehlende Datei", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' A click that selects no item makes Item(0) throw. When the message matches this full
            ' localized text, line break included, the handler returns silently; any other
            ' exception shows the hint below.
            If ex.Message = "InvalidArgument=Value mit dem Wert 0 ist für index ungültig." & Chr(13) & Chr(10) & "Parametername: index" Then
                Exit Sub
            End If
            MessageBox.Show("Bitte wählen Sie das Buch in der Tabelle oben nochmals aus und versuchen Sie es nochmals.", "Fehler bei der Auswahl der eBook-Datei", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub

        End Try
    End Sub
    Private Sub BtBuchPdfTxt_Click(sender As Object, e As EventArgs) Handles BtBuchPdfTxt.Click
        With Me.BtBuchPdfTxt
            ' Tag works as a two-state switch. "pdf" turns the browser on and changes Tag to
            ' "txt"; any other value turns it off and changes Tag to "pdf".
            If .Tag = "pdf" Then
                .Image = System.Drawing.Image.FromFile("document-Text.png")
                .Tag = "txt"
                BuchWebBrowser.Visible = True
            Else
                .Image = System.Drawing.Image.FromFile("adobe-reader-32.png")
                .Tag = "pdf"
                BuchWebBrowser.Visible = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Turns each selected grRes row into a new library book. For each row it looks up the resource
    ''' by ResId, fills the book fields and saves the book. It then copies the resource's files,
    ''' first web link, Stw links and Bib links to the new book.
    ''' </summary>
    Private Sub conResCol_eBook_Bibliothek_Click(sender As Object, e As EventArgs) Handles conResCol_eBook_Bibliothek.Click

        ' vResID grows by one with ReDim Preserve for each selected row. If no row is selected it
        ' stays unallocated, and the copy loop runs zero times because vRowCount is 0.
        Dim vResID() As Integer
        Dim vRowCount As Integer = 0

        Dim vRow As Integer

        With grRes

            dbDao = dbEn.OpenDatabase(vdbPath)

            Dim rs As Recordset = dbDao.OpenRecordset("Ressourcen", RecordsetTypeEnum.dbOpenTable)

            ' Seek needs a table-type recordset with an active index, which is why the table is
            ' opened with dbOpenTable and ResId is set as the index.
            rs.Index = "ResId"

            Try

                For vRow = 0 To grRes.RowCount - 1
                    If grRes.Rows(vRow).Selected = True Then
                        ReDim Preserve vResID(vRowCount)
                        vResID(vRowCount) = grRes.Rows(vRow).Cells.Item("ResId").Value
                        vRowCount = vRowCount + 1
                    End If
                Next vRow

                For Z As Integer = 0 To vRowCount - 1
                    rs.Seek("=", vResID(Z))
                    ' A ResId without a match is skipped. vRowCount still counts every selected
                    ' row, so the closing message reports selections, not successful copies.
                    If rs.NoMatch = False Then

                        ' The new-book button handler runs before the fields are filled, so each
                        ' resource starts from whatever state that handler sets up.
                        btBuchNeuPanel_Click(Nothing, Nothing)

                        If IsDBNull(rs.Fields.Item("Titel").Value) = False Then
                            teBuchTitel.Text = rs.Fields.Item("Titel").Value
                        End If

                        If IsDBNull(rs.Fields.Item("Autor").Value) = False Then
                            coBuchAutor.Text = rs.Fields.Item("Autor").Value
                        End If

                        If IsDBNull(rs.Fields.Item("Notizen").Value) = False Then
                            teBuchNotizen.Text = rs.Fields.Item("Notizen").Value
                        End If

                        If IsDBNull(rs.Fields.Item("Art").Value) = False Then
                            ' Art and Datum are appended after any notes, each joined with zs. For
                            ' example, notes "X" and Art "Roman" give "X" & zs & "Art in
                            ' Ressource: Roman".
                            teBuchNotizen.Text = teBuchNotizen.Text & zs & "Art in Ressource: " & rs.Fields.Item("Art").Value
                        End If

                        If IsDBNull(rs.Fields.Item("Datum").Value) = False Then
                            teBuchNotizen.Text = teBuchNotizen.Text & zs & "Datum in Ressource: " & rs.Fields.Item("Datum").Value
                        End If

                        ' Len is used as a Boolean, so an empty title counts as False. That stops
                        ' the whole export here; books saved for earlier rows stay, and no closing
                        ' message is shown.
                        If Len(teBuchTitel.Text) Then
                            SaveBook()
                            ' dbDao is opened again after SaveBook, so the queries below have an
                            ' open database.
                            dbDao = dbEn.OpenDatabase(vdbPath)
                        Else
                            MessageBox.Show("Das Feld <Titel >brauchen zwingend eine Eingabe, damit das eBook gespeichert werden kann. Versehen Sie das eBook mit einem Titel. Der Export wird abgebrochen.", "Fehler bei eBook-Export", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If


                        Dim rs3 As Recordset = dbDao.OpenRecordset("SELECT * FROM File WHERE ResId=" & vResID(Z))
                        ' RecordCount > 0 is enough to tell that the result is not empty, even
                        ' though a DAO dynaset may not report its full count before MoveLast.
                        If rs3.RecordCount > 0 Then
                            Dim rs4 As Recordset = dbDao.OpenRecordset("SELECT * FROM FileBuch")
                            Do While rs3.EOF = False
                                rs4.AddNew()
                                If IsDBNull(rs3.Fields.Item("Datei").Value) = False Then
                                    rs4.Fields.Item("Datei").Value = rs3.Fields.Item("Datei").Value
                                End If
                                If IsDBNull(rs3.Fields.Item("Pfad").Value) = False Then
                                    rs4.Fields.Item("Pfad").Value = rs3.Fields.Item("Pfad").Value
                                End If

                                If IsDBNull(rs3.Fields.Item("WriteDate").Value) = False Then
                                    rs4.Fields.Item("WriteDate").Value = rs3.Fields.Item("WriteDate").Value
                                End If

                                ' The query filters on ResId, so this test always passes and every
                                ' copied row gets the new book's id.
                                If IsDBNull(rs3.Fields.Item("ResId").Value) = False Then
                                    rs4.Fields.Item("BuchId").Value = vBuchGridID
                                End If
                                ' Update with 1 requests DAO's regular update and no forced write,
                                ' so every added row is saved before the move.
                                rs4.Update(1, False)
                                rs3.MoveNext()
                            Loop
                            rs4.Close()
                        End If
                        rs3.Close()

                        rs3 = dbDao.OpenRecordset("SELECT * FROM Internet WHERE ResId=" & vResID(Z))
                        If rs3.RecordCount > 0 Then
                            ' Only the first Internet row is written to Bücher.Weblink and the
                            ' text box. A second row shows a notice and ends the loop, and any
                            ' further rows are ignored.
                            Dim rs4 As Recordset = dbDao.OpenRecordset("SELECT * FROM Bücher WHERE BuchId=" & vBuchGridId)
                            Dim vNr As Integer = 1
                            Do While rs3.EOF = False
                                If vNr = 1 Then
                                    rs4.Edit()
                                    If IsDBNull(rs3.Fields.Item("Internet").Value) = False Then
                                        rs4.Fields.Item("Weblink").Value = rs3.Fields.Item("Internet").Value
                                        teBuchWebLink.Text = rs3.Fields.Item("Internet").Value
                                    End If
                                    vNr = vNr + 1
                                    rs4.Update(1, False)
                                    rs3.MoveNext()
                                Else
                                    MessageBox.Show("Dem eBook sind in der Ressource mehrere Weblinks zugeordnet. Es wird nur der erste in die Bibliothek übertragen.", "Vollständiger Export nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Do
                                End If
                            Loop
                            rs4.Close()
                        End If
                        rs3.Close()

                        rs3 = dbDao.OpenRecordset("SELECT * FROM StwResVerw WHERE ResId=" & vResID(Z))
                        If rs3.RecordCount > 0 Then
                            ' Keyword links are copied row by row, with StwID kept and BuchId
                            ' replaced by vBuchGridID.
                            Dim rs4 As Recordset = dbDao.OpenRecordset("SELECT * FROM StwBuchVerw")
                            Do While rs3.EOF = False
                                rs4.AddNew()
                                If IsDBNull(rs3.Fields.Item("StwID").Value) = False Then
                                    rs4.Fields.Item("StwID").Value = rs3.Fields.Item("StwID").Value
                                End If

                                If IsDBNull(rs3.Fields.Item("ResId").Value) = False Then
                                    rs4.Fields.Item("BuchId").Value = vBuchGridID
                                End If
                                rs4.Update(1, False)
                                rs3.MoveNext()
                            Loop
                            rs4.Close()
                        End If
                        rs3.Close()

                        rs3 = dbDao.OpenRecordset("SELECT * FROM BibResVerw WHERE ResId=" & vResID(Z))
                        If rs3.RecordCount > 0 Then
                            ' Bib links follow the same pattern as the Stw links above: BibID is
                            ' kept and BuchId comes from vBuchGridID.
                            Dim rs4 As Recordset = dbDao.OpenRecordset("SELECT * FROM BibBuchVerw")
                            Do While rs3.EOF = False
                                rs4.AddNew()
                                If IsDBNull(rs3.Fields.Item("BibID").Value) = False Then
                                    rs4.Fields.Item("BibID").Value = rs3.Fields.Item("BibID").Value
                                End If

                                If IsDBNull(rs3.Fields.Item("ResId").Value) = False Then
                                    rs4.Fields.Item("BuchId").Value = vBuchGridID
                                End If
                                rs4.Update(1, False)
                                rs3.MoveNext()
                            Loop
                            rs4.Close()
                        End If
                        rs3.Close()

                    End If
                Next Z

                ' The message depends on vRowCount. 0 gives the failure notice, 1 gives the
                ' singular text, and for example 3 gives "3 eBooks sind ...".
                If vRowcount = 0 Then
                    MessageBox.Show("Es konnte kein eBook aus der Ressource zur Bibliothek übertragen werden.", "Export nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf vRowcount = 1 Then
                    MessageBox.Show("Ein eBook ist aus der Ressource zur Bibliothek übertragen worden. Die Datei bliebt dabei unverändert.", "Erfolgreicher Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show(vRowCount & " eBooks sind aus den Ressourcen zur Bibliothek übertragen worden. Die Dateien blieben dabei unverändert.", "Erfolgreicher Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Catch x As Exception
                ' Any exception from the lookup, the save or the copies ends the export with its
                ' raw message. Rows written before the failure remain.
                MessageBox.Show(x.Message)

            End Try


        End With

    End Sub

    Private Sub teBuchWebLink_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles teBuchWebLink.MouseDoubleClick
        ' The link text is passed to Process.Start as the file or address to open, with "new" as
        ' its argument string.
        Process.Start(teBuchWebLink.Text, "new")
    End Sub

    'TABS

    Private Sub tabMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabMain.SelectedIndexChanged

        ' A tab whose caption contains "(0)" has its panel disabled. InStrRev returns a position
        ' above 0 whenever the text occurs, e.g. "Bücher (0)". Otherwise the combos are filled
        ' only while the tab's flag is still False. Nothing here enables a panel again.
        Select Case tabMain.SelectedIndex
            Case 0 'Ressource
                If InStrRev(tabRes.Text, "(0)") > 0 Then
                    panelRes.Enabled = False
                Else
                    If vResSetCombo = False Then
                        SetComboRes(True, False, False, False, False, False, False)
                    End If
                End If

            Case 1 'Buch
                If InStrRev(tabBuch.Text, "(0)") > 0 Then
                    PanelBuch.Enabled = False
                Else
                    If vBuchSetCombo = False Then
                        SetComboBuch(False, True, True, True, True, True, True, False, True)
                    End If
                End If

            Case 2 'Person
                If InStrRev(tabPerson.Text, "(0)") > 0 Then
                    PanelPers.Enabled = False
                Else
                    If vPersSetCombo = False Then
                        Call SetComboPers(True, True)
                    End If
                End If


        End Select
    End Sub

End Class
