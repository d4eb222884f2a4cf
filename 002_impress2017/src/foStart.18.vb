' Implements the person part of the start form: entering and saving a new person, editing single
' fields of the current person, and switching which persons the grid shows. btPersNeuPanel and
' btPersStatus use their captions as state, so the first click on btPersNeuPanel starts an entry,
' a second click saves it, and btPersStatus cancels it. The shared flag vNeuRB marks entry mode;
' while it is set, the date and mail handlers only fill text boxes and do not write to the bound
' rows drvPers and drvRes. A save writes a new row through DAO, then points the grid query at that
' row and refills the grid.
Imports System.Data.OleDb

Imports Microsoft.Office.Interop.Access


Partial Public Class foStart
    Inherits System.Windows.Forms.Form

#Region "PART Buttons, Menus and Checkboxes"

#Region "Menubuttons"
    ''' <summary>
    ''' Branches on the caption. The idle caption starts an entry; any other caption with a
    ''' non-empty name saves the entry; with an empty name it asks whether to retry or cancel.
    ''' btPersNeu_Click also calls it with Nothing arguments.
    ''' </summary>
    Private Sub btPersNeuPanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPersNeuPanel.Click

        With btPersNeuPanel
            ' These caption strings are compared exactly, here and in btPersStatus_Click, so
            ' changing the wording in one place breaks the mode switch.
            If .Text = "&Neue Person" Then

                .Text = "Person &speichern"
                .BackColor = Color.LemonChiffon
                .Font = New Font(.Font.Name, .Font.Size, System.Drawing.FontStyle.Bold)
                .ForeColor = Color.DarkRed

                ' During entry the status button becomes the cancel button, and btPersStatus_Click
                ' recognises that role by this caption.
                With btPersStatus
                    .Text = "NeuPerson &abbrechen"
                    .BackColor = Color.LemonChiffon
                    .Font = New Font(.Font.Name, .Font.Size, System.Drawing.FontStyle.Bold)
                    .ForeColor = Color.DarkRed
                End With
                Call SetPersNewOnOff(False)

                ' Setting this before the fields are cleared keeps the date and mail handlers from
                ' writing the cleared or new values into the current person's row.
                vNeuRB = True

                Call ResetPersFelder()

                PanelPers.Enabled = True
                SplitPers.Enabled = True

                Call SetComboPers(True, False)
                ' Shows the name combo so an existing person can be picked and their family data
                ' copied in through coNameSub.
                coName.Visible = True
                btPersAdrClpb.Visible = False

                teName.Focus()

            ElseIf Len(teName.Text) Then

                ' The save branch runs when teName holds text, because a non-zero Len counts as
                ' True. Each save opens its own DAO database and closes it at the end.
                dbDao = dbEn.OpenDatabase(vdbPath, Nothing, False, Reflection.Missing.Value)
                ' A recordset sorted by PersId that receives the new row.
                Dim rsTempdao As Dao.Recordset = dbDao.OpenRecordset("SELECT * FROM Personen ORDER BY PersId", Reflection.Missing.Value, Reflection.Missing.Value, Reflection.Missing.Value)
                Dim vImpPersId As Integer

                ' A table-type recordset is used so the ImpPersId index can be set and MoveLast
                ' reaches the highest value. For example, a highest value of 41 gives 42 for the
                ' new person.
                rsTemp = dbDao.OpenRecordset("Personen", Dao.RecordsetTypeEnum.dbOpenTable, Reflection.Missing.Value, Reflection.Missing.Value)
                With rsTemp
                    If Not (.BOF And .EOF) Then
                        .Index = "ImpPersId"
                        .MoveLast()
                        vImpPersId = .Fields("ImpPersId").Value + 1
                        .Close()
                    End If
                End With

                With rsTempdao

                    .AddNew()

                    ' Covers an empty table: the lookup above was skipped and vImpPersId stayed 0,
                    ' so the first person gets 1.
                    If .BOF And .EOF Then
                        .Fields("ImpPersId").Value = 1
                    Else
                        .Fields("ImpPersId").Value = vImpPersId
                    End If

                    ' Name is the only required field and is always written. The optional fields
                    ' below are written only when their box is not empty, so empty boxes leave
                    ' those columns untouched.
                    .Fields("Name").Value = teName.Text

                    If Len(teVorname1.Text) Then .Fields("Vorname").Value = teVorname1.Text
                    If Len(teVorname2.Text) Then .Fields("Vorname2").Value = teVorname2.Text
                    ' Both display names are built even when parts are empty. Vorname "Anna", Name
                    ' "Muster" and Ort "Bern" give "Anna Muster, Bern" and "Muster Anna, Bern"; an
                    ' empty Ort leaves a trailing ", ".
                    .Fields("AnzeigeName").Value = teVorname1.Text & " " & teName.Text & ", " & teOrt.Text
                    .Fields("AnzeigeName2").Value = teName.Text & " " & teVorname1.Text & ", " & teOrt.Text

                    If Len(tePartnerNachname.Text) Then .Fields("PartnerNachname").Value = tePartnerNachname.Text
                    ' A date is stored only when the text parses as a date, so the empty mask or a
                    ' partial entry leaves GebDate unset.
                    If IsDate(teGebDate.Text) Then .Fields("GebDate").Value = CDate(Format(teGebDate.Text, "General Date"))

                    If Len(teJahrgang.Text) Then .Fields("Jahrgang").Value = teJahrgang.Text
                    If Len(teStrasse.Text) Then .Fields("Strasse").Value = teStrasse.Text
                    If Len(teAdrZusatz.Text) Then .Fields("AdrZusatz").Value = teAdrZusatz.Text
                    If Len(tePlz.Text) Then .Fields("Plz").Value = tePlz.Text
                    If Len(teOrt.Text) Then .Fields("Ort").Value = teOrt.Text
                    If Len(teLand.Text) Then .Fields("Land").Value = teLand.Text
                    If Len(teTelefon.Text) Then .Fields("Telefon").Value = teTelefon.Text
                    If Len(teHandy.Text) Then .Fields("Handy").Value = teHandy.Text
                    If Len(teZivilstand.Text) Then .Fields("Zivilstand").Value = teZivilstand.Text
                    If Len(teMail1.Text) Then .Fields("Mail1").Value = teMail1.Text
                    If Len(teMail2.Text) Then .Fields("Mail2").Value = teMail2.Text
                    If Len(teWebseite.Text) Then .Fields("Webseite1").Value = teWebseite.Text
                    If Len(teSocialMedia1.Text) Then .Fields("SocialMedia1").Value = teSocialMedia1.Text
                    If Len(teSocialMedia2.Text) Then .Fields("SocialMedia2").Value = teSocialMedia2.Text

                    If Len(teAnrede1.Text) Then .Fields("Anrede1").Value = teAnrede1.Text
                    If Len(teAnrede2.Text) Then .Fields("Anrede2").Value = teAnrede2.Text
                    If Len(tePartnerVorname.Text) Then .Fields("PartnerVorname").Value = tePartnerVorname.Text
                    If Len(tePartnerAnrede.Text) Then .Fields("PartnerAnrede").Value = tePartnerAnrede.Text

                    If Len(teNationalität.Text) Then .Fields("Nationalität").Value = teNationalität.Text
                    If Len(teKircheFirma.Text) Then .Fields("KircheFirma").Value = teKircheFirma.Text
                    If Len(teTätigkeit.Text) Then .Fields("Tätigkeit").Value = teTätigkeit.Text
                    If Len(teAusbildung1.Text) Then .Fields("Ausbildung1").Value = teAusbildung1.Text

                    If Len(teBerufStrasse.Text) Then .Fields("BerufStrasse").Value = teBerufStrasse.Text
                    If Len(teBerufPlz.Text) Then .Fields("BerufPlz").Value = teBerufPlz.Text
                    If Len(teBerufOrt.Text) Then .Fields("BerufOrt").Value = teBerufOrt.Text
                    If Len(teBerufLand.Text) Then .Fields("BerufLand").Value = teBerufLand.Text
                    If Len(teBerufTelefon.Text) Then .Fields("BerufTelefon").Value = teBerufTelefon.Text
                    If Len(teBerufHandy.Text) Then .Fields("BerufHandy").Value = teBerufHandy.Text
                    If Len(teBerufMail1.Text) Then .Fields("BerufMail1").Value = teBerufMail1.Text
                    If Len(teBerufWebseite1.Text) Then .Fields("BerufWebseite1").Value = teBerufWebseite1.Text
                    If Len(teBerufSocialMedia.Text) Then .Fields("BerufSocialMedia").Value = teBerufSocialMedia.Text
                    If Len(teBerufAnrede.Text) Then .Fields("BerufAnrede").Value = teBerufAnrede.Text

                    If Len(teWeiterbildung1.Text) Then .Fields("Weiterbildung1").Value = teWeiterbildung1.Text
                    If Len(teWeiterbildung2.Text) Then .Fields("Weiterbildung2").Value = teWeiterbildung2.Text
                    If Len(teWeiterbildung3.Text) Then .Fields("Weiterbildung3").Value = teWeiterbildung3.Text
                    If Len(teWeiterbildung4.Text) Then .Fields("Weiterbildung4").Value = teWeiterbildung4.Text
                    If Len(teAusbildung2.Text) Then .Fields("Ausbildung2").Value = teAusbildung2.Text
                    If Len(tePersNotizen.Text) Then .Fields("Notizen").Value = tePersNotizen.Text
                    If Len(teArbeitVorher.Text) Then .Fields("ArbeitVorher").Value = teArbeitVorher.Text

                    If IsDate(teArbeitJetztDatum.Text) Then .Fields("ArbeitJetztDatum").Value = CDate(Format(teArbeitJetztDatum.Text, "General Date"))
                    If Len(teArbeitJetztProzent.Text) Then .Fields("ArbeitJetztProzent").Value = teArbeitJetztProzent.Text
                    If Len(teGeschlecht.Text) Then .Fields("Geschlecht").Value = teGeschlecht.Text

                    ' New persons always start active, and NewDate and WriteDate get the same
                    ' moment.
                    .Fields("Status").Value = "A"
                    .Fields("NewDate").Value = Now
                    .Fields("WriteDate").Value = Now

                    ' PersId is read from the pending record before Update, and later steps use it
                    ' for FindPrevious and the grid filter.
                    vPersGridId = .Fields("PersId").Value

                    ' Update runs only when the recordset reports it is updatable; FindPrevious
                    ' then looks for the saved row by its PersId.
                    If .Updatable Then .Update()
                    .FindPrevious("PersId = " & vPersGridId)


                    'NeuPerson gespeichert ...
                    .Close()
                End With

                dbDao.Close()
                ' Limits the grid query to the new person, so PersId 57 gives the condition
                ' "Personen.PersId= 57", sorted by Name.
                sqlgrPersFrom = "Personen"
                sqlgrPersWhere = "Personen.PersId= " & vPersGridId
                sqlgrPersOrder = "Name"

                ' Restores the idle captions and styles; the caption must match the one tested at
                ' the top for the next click to start an entry again.
                With btPersNeuPanel
                    .Text = "&Neue Person"
                    .BackColor = Color.WhiteSmoke
                    .Font = New Font(.Font.Name, .Font.Size, System.Drawing.FontStyle.Regular)
                    .ForeColor = Color.Black
                End With

                With btPersStatus
                    .Text = "Person &passiv setzen"
                    btResDel.Visible = True
                    .BackColor = Color.WhiteSmoke
                    .Font = New Font(.Font.Name, .Font.Size, System.Drawing.FontStyle.Regular)
                    .ForeColor = Color.Black
                End With

                ' Returns the controls to normal mode, refreshes the combos and refills the grid
                ' with the filter set above. vNeuRB is cleared only after that, so the field
                ' handlers resume writing to the current row.
                Call SetPersNewOnOff(True)
                coName.Visible = False
                Call SetComboMain(False, True)
                Call SetComboRes(False, False, True, False, False, False, False)
                Call grPersFill(True)

                vNeuRB = False
                btPersAdrClpb.Visible = True
            Else

                ' Retry keeps entry mode and puts focus back on teName; Cancel leaves entry mode
                ' without saving anything.
                If (MessageBox.Show("Das Feld <Name> braucht zwingend einen Inhalt. " _
                            & "Möchten Sie Eingaben machen oder die " & "Neuerfassung der Person abbrechen?", _
                                    "Fehlende Eingabe in Feld <Name>", _
                                    MessageBoxButtons.RetryCancel, _
                                    MessageBoxIcon.Asterisk, _
                                    MessageBoxDefaultButton.Button1)) = Windows.Forms.DialogResult.Retry Then
                    teName.Focus()
                Else

                    ' These settings apply to btPersNeuPanel through the outer With. Unlike the
                    ' other reset paths, this one also sets fixed widths and a position.
                    .Text = "&Neue Person"
                    .Width = 116
                    .BackColor = Color.WhiteSmoke
                    .Font = New Font(.Font.Name, .Font.Size, System.Drawing.FontStyle.Regular)
                    .ForeColor = Color.Black

                    With btPersStatus
                        .Text = "Person &passiv setzen"
                        .Width = 159
                        .Left = 500
                        .BackColor = Color.WhiteSmoke
                        .Font = New Font(.Font.Name, .Font.Size, System.Drawing.FontStyle.Regular)
                        .ForeColor = Color.Black
                    End With

                    Call SetPersNewOnOff(True)

                    ' The panel is disabled again, so fields stay locked until the next entry or
                    ' selection.
                    PanelPers.Enabled = False

                    Call ResetPersFelder()

                    coStw.Focus()
                    vNeuRB = False
                End If
            End If
        End With
    End Sub
#End Region

    Private Sub mnExImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnExImport.Click
        ' Opens the import/export form modally, so this form waits until it closes.
        foImportExport.ShowDialog()
    End Sub


#Region "easy Navigations"
    ''' <summary>
    ''' Shortcut that switches to the tab at index 2, selects the person option and runs the panel
    ''' button handler. With the idle caption this starts a new entry; if an entry is already open,
    ''' it tries to save it instead.
    ''' </summary>
    Private Sub btPersNeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPersNeu.Click

        tabMain.SelectTab(2)
        optTabMain = "Pers"
        Call btPersNeuPanel_Click(Nothing, Nothing)

    End Sub
