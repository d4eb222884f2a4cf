' Edits the book record held in drvBuch, one field at a time, and derives the three-part book
' number from the main area and subject. Each field's GotFocus handler stores the text it starts
' with in the shared vGotFocus. Its LostFocus handler writes to drvBuch only when that text
' changed and no new book is being entered (vNeuRB False), stamps WriteDate and calls
' BuchChangeFields. Two buttons switch new-book entry on and off, using their own captions as the
' state. The main-area and subject combos query the Bücher table through DAO to fill teBuchNr1 to
' teBuchNr3. Closing the form closes the database objects and stores the window layout.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Access.Dao '6.0 Object Library (DAO360.DLL)
Partial Public Class foStart
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On leaving the field, compare with the text saved on entry. Tabbing through without typing
    ''' writes nothing, so WriteDate is not touched.
    ''' </summary>
    Private Sub teBuchJahr_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles teBuchJahr.LostFocus

        ' While vNeuRB is True the fields only collect input for the book being created, and the
        ' record currently in drvBuch must stay unchanged.
        If vNeuRB = False Then

            If vGotFocus <> teBuchJahr.Text Then
                ' The new value and the WriteDate stamp go in one BeginEdit/EndEdit bracket, so
                ' both are committed together.
                drvBuch.BeginEdit()
                drvBuch("Jahr") = teBuchJahr.Text
                drvBuch("WriteDate") = Now()
                drvBuch.EndEdit()
                ' BuchChangeFields runs after EndEdit, once the row already holds the new value.
                BuchChangeFields()

            End If
        End If
    End Sub

    ''' <summary>
    ''' vGotFocus is a single variable shared by every field on the form. It therefore holds only
    ''' the starting text of the control that last got focus, and the LostFocus comparison relies on
    ''' GotFocus having run first for the same control.
    ''' </summary>
    Private Sub teBuchJahr_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles teBuchJahr.GotFocus
        vGotFocus = teBuchJahr.Text
        teBuchJahr.SelectAll()
    End Sub


    Private Sub teBuchAuflage_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles teBuchAuflage.LostFocus

        If vNeuRB = False Then
            If vGotFocus <> teBuchAuflage.Text Then
                drvBuch.BeginEdit()
                drvBuch("Auflage") = teBuchAuflage.Text
                drvBuch("WriteDate") = Now()
                drvBuch.EndEdit()
                BuchChangeFields()
            End If
        End If
    End Sub


    Private Sub teBuchAuflage_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles teBuchAuflage.GotFocus
        vGotFocus = teBuchAuflage.Text
        teBuchAuflage.SelectAll()
    End Sub


    Private Sub teBuchISBN_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles teBuchISBN.LostFocus

        If vNeuRB = False Then
            If vGotFocus <> teBuchISBN.Text Then
                drvBuch.BeginEdit()
                drvBuch("ISBN") = teBuchISBN.Text
                drvBuch("WriteDate") = Now()
                drvBuch.EndEdit()
                BuchChangeFields()
            End If
        End If

    End Sub

    Private Sub teBuchISBN_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles teBuchISBN.GotFocus
        vGotFocus = teBuchISBN.Text
        teBuchISBN.SelectAll()
    End Sub


    Private Sub teBuchNotizen_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles teBuchNotizen.LostFocus

        If vNeuRB = False Then

            If vGotFocus <> teBuchNotizen.Text Then
                drvBuch.BeginEdit()
                drvBuch("Notizen") = teBuchNotizen.Text
                drvBuch("WriteDate") = Now()
                drvBuch.EndEdit()
                BuchChangeFields()
            End If
        End If
    End Sub

    Private Sub teBuchNotizen_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles teBuchNotizen.GotFocus
        vGotFocus = teBuchNotizen.Text
        teBuchNotizen.SelectAll()
    End Sub

    Private Sub coBuchGelesen_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles coBuchGelesen.LostFocus

        If vNeuRB = False Then

            If vGotFocus <> coBuchGelesen.Text Then
                drvBuch.BeginEdit()
                ' The Gelesen column receives the combo's visible text, not its SelectedValue.
                drvBuch("Gelesen") = coBuchGelesen.Text
                drvBuch("WriteDate") = Now()
                drvBuch.EndEdit()
                BuchChangeFields()
            End If
        End If
    End Sub

    Private Sub coBuchGelesen_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles coBuchGelesen.GotFocus
        vGotFocus = coBuchGelesen.Text
        coBuchGelesen.SelectAll()
    End Sub


    Private Sub teBuchGeliehen_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles teBuchGeliehen.LostFocus

        If vNeuRB = False Then

            If vGotFocus <> teBuchGeliehen.Text Then
                drvBuch.BeginEdit()
                ' Text that IsDate rejects, including an emptied field, clears the stored lending
                ' date to DBNull and shows the placeholder mask. The placeholder is not a date
                ' either, so leaving it unchanged later writes nothing, because the text matches
                ' vGotFocus.
                If IsDate(teBuchGeliehen.Text) = False Then
                    drvBuch("AusgeliehenDate") = DBNull.Value
                    teBuchGeliehen.Text = "__.__.____"
                Else
                    drvBuch("AusgeliehenDate") = teBuchGeliehen.Text
                End If
                drvBuch("WriteDate") = Now()
                drvBuch.EndEdit()
                BuchChangeFields()
            End If
        End If
    End Sub


    Private Sub teBuchGeliehen_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles teBuchGeliehen.GotFocus
        vGotFocus = teBuchGeliehen.Text
        teBuchGeliehen.SelectAll()

        Dim ccc As New DataGridTextBox

    End Sub


    Private Sub chBuchGeliehen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chBuchGeliehen.CheckedChanged

        ' While vCancelSub is True, the lending fields are neither changed nor written. While a
        ' new book is entered (vNeuRB) only the fields change; saving the new book writes them.
        If vCancelSub = False Then
            ' The edit opened here is closed at the EndEdit below under the same vNeuRB test, so
            ' both conditions must stay in step.
            If vNeuRB = False Then
                drvBuch.BeginEdit()
                drvBuch("WriteDate") = Now()
            End If

            If chBuchGeliehen.Checked = True Then
                coBuchGeliehen.Enabled = True
                teBuchGeliehen.Enabled = True
                btBuchGeliehen.Enabled = True
                ' Checking the box without a valid date in the field fills in the current date and
                ' time as the lending date.
                If IsDate(teBuchGeliehen.Text) = False Then teBuchGeliehen.Text = Now()
                If vNeuRB = False Then
                    drvBuch("AusgeliehenDate") = teBuchGeliehen.Text
                    drvBuch("AusgeliehenCheck") = True
                End If
                coBuchGeliehen.Focus()
                coBuchGeliehen.SelectAll()
            Else
                ' Unchecking empties the person and the date and disables the three lending
                ' controls. The person column below then receives an empty string.
                coBuchGeliehen.Text = ""
                teBuchGeliehen.ResetText()
                coBuchGeliehen.Enabled = False
                teBuchGeliehen.Enabled = False
                btBuchGeliehen.Enabled = False
                If vNeuRB = False Then
                    drvBuch("AusgeliehenDate") = DBNull.Value
                    drvBuch("AusgeliehenCheck") = False
                End If
            End If

            ' AusgeliehenPerson is written in both branches. When checked, it takes whatever the
            ' combo holds at that moment, which may still be empty because focus has only just
            ' moved there.
            If vNeuRB = False Then
                drvBuch("AusgeliehenPerson") = coBuchGeliehen.Text
                drvBuch.EndEdit()
                BuchChangeFields()
            End If

        End If

    End Sub

    Private Sub foStart_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The first Close that throws ends the rest of this sequence. The exception is discarded
        ' so the form still closes and saves its layout below.
        Try
            dbSysDao.Close()
            rsOrt.Close()
            dbOrt.Close()
            dbConn.Close()
            dbDao.Close()
        Catch ex As Exception

        End Try

        ' Values are stored under application "impress2017", section "System". WindowState is
        ' saved as its numeric enum value under the key "WindowsState", and any reader must use
        ' the same key spelling.
        SaveSetting("impress2017", "System", "Width", Me.Width)
        SaveSetting("impress2017", "System", "Height", Me.Height)
        SaveSetting("impress2017", "System", "Top", Me.Top)
        SaveSetting("impress2017", "System", "Left", Me.Left)
        SaveSetting("impress2017", "System", "WindowsState", Me.WindowState)

    End Sub


    ''' <summary>
    ''' The caption acts as the state. "&amp;Neues Buch" means idle, so a click starts entry; any
    ''' other caption means entry is in progress, so a click tries to save.
    ''' </summary>
    Private Sub btBuchNeuPanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBuchNeuPanel.Click
        ' vNeuRB is set before the branch, so it is already True when SaveBook runs on the save
        ' path.
        vNeuRB = True
        With btBuchNeuPanel
            If .Text = "&Neues Buch" Then
                .Text = "Buch &speichern"
                ' Combo lists are only loaded when the author list is still empty, so repeated
                ' new-book entries do not reload them.
                If coBuchAutor.Items.Count = 0 Then
                    SetComboBuch(False, True, True, True, True, True, True, False, True)
                End If
                .BackColor = Color.LemonChiffon
                .Font = New Font(.Font.Name, .Font.Size, FontStyle.Bold)
                .ForeColor = Color.DarkRed

                With btBuchKopie
                    .Text = "Neues Buch &abbrechen"
                    .BackColor = Color.LemonChiffon
                    .Font = New Font(.Font.Name, .Font.Size, FontStyle.Bold)
                    .ForeColor = Color.DarkRed
                End With

                SetBuchNewOnOff(False)
                vNeuRB = True
                ResetBuchFelder()
                PanelBuch.Enabled = True
                ' The subject combo stays disabled here. A subject only makes sense once a main
                ' area has been chosen.
                coBuchFachgebiet.Enabled = False
                teBuchTitel.Focus()


            Else
                ' Len is used as a Boolean: any non-zero length, e.g. 1 for "A", counts as True,
                ' and an empty title counts as False.
                If Len(teBuchTitel.Text) Then
                    SaveBook()

                Else
                    ' Retry keeps entry mode and returns to the title. Cancel restores both button
                    ' captions and styles, clears vNeuRB and the fields, and locks the panel.
                    If MessageBox.Show("Das Feld <Titel >brauchen zwingend eine Eingabe, damit das neue Buch gespeichert " _
                            & "werden kann. Möchten Sie Eingaben machen oder die Neuerfassung des Buches abbrechen?", _
                        "Fehler bei Buch-Neueingabe", MessageBoxButtons.RetryCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Retry Then
                        teBuchTitel.Focus()

                    Else

                        .Text = "&Neues Buch"
                        .BackColor = Color.WhiteSmoke
                        .Font = New Font(.Font.Name, .Font.Size, FontStyle.Regular)
                        .ForeColor = Color.Black
                        With btBuchKopie
                            .Text = "Aktuelles Buch &kopieren"
                            .BackColor = Color.WhiteSmoke
                            .Font = New Font(.Font.Name, .Font.Size, FontStyle.Regular)
                            .ForeColor = Color.Black
                        End With
                        btBuchLöschen.Enabled = True
                        SetBuchNewOnOff(True)
                        PanelBuch.Enabled = False
                        vNeuRB = False
                        ResetBuchFelder()
                        coStw.Focus()
                    End If
                End If

            End If

        End With
    End Sub

    ''' <summary>
    ''' Same caption-as-state pattern: during new-book entry this button cancels the entry,
    ''' otherwise it copies the current book.
    ''' </summary>
    Public Sub btBuchKopie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBuchKopie.Click

        With btBuchKopie
            If .Text = "Neues Buch &abbrechen" Then
                .Text = "Aktuelles Buch &kopieren"
                .BackColor = Color.WhiteSmoke
                .Font = New Font(.Font.Name, .Font.Size, FontStyle.Regular)
                .ForeColor = Color.Black

                With btBuchNeuPanel
                    .Text = "&Neues Buch"
                    .BackColor = Color.WhiteSmoke
                    .Font = New Font(.Font.Name, .Font.Size, FontStyle.Regular)
                    .ForeColor = Color.Black
                End With
                SetBuchNewOnOff(True)
                PanelBuch.Enabled = False
                vNeuRB = False
                ResetBuchFelder()
                coStw.Focus()
            Else
                If MessageBox.Show("Das aktuelle Buch wird mit allen Feldern kopiert und eine neue BuchNummer wird zugeorgnet. Diese Funktion vereinfacht das Erfassen " _
                           & "von Buchserien. Bitte weisen Sie den Büchern in der Serie unterschiedliche Angaben hinzu. Wollen Sie eine Kopie erstellen?", _
                         "Aktuelles Buch für Buchserie kopieren", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    ' VB converts the text to a number and back, e.g. "7" becomes "8". The copy
                    ' then receives the next running number before SaveBook. Non-numeric text
                    ' raises an InvalidCastException.
                    teBuchNr3.Text = teBuchNr3.Text + 1
                    SaveBook()
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' The main area and all three number parts are kept in vGotFocus2, so declining the number
    ''' change in coBuchHauptgebietSub can restore them exactly.
    ''' </summary>
    Private Sub coBuchHauptGebiet_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles coBuchHauptGebiet.GotFocus
        vGotFocus2(0) = coBuchHauptGebiet.Text
        vGotFocus2(1) = teBuchNr1.Text
        vGotFocus2(2) = teBuchNr2.Text
        vGotFocus2(3) = teBuchNr3.Text
        vGotFocus = coBuchHauptGebiet.Text
        coBuchHauptGebiet.SelectAll()
    End Sub

    Private Sub coBuchHauptgebiet_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles coBuchHauptGebiet.LostFocus

        If vGotFocus = coBuchHauptGebiet.Text Then
        Else
            coBuchHauptgebietSub()
        End If

    End Sub


    Private Sub coBuchHauptGebiet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles coBuchHauptGebiet.KeyDown
    End Sub

    Private Sub coBuchHauptGebiet_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles coBuchHauptGebiet.SelectedIndexChanged
    End Sub


    ''' <summary>
    ''' The number parts are cleared before the vCancelSub check. While vCancelSub is True they are
    ''' therefore left empty.
    ''' </summary>
    Private Sub coBuchHauptgebietSub()

        teBuchNr1.Text = ""
        teBuchNr2.Text = ""
        teBuchNr3.Text = ""
        coBuchHauptGebiet.DroppedDown = False
        If vCancelSub = True Then Exit Sub

        ' For an existing book the user must confirm. Answering No restores the main area and the
        ' old number from vGotFocus2, leaving the record as it was.
        If vNeuRB = False Then
            If MessageBox.Show("Nach dem Ändern eines Hauptgebiets, muss ein neues Fachgebiet gewählt werden. " _
                             & "Ansonsten wird die Buch-Nummer nicht verändert. Wollen Sie die Buch-Nummer verändern?", "Veränderung der Buchnummer", _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                coBuchHauptGebiet.Text = vGotFocus2(0)
                teBuchNr1.Text = vGotFocus2(1)
                teBuchNr2.Text = vGotFocus2(2)
                teBuchNr3.Text = vGotFocus2(3)
                Exit Sub
            End If

        End If

        dbDao = dbEn.OpenDatabase(vdbPath, Nothing, False)
        ' The recordset covers every book with a non-empty main area, so FindFirst below tells
        ' whether this main area exists anywhere in the table.
        rsTemp = dbDao.OpenRecordset("SELECT Hauptgebiet, Gebiet FROM Bücher WHERE Hauptgebiet <>'' ORDER BY Hauptgebiet")
        With rsTemp
            ' Apostrophes are doubled for the criterion, e.g. O'Neil becomes 'O''Neil', so the
            ' quoted string stays intact.
            .FindFirst("[Hauptgebiet] ='" & Replace(coBuchHauptGebiet.Text, "'", "''") & "'")

            If .NoMatch = True Then

                ' A main area not yet in the table needs a new abbreviation, which becomes the
                ' first number part. The check below accepts 1 to 3 characters, e.g. "GES" passes
                ' and "GESCH" or an empty answer fails.
                teBuchNr1.Text = InputBox("Bitte geben Sie für das neue Hauptgebiet eine Abkürzung mit höchstens drei " _
                                        & "Buchstaben ein:", "Dieses Hauptgebiet existiert noch nicht")

                If Len(teBuchNr1.Text) > 3 Or Len(teBuchNr1.Text) = 0 Then
                    Dim Antwort As Boolean = False

                    ' Either answer leaves the sub on the first pass. Cancel exits at once; OK
                    ' resets the combo to the text it had on entry, disables the subject combo and
                    ' exits. The user has to choose the main area again.
                    While Antwort = False
                        If MessageBox.Show("Die Abkürzung muss mindestens einen und kann höchstens drei Buchstaben " _
                                           & "umfassen. Wollen Sie eine entsprechende " & "Abkürzung vergeben " _
                                           & "oder den Prozess abbrechen?", "Inkorrekte Abkürzung für ein Hauptgebiet", _
                                    MessageBoxButtons.OKCancel, MessageBoxIcon.Question, _
                                    MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Cancel Then

                            Exit Sub

                        End If

                        MessageBox.Show("Bitte wählen Sie ein neues Hauptgebiet oder geben Sie" _
                                       & " ein neues ein.", "Hauptgebiet auswählen oder eingeben", _
                                         MessageBoxButtons.OK, MessageBoxIcon.Information)
                        coBuchHauptGebiet.Text = vGotFocus
                        coBuchHauptGebiet.Focus()
                        coBuchHauptGebiet.SelectAll()
                        coBuchFachgebiet.Enabled = False
                        Exit Sub

                    End While

                    If Antwort = False Then Exit Sub

                End If

            Else
                ' An existing main area reuses the abbreviation stored in the Gebiet column of the
                ' first matching row.
                teBuchNr1.Text = .Fields("Gebiet").Value
            End If
        End With
        rsTemp.Close()
        dbDao.Close()
        ' Only the eighth flag is set, so only that list is reloaded for the chosen main area.
        SetComboBuch(False, False, False, False, False, False, False, True, False)

        vKeyCode = 0
        ' Moving focus to the subject combo leads, via its LostFocus, to coBuchFachgebietSub,
        ' which computes the remaining two number parts.
        coBuchFachgebiet.Focus()

    End Sub

    Private Sub coBuchFachgebiet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles coBuchFachgebiet.KeyDown
    End Sub

    Private Sub coBuchFachgebiet_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles coBuchFachgebiet.SelectedIndexChanged
    End Sub


    Private Sub coBuchFachgebiet_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles coBuchFachgebiet.LostFocus
        ' Runs the lookup only for a changed subject that is not the prompt text.
        If vGotFocus <> coBuchFachgebiet.Text And coBuchFachgebiet.Text <> "Fachgebiet wählen / eingeben" Then
            coBuchFachgebietSub()
        End If
    End Sub

    ''' <summary>
    ''' Computes the subject number (teBuchNr2), the running number (teBuchNr3) and vFachId for the
    ''' chosen main area and subject.
    ''' </summary>
    Private Sub coBuchFachgebietSub()

        If vCancelSub = True Then Exit Sub

        coBuchFachgebiet.DroppedDown = False
        dbDao = dbEn.OpenDatabase(vdbPath, Nothing, False)
        ' Rows are limited to the current main area and ordered by Fach, so the last row carries
        ' the highest subject number in that area.
        rsTemp = dbDao.OpenRecordset("SELECT Titel, Hauptgebiet, Fachgebiet, Gebiet, Fach, FachId, Nr, BuchNr FROM Bücher WHERE Hauptgebiet = '" & Replace(coBuchHauptGebiet.Text, "'", "''") _
                                     & "' ORDER BY Fach")
        rsTemp.FindFirst("[Fachgebiet] ='" & Replace(coBuchFachgebiet.Text, "'", "''") & "' AND [Hauptgebiet]= '" & Replace(coBuchHauptGebiet.Text, "'", "''") & "'")
        With rsTemp
            If .NoMatch = True Then

                With rsTemp
                    ' A main area with no rows starts at subject 1, book 1. Otherwise a new
                    ' subject gets the highest Fach plus one, e.g. highest 4 gives 5, and starts
                    ' again at book 1.
                    If .EOF = True And .BOF = True Then
                        teBuchNr2.Text = 1
                        teBuchNr3.Text = 1
                    Else
                        .MoveLast()
                        teBuchNr2.Text = .Fields("Fach").Value + 1
                        teBuchNr3.Text = 1
                    End If
                End With
                ' FachId is counted across the whole table, not per main area, with 0 excluded.
                ' E.g. a highest FachId of 12 gives 13, and an empty result gives 1.
                rsTemp = dbDao.OpenRecordset("SELECT FachId FROM Bücher WHERE FachID <> 0 ORDER BY FachId")
                If rsTemp.EOF = True And rsTemp.BOF = True Then
                    vFachId = 1

                Else
                    rsTemp.MoveLast()
                    vFachId = rsTemp.Fields("FachId").Value + 1
                End If

            Else
                ' An existing subject reuses the Fach and FachId of the first matching row.
                teBuchNr2.Text = rsTemp.Fields("Fach").Value
                vFachId = rsTemp.Fields("FachId").Value

                ' All books with this FachId are loaded in Nr order, and the new book gets the
                ' last Nr plus one, e.g. 1 to 7 gives 8. The set is not empty because FindFirst
                ' just matched a row.
                rsTemp = dbDao.OpenRecordset("SELECT Titel, Fachgebiet, Fach, FachId, Nr FROM Bücher WHERE FachId = " & vFachId & " ORDER BY Nr")

                rsTemp.MoveLast()
                teBuchNr3.Text = rsTemp.Fields("Nr").Value + 1
            End If
        End With
        ' dbDao stays open past this point. teBuchNrSave closes it after writing.
        rsTemp.Close()
        ' During new-book entry the computed parts stay in the fields, and the record is written
        ' only when the new book is saved.
        If vNeuRB = False Then
            teBuchNrSave()
        End If

        vKeyCode = 0

    End Sub

    ''' <summary>
    ''' Writes the complete number to drvBuch only when all three parts are non-empty. BuchNr joins
    ''' them with dots, e.g. "GES", "5", "1" becomes "GES.5.1". If any part is empty, a message is
    ''' shown and nothing is written.
    ''' </summary>
    Private Sub teBuchNrSave()

        With drvBuch
            If Len(teBuchNr1.Text) <> 0 And Len(teBuchNr2.Text) <> 0 And Len(teBuchNr3.Text) <> 0 Then
                .BeginEdit()
                .Item("Hauptgebiet") = coBuchHauptGebiet.Text
                .Item("Gebiet") = teBuchNr1.Text
                .Item("Fach") = teBuchNr2.Text
                .Item("Nr") = teBuchNr3.Text
                .Item("Fachgebiet") = coBuchFachgebiet.Text
                .Item("FachId") = vFachId
                .Item("BuchNr") = teBuchNr1.Text & "." & teBuchNr2.Text & "." & teBuchNr3.Text
                .Item("WriteDate") = Now()
                .EndEdit()
                BuchChangeFields()

                dbDao.Close()
            Else
                MessageBox.Show("Irgendetwas ist schiefgelaufen. Wählen Sie nochmals ein Hauptgebiet und anschliessend ein Fachgebiet aus.", _
                                                                "Neue Buch-Nummer kann nicht gespeichert werden", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End If

        End With

    End Sub

    Private Sub coResArt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles coResArt.KeyDown

        ' With an editable combo, any key closes the open list, so typing is not captured by the
        ' dropdown.
        If coResArt.DropDownStyle = ComboBoxStyle.DropDown Then coResArt.DroppedDown = False

        ' Ctrl+Enter starts the full-text filter. vCoVollTextFilter names the source combo,
        ' vComboBox holds the control itself, and SuppressKeyPress keeps the Enter from reaching
        ' the combo.
        If e.KeyCode = Keys.Enter And e.Control = True Then
            vCoVollTextFilter = "coResArt"
            vComboBox = sender
            coVollTextFilter(sender, coResArt.Text)
            e.SuppressKeyPress = True
        End If

    End Sub

    Private Sub coBuchStw_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles coBuchStw.KeyDown

        If coBuchStw.DropDownStyle = ComboBoxStyle.DropDown Then coBuchStw.DroppedDown = False

        ' Navigation keys are remembered because they also change SelectedIndex. The
        ' SelectedIndexChanged handler uses this to skip the keyword lookup while the user merely
        ' scrolls.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.PageDown Or e.KeyCode = Keys.PageUp Then vKeyCode = e.KeyValue


        If e.KeyCode = Keys.Enter And e.Control = True Then
            vCoVollTextFilter = "coBuchStw"
            vComboBox = sender
            coVollTextFilter(sender, coBuchStw.Text)
            e.SuppressKeyPress = True

        ElseIf e.KeyCode = Keys.Enter And e.Control = False Then


            ' A plain Enter applies the typed keyword unless the field is empty or still shows the
            ' prompt.
            If coBuchStw.Text <> "Stichwort wählen / eingeben" And coBuchStw.Text <> "" Then
                coBuchStwSub()
                coBuchStw.SelectAll()
            End If
            e.SuppressKeyPress = True

        End If
    End Sub

    Private Sub coBuchStw_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles coBuchStw.SelectedIndexChanged

        ' 38, 40, 34 and 33 are the key values of Up, Down, PageDown and PageUp. The flag is reset
        ' after one skipped change, so the next selection change runs the lookup again.
        If vKeyCode = 38 Or vKeyCode = 40 Or vKeyCode = 34 Or vKeyCode = 33 Then   'Scroll Up or down with arrow key
            vKeyCode = 0
        Else
            If coBuchStw.SelectedIndex >= 0 And vCancelSub = False Then
                ' Skips the lookup while the text or value is the DataRowView type name, which is
                ' what ToString returns for a bound item whose display or value member is not in
                ' effect.
                If coBuchStw.Text <> "Stichwort wählen / eingeben" And coBuchStw.Text <> "System.Data.DataRowView" _
                    And coBuchStw.SelectedValue.ToString <> "System.Data.DataRowView" Then

                    coBuchStwSub()

                End If
            End If
        End If

    End Sub

End Class
