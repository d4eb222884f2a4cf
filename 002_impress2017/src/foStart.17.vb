' Keeps the person record behind this form in step with its edit fields and links group keywords
' to the current person. Each text box stores its text in the shared vGotFocus on GotFocus. On
' LostFocus it writes to drvPers, with a fresh WriteDate, only if vNeuRB is False and the text
' differs, then calls PersChangeFields. The group combo and coPersGruppeSub open the DAO database,
' get or create the keyword through GrSpeichern, link it to vPersGridId and refill liPersGruppe.
' The shared vKeyCode carries a navigation key from KeyDown to the next SelectedIndexChanged. The
' grid's context menu hides a column and stores that choice in the Optionen table of the system
' database.
Partial Public Class foStart

    Inherits System.Windows.Forms.Form


#Region " Von Windows Form Designer generierter Code "

#End Region

    ''' <summary>
    ''' Every box shares the single vGotFocus snapshot, so the comparison only works because a box's
    ''' own GotFocus always runs before its LostFocus. Tabbing through a field without changing it
    ''' therefore writes nothing and leaves WriteDate untouched.
    ''' </summary>
    Private Sub teBerufWebseite1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teBerufWebseite1.LostFocus
        If vNeuRB = False Then
            If teBerufWebseite1.Text <> vGotFocus Then
                ' BeginEdit and EndEdit group the field value and the WriteDate stamp into one
                ' edit of the row, so both are committed together before PersChangeFields runs.
                drvPers.BeginEdit()
                drvPers.Item("BerufWebseite1") = teBerufWebseite1.Text
                drvPers.Item("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Takes the snapshot that the matching LostFocus compares against, and selects all the text so
    ''' typing replaces it.
    ''' </summary>
    Private Sub teBerufWebseite1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teBerufWebseite1.GotFocus
        vGotFocus = teBerufWebseite1.Text
        teBerufWebseite1.SelectAll()
    End Sub

    Private Sub teBerufSocialMedia_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teBerufSocialMedia.LostFocus
        If vNeuRB = False Then
            If teBerufSocialMedia.Text <> vGotFocus Then
                drvPers.BeginEdit()
                ' Same compare-and-write pattern, targeting the BerufSocialMedia column.
                drvPers.Item("BerufSocialMedia") = teBerufSocialMedia.Text
                drvPers.Item("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teBerufSocialMedia_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teBerufSocialMedia.GotFocus
        vGotFocus = teBerufSocialMedia.Text
        teBerufSocialMedia.SelectAll()
    End Sub

    Private Sub teBerufAnrede_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teBerufAnrede.LostFocus
        If vNeuRB = False Then
            If teBerufAnrede.Text <> vGotFocus Then
                drvPers.BeginEdit()
                drvPers.Item("BerufAnrede") = teBerufAnrede.Text
                drvPers.Item("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teBerufAnrede_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teBerufAnrede.GotFocus
        vGotFocus = teBerufAnrede.Text
        teBerufAnrede.SelectAll()
    End Sub

    Private Sub teWeiterbildung1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teWeiterbildung1.LostFocus
        If vNeuRB = False Then
            If teWeiterbildung1.Text <> vGotFocus Then
                drvPers.BeginEdit()
                ' Each Weiterbildung box writes to the column with its own number.
                drvPers.Item("Weiterbildung1") = teWeiterbildung1.Text
                drvPers.Item("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teWeiterbildung1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teWeiterbildung1.GotFocus
        vGotFocus = teWeiterbildung1.Text
        teWeiterbildung1.SelectAll()
    End Sub

    Private Sub teWeiterbildung2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teWeiterbildung2.LostFocus
        If vNeuRB = False Then
            If teWeiterbildung2.Text <> vGotFocus Then
                drvPers.BeginEdit()
                drvPers.Item("Weiterbildung2") = teWeiterbildung2.Text
                drvPers.Item("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teWeiterbildung2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teWeiterbildung2.GotFocus
        vGotFocus = teWeiterbildung2.Text
        teWeiterbildung2.SelectAll()
    End Sub

    Private Sub teWeiterbildung3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teWeiterbildung3.LostFocus
        If vNeuRB = False Then
            If teWeiterbildung3.Text <> vGotFocus Then
                drvPers.BeginEdit()
                drvPers.Item("Weiterbildung3") = teWeiterbildung3.Text
                drvPers.Item("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teWeiterbildung3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teWeiterbildung3.GotFocus
        vGotFocus = teWeiterbildung3.Text
        teWeiterbildung3.SelectAll()
    End Sub

    Private Sub teWeiterbildung4_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teWeiterbildung4.LostFocus
        If vNeuRB = False Then
            If teWeiterbildung4.Text <> vGotFocus Then
                drvPers.BeginEdit()
                drvPers.Item("Weiterbildung4") = teWeiterbildung4.Text
                drvPers.Item("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teWeiterbildung4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teWeiterbildung4.GotFocus
        vGotFocus = teWeiterbildung4.Text
        teWeiterbildung4.SelectAll()
    End Sub

    Private Sub teAusbildung2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teAusbildung2.LostFocus
        If vNeuRB = False Then
            If teAusbildung2.Text <> vGotFocus Then
                drvPers.BeginEdit()
                drvPers.Item("Ausbildung2") = teAusbildung2.Text
                drvPers.Item("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teAusbildung2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teAusbildung2.GotFocus
        vGotFocus = teAusbildung2.Text
        teAusbildung2.SelectAll()
    End Sub

    Private Sub tePersNotizen_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tePersNotizen.LostFocus
        If vNeuRB = False Then
            If tePersNotizen.Text <> vGotFocus Then
                drvPers.BeginEdit()
                ' The column name here is "Notizen", which differs from the control name.
                drvPers.Item("Notizen") = tePersNotizen.Text
                drvPers.Item("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub tePersNotizen_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tePersNotizen.GotFocus
        vGotFocus = tePersNotizen.Text
        tePersNotizen.SelectAll()
    End Sub

    Private Sub teArbeitVorher_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teArbeitVorher.LostFocus
        If vNeuRB = False Then
            If teArbeitVorher.Text <> vGotFocus Then
                drvPers.BeginEdit()
                drvPers.Item("ArbeitVorher") = teArbeitVorher.Text
                drvPers.Item("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teArbeitVorher_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teArbeitVorher.GotFocus
        vGotFocus = teArbeitVorher.Text
        teArbeitVorher.SelectAll()
    End Sub

    Private Sub teArbeitJetztProzent_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teArbeitJetztProzent.LostFocus
        If vNeuRB = False Then
            If teArbeitJetztProzent.Text <> vGotFocus Then
                drvPers.BeginEdit()
                ' The raw text is assigned to the column without any numeric check in this
                ' handler.
                drvPers.Item("ArbeitJetztProzent") = teArbeitJetztProzent.Text
                drvPers.Item("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teArbeitJetztProzent_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teArbeitJetztProzent.GotFocus
        vGotFocus = teArbeitJetztProzent.Text
        teArbeitJetztProzent.SelectAll()
    End Sub

    Private Sub teArbeitJetztDatum_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teArbeitJetztDatum.LostFocus
        With teArbeitJetztDatum
            ' "  .  ." is the text of the date box with no digits entered. When the box is in that
            ' state on leaving, the whole handler does nothing.
            If .Text <> "  .  ." Then
                ' For an impossible date such as "31.02.20", IsDate fails. OK puts focus back and
                ' exits without saving, so the user keeps correcting. Cancel blanks the box and
                ' falls through to the save logic below.
                If IsDate(.Text) = False Then
                    If MessageBox.Show("Bitte ein gültiges Datum eingeben", "Falsche Datumseingabe", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.Cancel Then
                        .Text = "  .  ."
                    Else
                        .Focus()
                        Exit Sub
                    End If
                End If
                If vNeuRB = False Then
                    If teArbeitJetztDatum.Text <> vGotFocus Then
                        If .Text <> "  .  ." Then
                            drvPers.BeginEdit()
                            drvPers.Item("ArbeitJetztDatum") = teArbeitJetztDatum.Text
                            drvPers.Item("WriteDate") = Now
                            drvPers.EndEdit()
                            PersChangeFields()
                        Else
                            drvPers.BeginEdit()
                            drvPers.Item("ArbeitJetztDatum") = DBNull.Value
                            drvPers.Item("WriteDate") = Now
                            drvPers.EndEdit()
                            PersChangeFields()
                        End If
                    End If
                End If
            End If
        End With

    End Sub
    Private Sub teArbeitJetztDatum_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teArbeitJetztDatum.GotFocus
        vGotFocus = teArbeitJetztDatum.Text
        teArbeitJetztDatum.SelectAll()
    End Sub

    Private Sub coPersGruppe_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles coPersGruppe.SelectedIndexChanged
        'Eingabefelder nach Vorgang zurücksetzen:

        '1. wg. keys, die nix im Feld suchen sollen
        If vKeyCode = 38 Or vKeyCode = 40 _
        Or vKeyCode = 34 Or vKeyCode = 33 Then
            vKeyCode = 0
        Else
            ' The lookup runs only for a real selection. The placeholder prompt, the
            ' "System.Data.DataRowView" text and a Nothing SelectedValue are rejected, and so is
            ' any change made while vCancelSub is True.
            If coPersGruppe.SelectedIndex >= 0 And vCancelSub = False _
                        And (coPersGruppe.Text <> "Gruppe wählen / eingeben" _
                        And coPersGruppe.Text <> "System.Data.DataRowView" _
                        And Not IsNothing(coPersGruppe.SelectedValue)) Then
                coPersGruppeSub()
            End If
        End If
    End Sub
    Private Sub coPersGruppe_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles coPersGruppe.KeyDown
        'Index zurücksetzen, aber Key gemerkt, um evtl. doch einen Satz zu suchen

        'nur bei DropDown, weil bei DropDownList der Wert stehenbleiben soll
        If coPersGruppe.DropDownStyle = ComboBoxStyle.DropDown Then
            ' Closing the list keeps arrow keys from opening and moving through it in the editable
            ' style.
            coPersGruppe.DroppedDown = False
        End If

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down _
                   Or e.KeyCode = Keys.Next Or e.KeyCode = Keys.Prior Then
            ' For these keys e.KeyValue equals the numeric codes tested in SelectedIndexChanged.
            vKeyCode = e.KeyValue
        End If
        'Wertübernahme, muss im KeyDown ablaufen, weil sonst das focus-Event gefeuert wird
        If e.KeyCode = Keys.Return And e.Control = True Then
            ' vCoVollTextFilter and vComboBox are set before coVollTextFilter is called.
            vCoVollTextFilter = "coPersGruppe"
            vComboBox = CType(sender, ComboBox)
            coVollTextFilter(sender, coPersGruppe.Text)
            ' SuppressKeyPress keeps the Enter from also reaching the combo box after the work is
            ' done.
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.Return And e.Control = False Then
            coPersGruppeSub()
            coPersGruppe.SelectAll()
            e.SuppressKeyPress = True
        End If

    End Sub
    Private Sub coPersGruppeSub()
        ' Empty text and the bare marker "(gr)" are ignored, so the marker is never saved as a
        ' keyword on its own.
        If coPersGruppe.Text = "(gr)" _
        Or coPersGruppe.Text = "" Then
            Exit Sub
        End If

        Dim meinString As String = Nothing

        ' dbDao must be open before GrSpeichern, which reads and writes through it. It is closed
        ' at the end of this method.
        dbDao = dbEn.OpenDatabase(vdbPath)
        ' This normalises the entry to group form, so typed "Vorstand" becomes "Vorstand (gr)"
        ' while "Vorstand (gr)" stays as typed.
        If InStr(coPersGruppe.Text, "(gr)") = 0 Then
            'einfach nur word-like suchen o. word-like schreiben
            meinString = coPersGruppe.Text & " (gr)"
        Else
            meinString = coPersGruppe.Text
        End If

        Dim vStwId As Long = 0
        vStwId = CLng(GrSpeichern(meinString))

        ' This lists the keywords already linked to the current person, sorted alphabetically.
        ' FindFirst then checks, with quotes doubled, whether this keyword is one of them.
        rsTemp = dbDao.OpenRecordset("SELECT Stichwort, Stichworte.StwId FROM Stichworte, PersStwVerw WHERE Stichworte.StwId=PersStwVerw.StwId And PersStwVerw.PersId = " & vPersGridId & " ORDER BY Stichwort")
        With rsTemp
            .FindFirst("Stichwort = '" & Replace(meinString, "'", "''") & "'")
            ' The link row is inserted only when it is missing, so re-entering an existing group
            ' adds no duplicate. In that case the list box is left unchanged.
            If .NoMatch = True Then

                'schreiben
                dbDao.Execute("INSERT INTO PersStwVerw (StwId, PersId) VALUES (" & vStwId & ", " & vPersGridId & ")")
                ' Requery re-reads the set so it includes the new link and starts at its first
                ' record, and the loop below refills the list box in keyword order.
                .Requery()

                With liPersGruppe
                    .Items.Clear()
                    Do While Not rsTemp.EOF
                        liPersGruppe.Items.Add(rsTemp.Fields("Stichwort").Value)
                        rsTemp.MoveNext()
                    Loop
                    .Refresh()
                End With
            Else
            End If
            .Close()
        End With

        dbDao.Close()

        ' Clears any stored navigation key so it cannot swallow the next selection change.
        vKeyCode = 0

    End Sub

    ''' <summary>
    ''' Returns the StwId of the keyword vStichwort in the open dbDao, saving it first when it is
    ''' new: with "(gr)" after its first character as a group. dbDao stays open.
    ''' </summary>
    Private Function GrSpeichern(ByVal vStichwort As String) As Long
        ' Seek only works on a table-type recordset with an Index set, which is why dbOpenTable
        ' and the "Stichwort" index are used.
        Dim rsStw = dbDao.OpenRecordset("Stichworte", Microsoft.Office.Interop.Access.Dao.RecordsetTypeEnum.dbOpenTable)
        With rsStw
            .Index = "Stichwort"
            .Seek("=", vStichwort)
            If .NoMatch Then
                .AddNew()
                .Fields("Stichwort").Value = vStichwort
                ' InStr must be greater than 1. "Vorstand (gr)" gives 10 and becomes a group,
                ' while text without the marker gives 0 and does not.
                .Fields("Gruppe").Value = InStr(vStichwort, "(gr)") > 1
                ' StwId is read after AddNew but before Update, while the new record is still
                ' being edited.
                GrSpeichern = .Fields("StwId").Value
                .Update()
                ' These combo refreshes run only when a keyword was added; an existing keyword
                ' skips them.
                SetComboMain(True, False)
                SetComboRes(False, True)
                SetComboBuch(False, True)
                SetComboPers(False, True)
            Else
                GrSpeichern = .Fields("StwId").Value
            End If
            .Close()
        End With
    End Function
    Private Sub liPersGruppe_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles liPersGruppe.MouseClick
        ' Only a left click with both Shift and Ctrl held calls liPersGrDel; plain clicks do
        ' nothing here.
        If e.Button = MouseButtons.Left And My.Computer.Keyboard.ShiftKeyDown And My.Computer.Keyboard.CtrlKeyDown Then
            liPersGrDel()
        End If
    End Sub
    Private Sub liPersGruppe_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles liPersGruppe.MouseDoubleClick
        Try
            ' The first selected group is copied into coStw and an Enter keystroke is sent to it,
            ' so coStw's own Enter handling runs. With nothing selected, Item(0) throws and the
            ' empty Catch ignores it.
            coStw.Text = CStr(liPersGruppe.SelectedItems.Item(0))
            coStw.Focus()
            SendKeys.Send("{ENTER}")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub conPersColKill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conPersColKill.Click
        ' mouseLocation picks the column under the context menu. Its header text forms the
        ' Optionen column name, so a header "Telefon" updates grPersTelefonJaNein for the current
        ' rDbName row.
        Dim meinFeldName As String = grPers.Columns(mouseLocation.ColumnIndex).HeaderText
        If meinFeldName <> "Name" Then
            grPers.Columns(mouseLocation.ColumnIndex).Visible = False
            'Admin-DB
            dbSysDao = dbEn.OpenDatabase(vdbSysPath)
            dbSysDao.Execute("UPDATE Optionen SET grPers" & meinFeldName & "JaNein = False" _
                             & " WHERE rDbName = '" & Replace(rDbName, "'", "''") & "'")
            dbSysDao.Close()
            'reopen
            dbSysDao = dbEn.OpenDatabase(vdbSysPath)
        Else
            MessageBox.Show("Die Spalte >Name< kann nicht ausgeblendet werden", "Hinweis für Personen-Tabelle", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub conPersColConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conPersColConfig.Click
        ' ShowDialog opens the column configuration modally, so this handler returns only after
        ' the dialog is closed.
        FoSpalteKonf.ShowDialog()
    End Sub

End Class