#End Region

#Region "Datumsbuttons"
#Region "btGebDate"

    Private Sub teGebDate_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles teGebDate.MouseDoubleClick
        ' Double-clicking the date box opens the same date picker as the button.
        btGebDate_Click(Me, Nothing)       'aufruf des Datumauwahl Pop-Up
    End Sub

    Private Sub btGebDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGebDate.Click

        ' The picker opens at a position relative to the form's top-left corner, and its result
        ' replaces the box text.
        teGebDate.Text = DatumsWahl(Me.Left + 97, Me.Top + 458) 'aufruf des Datumauwahl Pop-Up

        ' In entry mode only the text box is updated; the save branch stores the date later if it
        ' parses.
        If Not vNeuRB Then
            drvPers.BeginEdit()
            ' A non-date result sets GebDate to DBNull and puts the empty mask back in the box.
            If Not IsDate(teGebDate.Text) Then
                drvPers("GebDate") = DBNull.Value
                teGebDate.Text = "__.__.____"
            Else
                drvPers("GebDate") = teGebDate.Text
                ' Jahrgang is derived from the chosen date, so "15.03.1980" gives 1980 in both the
                ' row and the text box.
                drvPers("Jahrgang") = Year(teGebDate.Text)
                teJahrgang.Text = Year(teGebDate.Text)
            End If

            drvPers("WriteDate") = Now

            ' The edit is committed before PersChangeFields runs, so that routine sees the new
            ' values.
            drvPers.EndEdit()
            Call PersChangeFields()
            teGebDate.SelectAll()
        End If
    End Sub

    Private Sub teGebDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles teGebDate.KeyDown
        ' Enter opens the picker rather than accepting the typed text.
        If e.KeyCode = Keys.Enter Then btGebDate_Click(Me, Nothing)
    End Sub

