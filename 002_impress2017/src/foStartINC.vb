' Handlers on the person form that build a postal address for the clipboard, send mail to a group
' or resource list, open web addresses, export a birthday as an all-day calendar entry through
' Outlook interop, and open help pages. The clipboard and mail handlers choose their variant from
' the mouse button and the Ctrl and Shift keys held during the click. The mail handler swaps the
' shared sqlMail query for the duration of one SendMail call and then puts the previous query
' back.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Outlook.OlItemType

Partial Public Class foStart
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Left click alone copies the private address, Ctrl+left copies a joint address for the person
    ''' and partner, and Ctrl+Shift+left copies the business address; any other button leaves
    ''' strAdress as Nothing, so the clipboard is not touched.
    ''' </summary>
    Private Sub btPersAdrClpb_MouseClick(sender As Object, e As MouseEventArgs) Handles btPersAdrClpb.MouseClick
        Dim strAdress As String = Nothing

        If e.Button = MouseButtons.Left And My.Computer.Keyboard.CtrlKeyDown = False Then
            ' welche Adresse soll kop werden: Person oder Mit-Partner
            ' Person
            If teAnrede1.Text <> "" Then strAdress = teAnrede1.Text & zs
            ' When Anrede1 is empty, strAdress is still Nothing here, and concatenating Nothing in
            ' VB yields just the right-hand text, so the address starts with the first name.
            strAdress = strAdress & teVorname1.Text & " " & teName.Text & zs
            strAdress = strAdress & teStrasse.Text & zs & tePlz.Text & " " & teOrt.Text & zs
            If teLand.Text <> "" Then strAdress = strAdress & teLand.Text  ' nur für Ausland Schreibtischgebrauch
        ElseIf e.Button = MouseButtons.Left And My.Computer.Keyboard.CtrlKeyDown = True And My.Computer.Keyboard.ShiftKeyDown = False Then
            ' Joint and business variants refuse to copy when their required fields are empty, and
            ' leave the clipboard unchanged.
            If teAnrede1.Text = "" Or tePartnerAnrede.Text = "" Or tePartnerVorname.Text = "" Then
                MessageBox.Show("Damit eine Partner-Adresse kopieren können, braucht es in den Feldern >Anrede1; PartnerAnrede; PartnerVName<" _
                , "Fehlende Angaben", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' Mit-Partner
            strAdress = teAnrede1.Text & " und " & tePartnerAnrede.Text & zs
            strAdress = strAdress & teVorname1.Text & " und " & tePartnerVorname.Text & " " & teName.Text & zs
            strAdress = strAdress & teStrasse.Text & zs & tePlz.Text & " " & teOrt.Text & zs
            If teLand.Text <> "" Then strAdress = strAdress & teLand.Text  ' nur für Ausland Schreibtischgebrauch
        ElseIf e.Button = MouseButtons.Left And My.Computer.Keyboard.CtrlKeyDown = True And My.Computer.Keyboard.ShiftKeyDown = True Then
            If teKircheFirma.Text = "" Or teBerufAnrede.Text = "" Or teBerufStrasse.Text = "" Or teBerufPlz.Text = "" Or teBerufOrt.Text = "" Then
                MessageBox.Show("Damit eine Geschäfts-Adresse kopieren können, braucht es in den Feldern >Kirche; BerufsAnrede; BerufStrasse; BerufPlz; BerufOrt<" _
                , "Fehlende Angaben", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' Beruf- Adresse
            strAdress = teBerufAnrede.Text & zs
            strAdress = strAdress & teKircheFirma.Text & zs
            strAdress = strAdress & teVorname1.Text & " " & teName.Text & zs
            strAdress = strAdress & teBerufStrasse.Text & zs & teBerufPlz.Text & " " & teBerufOrt.Text & zs
            If teBerufLand.Text <> "" Then strAdress = strAdress & teBerufLand.Text  ' nur für Ausland Schreibtischgebrauch
        End If

        ' Guards against Nothing, since Clipboard.SetText rejects null or empty text.
        If Not String.IsNullOrEmpty(strAdress) Then Clipboard.SetText(strAdress)

    End Sub

    Private Sub mnNeuPerson_Click(sender As Object, e As EventArgs) Handles mnNeuPerson.Click
        ' Reuses the new-person button handler, passing the form's Menu as sender and no event
        ' arguments.
        btPersNeu_Click(Menu, Nothing)
    End Sub


    Private Sub btResMail_MouseClick(sender As Object, e As MouseEventArgs) Handles btResMail.MouseClick
        ' Saved so the shared query can be restored once SendMail returns.
        Dim sqlMailTemporaer As String = sqlMail
        ' The checkbox decides whether recipients come from the keyword-group link table filtered
        ' by vStwGrId or the resource link table filtered by vResGridId; the ids and display-name
        ' column are concatenated straight into the SQL text.
        If chResGruppe.Checked Then
            sqlMail = "SELECT " & optImpAnzeigeName & ", Mail1, Mail2, BerufMail1, Personen.PersId " _
                & "FROM Personen, PersStwVerw " _
                & "WHERE Personen.PersId=PersStwVerw.PersId And PersStwVerw.StwId = " & vStwGrId & " " _
                & "ORDER BY " & optImpAnzeigeName
        Else
            sqlMail = "SELECT " & optImpAnzeigeName & ", Mail1, Mail2, BerufMail1, Personen.PersId " _
                & "FROM Personen, PersResVerw " _
                & "WHERE Personen.PersId=PersResVerw.PersId And PersResVerw.ResId = " & vResGridId & " " _
                & "ORDER BY " & optImpAnzeigeName
        End If
        ' Ctrl+left sends with recipients in bcc, a plain left click in to; other buttons send
        ' nothing but still restore the query.
        If e.Button = MouseButtons.Left And My.Computer.Keyboard.CtrlKeyDown = True Then
            SendMail("bcc")
        ElseIf e.Button = MouseButtons.Left And My.Computer.Keyboard.CtrlKeyDown = False Then
            SendMail("to")
        End If
        sqlMail = sqlMailTemporaer

    End Sub

    Private Sub teWebseite_KeyDown(sender As Object, e As KeyEventArgs) Handles teWebseite.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' InStr returns 0 when the text is absent, so any text containing "www" or "http"
            ' anywhere is handed to the shell, which opens it with the default handler.
            If InStr(teWebseite.Text, "www") > 0 Or InStr(teWebseite.Text, "http") > 0 Then
                System.Diagnostics.Process.Start(teWebseite.Text)
            End If
        End If
    End Sub

    Private Sub teWebseite_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles teWebseite.MouseDoubleClick
        If InStr(teWebseite.Text, "www") > 0 Or InStr(teWebseite.Text, "http") > 0 Then
            System.Diagnostics.Process.Start(teWebseite.Text)
        End If
    End Sub

    Private Sub teBerufWebseite1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles teBerufWebseite1.MouseDoubleClick
        If InStr(teBerufWebseite1.Text, "www") > 0 Or InStr(teBerufWebseite1.Text, "http") > 0 Then
            System.Diagnostics.Process.Start(teBerufWebseite1.Text)
        End If
    End Sub

    Private Sub teBerufWebseite1_KeyDown(sender As Object, e As KeyEventArgs) Handles teBerufWebseite1.KeyDown
        If e.KeyCode = Keys.Enter Then
            If InStr(teBerufWebseite1.Text, "www") > 0 Or InStr(teBerufWebseite1.Text, "http") > 0 Then
                System.Diagnostics.Process.Start(teBerufWebseite1.Text)
            End If
        End If
    End Sub

    Private Sub mnExExcelTabelleAkt_Click(sender As Object, e As EventArgs) Handles mnExExcelTabelleAkt.Click

        ExportExcel("Tabelle", "Aktuell")

    End Sub

    Private Sub btOutlGebDate_Click(sender As Object, e As EventArgs) Handles btOutlGebDate.Click
        ' Only text that VB can parse as a date is exported; otherwise a warning is shown and
        ' Outlook is never contacted.
        If IsDate(teGebDate.Text) Then
            Dim gebtag As DateTime = CDate(teGebDate.Text)
            Dim gebJahr As Integer = DateAndTime.Year(Now)
            ' Picks the next occurrence: a birthday whose day and month already passed this year
            ' moves to next year, while one falling today stays in the current year.
            If DateSerial(gebJahr, gebtag.Month, gebtag.Day) < DateAndTime.Today Then
                gebJahr = gebJahr + 1
            End If

            Dim objOutlook As Outlook.Application
            Try
                ' Attaches to an already running Outlook; GetActiveObject throws when none is
                ' running, and the catch then starts a new instance.
                objOutlook = System.Runtime.InteropServices.Marshal.GetActiveObject("Outlook.Application")
            Catch
                objOutlook = New Outlook.Application    ' Outlook noch nicht gestartet --> wir starten es
            End Try
            Dim NeuerTermin As Outlook.AppointmentItem = objOutlook.CreateItem(Outlook.OlItemType.olAppointmentItem)
            With NeuerTermin
                ' Start is assigned a dd.MM.yyyy string built from day, month and the chosen year,
                ' which is converted to a date according to the current culture.
                .Start = Strings.Format(gebtag, "dd.MM.") & gebJahr
                .Subject = "GebTag: " & teAnzeigeName.Text & " (" & gebtag & ")"
                .AllDayEvent = True
                ' The fixed category tags every entry exported from here so they can be found
                ' together in the calendar.
                .Categories = "impressDirekt-GebDate"
                .Importance = Outlook.OlImportance.olImportanceNormal
                .ReminderSet = False
                .Save()
                ' The item is saved explicitly and then closed with the save option, after which
                ' the success message is shown.
                .Close(Outlook.OlInspectorClose.olSave)
                MessageBox.Show("Der Geburtstag wurde erfolgreich in den Outlook-Kalender exportiert " _
                        , "Outlook-Kalender", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End With
        Else
            MessageBox.Show("Damit ein Geburtstag in den Outlook-Kalender exportiert werden kann, muss im Feld Geburtstag ein Datum angegeben werden" _
                    , "Fehlende Angaben", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

#Region "Hilfe"
    ''' <summary>
    ''' Help menu entries each open a fixed web page in the default browser.
    ''' </summary>
    Private Sub mnHiTipps_Click(sender As Object, e As EventArgs) Handles mnHiTipps.Click
        System.Diagnostics.Process.Start("http://hersteller.example/dokumentation/")
    End Sub

    Private Sub mnHiAbkAusn_Click(sender As Object, e As EventArgs) Handles mnHiAbkAusn.Click
        System.Diagnostics.Process.Start("http://hersteller.example/wp-content/uploads/2017/12/Tipps-f%C3%BCr-Stichworte-und-Bibelstellen.pdf")
    End Sub

    Private Sub mnHiChangeImpress2017_Click(sender As Object, e As EventArgs) Handles mnHiChangeImpress2017.Click
        System.Diagnostics.Process.Start("http://hersteller.example/neuerungen-in-impress-2017/")
    End Sub

    Private Sub mnHiFeedback_Click(sender As Object, e As EventArgs) Handles mnHiFeedback.Click
        System.Diagnostics.Process.Start("http://hersteller.example/ueber-uns/kontakt/")
    End Sub

#End Region

End Class
