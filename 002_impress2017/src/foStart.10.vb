' Drives the book and resource tabs of the main form: deleting links and books, opening linked
' files, persisting grid column widths and saving single book fields as they lose focus.
' grBuch_ClickAction copies the current grid row of dvBuch into the edit controls while vCancelSub
' is set. Each GotFocus handler stores the control text in the shared vGotFocus. The matching
' LostFocus handler compares against it, writes changed text plus WriteDate into drvBuch and calls
' BuchChangeFields, which sends the dtBuch changes to the database through daBuch. Column widths
' are saved only after a mouse press on the grid has set vMausStatus.
Option Explicit On

Imports System.IO
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports Microsoft.Office.Interop

Partial Public Class foStart
    Inherits Form

    ''' <summary>
    ''' Ctrl+Shift+left click removes the selected list entry from the current resource vResGridId.
    ''' When btGrBibChange is checked the list holds persons, otherwise Bible passages. With nothing
    ''' selected, SelectedItems(0) throws, and the catch block turns that into a "select exactly"
    ''' message.
    ''' </summary>
    Private Sub liResBib_MouseClick(sender As Object, e As MouseEventArgs) Handles liResBib.MouseClick
        If e.Button = MouseButtons.Left And My.Computer.Keyboard.ShiftKeyDown And My.Computer.Keyboard.CtrlKeyDown Then
            Try
                Dim vBibel As String = liResBib.SelectedItems(0)
                Dim vKey As Long = 0
                dbDao = dbEn.OpenDatabase(vdbPath)
                If btGrBibChange.Checked Then
                    'Person löschen
                    rsSysTemp = dbDao.OpenRecordset("SELECT " & optImpAnzeigeName & ", PersId FROM Personen WHERE " & optImpAnzeigeName & " = '" & Replace(vBibel, "'", "''") & "'")
                    vKey = rsSysTemp.Fields("PersId").Value
                    ' In group mode the person is not linked directly to the resource but to the
                    ' resource's "(gr)" keyword, so the link in PersStwVerw is removed instead of
                    ' the one in PersResVerw. Example: keywords "Jugend (gr)" and "Predigt" give
                    ' vStwGrId = StwId of "Jugend (gr)".
                    If chResGruppe.Checked Then
                        rsTemp = dbDao.OpenRecordset("SELECT Stichwort, Stichworte.StwId FROM Stichworte,StwResVerw WHERE Stichworte.StwId=StwResVerw.StwId And StwResVerw.ResId = " & vResGridId & " ORDER BY Stichwort")
                        vStwGrId = 0
                        Do While rsTemp.EOF = False
                            ' If several keywords end in "(gr)", the last one in alphabetical
                            ' order wins. If none does, vStwGrId stays 0.
                            If Strings.Right(rsTemp.Fields("Stichwort").Value, 4) = "(gr)" Then vStwGrId = rsTemp.Fields("StwId").Value
                            rsTemp.MoveNext()
                        Loop
                        rsTemp.Close()
                        ' With no "(gr)" keyword, vStwGrId is still 0 here and the delete targets
                        ' StwId 0.
                        dbDao.Execute("DELETE FROM PersStwVerw WHERE PersId = " & vKey & " And StwId = " & vStwGrId)
                    Else
                        dbDao.Execute("DELETE FROM PersResVerw WHERE PersId = " & vKey & " And ResId = " & vResGridId)
                    End If
                    ' In this branch, redrawing the resource view is left to grRes_ClickAction.
                    ' The passage branch below refills liResBib itself.
                    grRes_ClickAction()
                Else
                    'Bibelstelle löschen
                    rsSysTemp = dbDao.OpenRecordset("Bibelstellen", Access.Dao.RecordsetTypeEnum.dbOpenTable)
                    With rsSysTemp
                        .Index = "Bibelstelle"
                        .Seek("=", vBibel)
                        If .NoMatch = False Then vKey = .Fields("BibId").Value
                    End With
                    dbDao.Execute("DELETE FROM BibResVerw WHERE BibId = " & vKey & " And ResId = " & vResGridId)
                    ' Rebuilds liResBib from the links that remain for this resource, sorted by
                    ' passage.
                    rsTemp = dbDao.OpenRecordset("Select Bibelstelle, Bibelstellen.BibId " _
                                                & "FROM Bibelstellen, BibResVerw " _
                                                & "WHERE Bibelstellen.BibId=BibResVerw.BibId And BibResVerw.ResId = " & vResGridId _
                                                & " ORDER BY Bibelstelle")
                    With liResBib
                        .Items.Clear()
                        Do While rsTemp.EOF = False
                            liResBib.Items.Add(rsTemp.Fields("Bibelstelle").Value)
                            rsTemp.MoveNext()
                        Loop
                    End With
                    rsSysTemp.Close()
                    dbDao.Close()
                End If
            Catch ex As Exception
                ' The check compares against the German runtime text of the index-out-of-range
                ' error raised by an empty selection, so it depends on the localized .NET
                ' messages.
                If ex.Message = "Der Index war außerhalb des Arraybereichs." Then
                    If btGrBibChange.Checked Then
                        MessageBox.Show("Bitte wählen Sie exakt die Person aus, die Sie löschen wollen.", "Fehler beim Löschen der Person", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Else
                        MessageBox.Show("Bitte wählen Sie exakt die Bibelstelle aus, die Sie löschen wollen.", "Fehler beim Löschen der Bibelstelle", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                Else
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, Text)
                End If
            End Try
        End If
    End Sub

    Public Sub grBuch_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grBuch.CellClick
    End Sub

    ''' <summary>
    ''' Delete goes through the same confirmed deletion as Ctrl+Shift+click, and Enter reloads the
    ''' current row into the edit fields. SuppressKeyPress keeps the grid from treating Enter as its
    ''' own row navigation.
    ''' </summary>
    Private Sub grBuch_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles grBuch.KeyDown
        If e.KeyCode = Keys.Delete Then
            grBuchCellMouseClickSub()
        ElseIf e.KeyCode = Keys.Enter Then
            grBuch_ClickAction()
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' Stores the new width in the Optionen column named "grBuch" &amp; header text &amp; "Spalte"
    ''' for the current database. Example: header "Titel" at width 180 updates grBuchTitelSpalte =
    ''' 180. Width changes made by code, without a prior mouse press, are not saved.
    ''' </summary>
    Private Sub grBuch_ColumnWidthChanged(ByVal sender As Object, ByVal e As DataGridViewColumnEventArgs) Handles grBuch.ColumnWidthChanged
        If vMausStatus = True Then
            Dim cName As String = e.Column.HeaderText
            Dim cWidth As Integer = e.Column.Width
            dbSysDao = dbEn.OpenDatabase(vdbSysPath)
            dbSysDao.Execute("UPDATE Optionen SET grBuch" & cName & "Spalte = " & cWidth & " WHERE rDbName = '" & Replace(rDbName, "'", "''") & "'")
            dbSysDao.Close()
            ' The system database is reopened after the close, so dbSysDao stays open for code
            ' such as OleFileName that uses it.
            dbSysDao = dbEn.OpenDatabase(vdbSysPath)
            ' Reset so that the next saved width again needs a fresh mouse press on the grid.
            vMausStatus = False
        End If
    End Sub

    Private Sub grBuch_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles grBuch.MouseDown
        vMausStatus = True
    End Sub

    Private Sub grBuch_CellMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles grBuch.CellMouseClick
        If e.Button = Windows.Forms.MouseButtons.Left And My.Computer.Keyboard.ShiftKeyDown And My.Computer.Keyboard.CtrlKeyDown Then
            grBuchCellMouseClickSub()
        Else
            grBuch_ClickAction()
        End If
        ' Right clicks also run the click handling above before the header text of the clicked
        ' column is kept in vgrBuchHeader. A row-header click has ColumnIndex -1 and is ignored.
        If e.Button = Windows.Forms.MouseButtons.Right And e.ColumnIndex >= 0 Then vgrBuchHeader = grBuch.Columns(e.ColumnIndex).HeaderText
    End Sub

    ''' <summary>
    ''' Deletes the current book after LöschWarnung confirms, then refills the grid and tries to
    ''' select the row above the deleted one. The link rows in BibBuchVerw and StwBuchVerw are
    ''' deleted before the book row.
    ''' </summary>
    Private Sub grBuchCellMouseClickSub()
        If LöschWarnung("dieses Buch") = False Then Exit Sub
        Dim vRowIndex As Long = 0
        With grBuch
            vBuchGridId = .Rows(.CurrentRow.Index).Cells("BuchId").Value
            ' Example: deleting row 5 of 10 gives vRowIndex 4, which is reselected after the
            ' refill. Deleting row 0 gives -1, and a single remaining row gives 0. Both cases skip
            ' the repositioning below.
            If .RowCount = 1 Then 'wenn der letzte gelöscht wird
                vRowIndex = .CurrentRow.Index
            Else
                vRowIndex = .CurrentRow.Index - 1 'wenn nicht der letzte gelöscht wird
            End If
            dbDao = dbEn.OpenDatabase(vdbPath)
            'Löscht den Eintrag aus den referenzierten Tabellen
            dbDao.Execute("DELETE FROM BibBuchVerw WHERE BuchId =" & vBuchGridId)
            dbDao.Execute("DELETE FROM StwBuchVerw WHERE BuchId =" & vBuchGridId)
            'den Eintrag löschen
            dbDao.Execute("DELETE FROM Bücher WHERE BuchId =" & vBuchGridId)
            tabMain.TabPages(1).Text = "Bücher (" & grBuch.RowCount() & ")"
            DataCount()
            ResetBuchFelder()
            grBuchFill(False)
            If Not vRowIndex = -1 And Not vRowIndex = 0 Then
                'Row wieder positionieren und markieren
                .FirstDisplayedScrollingRowIndex = .Rows(vRowIndex).Index
                .Rows(vRowIndex).Selected = True
                .CurrentCell = .Rows(vRowIndex).Cells("Titel")
            End If
            ' The edit panel stays disabled until another row is clicked, because
            ' grBuch_ClickAction enables it again.
            PanelBuch.Enabled = False
        End With
    End Sub

    ''' <summary>
    ''' Loads the current grid row into the book edit controls and enables them. drvBuch is taken
    ''' from dvBuch at the grid's current row index, which relies on the grid rows following the
    ''' view order.
    ''' </summary>
    Private Sub grBuch_ClickAction()
        Try
            Me.Cursor = Cursors.WaitCursor
            vCancelSub = True 'damit die geänderten Felder nicht wieder auf das View verweisen
            drvBuch = dvBuch.Item(grBuch.CurrentRow.Index)
            drvBuch.BeginEdit()
            'Hier erst alle Felder abfüllen, damit auch die Eigenschaften der Felder gebunden werden können
            vBuchGridId = grBuch.SelectedRows.Item(0).Cells("BuchId").Value
            coBuchHauptGebiet.Text = drvBuch("Hauptgebiet").ToString
            SetComboBuch(False, False, False, False, False, False, False, True, False)
            ' Set again after SetComboBuch, so the flag is true while the text fields are
            ' assigned.
            vCancelSub = True 'damit die geänderten Felder nicht wieder auf das View verweisen
            teBuchTitel.Text = drvBuch("Titel").ToString
            teBuchUnterTitel.Text = drvBuch("Untertitel").ToString
            teBuchNotizen.Text = drvBuch("Notizen").ToString
            coBuchAutor.Text = drvBuch("Autor").ToString
            coBuchVerlag.Text = drvBuch("Verlag").ToString
            coBuchFachgebiet.Text = drvBuch("Fachgebiet").ToString
            coBuchGelesen.Text = drvBuch("Gelesen").ToString
            teBuchJahr.Text = drvBuch("Jahr").ToString
            teBuchAuflage.Text = drvBuch("Auflage").ToString
            teBuchWertung.Text = drvBuch("Wertung").ToString
            teBuchSpezial.Text = drvBuch("Spezial").ToString
            teBuchWebLink.Text = drvBuch("Weblink").ToString
            teBuchGeliehen.Text = drvBuch("AusgeliehenDate").ToString
            If Len(drvBuch("AusgeliehenPerson").ToString) Then teBuchGeliehen.Text = drvBuch("AusgeliehenDate").ToString
            coBuchGeliehen.Text = drvBuch("AusgeliehenPerson").ToString
            ' AusgeliehenCheck decides whether the loan controls are usable. When it is false, the
            ' loan date text is also cleared.
            chBuchGeliehen.Checked = drvBuch("AusgeliehenCheck")
            If drvBuch("AusgeliehenCheck") = True Then
                teBuchGeliehen.Enabled = True
                coBuchGeliehen.Enabled = True
                btBuchGeliehen.Enabled = True
            Else
                teBuchGeliehen.Enabled = False
                coBuchGeliehen.Enabled = False
                teBuchGeliehen.ResetText()
                btBuchGeliehen.Enabled = False
            End If
            teBuchISBN.Text = drvBuch("ISBN").ToString
            teBuchNr1.Text = drvBuch("Gebiet").ToString
            teBuchNr2.Text = drvBuch("Fach").ToString
            teBuchNr3.Text = drvBuch("Nr").ToString
            vFachId = Val(drvBuch("FachId").ToString)
            statErfasst.Text = "Erfasst: " & drvBuch("NewDate").ToString
            statBearbeitet.Text = "Bearbeitet: " & drvBuch("WriteDate").ToString
            drvBuch.EndEdit()
            PanelBuch.Enabled = True 'Damit wird auch panelBuch2 enabled
            panelBuch2.Enabled = True
            teBuchNotizen.Enabled = True
            mnBeaCopyDB.Enabled = True
            mnExWordRes.Enabled = True
            LiBuchStw_fill()
            LiBuchBib_fill()
            coBuchStw.Text = "Stichwort wählen / eingeben"
            coBuchBib.Text = "Bibelstelle wählen / eingeben"
            ' Marks the button as being in "pdf" mode and loads the icon from a path relative to
            ' the working directory. The previous image is disposed only after the replacement is
            ' assigned, so the button never refers to a disposed image.
            With BtBuchPdfTxt
                .Tag = "pdf"
                Dim vAltBild As Image = .Image
                .Image = Image.FromFile("adobe-reader-32.png")
                If vAltBild IsNot Nothing Then vAltBild.Dispose()
            End With
            BuchWebBrowser.Visible = False
            LiBuchDateiPfad_fill(Nothing)
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
        End Try
        vCancelSub = False

    End Sub

    ''' <summary>
    ''' Returns the full path of the first free file name "wNNNNN.docx" in vPath, starting at
    ''' vWordFileNr, and stores that number in Optionen.optWordFileNr. Example: with w00007 existing
    ''' and w00008 free, a start of 7 returns vPath &amp; "w00008.docx" and saves 00008.
    ''' </summary>
    Private Function OleFileName(ByVal vPath As String, ByVal vWordFileNr As Long)
        Dim vFileNr As String = 1
        OleFileName = 0
        vFileNr = vWordFileNr
        ' The counter is kept as a zero-padded string after the first step. The loop ends when it
        ' reaches "99999", leaving the result 0.
        While vFileNr <> "99999"
            If File.Exists(vPath & "w" & Format(Val(vFileNr), "00000") & ".docx") = False Then
                OleFileName = vPath & "w" & Format(Val(vFileNr), "00000") & ".docx"
                dbSysDao.Execute("UPDATE Optionen SET optWordFileNr = " & Format(Val(vFileNr), "00000") & " " &
                                 "WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
                Exit While
            Else
                vFileNr = Format(Val(vFileNr) + 1, "00000")
            End If
        End While
        ' dbSysDao must be open on entry. It is closed to flush the update and reopened, so it
        ' stays open for the caller.
        dbSysDao.Close()
        dbSysDao = dbEn.OpenDatabase(vdbSysPath)
    End Function

    ''' <summary>
    ''' A cell value may carry a suffix after the last semicolon, which is cut off before the
    ''' lookup. Example: "Predigt.docx;3" becomes "Predigt.docx". The folder comes from the Pfad
    ''' field of the matching File row. Without a match, nothing is opened and no message is shown.
    ''' </summary>
    Private Sub grRes_CellContentDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grRes.CellDoubleClick
        Dim vFilePath As String = grRes.Item(e.ColumnIndex, e.RowIndex).Value
        If InStr(vFilePath, ";") > 0 Then
            vFilePath = Strings.Left(vFilePath, InStrRev(vFilePath, ";") - 1)
        End If
        dbDao = dbEn.OpenDatabase(vdbPath)
        rsTemp = dbDao.OpenRecordset("File", Access.Dao.RecordsetTypeEnum.dbOpenTable)
        With rsTemp
            .Index = "Datei"
            .Seek("=", vFilePath)
            If Not .NoMatch Then
                vFilePath = .Fields("Pfad").Value & vFilePath
                If File.Exists(vFilePath) = True Then
                    ' Process.Start opens the file with the application Windows associates with
                    ' its extension.
                    Process.Start(vFilePath)
                Else
                    MessageBox.Show("Die Datei: <" & vFilePath & "<" & zs & "kann nicht gefunden werden. Wenn Sie unten in die Dateiliste klicken, können Sie nach der Datei suchen lassen.", "Datei nicht gefunden", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        End With
        rsTemp.Close()
        dbDao.Close()

    End Sub

    Private Sub teResDatum_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles teResDatum.MouseDoubleClick
        ' The date picker is placed at a fixed offset from the form's top-left corner.
        teResDatum.Text = DatumsWahl(Me.Left + 95, Me.Top + 500)
    End Sub

    ''' <summary>
    ''' Sends only the pending changes of dtBuch through daBuch. GetChanges returns Nothing when
    ''' nothing changed, and then no database access happens. dbConn is opened only if it is closed,
    ''' and closed again afterwards.
    ''' </summary>
    Public Sub BuchChangeFields()
        Dim changesDT As DataTable = dtBuch.GetChanges()
        If changesDT IsNot Nothing Then
            Try
                'Write changes back to database
                If dbConn.State = ConnectionState.Closed Then dbConn.Open()
                daBuch.Update(changesDT)
                ' Since changes have been written back, 
                ' data changes in dataset/datatable can be accepted
                dtBuch.AcceptChanges()
                If dbConn.State = ConnectionState.Open Then dbConn.Close()
            Catch ee As Exception
                ' On this error the pending changes in dtBuch are rejected, so they are not sent
                ' again on the next save.
                If ee.Message = "Parallelitätsverletzung: Der UpdateCommand hat sich auf 0 der erwarteten 1 Datensätze ausgewirkt." Then
                    'Kommt vor, wenn gleichzeitig gespeichert wird. Irgendein Prozesslock von Access
                    MessageBox.Show("Die letzte Änderung konnte nicht gespeichert werden, weil das Buch gleichzeitig gespeichert wurde. Bitte geben Sie die Änderung erneut ein.", "Speicherfehler", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    dtBuch.RejectChanges()
                Else
                    MessageBox.Show("Fehlermeldung: " & ee.Message & zs & "Unter Umständen wurde das Buch oder Teile daraus trotzdem gespeichert. Falls das häufiger vorkommt, können Sie einen ScreenShot an support.example senden.  Tipp: Kopieren Sie den Text mit CTRL-C, starten Sie impress neu und fügen Sie den Text im Buch neu ein.", "Eventueller Speicherfehler", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    dtBuch.RejectChanges()
                End If
                If dbConn.State = ConnectionState.Open Then dbConn.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' This is the save-on-leave pattern shared by the text fields. It is skipped while vNeuRB is
    ''' set and when the text equals the snapshot taken on GotFocus. Otherwise the field and
    ''' WriteDate are written to drvBuch and saved immediately. Example: entering with "Psalmen" and
    ''' leaving with "Psalmen" writes nothing.
    ''' </summary>
    Private Sub teBuchTitel_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles teBuchTitel.LostFocus
        If vNeuRB = True Then Exit Sub
        If vGotFocus = teBuchTitel.Text Then Exit Sub
        With drvBuch
            .BeginEdit()
            .Item("Titel") = teBuchTitel.Text
            .Item("WriteDate") = Now()
            .EndEdit()
        End With
        BuchChangeFields()
    End Sub

    ''' <summary>
    ''' vGotFocus is one shared variable, so it always holds the snapshot of the most recently
    ''' focused field.
    ''' </summary>
    Private Sub teBuchtitel_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles teBuchTitel.GotFocus
        vGotFocus = teBuchTitel.Text
        teBuchTitel.SelectAll()
    End Sub

    Private Sub teBuchUntertitel_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles teBuchUnterTitel.LostFocus
        If vNeuRB = True Then Exit Sub
        If vGotFocus = teBuchUnterTitel.Text Then Exit Sub
        With drvBuch
            .BeginEdit()
            .Item("Untertitel") = teBuchUnterTitel.Text
            .Item("WriteDate") = Now()
            .EndEdit()
        End With
        BuchChangeFields()
    End Sub

    Private Sub teBuchUntertitel_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles teBuchUnterTitel.GotFocus
        vGotFocus = teBuchUnterTitel.Text
        teBuchUnterTitel.SelectAll()
    End Sub

    Private Sub coBuchAutor_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles coBuchAutor.LostFocus
        If vNeuRB = True Then Exit Sub
        If vGotFocus = coBuchAutor.Text Then Exit Sub
        With drvBuch
            .BeginEdit()
            .Item("Autor") = coBuchAutor.Text
            .Item("WriteDate") = Now()
            .EndEdit()
        End With
        BuchChangeFields()
    End Sub

    Private Sub coBuchAutor_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles coBuchAutor.GotFocus
        vGotFocus = coBuchAutor.Text
        coBuchAutor.SelectAll()
    End Sub

    Private Sub coBuchVerlag_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles coBuchVerlag.LostFocus
        If vNeuRB = True Then Exit Sub
        If vGotFocus = coBuchVerlag.Text Then Exit Sub
        With drvBuch
            .BeginEdit()
            .Item("Verlag") = coBuchVerlag.Text
            .Item("WriteDate") = Now()
            .EndEdit()
        End With
        BuchChangeFields()
    End Sub

    Private Sub coBuchVerlag_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles coBuchVerlag.GotFocus
        vGotFocus = coBuchVerlag.Text
        coBuchVerlag.SelectAll()
    End Sub

    ''' <summary>
    ''' Unlike the other GotFocus handlers, this one takes no snapshot while vNeuRB is set, so
    ''' vGotFocus then keeps the previous field's text.
    ''' </summary>
    Private Sub coBuchFachgebiet_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles coBuchFachgebiet.GotFocus
        If vNeuRB = True Then Exit Sub
        vGotFocus = coBuchFachgebiet.Text
        coBuchFachgebiet.SelectAll()
    End Sub

End Class