#End Region

    Private Sub btResMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btResMail.Click
    End Sub
#End Region

#Region "Mailbuttons"
    Private Sub teResMail_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teResMail.GotFocus
        ' Saves the text on entry so LostFocus can tell whether it changed; vGotFocus is shared by
        ' the focus handlers.
        vGotFocus = teResMail.Text
        teResMail.SelectAll()
    End Sub

    Private Sub teResMail_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teResMail.LostFocus
        If Not vNeuRB Then

            ' Writes only when the text changed, so tabbing through the field does not touch
            ' WriteDate.
            If vGotFocus <> teResMail.Text Then
                drvRes.BeginEdit()
                drvRes("Mail") = teResMail.Text
                drvRes("WriteDate") = Now
                drvRes.EndEdit()
                Call ResChangeFields()
            End If
        End If
    End Sub

    Private Sub teResMail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles teResMail.KeyDown
        ' Enter starts a mail, the same as a double-click.
        If e.KeyCode = Keys.Enter Then teResMail_MouseDoubleClick(Me, Nothing)
    End Sub

    Private Sub teResMail_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles teResMail.MouseDoubleClick
        ' InStr is 1-based, so > 1 needs at least one character before "@": "a@b" gives 2 and
        ' passes, "@b" gives 1 and a text without "@" gives 0, and both are skipped.
        If InStr(teResMail.Text, "@") > 1 Then
            ' Builds a mailto URI with the reservation type as subject and hands it to the default
            ' mail handler.
            Dim vRun As String = "mailto:" & teResMail.Text & "?subject=" & coResArt.Text
            Process.Start(vRun)
        End If
    End Sub

