' Event handlers for the resource, book and person tabs of the main form, which copy edited values
' into the bound rows drvBuch and drvPers and keep the person grid and its saved settings up to
' date. Each text box's GotFocus stores its text in the shared vGotFocus, and the matching
' LostFocus compares against it, so a row is written and WriteDate stamped only when the value
' really changed. While vNeuRB is True, most LostFocus handlers return before writing anything.
' Grid events write column widths and the sort order into the Optionen table through dbSysDao,
' then close and reopen that database. Person deletion removes link rows first, refills grPers and
' reselects a neighbouring row.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Access
Imports Microsoft.Office.Interop.Access.Dao
Imports System.Data.OleDb.OleDbConnection


Partial Public Class foStart
    Inherits System.Windows.Forms.Form


    'Kurzkey Zeit Tab0 (Ressource)
    Private Sub btResShortKey_Click(sender As Object, e As EventArgs) Handles btResShortKey.Click
        ' The options are tested in order, so only the first checked one sets the text; if none is
        ' checked, coRes keeps its previous text.
        If conResBtSkNewDate.Checked = True Then
            coRes.Text = "Neuste Einträge"
        ElseIf conResBtSkWriteDate.Checked = True Then
            coRes.Text = "Zuletzt bearbeitet"
        ElseIf conResBtSkAlle.Checked = True Then
            coRes.Text = "Alle anzeigen"
        End If
        ' coResSub runs in every case and works with whatever text coRes now holds.
        coResSub()
    End Sub


    'Tab0 Combo Ressource
    Private Sub teRes_GotFocus(sender As Object, e As EventArgs) Handles teRes.GotFocus
        teRes.SelectAll()
    End Sub

    ''' <summary>
    ''' Selecting on MouseDown as well covers a click into the box while it already has focus, when
    ''' GotFocus does not fire.
    ''' </summary>
    Private Sub teRes_MouseDown(sender As Object, e As MouseEventArgs) Handles teRes.MouseDown
        teRes.SelectAll()
    End Sub

    Private Sub btResDel_Click(sender As Object, e As EventArgs) Handles btResDel.Click
        grResCellMouseClickSub(0, True)
    End Sub


    Private Sub teBuchSpezial_GotFocus(sender As Object, e As EventArgs) Handles teBuchSpezial.GotFocus
        ' Every edit field shares vGotFocus, so it holds only the text of the field that most
        ' recently gained focus, which is the one its own LostFocus compares against.
        vGotFocus = teBuchSpezial.Text
        teBuchSpezial.SelectAll()
    End Sub

    Private Sub teBuchSpezial_LostFocus(sender As Object, e As EventArgs) Handles teBuchSpezial.LostFocus
        ' The return comes before the comparison, so nothing reaches drvBuch while vNeuRB is True.
        If vNeuRB = True Then Exit Sub
        ' Tabbing through without a change leaves the row and its WriteDate untouched.
        If vGotFocus <> teBuchSpezial.Text Then
            ' BeginEdit and EndEdit put the field and WriteDate into the row as one edit, and
            ' BuchChangeFields runs only after that edit is committed.
            drvBuch.BeginEdit()
            drvBuch("Spezial") = teBuchSpezial.Text
            drvBuch("WriteDate") = Now
            drvBuch.EndEdit()
            BuchChangeFields()
        End If
    End Sub

    Private Sub teBuchWeblink_GotFocus(sender As Object, e As EventArgs) Handles teBuchWebLink.GotFocus
        vGotFocus = teBuchWeblink.Text
        teBuchWeblink.SelectAll()
    End Sub

    Private Sub teBuchWeblink_LostFocus(sender As Object, e As EventArgs) Handles teBuchWebLink.LostFocus
        If vNeuRB = True Then Exit Sub
        If vGotFocus <> teBuchWeblink.Text Then
            drvBuch.BeginEdit()
            drvBuch("Weblink") = teBuchWeblink.Text
            drvBuch("WriteDate") = Now
            drvBuch.EndEdit()
            BuchChangeFields()
        End If
    End Sub


    Public Sub grRes_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grRes.CellClick
    End Sub

    Private Sub liResDateiPfad_KeyDown(sender As Object, e As KeyEventArgs) Handles liResDateiPfad.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Only Enter triggers the lookup; other keys reach the box unchanged.
            FileOpenSeek("Res")
        End If
    End Sub


    'Change Gruppe Bibel
    Private Sub btGrBibChange_Click(sender As Object, e As EventArgs) Handles btGrBibChange.Click

        ' The button works as a toggle: each click flips its Checked state, and the new state
        ' decides whether the group and mail controls are enabled.
        With btGrBibChange
            If .Checked = False Then
                .Checked = True
                chResGruppe.Enabled = True
                btResMail.Enabled = True
                teResMail.Enabled = True
                chResGruppe.Enabled = True
                ToolTip.SetToolTip(coBib, "Eine Person suchen (F12)" & zs & "Mit CTRL-Enter Volltextsuche in dieser Liste)")
                ' Image.FromFile takes a relative file name, so the icon is resolved against the
                ' process's current working directory.
                .Image = Image.FromFile("users-woman-man.png")
            Else
                .Checked = False
                chResGruppe.Enabled = False
                btResMail.Enabled = False
                teResMail.Enabled = False
                chResGruppe.Enabled = False
                ToolTip.SetToolTip(coBib, "Eine Bibelstelle suchen (F12)" & zs & "Mit CTRL-Enter Volltextsuche in dieser Liste)")
                .Image = Image.FromFile("view-list.png")
            End If
            ' Both combo setups run after either branch, so the lists follow the mode just chosen.
            SetComboMain(False, True)
            SetComboRes(False, False, True, False, False, False, False)
        End With
    End Sub


    'Tab2 Breite Spalten in Optionen speichern
    Private Sub grPers_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles grPers.ColumnWidthChanged
        ' In this file only grPers_MouseDown sets vMausStatus, so width changes that follow no
        ' mouse press are not stored.
        If vMausStatus = True Then
            Dim vSpHeaderText As String = e.Column.HeaderText
            Dim vSpWidth As Integer = e.Column.Width
            ' The option column name is built from the header text. A column headed "Ort" resized
            ' to 120 gives SET grPersOrtSpalte = 120 for the row of the current rDbName, with any
            ' single quotes in rDbName doubled.
            dbSysDao.Execute("UPDATE Optionen SET grPers" & vSpHeaderText & "Spalte = " & vSpWidth & " WHERE rDbName = '" & Replace(rDbName, "'", "''") & "'")
            dbSysDao.Close()
            ' Reopening on the same path leaves dbSysDao open for later callers.
            dbSysDao = dbEn.OpenDatabase(vdbSysPath, , False)
            ' Resetting the flag means the next width change is saved only after another mouse
            ' press.
            vMausStatus = False
        End If
    End Sub

    Private Sub grPers_MouseDown(sender As Object, e As MouseEventArgs) Handles grPers.MouseDown
        vMausStatus = True
    End Sub


    Private Sub grPers_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grPers.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim vStr As String = grPers.Columns(e.ColumnIndex).HeaderText
            ' SortOrder converts to "0", "1" or "2" (None, Ascending, Descending). With None the
            ' header text is stored without a direction; the "Ort" column sorted descending gives
            ' "Ort DESC".
            Dim vStr1 As String = grPers.SortOrder
            If vStr1 = 1 Then
                vStr = vStr & " ASC"
            ElseIf vStr1 = 2 Then
                vStr = vStr & " DESC"
            End If
            ' One order string goes to three places: sqlgrPersOrder in memory, Optionen for this
            ' database, and GruppeText of the keyword vStwId in the main database.
            sqlgrPersOrder = vStr
            dbSysDao.Execute("UPDATE Optionen SET sqlgrPersOrder = '" & Replace(vStr, "'", "''") & "' WHERE rDbname = '" & Replace(rDbName, "'", "''") & "'")
            dbSysDao.Close()
            dbSysDao = dbEn.OpenDatabase(vdbSysPath, , False)
            dbDao = dbEn.OpenDatabase(vdbPath, , False)
            dbDao.Execute("UPDATE Stichworte SET GruppeText = '" & Replace(vStr, "'", "''") & "' WHERE StwId = " & vStwId)
            dbDao.Close()
        End If
    End Sub


    'Tab2 Datensatz löschen
    Private Sub grPers_KeyDown(sender As Object, e As KeyEventArgs) Handles grPers.KeyDown

        ' Delete goes to the deleting routine, which asks for confirmation by default. Enter opens
        ' the row instead, and SuppressKeyPress stops the grid from moving on to the next row.
        If e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Delete Then
                grPersCellMouseClickSub()
            End If
        ElseIf e.KeyCode = Keys.Enter Then
            grPers_ClickAction()
            e.SuppressKeyPress = True
        End If
    End Sub


    'Tab2 Reset Personenfelder
    Private Sub grPersCellMouseClickSub(Optional ByVal vId As Integer = 0, Optional vLöschWarnung2 As Boolean = True)
        ' Passing False skips the question. A refusal returns before any state changes.
        If vLöschWarnung2 = True Then
            If LöschWarnung("diese Person(en)") = False Then Exit Sub
        End If
        With grPers
            ' A positive vId names the person directly; otherwise the PersId of the current row is
            ' used, so a current row must exist.
            If vId > 0 Then
                vPersGridId = vId
            Else
                vPersGridId = grPers.Rows(grPers.CurrentRow.Index).Cells("PersId").Value
            End If
            ' Picks the row to select after the refill. Deleting index 5 of 10 rows gives 4.
            ' Deleting index 0 of several gives -1, which the check below treats as no
            ' reselection. With a single row the index stays 0, and the refilled grid then has no
            ' rows.
            Dim vIndex As Long = 0
            If .RowCount = 1 Then
                vIndex = .CurrentRow.Index
            Else
                vIndex = .CurrentRow.Index - 1
            End If
            dbDao = dbEn.OpenDatabase(vdbPath, , False)
            ' Link rows in PersResVerw and PersStwVerw are removed before the Personen row, so no
            ' link is left pointing to a person that no longer exists.
            dbDao.Execute("DELETE FROM PersResVerw WHERE PersId =" & vPersGridId)
            dbDao.Execute("DELETE FROM PersStwVerw WHERE PersId =" & vPersGridId)
            dbDao.Execute("DELETE FROM Personen WHERE PersId =" & vPersGridId)
            ' The counts, field reset and refill come before the reselection, because vIndex
            ' refers to rows of the refilled grid.
            DataCount()
            ResetPersFelder()
            grPersFill(False)
            If .RowCount > 0 And vIndex <> -1 Then
                tabMain.TabPages(2).Text = "Personen (" & grPers.RowCount & ")"
                ' Scrolling, selecting and setting CurrentCell on the Name column together leave
                ' both the view and the keyboard focus on the neighbouring person.
                .FirstDisplayedScrollingRowIndex = grPers.Rows(vIndex).Index
                .Rows(vIndex).Selected = True
                .CurrentCell = .Rows(vIndex).Cells("Name")
            Else
                tabMain.TabPages(2).Text = "Personen (" & .RowCount & ")"
            End If

        End With
        ' The panel is disabled because ResetPersFelder has just cleared the fields it shows.
        PanelPers.Enabled = False
    End Sub
    'GrupenSpalten löschen Personen der Person, Gruppen bleiben 
    Private Sub grPersGrDelete()
        ' With no keyword selected there is no group link to remove. Otherwise only the
        ' PersStwVerw row that pairs this person with vStwId is deleted, without asking. The
        ' person and any other links stay.
        If vStwId = 0 Then Exit Sub
        With grPers
            vPersGridId = grPers.Rows(grPers.CurrentRow.Index).Cells("PersId").Value
            Dim vIndex As Long = 0
            If .RowCount = 1 Then
                vIndex = .CurrentRow.Index
            Else
                vIndex = .CurrentRow.Index - 1
            End If
            dbDao = dbEn.OpenDatabase(vdbPath, , False)
            dbDao.Execute("DELETE FROM PersStwVerw WHERE PersId =" & vPersGridId & " AND StwId=" & vStwId)
            DataCount()
            ResetPersFelder()
            grPersFill(False)
            If .RowCount > 0 And vIndex <> -1 Then
                tabMain.TabPages(2).Text = "Personen (" & .RowCount & ")"
                .FirstDisplayedScrollingRowIndex = .Rows(vIndex).Index
                .Rows(vIndex).Selected = True
                .CurrentCell = .Rows(vIndex).Cells("Name")
            Else
                tabMain.TabPages(2).Text = "Personen (" & .RowCount & ")"
            End If
        End With
        PanelPers.Enabled = False
    End Sub


    'Maus grPers positionieren
    Private Sub grPers_CellMouseEnter(sender As Object, location As DataGridViewCellEventArgs) Handles grPers.CellMouseEnter
        ' Stores the most recently entered cell in mouseLocation for use elsewhere in the form.
        mouseLocation = location
    End Sub

    Private Sub grPers_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grPers.CellMouseClick
        ' Ctrl+Shift+left click deletes the person after confirmation, and Ctrl+Alt+left click
        ' removes only the current group link. Any other click, including the right button, opens
        ' the row.
        If e.Button = Windows.Forms.MouseButtons.Left And My.Computer.Keyboard.ShiftKeyDown And My.Computer.Keyboard.CtrlKeyDown Then
            grPersCellMouseClickSub()
        ElseIf e.Button = Windows.Forms.MouseButtons.Left And My.Computer.Keyboard.AltKeyDown And My.Computer.Keyboard.CtrlKeyDown Then
            grPersGrDelete()
        Else
            grPers_ClickAction()
        End If
    End Sub


    'Tab2 Name
    Private Sub tename_LostFocus(sender As Object, e As EventArgs) Handles teName.LostFocus
        If vNeuRB = True Then Exit Sub
        If vGotFocus <> teName.Text Then
            drvPers.BeginEdit()
            drvPers("Name") = teName.Text
            ' Both display forms are rebuilt from the current boxes. Vorname "Eva", Name
            ' "Beispiel" and Ort "Bern" give "Eva Beispiel, Bern" and "Beispiel Eva, Bern";
            ' optImpAnzeigeName decides which one the visible box shows.
            drvPers("AnzeigeName") = teVorname1.Text & " " & teName.Text & ", " & teOrt.Text
            drvPers("AnzeigeName2") = teName.Text & " " & teVorname1.Text & ", " & teOrt.Text
            If optImpAnzeigeName = "AnzeigeName" Then teAnzeigeName.Text = teVorname1.Text & " " & teName.Text & ", " & teOrt.Text Else teAnzeigeName.Text = teName.Text & " " & teVorname1.Text & ", " & teOrt.Text
            drvPers("WriteDate") = Now
            drvPers.EndEdit()
            PersChangeFields()
        End If
    End Sub

    Private Sub tename_GotFocus(sender As Object, e As EventArgs) Handles teName.GotFocus
        vGotFocus = teName.Text
        teName.SelectAll()
    End Sub

    'Tab2 Vorname1
    Private Sub teVorname1_LostFocus(sender As Object, e As EventArgs) Handles teVorname1.LostFocus
        If vNeuRB = True Then Exit Sub
        If vGotFocus <> teVorname1.Text Then
            drvPers.BeginEdit()
            ' The row column is "Vorname" although the box is teVorname1. Both display names are
            ' rebuilt exactly as in tename_LostFocus.
            drvPers("Vorname") = teVorname1.Text
            drvPers("AnzeigeName") = teVorname1.Text & " " & teName.Text & ", " & teOrt.Text
            drvPers("AnzeigeName2") = teName.Text & " " & teVorname1.Text & ", " & teOrt.Text
            If optImpAnzeigeName = "AnzeigeName" Then teAnzeigeName.Text = teVorname1.Text & " " & teName.Text & ", " & teOrt.Text Else teAnzeigeName.Text = teName.Text & " " & teVorname1.Text & ", " & teOrt.Text
            drvPers("WriteDate") = Now
            drvPers.EndEdit()
            PersChangeFields()
        End If
    End Sub
    Private Sub teVorname1_GotFocus(sender As Object, e As EventArgs) Handles teVorname1.GotFocus
        vGotFocus = teVorname1.Text
        teVorname1.SelectAll()
    End Sub


    'Tab2 Vorname 2
    Private Sub teVorname2_LostFocus(sender As Object, e As EventArgs) Handles teVorname2.LostFocus
        If vNeuRB = True Then Exit Sub
        If vGotFocus <> teVorname2.Text Then
            drvPers.BeginEdit()
            drvPers("Vorname2") = teVorname2.Text
            drvPers("WriteDate") = Now
            drvPers.EndEdit()
            PersChangeFields()
        End If
    End Sub
    Private Sub teVorname2_GotFocus(sender As Object, e As EventArgs) Handles teVorname2.GotFocus
        vGotFocus = teVorname2.Text
        teVorname2.SelectAll()
    End Sub


    'Tab2 Partner Nachname
    Private Sub tePartnerNachname_LostFocus(sender As Object, e As EventArgs) Handles tePartnerNachname.LostFocus
        If vNeuRB = True Then Exit Sub
        If vGotFocus <> tePartnerNachname.Text Then
            drvPers.BeginEdit()
            drvPers("PartnerNachname") = tePartnerNachname.Text
            drvPers("WriteDate") = Now
            drvPers.EndEdit()
            PersChangeFields()
        End If
    End Sub
    Private Sub tePartnerNachname_GotFocus(sender As Object, e As EventArgs) Handles tePartnerNachname.GotFocus
        vGotFocus = tePartnerNachname.Text
        tePartnerNachname.SelectAll()
    End Sub


    'Tab2 GebDate 
    Private Sub teGebDate_LostFocus(sender As Object, e As EventArgs) Handles teGebDate.LostFocus
        With teGebDate
            ' "  .  ." is the text of the empty mask. Leaving the box blank returns here, so the
            ' DBNull branch below is reached only after Cancel in the prompt.
            If .Text = "  .  ." Then Exit Sub
            If IsDate(.Text) = False Then
                ' OK puts focus back for correction. Cancel blanks the box and carries on, which
                ' clears a stored date that differs from the snapshot.
                If MessageBox.Show("Bitte ein gültiges Datum eingeben", "Falsche Datumseingabe", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then
                    .Text = "  .  ."
                Else
                    .Focus()
                    Exit Sub
                End If
            End If
            ' For a new record only the Jahrgang box is filled from the date, for example
            ' "15.03.1980" gives 1980; nothing is written to drvPers.
            If vNeuRB = True Then
                If IsDate(.Text) = True Then
                    teJahrgang.Text = Year(teGebDate.Text)
                End If
                Exit Sub
            End If
            If vGotFocus <> teGebDate.Text Then
                If .Text <> "  .  ." Then
                    drvPers.BeginEdit()
                    drvPers("GebDate") = teGebDate.Text
                    ' The year is derived from the same text, so GebDate and Jahrgang stay
                    ' consistent in both the row and the box.
                    drvPers("Jahrgang") = Year(teGebDate.Text)
                    drvPers("WriteDate") = Now
                    drvPers.EndEdit()
                    PersChangeFields()
                    teJahrgang.Text = Year(teGebDate.Text)
                Else
                    drvPers.BeginEdit()
                    drvPers("GebDate") = DBNull.Value
                    drvPers("WriteDate") = Now
                    drvPers.EndEdit()
                    PersChangeFields()
                End If
            End If
        End With
    End Sub
    Private Sub teGebDate_GotFocus(sender As Object, e As EventArgs) Handles teGebDate.GotFocus
        vGotFocus = teGebDate.Text
        teGebDate.SelectAll()
    End Sub


    'Tab2 Jahrgang
    Private Sub teJahrgang_LostFocus(sender As Object, e As EventArgs) Handles teJahrgang.LostFocus
        If vNeuRB = True Then Exit Sub
        If vGotFocus <> teJahrgang.Text Then
            drvPers.BeginEdit()
            ' The raw text is assigned, and DataRow converts it to the column's type.
            drvPers("Jahrgang") = teJahrgang.Text
            drvPers("WriteDate") = Now
            drvPers.EndEdit()
            PersChangeFields()
        End If
    End Sub
    Private Sub teJahrgang_GotFocus(sender As Object, e As EventArgs) Handles teJahrgang.GotFocus
        vGotFocus = teJahrgang.Text
        teJahrgang.SelectAll()
    End Sub


    'Tab2 Strasse
    Private Sub teStrasse_LostFocus(sender As Object, e As EventArgs) Handles teStrasse.LostFocus
        If vNeuRB = True Then Exit Sub
        If vGotFocus <> teStrasse.Text Then
            drvPers.BeginEdit()
            drvPers("Strasse") = teStrasse.Text
            drvPers("WriteDate") = Now
            drvPers.EndEdit()
            PersChangeFields()
        End If
    End Sub
    Private Sub teStrasse_GotFocus(sender As Object, e As EventArgs) Handles teStrasse.GotFocus
        vGotFocus = teStrasse.Text
        teStrasse.SelectAll()
    End Sub


    'Tab2 Adresszusatz
    Private Sub teAdrZusatz_LostFocus(sender As Object, e As EventArgs) Handles teAdrZusatz.LostFocus
        If vNeuRB = True Then Exit Sub
        If vGotFocus <> teAdrZusatz.Text Then
            drvPers.BeginEdit()
            drvPers("AdrZusatz") = teAdrZusatz.Text
            drvPers("WriteDate") = Now
            drvPers.EndEdit()
            PersChangeFields()
        End If
    End Sub
    Private Sub teAdrZusatz_GotFocus(sender As Object, e As EventArgs) Handles teAdrZusatz.GotFocus
        vGotFocus = teAdrZusatz.Text
        teAdrZusatz.SelectAll()
    End Sub


    'Tab2 PLZ
    Private Sub tePlz_LostFocus(sender As Object, e As EventArgs) Handles tePlz.LostFocus
        ' Unless the country option disables postal codes, tePlz is looked up by Seek on rsOrt's
        ' current index. Land is taken from the recordset's Name, not from a field.
        If optLand <> "Sonstige (ohne Postleitzahlen)" Then
            rsOrt.Seek("=", tePlz.Text) 'Seek numbers comparison
            If rsOrt.NoMatch = False Then
                teOrt.Text = rsOrt.Fields("Ort").Value
                teLand.Text = rsOrt.Name
                ' On a match, the save runs even when the PLZ is unchanged from the snapshot.
                If vNeuRB = False Then SpeichernPlzOrt()
            Else
                teOrt.Text = ""
                ' With no match, Ort is blanked, and the row is saved only if the PLZ actually
                ' changed.
                If vNeuRB = False Then If vGotFocus <> tePlz.Text Then SpeichernPlzOrt()
            End If
        Else
            ' Without the lookup, only Plz is written, and only when it changed.
            If vNeuRB = False And vGotFocus <> tePlz.Text Then
                drvPers.BeginEdit()
                drvPers("Plz") = tePlz.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub

    Private Sub SpeichernPlzOrt()
        drvPers.BeginEdit()
        drvPers("Plz") = tePlz.Text
        ' Empty Ort or Land boxes leave the stored values alone. The display names still use the
        ' current teOrt, so an empty Ort gives "Eva Beispiel, ".
        If teOrt.Text <> "" Then drvPers("Ort") = teOrt.Text
        If teLand.Text <> "" Then drvPers("Land") = teLand.Text
        drvPers("AnzeigeName") = teVorname1.Text & " " & teName.Text & ", " & teOrt.Text
        drvPers("AnzeigeName2") = teName.Text & " " & teVorname1.Text & ", " & teOrt.Text
        If optImpAnzeigeName = "AnzeigeName" Then teAnzeigeName.Text = teVorname1.Text & " " & teName.Text & ", " & teOrt.Text Else teAnzeigeName.Text = teName.Text & " " & teVorname1.Text & ", " & teOrt.Text
        drvPers("WriteDate") = Now
        drvPers.EndEdit()
        PersChangeFields()
    End Sub


    Private Sub tePlz_GotFocus(sender As Object, e As EventArgs) Handles tePlz.GotFocus
        vGotFocus = tePlz.Text
        tePlz.SelectAll()
    End Sub


End Class
