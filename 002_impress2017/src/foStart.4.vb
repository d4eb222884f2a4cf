' Manages the resource and person grids of the start form: clicking or pressing keys in a grid
' loads the selected row's data view record into the detail fields, the link lists and the status
' bar. Resources are deleted together with their Bible-passage and keyword link rows, optionally
' after deleting their files on disk. New resources are entered through a two-state button that
' first opens the empty panel and then saves. Saving writes the record through DAO, narrows the
' list to the new ResId and reloads it through grRes_ClickAction. Several methods share module
' fields such as dbDao, rsTemp, vResGridId and drvRes, so each one opens and closes the database
' around its own queries.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Access
Imports Microsoft.Office.Interop.Access.Dao

Imports System.IO
Imports System.Data.SqlClient

Partial Public Class foStart
    Inherits Form

#Region "vMain"

    '****************************************************
    '*************** Formular-Ressource *************
    '****************************************************

    Private Sub grRes_KeyDown(sender As Object, e As KeyEventArgs) Handles grRes.KeyDown
        ' Delete asks for confirmation and deletes the current resource; Enter loads the current
        ' row into the detail fields.
        If e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Delete Then grResCellMouseClickSub(0, True)
        ElseIf e.KeyCode = Keys.Enter Then
            grRes_ClickAction()
            ' Suppressing the key stops the grid from handling Enter itself, which would move the
            ' current row down.
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub grRes_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grRes.CellMouseClick
        ' Ctrl+Shift+left click deletes with confirmation; every other click, right clicks
        ' included, loads the current row.
        If e.Button = MouseButtons.Left And My.Computer.Keyboard.ShiftKeyDown And My.Computer.Keyboard.CtrlKeyDown Then
            grResCellMouseClickSub(0, True)
        Else
            grRes_ClickAction()
        End If
        ' The right-clicked column's header text is kept in vgrResHeader for later use.
        If e.Button = MouseButtons.Right Then vgrResHeader = grRes.Columns(e.ColumnIndex).HeaderText
    End Sub

    ''' <summary>
    ''' in verschiedenen Prozeduren aufgerufen, z.B. beim Löschen von Ressource durch die Taste Entf.
    ''' </summary>
    Private Sub grResCellMouseClickSub(Optional ByVal vId As Integer = 0, Optional ByVal vLöschWarnung2 As Boolean = True)
        ' When vLöschWarnung2 is True and the user declines the prompt, nothing is deleted.
        If vLöschWarnung2 = True Then
            If LöschWarnung("diese Ressource") = False Then
                Exit Sub
            End If
        End If

        With grRes
            'wenn vID > 0 ist, wird gezielt die vId-Ressource gelöscht, ohne dass sie angeklickt werden muss, sonst geht die folgende Zeile
            If vId > 0 Then
                ' The file-link check and the reselection below still use the grid's current row,
                ' even when vId names another resource.
                vResGridId = vId
                'sinnvoll für Aufruf mit Entf-Taste und aus ein neues Modul, das eine Ressource löscht. Anstelle der folgenden Zeile.
            Else
                vResGridId = grRes.Rows(grRes.CurrentRow.Index).Cells("ResId").Value
            End If

            ' vAnz is the row to select after the list is refilled: with 5 rows and the current
            ' index 3, vAnz = 2. With current index 0 and several rows it becomes -1, and nothing
            ' is selected afterwards. With a single row it stays 0.
            Dim vAnz As Long = 0
            If .RowCount = 1 Then
                vAnz = .CurrentRow.Index
            Else
                vAnz = .CurrentRow.Index - 1
            End If

            'Dateien-Links in tabDateiLinks behandeln: fragen, alle Dateien-Links löschen, ev. die schon erstellten Dateien auf Festplatte löschen
            If Not .Rows(.CurrentRow.Index).Cells("DateiLinks").Value.ToString = "" Then
                ' Only files on disk are affected here; the Ressourcen row is deleted further down
                ' whatever the answer.
                If MessageBox.Show("Dieser Ressource sind Dateien zugeordnet. Sollen diese auf der Festplatte gelöscht werden?", "Verknüpfte Dateien", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ResFileDel(True)  'löscht alle Dateien der Ressource auf Festplatte
                End If
            End If

            dbDao = dbEn.OpenDatabase(vdbPath)
            ' The link rows in BibResVerw and StwResVerw are removed before the resource row, so
            ' no link row keeps pointing to the deleted ResId.
            dbDao.Execute("DELETE FROM BibResVerw WHERE ResId =" & vResGridId) 'löscht alle verknüpften Bibelstellen
            dbDao.Execute("DELETE FROM StwResVerw WHERE ResId =" & vResGridId) 'löscht alle verknüpften Stichworte
            dbDao.Execute("DELETE FROM Ressourcen WHERE ResId =" & vResGridId) 'löscht Ressource
            tabMain.TabPages(0).Text = "Ressourcen (" & grRes.RowCount & ")" 'Register "Ressourcen richtig beschriften

            DataCount()
            ResetResFelder()              'alle Ressourcen-Felder leeren
            grResFill(False)             'Liste aktualisieren
            ' RowCount is read after grResFill, so the check uses the refreshed list; vAnz = -1
            ' skips the reselection.
            If .RowCount > 0 And Not vAnz = -1 Then     'die nächste Ressource aktivieren
                .FirstDisplayedScrollingRowIndex = .Rows(CInt(vAnz)).Index
                .Rows(CInt(vAnz)).Selected = True
                .CurrentCell = .Rows(CInt(vAnz)).Cells("Art")
            End If
        End With
        ' The panel stays disabled until another row is loaded by grRes_ClickAction, which enables
        ' it again.
        panelRes.Enabled = False
    End Sub

    ''' <summary>
    ''' bei verschiedenen Aktionen aufgerufen
    ''' </summary>
    Public Sub grRes_ClickAction()
        ' An empty grid leaves the detail fields unchanged.
        If grRes.RowCount = 0 Then Exit Sub
        Try
            vStwGrId = 0
            ResWebBrowser.Visible = False

            '===================
            'alle Ressource-Werte abfüllen 
            '===================
            drvRes = dvRes(grRes.CurrentRow.Index)
            drvRes.BeginEdit()

            teResLink.Text = ""
            teResLinkNotiz.Text = ""

            ' vResGridId holds the loaded resource id; the link queries below and the status text
            ' use it.
            vResGridId = grRes.SelectedRows(0).Cells("ResId").Value

            coResArt.Text = drvRes("Art").ToString
            teResTitel.Text = drvRes("Titel").ToString
            teResNotizen.Text = drvRes("Notizen").ToString
            coResAutor.Text = drvRes("Autor").ToString
            coResOrt.Text = drvRes("Ort").ToString
            teResDatum.Text = drvRes("Datum").ToString
            teResWert.Text = drvRes("Punkte").ToString
            teResAblage.Text = drvRes("Kategorie").ToString
            teResMail.Text = drvRes("Mail").ToString
            teResAblageNr.Text = drvRes("Wert").ToString
            coResBuchTitel.Text = drvRes("BuchTitel").ToString
            teResBuchNr.Text = drvRes("BuchNr").ToString
            teResBuchSeite.Text = drvRes("BuchSeite").ToString
            teDringlichkeit.Text = drvRes("Dringlichkeit").ToString

            statErfasst.Text = "Erfasst: " & drvRes("NewDate").ToString
            statBearbeitet.Text = "Bearbeitet: " & drvRes("WriteDate").ToString
            statStatus.Text = "Ressource ID " & vResGridId
            statStatus.BackColor = Color.Azure

            ' These menu entries need a loaded record, so they are enabled only here.
            mnBeaCopyDB.Enabled = True
            mnExWordRes.Enabled = True

            picResBox.Visible = True
            picResBox.Image = Nothing
            picResBox.ImageLocation = Nothing

            drvRes.EndEdit()
            panelRes.Enabled = True
            liResLinks.Enabled = True
            panelRes2.Enabled = True
            teResNotizen.Enabled = True
            ' The column text "True" or "False" is converted to Boolean when it is assigned to
            ' Checked.
            chResGruppe.Checked = drvRes("GrPersAnbinden").ToString
            chErledigt.Checked = drvRes("Erledigt").ToString

            '===================
            'Listen abfüllen
            '===================

            LiResStw_fill()

            With liResBib
                .Items.Clear()

                ' btGrBibChange switches liResBib between people (checked) and Bible passages
                ' (unchecked).
                If btGrBibChange.Checked = True Then
                    ' In group mode the people come from the keyword link table and are selected
                    ' by vStwGrId; otherwise they come from PersResVerw and are selected by the
                    ' resource id.
                    If chResGruppe.Checked = True Then
                        ' dbDao must be open at this point; it is closed after the lists are
                        ' filled. The display column named in optImpAnzeigeName is both selected
                        ' and sorted on.
                        rsTemp = dbDao.OpenRecordset("SELECT " & optImpAnzeigeName & ", Personen.PersId FROM Personen, PersStwVerw " _
                                                     & "WHERE Personen.PersId=PersStwVerw.PersId " _
                                                     & "And PersStwVerw.StwId = " & vStwGrId _
                                                     & " ORDER BY " & optImpAnzeigeName)
                    Else
                        rsTemp = dbDao.OpenRecordset("SELECT " & optImpAnzeigeName & ", Personen.PersId FROM Personen, PersResVerw " _
                                                     & "WHERE Personen.PersId=PersResVerw.PersId And PersResVerw.ResId = " & vResGridId _
                                                     & " ORDER BY " & optImpAnzeigeName)
                    End If

                    Do Until rsTemp.EOF
                        liResBib.Items.Add(rsTemp.Fields(optImpAnzeigeName).Value) 'ok
                        rsTemp.MoveNext()
                    Loop
                    coResBib.Text = "Person wählen / eingeben"
                Else
                    ' Passages are ordered by the Sort column, not alphabetically.
                    rsTemp = dbDao.OpenRecordset("Select Bibelstelle, Bibelstellen.BibId FROM Bibelstellen,BibResVerw " _
                                                 & "WHERE Bibelstellen.BibId=BibResVerw.BibId And BibResVerw.ResId = " & vResGridId & " ORDER BY Sort")
                    Do Until rsTemp.EOF
                        liResBib.Items.Add(rsTemp.Fields("Bibelstelle").Value) 'ok
                        rsTemp.MoveNext()
                    Loop
                    coResBib.Text = "Bibelstelle wählen / eingeben"
                End If

                .Refresh()
            End With

            dbDao.Close()
            ' The remaining lists are filled after dbDao has been closed.
            LiResDateiPfad_fill(Nothing)
            LiResLinks_fill()
            coResStw.Text = "Stichwort wählen / eingeben"
            ModuleDataBinding.LiResVersionen()

        Catch ex As Exception
            ' Exceptions whose message starts with this German text get an extra retry hint.
            ' The match depends on German runtime messages. Any other exception is shown with its
            ' own message.
            If Strings.Left(ex.Message, 13) = "Der Index lag" Then
                MsgBox(ex.Message & zs _
                       & "Versuchen Sie den Vorgang zu wiederholen. Meistens löst sich das Problem von alleine.", MsgBoxStyle.Exclamation, Text)
                Me.Cursor = Cursors.Default
            Else
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Text)
                Me.Cursor = Cursors.Default
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Copies every person column from drvPers into the person fields, shows the portrait and fills
    ''' the person's keyword list. Any exception is caught and only resets the cursor, so a failure
    ''' leaves some fields filled and others stale.
    ''' </summary>
    Public Sub grPers_ClickAction()
        Try

            ' The data view is indexed by the grid's current row index, so the grid order must
            ' match dvPers.
            drvPers = dvPers(grPers.CurrentRow.Index)
            drvPers.BeginEdit()

            teName.Text = drvPers("Name").ToString
            teVorname1.Text = drvPers("Vorname").ToString
            teVorname2.Text = drvPers("Vorname2").ToString

            vPersGridId = grPers.SelectedRows(0).Cells("PersId").Value
            ' The display name column is chosen at run time through optImpAnzeigeName.
            teAnzeigeName.Text = drvPers(optImpAnzeigeName).ToString
            tePartnerNachname.Text = drvPers("PartnerNachname").ToString
            teGebDate.Text = drvPers("GebDate").ToString
            teJahrgang.Text = drvPers("Jahrgang").ToString
            teStrasse.Text = drvPers("Strasse").ToString
            teAdrZusatz.Text = drvPers("AdrZusatz").ToString
            tePlz.Text = drvPers("Plz").ToString
            teOrt.Text = drvPers("Ort").ToString
            teLand.Text = drvPers("Land").ToString
            teTelefon.Text = drvPers("Telefon").ToString
            teHandy.Text = drvPers("Handy").ToString
            teZivilstand.Text = drvPers("Zivilstand").ToString
            teMail1.Text = drvPers("Mail1").ToString
            teMail2.Text = drvPers("Mail2").ToString
            teWebseite.Text = drvPers("Webseite1").ToString
            teSocialMedia1.Text = drvPers("SocialMedia1").ToString
            teSocialMedia2.Text = drvPers("SocialMedia2").ToString
            teAnrede1.Text = drvPers("Anrede1").ToString
            teAnrede2.Text = drvPers("Anrede2").ToString
            tePartnerVorname.Text = drvPers("PartnerVorname").ToString
            tePartnerAnrede.Text = drvPers("PartnerAnrede").ToString
            teNationalität.Text = drvPers("Nationalität").ToString
            teKircheFirma.Text = drvPers("KircheFirma").ToString
            teTätigkeit.Text = drvPers("Tätigkeit").ToString
            teAusbildung1.Text = drvPers("Ausbildung1").ToString
            teBerufStrasse.Text = drvPers("BerufStrasse").ToString
            teBerufPlz.Text = drvPers("BerufPlz").ToString
            teBerufOrt.Text = drvPers("BerufOrt").ToString
            teBerufLand.Text = drvPers("BerufLand").ToString
            teBerufTelefon.Text = drvPers("BerufTelefon").ToString
            teBerufHandy.Text = drvPers("BerufHandy").ToString
            teBerufMail1.Text = drvPers("BerufMail1").ToString
            teBerufWebseite1.Text = drvPers("BerufWebseite1").ToString
            teBerufSocialMedia.Text = drvPers("BerufSocialMedia").ToString
            teBerufAnrede.Text = drvPers("BerufAnrede").ToString
            teWeiterbildung1.Text = drvPers("Weiterbildung1").ToString
            teWeiterbildung2.Text = drvPers("Weiterbildung2").ToString
            teWeiterbildung3.Text = drvPers("Weiterbildung3").ToString
            teWeiterbildung4.Text = drvPers("Weiterbildung4").ToString
            teAusbildung2.Text = drvPers("Ausbildung2").ToString
            teArbeitJetztDatum.Text = drvPers("ArbeitJetztDatum").ToString
            teArbeitJetztProzent.Text = drvPers("ArbeitJetztProzent").ToString
            teArbeitVorher.Text = drvPers("ArbeitVorher").ToString
            teGeschlecht.Text = drvPers("Geschlecht").ToString

            mnBeaCopyDB.Enabled = True
            mnExWordRes.Enabled = True
            mnExWordBriefC5.Enabled = True
            mnExWordA4EtikettenAdressen6xHerma4653.Enabled = True

            tePersNotizen.Text = drvPers("Notizen").ToString

            ' Only the status value "A" counts as active; any other value, empty included, is
            ' treated as passive. The button caption offers the opposite state.
            If drvPers("Status").ToString = "A" Then
                statPersonStatus.Text = "Status aktuelle Person: Aktiv"
                btPersStatus.Text = "Person &passiv setzen"
            Else
                statPersonStatus.Text = "Status aktuelle Person: Passiv"
                btPersStatus.Text = "Person &aktiv setzen"
            End If

            statErfasst.Text = "Erfasst: " & drvPers("NewDate").ToString
            statBearbeitet.Text = "Bearbeitet: " & drvPers("WriteDate").ToString

            'Portrait
            Dim fs As IO.FileStream

            ' An empty Foto value clears the picture box without touching the file system.
            If drvPers("Foto").ToString = "" Then
                picPersBox.Image = Nothing
                picPersBox.ImageLocation = Nothing
            Else

                If System.IO.File.Exists(drvPers("Foto").ToString) = True Then

                    ' The image is read through a read-only stream that Finally closes, so the
                    ' stream is closed even when the Bitmap cannot be built.
                    fs = New IO.FileStream(drvPers("Foto").ToString, IO.FileMode.Open, IO.FileAccess.Read)
                    Try
                        picPersBox.Image = New Bitmap(fs)
                    Finally
                        fs.Close()
                    End Try
                    picPersBox.ImageLocation = drvPers("Foto").ToString
                Else
                    ' A missing file lets the user clear the stored path; the default button is
                    ' No, so pressing Enter keeps the entry.
                    If MessageBox.Show("impress kann die Foto-Datei der Person nicht finden. Unter Umständen wurde sie gelöscht oder der Pfad wurde verändert.", "Soll der Eintrag in der Datenbank gelöscht werden?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

                        ' Focus moves to another field first, so no person field is being edited
                        ' while the record changes.
                        coResArt.Focus() 'jetzt kein Feld ändern wollen

                        drvPers.BeginEdit()
                        ' The path is cleared and WriteDate set to the current time;
                        ' PersChangeFields is then called with the changed record.
                        drvPers("Foto") = ""
                        drvPers("WriteDate") = Now

                        drvPers.EndEdit()
                        PersChangeFields()
                    End If
                End If

                ' An open zoom window is given the current path, which may now be empty, and both
                ' windows are brought to the front.
                If IsFormLoaded("foZoom") Then
                    foZoom.picZoom.ImageLocation = drvPers("Foto").ToString
                    foZoom.BringToFront()
                    Me.BringToFront()
                End If
            End If
            picPersBox.Refresh()

            drvPers.EndEdit()

            PanelPers.Enabled = True
            SplitPers.Enabled = True
            tePersNotizen.Enabled = True

            '===========================
            'Stichwort-Listenfeld abfüllen (Achtung: hier bewusst nicht ‘imprSQLCommand’)
            '===========================

            dbDao = dbEn.OpenDatabase(vdbPath)

            ' The keyword names are collected in the same order as they are shown, sorted
            ' alphabetically by Stichwort.
            rsTemp = dbDao.OpenRecordset("SELECT Stichwort, Stichworte.StwId FROM Stichworte, PersStwVerw " _
                                         & "WHERE Stichworte.StwId=PersStwVerw.StwId " _
                                         & "And PersStwVerw.PersId = " & vPersGridId _
                                         & " ORDER BY Stichwort")

            With liPersGruppe
                .Items.Clear()
                Do Until rsTemp.EOF
                    liPersGruppe.Items.Add(rsTemp.Fields("Stichwort").Value) 'ok
                    rsTemp.MoveNext()
                Loop
                .Refresh()
            End With

            dbDao.Close()


        Catch ex As Exception
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' The button has two states, told apart by its caption: "&amp;Neue Ressource" opens an empty
    ''' entry, and any other caption saves it.
    ''' </summary>
    Private Sub btResNeuPanel_Click(sender As Object, e As EventArgs) Handles btResNeuPanel.Click
        With btResNeuPanel
            If .Text = "&Neue Ressource" Then

                btResDel.Visible = False

                ' The widths and positions here and below switch both buttons between the
                ' new-entry layout and the normal layout; the normal values are restored after
                ' saving or cancelling.
                .Width = 197
                .Text = "Ressource &speichern"
                .BackColor = Color.LemonChiffon
                .Font = New Font(.Font.Name, .Font.Size, FontStyle.Bold)
                .ForeColor = Color.DarkRed

                With btResWord
                    .Left = 582
                    .Width = 197
                    .Text = "Neue Ressource &abbrechen"
                    .BackColor = Color.LemonChiffon
                    .Font = New Font(.Font.Name, .Font.Size, FontStyle.Bold)
                    .ForeColor = Color.DarkRed
                End With

                SetResNewOnOff(False) 'Ressourcenliste und Rechtsklick-Menu ausschalten
                ' vNeuRB marks a new entry in progress; it is reset on cancel and at the end of
                ' SaveNewRes.
                vNeuRB = True
                ' With Ctrl held, the previous values stay in the fields as a template, except
                ' Kategorie and Wert; Datum is set to the current time so that a similar resource
                ' can be entered quickly.
                If My.Computer.Keyboard.CtrlKeyDown = False Then
                    ResetResFelder()  'alle Felder deaktivieren

                    panelRes.Enabled = True
                    coResArt.Focus() 'jetzt zum Feld Art springen
                    coResArt.SelectAll()
                Else
                    panelRes.Enabled = True '+ False --> die Stichworte müssen gleich aktiviert werden können
                    teResAblage.Text = ""
                    teResAblageNr.Text = ""
                    teResDatum.Text = Now
                    teResDatum.Focus()
                    teResDatum.SelectAll()
                End If
            Else  'Button steht auf Speichern---------------------------------------

                ' Both Art and Titel must be non-empty; otherwise the user can retry or cancel.
                If Len(coResArt.Text) <> 0 And Len(teResTitel.Text) <> 0 Then 'einziges Feld, das eine Eingabe braucht

                    SaveNewRes(0, 0)  'öffnet die db, startet grResFill

                    'Button zurückstellen
                    With btResNeuPanel
                        .Text = "&Neue Ressource"
                        .Width = 116
                        .BackColor = Color.WhiteSmoke
                        .Font = New Font(.Font.Name, .Font.Size, FontStyle.Regular)
                        .ForeColor = Color.Black
                    End With
                    With btResWord
                        .Text = "Neues &Word-Dokument"
                        .Width = 159
                        .Left = 500
                        btResDel.Visible = True
                        .BackColor = Color.WhiteSmoke
                        .Font = New Font(.Font.Name, .Font.Size, FontStyle.Regular)
                        .ForeColor = Color.Black
                    End With
                Else
                    ' Retry is the default button and only puts the focus back on Art, so the
                    ' entry stays open.
                    If MessageBox.Show("Die Felder <Art> und <Titel >brauchen zwingend eine Eingabe, damit die neue Ressource gespeichert werden kann. Möchten Sie Eingaben machen oder die Neuerfassung der Ressource abbrechen?", "Fehlende Eingabe in Feld <Art>", MessageBoxButtons.RetryCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Retry Then

                        coResArt.Focus()

                    Else  'neue Erfassung abbrechen
                        ' Cancelling restores the normal layout and the list, and clears and
                        ' disables the panel.
                        .Text = "&Neue Ressource"
                        .Width = 116
                        .BackColor = Color.WhiteSmoke
                        .Font = New Font(.Font.Name, .Font.Size, FontStyle.Regular)
                        .ForeColor = Color.Black
                        With btResWord
                            .Text = "Neues &Word-Dokument"
                            .Width = 159
                            .Left = 500
                            btResDel.Visible = True
                            .BackColor = Color.WhiteSmoke
                            .Font = New Font(.Font.Name, .Font.Size, FontStyle.Regular)
                            .ForeColor = Color.Black
                        End With
                        SetResNewOnOff(True)
                        panelRes.Enabled = False
                        Call ResetResFelder()
                        coStw.Focus()
                        vNeuRB = False
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' in verschiedenen Prozeduren aufgerufen
    ''' </summary>
    ''' <param name="vVersionId">Versionen</param>
    ''' <param name="vVersionNr">Versionen</param>
    ''' <remarks>Gewisse Felder nicht leeren sondern gleich mitgeben damit weitergearbeitet werden kann (Art, Autor, Publikation)</remarks>
    Public Sub SaveNewRes(Optional ByVal vVersionId As Integer = 0, Optional ByVal vVersionNr As Integer = 0)
        ' Art, Ort and Autor are saved so that they can be put back after the list refresh, which
        ' lets the next entry start with the same values.
        Dim vArt, vOrt, vAutor As String
        dbDao = dbEn.OpenDatabase(vdbPath)
        ' Only the recordset's AddNew/Update is used; the ORDER BY does not affect the insert.
        Dim rsGruppe As Dao.Recordset = dbDao.OpenRecordset("SELECT * FROM Ressourcen ORDER BY ResId")

        vArt = coResArt.Text 'damit man für eine neue Eingabe die Art bereits hat
        vOrt = coResOrt.Text
        vAutor = coResAutor.Text

        With rsGruppe
            .AddNew()
            .Fields("Art").Value = coResArt.Text
            .Fields("Titel").Value = teResTitel.Text
            ' Empty text boxes are skipped, so those columns keep their database defaults instead
            ' of empty strings.
            If Len(coResAutor.Text) <> 0 Then .Fields("Autor").Value = coResAutor.Text
            If Len(coResOrt.Text) <> 0 Then .Fields("Ort").Value = coResOrt.Text
            If Len(teResWert.Text) <> 0 Then .Fields("Punkte").Value = teResWert.Text
            If Len(teResNotizen.Text) <> 0 Then .Fields("Notizen").Value = teResNotizen.Text
            ' A text that does not parse as a date falls back to the current time, so Datum is
            ' always filled.
            If Not IsDate(teResDatum.Text) Then
                .Fields("Datum").Value = Now
            Else
                .Fields("Datum").Value = teResDatum.Text
            End If
            If Len(teResMail.Text) <> 0 Then .Fields("Mail").Value = teResMail.Text
            If Len(teResAblage.Text) <> 0 Then .Fields("Kategorie").Value = teResAblage.Text
            If Len(teResAblageNr.Text) <> 0 Then .Fields("Wert").Value = teResAblageNr.Text
            If Len(teResBuchNr.Text) <> 0 Then .Fields("BuchNr").Value = teResBuchNr.Text
            If Len(teResBuchSeite.Text) <> 0 Then .Fields("BuchSeite").Value = teResBuchSeite.Text
            If Len(coResBuchTitel.Text) <> 0 Then .Fields("BuchTitel").Value = coResBuchTitel.Text
            If Len(teDringlichkeit.Text) <> 0 Then .Fields("Dringlichkeit").Value = teDringlichkeit.Text
            ' Erledigt, both timestamps, Anzeigen and the version fields are always written.
            .Fields("Erledigt").Value = chErledigt.Checked
            .Fields("NewDate").Value = Now
            .Fields("WriteDate").Value = Now
            .Fields("Anzeigen").Value = True  'muss gesetzt sein, sonst erweist sich der Wechsel zwischen stationär und Besuchen als Qual
            ' Both version values default to 0 for a plain new resource.
            .Fields("VersionNr").Value = vVersionNr
            .Fields("VersionId").Value = vVersionId

            ' The ResId is read between AddNew and Update, so vResGridId already holds the new id
            ' for the filter and selection below.
            vResGridId = .Fields("ResId").Value  'muss sofort hier eingesetzt werden, sonst ist kein Update möglich
            If .Updatable = True Then .Update()
            .FindPrevious("ResId = " & vResGridId)
        End With
        dbDao.Close()

        ' These filter pieces make the refresh list only the new ResId among rows whose Erledigt
        ' matches optResErledigt. If the new row's Erledigt differs, the list is empty and
        ' grRes_ClickAction returns without loading anything.
        sqlgrResFrom = "Ressourcen"
        sqlgrResWhere = "Ressourcen.ResId= " & vResGridId & " AND Erledigt=" & optResErledigt
        sqlgrResOrder = "Art"

        SetResNewOnOff(True)  'Ressourcenliste und Rechtsklick-Menu einschalten
        SetComboRes(False, False, False, True, True, True, False) 'Combo-Boxen einschalten
        grResFill(False)  'Ressourcenliste aktualisieren

        ' The saved values are put back after grResFill, so the refresh cannot overwrite them.
        coResAutor.Text = vAutor 'damit man für eine neue Eingabe die Art bereits hat
        coResArt.Text = vArt
        coResOrt.Text = vOrt

        grRes.Focus()
        vNeuRB = False

        ' Row 0 is the new resource when it matches the done filter, because the filter set above
        ' makes grResFill show only that ResId.
        If grRes.RowCount > 0 Then grRes.Rows(0).Selected = True
        grRes_ClickAction() 'Stw-Eingabe anstelle von Res-Eingabe ermöglichen, wenn NEUE Ressource vorher mit DIESER Ressourceerfasst wurde

        ' Focus goes to the keyword box, so keywords can be linked to the new resource right away.
        coResStw.Select()
        coResStw.SelectAll()
    End Sub


End Class