#End Region

#Region "Comboboxes"

    Private Sub coName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles coName.KeyDown

        ' Navigation keys are recorded so SelectedIndexChanged can ignore selection changes made
        ' by scrolling through the list.
        If coName.DropDownStyle = ComboBoxStyle.DropDown Then coName.DroppedDown = False
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.PageDown _
            Or e.KeyCode = Keys.PageUp Then vKeyCode = e.KeyValue

        ' Ctrl+Enter runs the full-text filter on the typed text, and plain Enter applies the
        ' current selection. In both cases the key is suppressed so the combo does not act on it.
        If e.KeyCode = Keys.Enter And e.Control Then
            vCoVollTextFilter = "coName"
            vComboBox = sender
            Call coVollTextFilter(sender, coName.Text)
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.Enter And Not e.Control Then
            coNameSub()
            coName.SelectAll()
            e.SuppressKeyPress = True
        End If

    End Sub

    ''' <summary>
    ''' Copies the address and partner fields of the selected existing person, plus the surname,
    ''' into the new-person fields, then asks for a field such as the first name that tells the two
    ''' people apart.
    ''' </summary>
    Private Sub coNameSub()
        With coName
            Dim vPersBez As String = ""
            .DroppedDown = False
            If .SelectedIndex >= 0 Then
                ' Val turns a non-numeric value into 0, and 0 counts as False, so nothing is
                ' copied in that case.
                Dim vPersId As Integer = Val(coName.SelectedValue.ToString)
                If vPersId Then

                    dbDao = dbEn.OpenDatabase(vdbPath, Nothing, False, Reflection.Missing.Value)
                    rsTemp = dbDao.OpenRecordset("Personen", Dao.RecordsetTypeEnum.dbOpenTable, Reflection.Missing.Value, Reflection.Missing.Value)
                    With rsTemp
                        .Index = "PersId"
                        ' Seek on the PersId index; when NoMatch is set, no field is changed and
                        ' no message appears.
                        .Seek("=", vPersId)
                        If Not .NoMatch Then
                            ' Null columns leave the current text as it is instead of clearing it.
                            If Not IsDBNull(.Fields("Strasse").Value) Then teStrasse.Text = .Fields("Strasse").Value
                            If Not IsDBNull(.Fields("Plz").Value) Then tePlz.Text = .Fields("Plz").Value
                            If Not IsDBNull(.Fields("Ort").Value) Then teOrt.Text = .Fields("Ort").Value
                            If Not IsDBNull(.Fields("Land").Value) Then teLand.Text = .Fields("Land").Value
                            If Not IsDBNull(.Fields("Telefon").Value) Then teTelefon.Text = .Fields("Telefon").Value
                            If Not IsDBNull(.Fields("PartnerVorname").Value) Then tePartnerVorname.Text = .Fields("PartnerVorname").Value
                            If Not IsDBNull(.Fields("PartnerNachname").Value) Then tePartnerNachname.Text = .Fields("PartnerNachname").Value
                            If Not IsDBNull(.Fields("AdrZusatz").Value) Then teAdrZusatz.Text = .Fields("AdrZusatz").Value
                            teName.Text = .Fields("Name").Value

                            MsgBox("Bitte füllen Sie nun mindestens ein differenzierendes Feld (z.B. Vorname) ein", _
                                   MsgBoxStyle.Information, "Familien-Daten wurden übernommen")
                            teVorname1.Focus()

                        End If
                        .Close()
                    End With
                    dbDao.Close()
                End If
            End If
        End With
        ' Cleared so the next selection change is not taken for keyboard scrolling.
        vKeyCode = 0
    End Sub

    Private Sub coName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles coName.SelectedIndexChanged

        ' Any exception in this handler is caught and ignored, so a failing selection leaves the
        ' fields unchanged.
        Try
            ' 38, 40, 34 and 33 are the key codes for Up, Down, PageDown and PageUp recorded in
            ' coName_KeyDown; those changes are skipped once and the flag is reset.
            If vKeyCode = 38 Or vKeyCode = 40 Or vKeyCode = 34 Or vKeyCode = 33 Then

                vKeyCode = 0
                Exit Sub
            ElseIf coName.SelectedIndex >= 0 And Not vCancelSub _
                And (coName.Text <> "Person wählen / eingeben" And coName.Text <> "System.Data.DataRowView" _
                And coName.SelectedValue.ToString <> "System.Data.DataRowView") Then
                ' Reached only for a real selection: not while vCancelSub is set, not for the
                ' placeholder text, and not for the "System.Data.DataRowView" text that can show
                ' while the list is bound.
                Call coNameSub()
            End If

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Commandbuttons"

#Region "Neue Person btPersOK"

    ''' <summary>
    ''' Has two roles depending on its caption: cancelling a new-person entry, or toggling the
    ''' current person between active and passive.
    ''' </summary>
    Private Sub btPersStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPersStatus.Click
        With btPersStatus

            ' Cancelling discards the entry without writing anything, restores both buttons,
            ' clears the fields and disables the panel.
            If .Text = "NeuPerson &abbrechen" Then

                .Text = "Person &passiv setzen"
                .BackColor = Color.WhiteSmoke
                .Font = New Font(.Font.Name, .Font.Size, System.Drawing.FontStyle.Regular)
                .ForeColor = Color.Black

                With btPersNeuPanel
                    .Text = "&Neue Person"
                    .BackColor = Color.WhiteSmoke
                    .Font = New Font(.Font.Name, .Font.Size, System.Drawing.FontStyle.Regular)
                    .ForeColor = Color.Black
                End With

                Call SetPersNewOnOff(True)
                btPersAdrClpb.Visible = True

                PanelPers.Enabled = False
                vNeuRB = False
                Call ResetPersFelder()

                coBib.Focus()

            Else

                ' The status-bar text decides the direction: passive becomes "A", anything else
                ' becomes "P". The row, status bar and caption are updated together, along with
                ' WriteDate.
                drvPers.BeginEdit()
                If statPersonStatus.Text = "Status aktuelle Person: Passiv" Then

                    drvPers("Status") = "A"
                    statPersonStatus.Text = "Status aktuelle Person: Aktiv"
                    btPersStatus.Text = "Person &passiv setzen"
                Else
                    drvPers("Status") = "P"
                    statPersonStatus.Text = "Status aktuelle Person: Passiv"
                    btPersStatus.Text = "Person &aktiv setzen"
                End If
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                Call PersChangeFields()

            End If

            ' When both active and passive persons are shown, the grid content does not change and
            ' no refill is needed; otherwise the toggled person may have to leave the list.
            If Not (mnExOptAktAdr.Checked And mnExOptPassAdr.Checked) Then
                Call grPersFill(True)
            End If
        End With
    End Sub
#End Region

#End Region

#Region "Menu Optionen"
    Private Sub mnExOptAktAdr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnExOptAktAdr.Click
        ' If neither option is checked after the click, the other one is checked, so at least one
        ' status stays selected.
        If Not mnExOptAktAdr.Checked And Not mnExOptPassAdr.Checked Then
            mnExOptPassAdr.Checked = True
        End If

        Call mnExOptStatus()
    End Sub

    Private Sub mnExOptPassAdr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnExOptPassAdr.Click
        If Not mnExOptAktAdr.Checked And Not mnExOptPassAdr.Checked Then
            mnExOptAktAdr.Checked = True
        End If

        Call mnExOptStatus()
    End Sub

    ''' <summary>
    ''' Maps the checked options to optPersStatus: active only gives "A", passive only "P", and both
    ''' "AP". Then it clears the fields, resets the main combo, updates the status display and
    ''' refills the grid.
    ''' </summary>
    Private Sub mnExOptStatus()
        If mnExOptAktAdr.Checked And Not mnExOptPassAdr.Checked Then
            optPersStatus = "A"
            mnExOptPassAdr.Checked = False
        ElseIf Not mnExOptAktAdr.Checked And mnExOptPassAdr.Checked Then
            optPersStatus = "P"
        ElseIf mnExOptAktAdr.Checked And mnExOptPassAdr.Checked Then
            optPersStatus = "AP"

        End If

        Call ResetPersFelder()
        Call SetComboMain(False, True)
        Call SetPersStatus()
        Call grPersFill(True)
    End Sub
