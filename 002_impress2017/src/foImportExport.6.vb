' Exports the birthdays in the record set rsTemp to Outlook as tasks or as all-day calendar
' appointments. It also keeps a list of import-field mappings read from the ImportFields table.
' The export handler uses the last ticked category and attaches to a running Outlook or starts
' one. It then walks every record that has a GebDate, and the option boxes decide the due date,
' the start and any recurrence. The reminder for each item follows the flag
' optErinnernOutlookJaNein in rsSysTemp. Small click handlers keep the option boxes consistent.
' The list handlers fill, select and delete mapping rows, using the FieldsId kept in a hidden
' column.
Imports impress_2017.ModuleDataBinding
Imports impress_2017.ModuleAllg
Imports Microsoft.Office.Interop
Imports System.Data.OleDb

Partial Public Class foImportExport
    Inherits System.Windows.Forms.Form

    'Outlook
    Private Sub btExOutlGebDate_Click(sender As Object, e As EventArgs) Handles btExOutlGebDate.Click
        ' Holds each record's birth date with any time part dropped, and is overwritten for every
        ' record.
        Dim dat As Date

        ' The wait cursor is set on both this form and foStart, and each branch below that shows a
        ' message resets both first.
        Me.Cursor = System.Windows.Forms.Cursors.AppStarting
        foStart.Cursor = System.Windows.Forms.Cursors.AppStarting

        btExOutSub()

        ' Only a starting value, since jahr is computed again for each record before it is used.
        Dim jahr As Integer = Year(Now)
        With rsTemp
            ' EOF and BOF both true means the record set has no rows, so nothing is exported and
            ' only the cursors are reset.
            If .EOF And .BOF Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                foStart.Cursor = System.Windows.Forms.Cursors.Default
            Else
                Dim AufgabenOderKalender As String = Nothing
                Dim olmatelem As Object

                ' Each checked item overwrites the previous one, so with several categories ticked
                ' only the last one is written to the items.
                For Each olmatelem In liCheckBoxKategorien.CheckedItems
                    AufgabenOderKalender = olmatelem.ToString
                Next

                ' In VB a Nothing string equals "", so this also catches the case where no item is
                ' checked at all.
                If AufgabenOderKalender = "" Then
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    foStart.Cursor = System.Windows.Forms.Cursors.Default
                    MessageBox.Show("Geburtstage können erst nach Outlook gesandt werden, wenn gleich oben mindestens eine Kategorie gespeichert und diese in der Auswahlliste markiert ist.", "Exportfehler der Geburtstage nach Outlook", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' The record set is closed here because Exit Sub skips the Close at the end of
                    ' the handler.
                    .Close()
                    Exit Sub
                End If

                Dim olapp As Outlook.Application
                Try 'Connect to an active instance of Outlook.
                    olapp = Runtime.InteropServices.Marshal.GetActiveObject("Outlook.Application")
                Catch
                    ' GetActiveObject throws when no Outlook instance is running, so a new one is
                    ' started instead.
                    olapp = New Outlook.Application
                End Try
                ' Both export loops start from the first record.
                .MoveFirst()
                'Aufgaben
                If opExOutlAufgaben.Checked = True Then
                    Dim olmailitem As Outlook.TaskItem 'Deklarierung: Microsoft Outlook 14.0 Object Library
                    ' Counts only the tasks actually created, so records without GebDate do not
                    ' add to the number shown at the end.
                    Dim anzahl As Integer = 0
                    Do While Not .EOF
                        ' Records with a null GebDate are skipped but still advanced past by the
                        ' MoveNext after this If.
                        If Not IsDBNull(rsTemp.Fields("GebDate").Value) Then
                            olmailitem = olapp.CreateItem(Outlook.OlItemType.olTaskItem)
                            anzahl += 1
                            With olmailitem
                                ' The box's prompt text counts as no prefix, so the subject then
                                ' starts with the name.
                                If teExOutlGebDateVor.Text <> "Text vor Namen/GebDat" Then
                                    .Subject = teExOutlGebDateVor.Text & " " & rsTemp.Fields(optImpAnzeigeName).Value & " (" & Format(rsTemp.Fields("GebDate").Value, "dd.MM.yyyy") & ")"
                                Else
                                    .Subject = rsTemp.Fields(optImpAnzeigeName).Value & " (" & Format(rsTemp.Fields("GebDate").Value, "dd.MM.yyyy") & ")"
                                End If

                                ' The single category chosen above tags every item, which lets the
                                ' user remove all exported items by deleting that category.
                                .Categories = AufgabenOderKalender

                                ' Formatting to dd.MM.yyyy and parsing again keeps only the date
                                ' part of GebDate.
                                dat = (Date.Parse(Format((rsTemp.Fields("GebDate").Value), "dd.MM.yyyy")))
                                ' Month and day are compared as four-digit strings, so "0312" < "0610" works.
                                ' A birthday in March seen in June moves jahr to next year. A
                                ' birthday later in the current month keeps the current year.
                                jahr = Year(Now)
                                If Format(dat, "MMdd") < Format(Now, "MMdd") Then jahr += 1
                                ' The due year is the first year from jahr on in which the age
                                ' ends in 5 (or 0). For a birth year ending in 6 and jahr 2030
                                ' that gives 2031.
                                If chExOutlGebDate05.Checked = True Then
                                    'immer erinnern
                                    .DueDate = DateSerial(jahr + ((Year(dat) + 5 - jahr) Mod 10 + 10) Mod 10, Month(dat), Microsoft.VisualBasic.Day(dat))
                                ElseIf chExOutlGebDate10.Checked = True Then
                                    'immer erinnern
                                    .DueDate = DateSerial(jahr + ((Year(dat) + 10 - jahr) Mod 10 + 10) Mod 10, Month(dat), Microsoft.VisualBasic.Day(dat))
                                ElseIf chExOutlJedesJahr.Checked = True Then
                                    ' The 5-year and 10-year boxes are tested first, so the yearly
                                    ' series is used only when neither of them is ticked; with
                                    ' none of the three ticked no date is set at all.
                                    .StartDate = DateSerial(jahr, Month(dat), Microsoft.VisualBasic.Day(dat))
                                    .DueDate = DateSerial(jahr, Month(dat), Microsoft.VisualBasic.Day(dat))
                                    With .GetRecurrencePattern
                                        .RecurrenceType = Outlook.OlRecurrenceType.olRecursYearly
                                        ' The yearly series stops after ten birthdays counted from
                                        ' jahr.
                                        .Occurrences = 10
                                    End With
                                End If

                                .Importance = Outlook.OlImportance.olImportanceNormal
                                'erinnern, neuer 26.10.11 von Excel ab hier...
                                If rsSysTemp.Fields("optErinnernOutlookJaNein").Value = True Then
                                    .ReminderSet = True
                                    ' DateSerial gives midnight, so the reminder fires at the
                                    ' start of the birthday in year jahr.
                                    .ReminderTime = DateSerial(jahr, Month(dat), Microsoft.VisualBasic.Day(dat))
                                Else
                                    .ReminderSet = False
                                End If

                                .Save()
                                ' The task is saved and then closed with olSave.
                                .Close(Outlook.OlInspectorClose.olSave)
                            End With
                        End If
                        ' Runs for every record, including those skipped for a null date, so the
                        ' loop always ends at EOF.
                        .MoveNext()
                    Loop

                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    foStart.Cursor = System.Windows.Forms.Cursors.Default
                    ' Reports anzahl, the number of tasks created, together with the category they
                    ' were filed under.
                    MessageBox.Show("Es wurden " & anzahl & " Aufgaben nach Outlook exportiert. Sie finden die Aufgaben in der Kategorie <" & AufgabenOderKalender & "<. Falls Sie diese Aufgaben entfernen wollen, können Sie in der Aufgaben-Kontaktansicht von Outlook diese Kategorie löschen.", "Erfolgreicher Export der Aufgaben nach Outlook", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    olmailitem = Nothing
                    'Kalender
                ElseIf opExOutlKalender.Checked = True Then
                    ' Calendar branch; the 5er and 10er boxes here create one appointment per
                    ' matching year instead of a series.
                    Dim olcalitem As Outlook.AppointmentItem 'Deklarierung: Microsoft Outlook 14.0 Object Library
                    Do While Not .EOF
                        If Not IsDBNull(.Fields("GebDate").Value) Then
                            ' CDate of the formatted string drops any time part, as in the task
                            ' branch.
                            dat = CDate(Format(.Fields("GebDate").Value, "dd.MM.yyyy"))
                            If chExOutlGebDate05.Checked = True Or chExOutlGebDate10.Checked = True Then
                                ' Each year from now to now + 20 is tested. The age in year u is
                                ' u - Year(dat): a last digit of 5 gives a "5erGeb" entry when its
                                ' box is ticked, and 0 a "10erGeb" entry when that box is ticked.
                                ' Born 1986, u = 2031 gives age 45, so a 5erGeb entry.
                                Dim u As Integer
                                For u = Year(Now) To Year(Now) + 20
                                    ' Today 1 July 2025 with a birthday on 12 March: u = 2025 is
                                    ' past, so u becomes 2026, Next then moves to 2027, and the
                                    ' years checked run from 2026 to 2045. Because DateSerial
                                    ' gives midnight, a birthday falling on today also counts as
                                    ' past here.
                                    If DateSerial(u, Month(dat), Microsoft.VisualBasic.Day(dat)) < Now Then u += 1 'falls Geburtsdatum bereits überschritten.
                                    'Modul 5
                                    If chExOutlGebDate05.Checked = True And CDbl(Microsoft.VisualBasic.Right(Str(u - Year(dat)), 1)) = 5 Then
                                        ' An age whose last digit is 5 creates one all-day
                                        ' appointment in year u.
                                        olcalitem = olapp.CreateItem(Outlook.OlItemType.olAppointmentItem)
                                        With olcalitem
                                            .Start = DateSerial(u, Month(dat), Microsoft.VisualBasic.Day(dat))
                                            ' The fixed 5erGeb prefix ignores teExOutlGebDateVor,
                                            ' which the 5er and 10er click handlers disable.
                                            .Subject = "5erGeb: " & rsTemp.Fields(optImpAnzeigeName).Value & " (" & dat & ")"
                                            .AllDayEvent = True
                                            .Categories = AufgabenOderKalender
                                            .Importance = Outlook.OlImportance.olImportanceNormal
                                            If rsSysTemp.Fields("optErinnernOutlookJaNein").Value = True Then
                                                .ReminderSet = True
                                                ' 1440 minutes places the reminder one day before
                                                ' the all-day start.
                                                .ReminderMinutesBeforeStart = 1440
                                            Else
                                                .ReminderSet = False
                                            End If
                                            .Save()
                                            .Close(Outlook.OlInspectorClose.olSave)
                                        End With
                                    End If
                                    'richtigen Geburtstag holen
                                    If chExOutlGebDate10.Checked = True And CDbl(Microsoft.VisualBasic.Right(Str(u - Year(dat)), 1)) = 0 Then
                                        ' An age cannot end in both 5 and 0, so with both boxes
                                        ' ticked a year yields at most one of the two
                                        ' appointments.
                                        olcalitem = olapp.CreateItem(Outlook.OlItemType.olAppointmentItem)
                                        With olcalitem
                                            .Start = DateSerial(u, Month(dat), Microsoft.VisualBasic.Day(dat))
                                            ' The birth date appears in the subject in the default
                                            ' Date-to-String form, not forced to dd.MM.yyyy.
                                            .Subject = "10erGeb: " & rsTemp.Fields(optImpAnzeigeName).Value & " (" & dat & ")"
                                            .AllDayEvent = True
                                            .Categories = AufgabenOderKalender
                                            .Importance = Outlook.OlImportance.olImportanceNormal
                                            If rsSysTemp.Fields("optErinnernOutlookJaNein").Value = True Then
                                                .ReminderSet = True
                                                .ReminderMinutesBeforeStart = 1440
                                            Else
                                                .ReminderSet = False
                                            End If
                                            .Save()
                                        End With
                                    End If
                                Next
                            Else
                                ' With neither 5er nor 10er ticked, each record gets exactly one
                                ' appointment, turned into a series below if the yearly box is
                                ' ticked.
                                olcalitem = olapp.CreateItem(Outlook.OlItemType.olAppointmentItem)
                                With olcalitem
                                    ' Same prefix rule as the task branch: the prompt text means
                                    ' no prefix.
                                    If teExOutlGebDateVor.Text <> "Text vor Namen/GebDat" Then
                                        .Subject = teExOutlGebDateVor.Text & " " & rsTemp.Fields(optImpAnzeigeName).Value & " (" & dat & ")"
                                    Else
                                        .Subject = rsTemp.Fields(optImpAnzeigeName).Value & " (" & dat & ")"
                                    End If
                                    ' All-day appointments need only the start date set further
                                    ' down.
                                    .AllDayEvent = True
                                    .Categories = AufgabenOderKalender
                                    .Importance = Outlook.OlImportance.olImportanceNormal

                                    If rsSysTemp.Fields("optErinnernOutlookJaNein").Value = True Then
                                        .ReminderSet = True
                                        .ReminderMinutesBeforeStart = 1440
                                    Else
                                        .ReminderSet = False
                                    End If

                                    jahr = Year(Now)
                                    ' This uses the same rollover as the task branch.
                                    If Format(dat, "MMdd") < Format(Now, "MMdd") Then jahr += 1

                                    ' The start is set after the reminder settings, and the
                                    ' recurrence below is anchored on this date.
                                    .Start = DateSerial(jahr, Month(dat), Microsoft.VisualBasic.Day(dat))
                                    If chExOutlJedesJahr.Checked = True Then
                                        With .GetRecurrencePattern
                                            .RecurrenceType = Outlook.OlRecurrenceType.olRecursYearly
                                            ' Ten yearly occurrences starting with the next
                                            ' birthday.
                                            .Occurrences = 10
                                        End With
                                    End If

                                    .Save()
                                    .Close(Outlook.OlInspectorClose.olSave)
                                End With
                            End If
                        End If
                        ' Advances for every record, whether or not an appointment was created.
                        .MoveNext()
                    Loop
                    ' Drops the last appointment reference once the loop is done.
                    olcalitem = Nothing
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    foStart.Cursor = System.Windows.Forms.Cursors.Default
                    ' Names the category so the user knows which one to delete to remove the
                    ' appointments.
                    MessageBox.Show("Sie finden die Geburtstage in der Kategorie <" & AufgabenOderKalender & "<. Falls Sie diese Geburtstage entfernen wollen, können Sie in der Kalenderansicht von Outlook diese Kategorie löschen.", "Erfolgreicher Export der Geburtstage nach Outlook", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                ' Only the reference is dropped; Quit is not called, so Outlook keeps running.
                olapp = Nothing
            End If
            ' The record set is closed on both the empty path and the export paths.
            .Close()
        End With
    End Sub

    ''' <summary>
    ''' Refreshes the example label with the typed prefix and a sample name; with the prompt text
    ''' still in the box the label is left as it is.
    ''' </summary>
    Private Sub teExOutlGebDateVor_LostFocus(sender As Object, e As EventArgs) Handles teExOutlGebDateVor.LostFocus
        If teExOutlGebDateVor.Text <> "Text vor Namen/GebDat" Then
            laExOutlBeispiel.Text = teExOutlGebDateVor.Text & " Erika Muster, Musterhausen (12.06.1986)"
        End If
    End Sub

    ''' <summary>
    ''' Click is raised by the user, not by setting Checked in code, so these handlers do not
    ''' trigger one another. Ticking the yearly box clears both round-birthday boxes and allows a
    ''' prefix again; unticking it changes nothing.
    ''' </summary>
    Private Sub chExOutlJedesJahr_Click(sender As Object, e As EventArgs) Handles chExOutlJedesJahr.Click
        If chExOutlJedesJahr.Checked = True Then
            chExOutlGebDate10.Checked = False
            chExOutlGebDate05.Checked = False
            teExOutlGebDateVor.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Any click, ticking or unticking, clears the yearly box and disables the prefix box, which
    ''' stays disabled until the yearly box is ticked again.
    ''' </summary>
    Private Sub chExOutlGebDate10_Click(sender As Object, e As EventArgs) Handles chExOutlGebDate10.Click
        chExOutlJedesJahr.Checked = False
        teExOutlGebDateVor.Enabled = False
    End Sub

    ''' <summary>
    ''' Same behaviour as the 10er handler, for the 5-year box.
    ''' </summary>
    Private Sub chExOutlGebDate05_Click(sender As Object, e As EventArgs) Handles chExOutlGebDate05.Click
        chExOutlJedesJahr.Checked = False
        teExOutlGebDateVor.Enabled = False
    End Sub

    ''' <summary>
    ''' Disabling the boxes leaves their Checked state as it is, so a tick set while Kalender was
    ''' chosen still decides the due date in the task branch.
    ''' </summary>
    Private Sub opExOutlKalender_CheckedChanged(sender As Object, e As EventArgs) Handles opExOutlKalender.CheckedChanged
        If opExOutlKalender.Checked = True Then
            chExOutlGebDate05.Enabled = True
            chExOutlGebDate10.Enabled = True
        Else
            chExOutlGebDate05.Enabled = False
            chExOutlGebDate10.Enabled = False
        End If
    End Sub

    Private Sub chAutoImportGruppe_CheckedChanged(sender As Object, e As EventArgs) Handles chAutoImportGruppe.CheckedChanged
        ' Copies the box state into optAutoImportGruppe each time it changes.
        optAutoImportGruppe = chAutoImportGruppe.Checked
    End Sub

    'Listview füllen
    Private Sub liImportGruppen_Fill()
        ' Ordering by ExcelGruppe and then ExcelField groups the rows in the list by their Excel
        ' heading.
        Dim dbComm As New OleDbCommand("Select * FROM ImportFields ORDER BY ExcelGruppe, ExcelField", dbConn)
        Dim cstaskreader As OleDbDataReader = Nothing
        With liImportGruppen
            .Items.Clear()
            'den titel aufsetzen
            .View = View.Details
            .AllowColumnReorder = False
            .MultiSelect = False
            .FullRowSelect = True
            ' Columns are added only on the first fill, so reloading clears the rows but keeps the
            ' headers.
            If .Columns.Count = 0 Then
                .Columns.Add("ExcelGruppe", "ExcelSpaltenÜberschrift", 130, HorizontalAlignment.Left, 0)
                .Columns.Add("ExcelField", "ExcelFeldInhalt", 120, HorizontalAlignment.Left, 0)
                .Columns.Add("ImpressGruppe", "ImpressGruppe", 120, HorizontalAlignment.Left, 0)
                ' The fourth column has width 0 and so stays hidden; it carries the FieldsId that
                ' the delete handler reads.
                .Columns.Add("FieldsId", 0)
                .HeaderStyle = ColumnHeaderStyle.Nonclickable
            End If
        End With

        Try
            ' Opened only when closed, so an already open connection is reused.
            If dbConn.State = ConnectionState.Closed Then dbConn.Open()

            ' With CloseConnection, closing the reader also closes dbConn.
            cstaskreader = dbComm.ExecuteReader(CommandBehavior.CloseConnection)
            While cstaskreader.Read
                Dim Gruppe As New ListViewItem(cstaskreader("ExcelGruppe").ToString())
                Gruppe.SubItems.Add(cstaskreader("ExcelField").ToString())
                Gruppe.SubItems.Add(cstaskreader("ImpressGruppe").ToString())
                Gruppe.SubItems.Add(cstaskreader("FieldsId").ToString())
                liImportGruppen.Items.Add(Gruppe)
            End While
        Catch ex As Exception
            ' A failure shows its message, and the rows read before it stay in the list.
            MsgBox(ex.Message)
        Finally

        End Try

        ' Closing happens after the Try, so it also runs after an error; the connection is closed
        ' directly in case no reader was created.
        If cstaskreader IsNot Nothing Then cstaskreader.Close()
        If dbConn.State = ConnectionState.Open Then dbConn.Close()
    End Sub
    ''' <summary>
    ''' Copies the selected row into the edit controls, with ImpressGruppe going to both the text
    ''' box and the combo box.
    ''' </summary>
    Private Sub liImportGruppen_Click(sender As Object, e As EventArgs) Handles liImportGruppen.Click
        'Hier Werte-einlesen und anzeigen
        coImpExcel.Text = liImportGruppen.SelectedItems(0).Text
        coImpExFeldInhalt.Text = liImportGruppen.SelectedItems(0).SubItems.Item(1).Text
        teImpImpress.Text = liImportGruppen.SelectedItems(0).SubItems.Item(2).Text
        coImpImpress.Text = liImportGruppen.SelectedItems(0).SubItems.Item(2).Text
        ' The edit controls start out disabled and are enabled on the first row selection.
        If teImpImpress.Enabled = False Then
            btPersGr.Enabled = True
            teImpImpress.Enabled = True
            coImpImpress.Enabled = True
            coImpExcel.Enabled = True
            coImpExFeldInhalt.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Only a left click with both Shift and Ctrl held deletes a row; any other click leaves the
    ''' data alone.
    ''' </summary>
    Private Sub liImportGruppen_MouseDown(sender As Object, e As MouseEventArgs) Handles liImportGruppen.MouseDown
        'linke Maustaste mit Umschalt und Strg
        If e.Button = MouseButtons.Left And My.Computer.Keyboard.ShiftKeyDown And My.Computer.Keyboard.CtrlKeyDown Then
            ' Without a selected row there is no FieldsId to delete.
            If liImportGruppen.SelectedItems.Count = 0 Then Exit Sub
            'lets make sure the user is certain
            If LöschWarnung("diese Import-Gruppe") = False Then Exit Sub

            'Datensatz löschen
            Dim FieldsId As Integer

            ' The hidden fourth column's text is converted implicitly to Integer.
            FieldsId = liImportGruppen.SelectedItems(0).SubItems(3).Text
            ' The integer is concatenated into the SQL text, and only the row with that key is
            ' deleted.
            dbDao.Execute("DELETE FROM ImportFields WHERE FieldsId =" & FieldsId)
            ' Reloads the list from the table so the deleted row disappears.
            liImportGruppen_Fill()

        End If
    End Sub
End Class
