' Lets the user choose which columns of the grid on foStart's active tab (resources, books or
' persons) are shown, and in what order, using one list box for visible columns and one for hidden
' ones. Loading fills the lists from the grid's current column visibility and leaves out key and
' helper columns. The click handlers move entries within the visible list or between the two lists
' while keeping the first visible entries in place, and the standard button refills both lists
' with fixed defaults. Nothing is stored until saving: the visible list, followed by the hidden
' list, becomes a SELECT column list, each column's visibility flag and that list are written to
' the Optionen table, and the grid is refilled.
Imports Microsoft.Office.Interop


Public Class FoSpalteKonf
    ''' <summary>
    ''' Scratch index of the selected entry, overwritten by each move handler; BtSpeichern declares
    ''' its own local i that hides this field.
    ''' </summary>
    Dim i As Integer
    ''' <summary>
    ''' Text of the entry being moved, kept so it can be reinserted after RemoveAt has taken it out
    ''' of the list.
    ''' </summary>
    Dim V_Item As String

    ''' <summary>
    ''' Sorts every column of the grid behind the selected tab into the visible or hidden list by
    ''' its Visible flag, in the order of the grid's column collection. Key and helper columns are
    ''' left out so they can never be hidden or reordered, and BtSpeichern adds them back to the
    ''' select list itself. Any error only shows its message, which can leave the lists partly
    ''' filled.
    ''' </summary>
    Private Sub FoSpalteKonf_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Formular mittig positionieren
        Me.Left = ((foStart.Width - Me.Width) / 2) + foStart.Left
        Me.Top = ((foStart.Height - Me.Height) / 2) + foStart.Top

        vMausStatus = False

        ' Both lists are cleared first so that loading the form again never duplicates entries.
        LiColVisible.Items.Clear()
        LiColUnVisible.Items.Clear()

        Try
            ' The tab index picks the grid: 0 for resources, 1 for books, 2 for persons; any other
            ' index leaves both lists empty.
            Select Case foStart.tabMain.SelectedIndex
                Case 0
                    'Ressourcen-Spalten werden erfasst
                    For Each col As DataGridViewColumn In foStart.grRes.Columns
                        ' ResId, GrPersAnbinden and Bild are kept out of both lists; they are
                        ' exactly what BtSpeichern puts before and after the user's columns.
                        If Not (foStart.grRes.Columns(col.Index).HeaderText = "ResId" Or foStart.grRes.Columns(col.Index).HeaderText = "GrPersAnbinden" Or foStart.grRes.Columns(col.Index).HeaderText = "Bild") Then
                            If col.Visible = True Then
                                LiColVisible.Items.Add(foStart.grRes.Columns(col.Index).HeaderText)
                            Else
                                LiColUnVisible.Items.Add(foStart.grRes.Columns(col.Index).HeaderText)
                            End If
                        End If
                    Next
                Case 1
                    'Bücher-Spalten werden erfasst
                    For Each col As DataGridViewColumn In foStart.grBuch.Columns
                        ' These seven headers are excluded; apart from BuchId, which starts the
                        ' select prefix, they are the columns BtSpeichern appends at the end.
                        If Not (foStart.grBuch.Columns(col.Index).HeaderText = "BuchId" Or foStart.grBuch.Columns(col.Index).HeaderText = "FachId" Or foStart.grBuch.Columns(col.Index).HeaderText = "Gebiet" Or foStart.grBuch.Columns(col.Index).HeaderText = "Fach" Or foStart.grBuch.Columns(col.Index).HeaderText = "Nr" Or foStart.grBuch.Columns(col.Index).HeaderText = "Auflage" Or foStart.grBuch.Columns(col.Index).HeaderText = "AusgeliehenCheck") Then
                            If col.Visible = True Then
                                LiColVisible.Items.Add(foStart.grBuch.Columns(col.Index).HeaderText)
                            Else
                                LiColUnVisible.Items.Add(foStart.grBuch.Columns(col.Index).HeaderText)
                            End If
                        End If
                    Next
                Case 2
                    'Personen-Spalten werden erfasst
                    For Each col As DataGridViewColumn In foStart.grPers.Columns
                        ' PersId and ImpPersId are excluded because BtSpeichern always puts both
                        ' at the start of the select list.
                        If Not (foStart.grPers.Columns(col.Index).HeaderText = "ImpPersId" Or foStart.grPers.Columns(col.Index).HeaderText = "PersId") Then
                            If col.Visible = True Then
                                LiColVisible.Items.Add(foStart.grPers.Columns(col.Index).HeaderText)
                            Else
                                LiColUnVisible.Items.Add(foStart.grPers.Columns(col.Index).HeaderText)
                            End If
                        End If
                    Next
            End Select

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Closes without saving; list changes are lost because only BtSpeichern writes them.
    ''' </summary>
    Private Sub btReset_Click(sender As Object, e As EventArgs) Handles BtAbbrechen.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Selecting in the hidden list clears the visible selection, so only one list holds a
    ''' selection and only the show button stays usable.
    ''' </summary>
    Private Sub LiColUnVisible_Click(sender As Object, e As EventArgs) Handles LiColUnVisible.Click
        LiColVisible.SelectedItems.Clear()
        BtColDisable.Enabled = False
        BtColEnable.Enabled = True
        BtColUp.Enabled = False
        BtColDown.Enabled = False
    End Sub

    ''' <summary>
    ''' Mirror of the hidden-list handler, except that down is turned off on the last entry; on an
    ''' empty list SelectedIndex -1 equals Count - 1, so down is off then too.
    ''' </summary>
    Private Sub LiColVisible_Click(sender As Object, e As EventArgs) Handles LiColVisible.Click
        LiColUnVisible.SelectedItems.Clear()
        BtColDisable.Enabled = True
        BtColEnable.Enabled = False
        BtColUp.Enabled = True
        BtColDown.Enabled = True
        If LiColVisible.SelectedIndex = LiColVisible.Items.Count - 1 Then BtColDown.Enabled = False
    End Sub

    ''' <summary>
    ''' Moves the selected visible entry one place up by removing it and reinserting it at i - 1,
    ''' then reselects it so repeated clicks keep moving it. Index 2 would swap with index 1, so
    ''' indexes 0 to 2 are refused, which keeps the first two entries fixed: index 4 becomes 3, but
    ''' index 2 stays.
    ''' </summary>
    Private Sub BtColUp_Click(sender As Object, e As EventArgs) Handles BtColUp.Click
        Try
            With LiColVisible
                i = .SelectedIndex
                ' With nothing selected, SelectedItem is Nothing and ToString throws a null
                ' reference exception before the index check is reached; the Catch below hides
                ' that case.
                V_Item = .SelectedItem.ToString
                If i <= 2 Then
                    MessageBox.Show("Die ersten beiden Spalten können nicht verschoben oder gelöscht werden", "Spaltenanpassung nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                .Items.RemoveAt(i)
                .Items.Insert(i - 1, V_Item)
                .SetSelected(i - 1, True)
                ' After a move up the entry can't be last, so down is made usable again.
                BtColDown.Enabled = True
            End With
        Catch ex As Exception
            ' The exception is filtered by its message text: only the German wording of the null
            ' reference message is suppressed, and any other error is shown.
            If Not ex.Message = "Der Objektverweis wurde nicht auf eine Objektinstanz festgelegt." Then MessageBox.Show(ex.Message, "Spaltenanpassung nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected visible entry one place down. Indexes 0 and 1 are refused so the first
    ''' two stay fixed; index 2 may move, since it only swaps with index 3.
    ''' </summary>
    Private Sub BtColDown_Click(sender As Object, e As EventArgs) Handles BtColDown.Click
        Try
            With LiColVisible
                i = .SelectedIndex
                V_Item = .SelectedItem.ToString
                If i <= 1 Then
                    MessageBox.Show("Die ersten beiden Spalten können nicht verschoben oder gelöscht werden", "Spaltenanpassung nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' The last entry has nowhere to go, so the click does nothing and shows no
                ' message.
                If i + 1 = LiColVisible.Items.Count Then Exit Sub

                .Items.RemoveAt(i)
                .Items.Insert(i + 1, V_Item)
                .SetSelected(i + 1, True)
            End With
        Catch ex As Exception
            If Not ex.Message = "Der Objektverweis wurde nicht auf eine Objektinstanz festgelegt." Then MessageBox.Show(ex.Message, "Spaltenanpassung nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the selected visible column by moving its text to the end of the hidden list; the
    ''' first two entries can't be hidden.
    ''' </summary>
    Private Sub BtColDisable_Click(sender As Object, e As EventArgs) Handles BtColDisable.Click
        Try
            With LiColVisible
                i = .SelectedIndex
                V_Item = .SelectedItem.ToString
                If i <= 1 Then
                    MessageBox.Show("Die ersten beiden Spalten können nicht verschoben oder gelöscht werden", "Spaltenanpassung nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                .Items.RemoveAt(i)
                LiColUnVisible.Items.Insert(LiColUnVisible.Items.Count, V_Item)
                ' Reselects the same index, which now holds the following entry, so repeated
                ' clicks hide columns one after another; if the last entry was removed, nothing is
                ' selected. Example: hiding index 3 of 6 entries leaves 5 and selects the new
                ' index 3.
                If .Items.Count > i Then .SetSelected(i, True)

            End With
        Catch ex As Exception
            If Not ex.Message = "Der Objektverweis wurde nicht auf eine Objektinstanz festgelegt." Then MessageBox.Show(ex.Message, "Spaltenanpassung nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Shows a hidden column by appending it to the end of the visible list, so a re-shown column
    ''' lands after all others until it is moved up. No index guard applies here, since the hidden
    ''' list has no fixed entries.
    ''' </summary>
    Private Sub BtColEnable_Click(sender As Object, e As EventArgs) Handles BtColEnable.Click
        Try
            With LiColUnVisible
                i = .SelectedIndex
                V_Item = .SelectedItem.ToString

                .Items.RemoveAt(i)
                LiColVisible.Items.Insert(LiColVisible.Items.Count, V_Item)
                If .Items.Count > i Then .SetSelected(i, True)
            End With
        Catch ex As Exception
            If Not ex.Message = "Der Objektverweis wurde nicht auf eine Objektinstanz festgelegt." Then MessageBox.Show(ex.Message, "Spaltenanpassung nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces both lists with a fixed default set for the active tab; nothing is written until
    ''' BtSpeichern. The first visible defaults are the entries BtSpeichern skips because its prefix
    ''' already names them: Art and Titel for resources, Titel for books, Name and Vorname for
    ''' persons.
    ''' </summary>
    Private Sub BtStandard_Click(sender As Object, e As EventArgs) Handles BtStandard.Click
        Select Case foStart.tabMain.SelectedIndex
            Case 0
                'Spalteneinstellung bei Ressourcen
                With LiColVisible
                    .Items.Clear()
                    .Items.Add("Art")
                    .Items.Add("Titel")
                    .Items.Add("Ort")
                    .Items.Add("Notizen")
                    .Items.Add("Datum")
                    .Items.Add("Autor")
                    .Items.Add("DateiLinks")
                End With

                With LiColUnVisible
                    .Items.Clear()
                    .Items.Add("BuchNr")
                    .Items.Add("Buchtitel")
                    .Items.Add("BuchSeite")
                    .Items.Add("Dringlichkeit")
                    .Items.Add("Erledigt")
                    .Items.Add("Kategorie")
                    .Items.Add("Mail")
                    .Items.Add("NewDate")
                    .Items.Add("Punkte")
                    .Items.Add("Wert")
                    .Items.Add("WriteDate")
                End With
            Case 1
                'Spalteneinstellung bei Büchern
                With LiColVisible
                    .Items.Clear()
                    .Items.Add("Titel")
                    .Items.Add("Untertitel")
                    .Items.Add("BuchNr")
                    .Items.Add("Hauptgebiet")
                    .Items.Add("Fachgebiet")
                    .Items.Add("Autor")
                    .Items.Add("Verlag")
                End With

                With LiColUnVisible
                    .Items.Clear()
                    .Items.Add("AusgeliehenDate")
                    .Items.Add("AusgeliehenPerson")
                    .Items.Add("Gelesen")
                    .Items.Add("ISBN")
                    .Items.Add("Jahr")
                    .Items.Add("NewDate")
                    .Items.Add("Notizen")
                    .Items.Add("Spezial")
                    .Items.Add("Wertung")
                    .Items.Add("WriteDate")
                End With
            Case 2
                'Spalteneinstellung bei Personen
                With LiColVisible
                    .Items.Clear()
                    .Items.Add("Name")
                    .Items.Add("Vorname")
                    .Items.Add("Strasse")
                    .Items.Add("Plz")
                    .Items.Add("Ort")
                    .Items.Add("Handy")
                    .Items.Add("Telefon")
                    .Items.Add("Mail1")
                    .Items.Add("GebDate")
                End With

                With LiColUnVisible
                    .Items.Clear()
                    .Items.Add("AdrZusatz")
                    .Items.Add("Anrede1")
                    .Items.Add("Anrede2")
                    .Items.Add("AnzeigeName")
                    .Items.Add("AnzeigeName2")
                    .Items.Add("ArbeitVorher")
                    .Items.Add("ArbeitJetztDatum")
                    .Items.Add("ArbeitJetztProzent")
                    .Items.Add("Ausbildung1")
                    .Items.Add("Ausbildung2")
                    .Items.Add("BerufAdrZusatz")
                    .Items.Add("BerufAnrede")
                    .Items.Add("BerufHandy")
                    .Items.Add("BerufLand")
                    .Items.Add("BerufMail1")
                    .Items.Add("BerufMail2")
                    .Items.Add("BerufOrt")
                    .Items.Add("BerufPlz")
                    .Items.Add("BerufSocialMedia")
                    .Items.Add("BerufStrasse")
                    .Items.Add("BerufTelefon")
                    .Items.Add("BerufWebseite1")
                    .Items.Add("BerufWebseite2")
                    .Items.Add("Foto")
                    .Items.Add("Geschlecht")
                    .Items.Add("Jahrgang")
                    .Items.Add("KircheFirma")
                    .Items.Add("Land")
                    .Items.Add("Notizen")
                    .Items.Add("Mail2")
                    .Items.Add("Nationalität")
                    .Items.Add("NewDate")
                    .Items.Add("PartnerAnrede")
                    .Items.Add("PartnerNachname")
                    .Items.Add("PartnerVorname")
                    .Items.Add("SocialMedia1")
                    .Items.Add("SocialMedia2")
                    .Items.Add("Status")
                    .Items.Add("Tätigkeit")
                    .Items.Add("Vorname2")
                    .Items.Add("Webseite1")
                    .Items.Add("Webseite2")
                    .Items.Add("Weiterbildung1")
                    .Items.Add("Weiterbildung2")
                    .Items.Add("Weiterbildung3")
                    .Items.Add("Weiterbildung4")
                    .Items.Add("WriteDate")
                    .Items.Add("Zivilstand")
                End With

        End Select
    End Sub

    ''' <summary>
    ''' Builds the select column list from a key prefix, then each visible entry after the fixed
    ''' ones, then every hidden entry, so hidden columns are still fetched and come after the
    ''' visible ones. Each entry also sets a flag in Optionen whose name is built from the grid
    ''' prefix, the column text and JaNein; for example, Ort on the resource tab sets
    ''' grResOrtJaNein, so each list entry must match such a field. Every update touches only the
    ''' row whose rdbName is the current rDbName.
    ''' </summary>
    Private Sub BtSpeichern_Click(sender As Object, e As EventArgs) Handles BtSpeichern.Click
        Dim i As Integer
        Select Case foStart.tabMain.SelectedIndex
            Case 0
                'Spalteneinstellung bei Ressourcen
                sqlgrResSelect = "Ressourcen.ResId, Art, Titel"
                ' Starts at 2 because entries 0 and 1 are Art and Titel, already in the prefix;
                ' with the defaults the string begins Ressourcen.ResId, Art, Titel, Ort, Notizen.
                i = 2 'Kein ResId, keine Art, kein Titel
                While i <= (LiColVisible.Items.Count - 1)
                    sqlgrResSelect = sqlgrResSelect & ", " & LiColVisible.Items(i).ToString
                    dbSysDao.Execute("UPDATE Optionen SET grRes" & LiColVisible.Items(i).ToString & "JaNein = True WHERE rdbName = '" & SqlText(rDbName) & "'")
                    i += 1
                End While

                i = 0
                While i <= (LiColUnVisible.Items.Count - 1)
                    sqlgrResSelect = sqlgrResSelect & ", " & LiColUnVisible.Items(i).ToString
                    dbSysDao.Execute("UPDATE Optionen SET grRes" & LiColUnVisible.Items(i).ToString & "JaNein = False WHERE rdbName = '" & SqlText(rDbName) & "'")
                    i += 1
                End While

                ' InStr returns 0 when the text is absent, so NewDate and WriteDate are appended
                ' only if no list entry supplied them; the check is a substring search over the
                ' whole string.
                If InStr(sqlgrResSelect, "NewDate") = 0 Then sqlgrResSelect += ", NewDate"
                If InStr(sqlgrResSelect, "WriteDate") = 0 Then sqlgrResSelect += ", WriteDate"
                ' Bild and GrPersAnbinden, kept out of the lists on load, always end the resource
                ' select.
                sqlgrResSelect = sqlgrResSelect & ", Bild, GrPersAnbinden"

                ' The finished list passes through SqlText, so a quote inside it can't end the SQL
                ' literal early.
                dbSysDao.Execute("UPDATE Optionen SET sqlgrResSelect = '" & SqlText(sqlgrResSelect) & "' WHERE rdbName = '" & SqlText(rDbName) & "'")
                ' After the updates, the system database is closed and reopened, and
                ' grResFill(False) then reloads the grid with the new column list.
                dbSysDao.Close()
                dbSysDao = dbEn.OpenDatabase(vdbSysPath, Nothing, False)
                grResFill(False)

            Case 1
                'Spalteneinstellung bei Büchern
                sqlgrBuchSelect = "Bücher.BuchId, Titel"
                ' Index 0 is Titel, already in the prefix; Untertitel, often hidden, comes from the lists.
                i = 1 'Kein BuchId, kein Titel
                While i <= LiColVisible.Items.Count - 1
                    sqlgrBuchSelect = sqlgrBuchSelect & ", " & LiColVisible.Items(i).ToString
                    dbSysDao.Execute("UPDATE Optionen SET grBuch" & LiColVisible.Items(i).ToString & "JaNein = True WHERE rdbName = '" & SqlText(rDbName) & "'")
                    i += 1
                End While

                i = 0
                While i <= (LiColUnVisible.Items.Count - 1)
                    sqlgrBuchSelect = sqlgrBuchSelect & ", " & LiColUnVisible.Items(i).ToString
                    dbSysDao.Execute("UPDATE Optionen SET grBuch" & LiColUnVisible.Items(i).ToString & "JaNein = False WHERE rdbName = '" & SqlText(rDbName) & "'")
                    i += 1
                End While

                ' The book select also needs eBooks; the six trailing fields appended after it are
                ' the helper columns excluded on load.
                If InStr(sqlgrBuchSelect, "NewDate") = 0 Then sqlgrBuchSelect += ", NewDate"
                If InStr(sqlgrBuchSelect, "WriteDate") = 0 Then sqlgrBuchSelect += ", WriteDate"
                If InStr(sqlgrBuchSelect, "eBooks") = 0 Then sqlgrBuchSelect += ", eBooks"
                sqlgrBuchSelect = sqlgrBuchSelect & ", FachId, Gebiet, Fach, Nr, Auflage, AusgeliehenCheck"

                dbSysDao.Execute("UPDATE Optionen SET sqlgrBuchSelect = '" & SqlText(sqlgrBuchSelect) & "' WHERE rdbName = '" & SqlText(rDbName) & "'")
                dbSysDao.Close()
                dbSysDao = dbEn.OpenDatabase(vdbSysPath, Nothing, False)
                grBuchFill(False)

            Case 2
                'Spalteneinstellung bei Personen
                sqlgrPersSelect = "Personen.PersId, ImpPersId, Name, Vorname"
                ' Starts at 2 since entries 0 and 1 are taken as Name and Vorname from the prefix,
                ' which also carries both id columns.
                i = 2 'Kein Name, kein Vorname
                While i <= LiColVisible.Items.Count - 1
                    sqlgrPersSelect = sqlgrPersSelect & ", " & LiColVisible.Items(i).ToString
                    dbSysDao.Execute("UPDATE Optionen SET grPers" & LiColVisible.Items(i).ToString & "JaNein = True WHERE rdbName = '" & SqlText(rDbName) & "'")
                    i += 1
                End While

                i = 0
                While i <= (LiColUnVisible.Items.Count - 1)
                    sqlgrPersSelect = sqlgrPersSelect & ", " & LiColUnVisible.Items(i).ToString
                    dbSysDao.Execute("UPDATE Optionen SET grPers" & LiColUnVisible.Items(i).ToString & "JaNein = False WHERE rdbName = '" & SqlText(rDbName) & "'")
                    i += 1
                End While

                If InStr(sqlgrPersSelect, "NewDate") = 0 Then sqlgrPersSelect += ", NewDate"
                If InStr(sqlgrPersSelect, "WriteDate") = 0 Then sqlgrPersSelect += ", WriteDate"

                ' Same store, reopen and refill sequence as on the other tabs, here for persons.
                dbSysDao.Execute("UPDATE Optionen SET sqlgrPersSelect = '" & SqlText(sqlgrPersSelect) & "' WHERE rdbName = '" & SqlText(rDbName) & "'")
                dbSysDao.Close()
                dbSysDao = dbEn.OpenDatabase(vdbSysPath, Nothing, False)
                grPersFill(False)
        End Select
    End Sub

    'Verdoppelt Hochkommas für SQL-Textliterale
    Private Function SqlText(ByVal value As String) As String
        ' Each single quote is doubled so the value stays one SQL text literal: it's becomes
        ' it''s, which the database reads back as it's.
        Return Replace(value, "'", "''")
    End Function

End Class