#End Region

#Region "Commandbuttons"
    Private Sub btPersDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPersDel.Click
        ' Deleting goes through the grid click routine with arguments 0 and True.
        grPersCellMouseClickSub(0, True)
    End Sub
#End Region

#Region "Picture"

    Private Sub picPersBox_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles picPersBox.MouseClick
        ' Alt plus a left click opens the zoom form with only its picture box visible, showing the
        ' same image file.
        If e.Button = System.Windows.Forms.MouseButtons.Left And My.Computer.Keyboard.AltKeyDown Then

            With foZoom
                .webZoom.Visible = False
                .teZoom.Visible = False
                .picZoom.Visible = True
                .picZoom.ImageLocation = picPersBox.ImageLocation
                .Show()
            End With
        End If

    End Sub


    Private Sub picPersBox_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles picPersBox.MouseDoubleClick

        ' Opens the image file in the program associated with it; when ImageLocation is empty or
        ' Nothing, Len gives 0 and nothing happens.
        If Len(picPersBox.ImageLocation) Then Process.Start(picPersBox.ImageLocation)
    End Sub

#End Region

#End Region

#Region "PART ConMenu"
    Private Sub conResliStwNachverfolgen_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles conResliStwNachverfolgen.Click
        ' The context menu entry reuses the list's double-click handler, so both follow the same
        ' path.
        Call liResStw_MouseDoubleClick(Me, Nothing)
    End Sub

#End Region

End Class
