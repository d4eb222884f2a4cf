' Sends a personalised mail through Outlook to every person in a DAO recordset, and lets the user
' edit, save and reload the message text. The send handler reopens the shared DAO objects, builds
' the recipient query from the active filter settings, checks the sender choice, subject and
' message, and then creates one Outlook mail item per record with a greeting, the message, the
' signature and any attachments. The test button runs the same handler in a mode that shows only
' the first mail. Other handlers fill the account list, pick attachments, save and load .smail
' files, and wrap selected text in HTML tags, since the message later becomes the HTML body.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop

Public Class foSerienMail
    ''' <summary>
    ''' Shared by the send handler and the account-list handler; set on first use by attaching to a
    ''' running Outlook or starting one.
    ''' </summary>
    Private Outlook As Outlook.Application
    ''' <summary>
    ''' Full paths chosen in btDateien_Click; the send loop attaches them only while teDateien is
    ''' not empty.
    ''' </summary>
    Private vDateien() As String = Nothing
    Private vSelText As String = "" 'Wird benützt für fett / kursiv-formatierungen etc.
    ''' <summary>
    ''' Set once the send handler has opened the DAO objects, so a repeated send closes them before
    ''' it reopens them.
    ''' </summary>
    Private vDaoOffen As Boolean = False

    Private Sub DaoSchliessen()
        ' Each Close is tried even when an object is Nothing or already closed, so this is
        ' callable in any state.
        On Error Resume Next
        rsTemp.Close()
        dbDao.Close()
        rsSysTemp.Close()
    End Sub

    Private Sub btSend_Click(sender As Object, e As EventArgs, Optional vTestMail As Boolean = False) Handles btSend.Click
        Dim SMail As Outlook.MailItem

        Try
            ' Attaches to an Outlook instance that is already running; if none is running the call
            ' throws and a new instance is created instead.
            Outlook = System.Runtime.InteropServices.Marshal.GetActiveObject("Outlook.Application")
        Catch ex As Exception
            Outlook = New Outlook.Application
        End Try

        ' A second send from the same window would otherwise open new recordsets over ones still
        ' open.
        If vDaoOffen Then DaoSchliessen()
        ' Single quotes in the database name are doubled so the SQL string literal stays intact.
        rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM Optionen WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
        dbDao = dbEn.OpenDatabase(vdbPath, Nothing, False)
        vDaoOffen = True

        ' With no saved filter the query comes from the group settings; status "AP" adds no status
        ' condition. Example: where "Ort='X'" with status "A" gives "(Ort='X') AND (Status =
        ' 'A')".
        If sqlFilter = "" Then
            Dim vFil As String = ""

            If Len(sqlgrPersWhere) = 0 Then
                If optPersStatus <> "AP" Then
                    vFil = "Status = '" & Replace(optPersStatus, "'", "''") & "'"
                End If
            Else
                If optPersStatus = "AP" Then
                    vFil = "(" & sqlgrPersWhere & ")"
                Else
                    vFil = "(" & sqlgrPersWhere & ") AND (Status = '" & Replace(optPersStatus, "'", "''") & "')"
                End If
            End If

            rsTemp = dbDao.OpenRecordset("SELECT * FROM " & sqlgrPersFrom & " WHERE " & vFil & " ORDER BY " & sqlgrPersOrder)
        ElseIf sqlFilter = "SQL-Befehl (kann auch manuell bearbeitet werden)" Then 'Keine Daten-Auswahl getroffen - Nichts machen'
            Exit Sub
        Else
            ' Mid from position 10 drops the first nine characters of the stored SQL and keeps the
            ' rest, so only the column list is swapped: a fixed DISTINCT list normally, or all
            ' columns when the filter uses Month(GebDate).
            If InStr(sqlFilter, "Month(GebDate)") = 0 Then
                rsTemp = dbDao.OpenRecordset("SELECT DISTINCT Personen.PersId, AnzeigeName, AnzeigeName2, Name, Vorname, Anrede1, Mail1, Mail2, BerufMail1  " & Mid(sqlFilter, 10))
            Else
                rsTemp = dbDao.OpenRecordset("SELECT *  " & Mid(sqlFilter, 10))
            End If


        End If

        Dim vMailEmpf1 As String = Nothing
        Dim vText As String = Nothing
        Dim vAnrede As String = Nothing
        Dim vMailEmpf As String = Nothing
        Dim vFehler As Boolean = False

        Try
            If Not vTestMail Then
                If MessageBox.Show("Die Serienmails werden in den Postaustgang von Outlook gelegt und beim nächsten Versandbefehl (falls das nicht automatisch geschieht) versendet. Wollen Sie die Serienmails versenden?", "Serienmails versenden", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
            End If

            ' And binds tighter than Or, so this reads as (default address checked and no account)
            ' or (default unchecked and a real account chosen, not the placeholder text).
            If chMailAdr1.Checked And coMailKonto.Text = "" Or Not chMailAdr1.Checked And coMailKonto.Text <> "" And coMailKonto.Text <> "Versand-Mail-Konto wählen" Then
                ' A missing default address ends the send whichever button the user presses; a
                ' Null and an empty value are tested separately.
                If IsDBNull(rsSysTemp.Fields("optAufgabenOutlookMail").Value) Then
                    If MessageBox.Show("Bitte speichern Sie das Serienmail, schliessen Sie das Serienmail-Fenster und erfassen Sie die Standardmail-Adresse im Menü >Extra / Einstellungen / Outlook<.", "Fehlende Standard-Mailadresse", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Abort Then
                        Exit Sub
                    Else
                        Exit Sub
                    End If
                End If
                If Len(rsSysTemp.Fields("optAufgabenOutlookMail").Value) = 0 Then
                    If MessageBox.Show("Bitte speichern Sie das Serienmail, schliessen Sie das Serienmail-Fenster und erfassen Sie die Standardmail-Adresse im Menü >Extra / Einstellungen / Outlook<.", "Fehlende Standard-Mailadresse", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Abort Then
                        Exit Sub
                    Else
                        Exit Sub
                    End If
                End If

                ' The sender is the stored default address when the box is checked, otherwise the
                ' account display name picked in the combo box.
                If chMailAdr1.Checked And Len(rsSysTemp.Fields("optAufgabenOutlookMail").Value) <> 0 Then
                    vMailEmpf1 = rsSysTemp.Fields("optAufgabenOutlookMail").Value
                ElseIf Not chMailAdr1.Checked Then
                    vMailEmpf1 = coMailKonto.Text
                End If

                If teBetreff.Text = "" Then
                    MessageBox.Show("Bitte geben Sie ein Betreff für das Serienmail an.", "Serienmail kann nicht ohne 'Betreff' versandt werden", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                If teNachricht.Text = "" Then
                    MessageBox.Show("Bitte geben Sie eine Nachricht für das Serienmail an.", "Serienmail kann nicht ohne 'Nachricht' versandt werden", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                'Cursor-Vorgabe'
                foStart.Cursor = Cursors.AppStarting
                ' Set only after every check has passed, so the early exits above leave the cursor
                ' untouched.
                Me.Cursor = Cursors.AppStarting

                'Loop aller Empfänger'
                With rsTemp
                    Do Until .EOF
                        If vTestMail Then
                            ' A test mail goes to the sender's own default address rather than to
                            ' the person in the record.
                            vMailEmpf = rsSysTemp.Fields("optAufgabenOutlookMail").Value
                        Else
                            ' When MailAdrDif returns Nothing the record is skipped without a
                            ' mail.
                            vMailEmpf = MailAdrDif()
                        End If

                        If Not IsNothing(vMailEmpf) Then

                            SMail = Outlook.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem)

                            'Formatierung'
                            With SMail
                                ' Showing the inspector makes Outlook insert the default signature
                                ' into HTMLBody, which is read next and kept at the end of the
                                ' body.
                                If chSignatur.Checked Then
                                    .GetInspector.Display()
                                End If

                                vText = .HTMLBody
                                ' Accounts.Item is indexed by the sender value, so it must match
                                ' an Outlook account.
                                .SendUsingAccount = .Session.Accounts.Item(vMailEmpf1)
                                .Subject = teBetreff.Text

                                vAnrede = ""
                                ' Greeting examples: Du with Anrede1 "Frau" and Vorname "Anna"
                                ' gives "Liebe Anna<br><br>"; Sie with "Herr" and Name "Muster"
                                ' gives "Sehr geehrter Herr Muster<br><br>". A Null or other
                                ' Anrede1 leaves only the name.
                                If opAnredeDu.Checked Then
                                    If Not IsDBNull(rsTemp.Fields("Anrede1").Value) Then
                                        Select Case rsTemp.Fields("Anrede1").Value
                                            Case "Herr"
                                                vAnrede = "Lieber "
                                            Case "Frau"
                                                vAnrede = "Liebe "
                                        End Select
                                    End If
                                    vAnrede = vAnrede & rsTemp.Fields("Vorname").Value & "<br><br>"
                                ElseIf opAnredeSie.Checked Then
                                    If Not IsDBNull(rsTemp.Fields("Anrede1").Value) Then
                                        Select Case rsTemp.Fields("Anrede1").Value
                                            Case "Herr"
                                                vAnrede = "Sehr geehrter Herr "
                                            Case "Frau"
                                                vAnrede = "Sehr geehrte Frau "
                                        End Select
                                    End If
                                    vAnrede = vAnrede & rsTemp.Fields("Name").Value & "<br><br>"
                                ElseIf opAnrede2.Checked Then
                                    vAnrede = vAnrede & rsTemp.Fields("Vorname").Value & "<br><br>"
                                End If

                                ' The HTML form goes into a local copy, so the text box keeps
                                ' the line breaks as entered.
                                Dim vNachricht As String = Replace(teNachricht.Text, vbCrLf, "<br>")

                                ' Order is greeting, then message, then whatever Outlook placed in
                                ' the body, such as the signature.
                                .HTMLBody = vAnrede & vNachricht & vText
                                .Importance = Microsoft.Office.Interop.Outlook.OlImportance.olImportanceNormal

                                If Len(teDateien.Text) <> 0 Then
                                    ' The same files are attached to each mail in the loop.
                                    For Each Datei In vDateien
                                        .Attachments.Add(Datei)
                                    Next
                                End If

                                .To = vMailEmpf
                                ' In test mode the first mail is shown instead of sent, and the
                                ' loop ends after that one record.
                                If vTestMail Then
                                    .Display()
                                    Exit Do
                                Else
                                    .Send()
                                End If

                            End With
                        End If
                        ' Cleared so a Nothing result for the next record is not masked by this
                        ' one's address.
                        vMailEmpf = Nothing
                        .MoveNext()
                    Loop
                End With
            Else
                MessageBox.Show("Mails können erst nach Outlook gesandt werden, wenn die Standardmailadresse eingeschaltet oder eine alternative Mailddresse angegeben wird.", "Serienmail-Versand nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

        Catch ex As Exception
            vFehler = True
            ' The exception text is compared word for word; any other message falls through to the
            ' generic box.
            If ex.Message = "Der Objektverweis wurde nicht auf eine Objektinstanz festgelegt." Then
                MessageBox.Show("Der Fehler kann auftreten, wenn ein Serienmail wiederholt versendet wird. Speichern Sie das Serien-Mail, schliessen und starten Sie impress erneut. Anschliessend sollte der Serien-Mailversand möglich sein.", "Serienmail-Versand nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ElseIf ex.Message = "Leider ist ein Problem aufgetreten. Sie können erneut versuchen." Then
                MessageBox.Show("Der Fehler kann auftreten, wenn bei Einstellungen eine falsche Mailadresse als Absender eingegeben worden ist. Kontrollieren oder ändern Sie das. Speichern Sie das Serien-Mail, schliessen und starten Sie impress erneut.", "Serienmail-Versand nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MsgBox(ex.Message, vbExclamation, Me.Text)
            End If
        End Try
        ' The success box needs a run without exception and is never shown for a test mail.
        If Not vFehler And Not vTestMail Then
            MessageBox.Show("Die Serienmails sind im Outlook-Postausgang zum Versand bereit.", "Serienmail-Versand erfolgreich", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        'Cursor-Vorgabe'
        foStart.Cursor = Cursors.Default
        Me.Cursor = Cursors.Default

        ' Drops this handler's reference to the last mail item.
        SMail = Nothing
    End Sub

    ''' <summary>
    ''' Rebuilds the account list on each toggle; when the default address is switched off, the
    ''' names come from the session of a temporary mail item.
    ''' </summary>
    Private Sub chMailAdr1_CheckStateChanged(sender As Object, e As EventArgs) Handles chMailAdr1.CheckStateChanged
        coMailKonto.Items.Clear()
        coMailKonto.Text = ""
        If Not chMailAdr1.Checked Then
            If Outlook Is Nothing Then
                Outlook = New Outlook.Application
            End If
            Dim SMail As Outlook.MailItem = Outlook.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem)
            For Each ac As Outlook.Account In SMail.Session.Accounts
                coMailKonto.Items.Add(ac.DisplayName)
            Next
            ' The placeholder text is excluded by the check in btSend_Click, so it cannot be used
            ' as an account.
            coMailKonto.Text = "Versand-Mail-Konto wählen"
        End If
    End Sub

    Private Sub foSerienMail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Centres the form over foStart; for example width 1000, own width 400 and Left 50 give
        ' (600 / 2) + 50 = 350.
        Me.Left = ((foStart.Width - Me.Width) / 2) + foStart.Left
        Me.Top = ((foStart.Height - Me.Height) / 2) + foStart.Top
    End Sub

    Private Sub btTestMail_Click(sender As Object, e As EventArgs) Handles btTestMail.Click
        ' Reuses the whole send path with test mode on; sender and event arguments are not read.
        btSend_Click(Nothing, Nothing, True)
    End Sub

    Private Sub foSerienMail_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' Closing goes ahead even if releasing Outlook or closing DAO fails.
        On Error Resume Next

        Outlook = Nothing
        DaoSchliessen()
    End Sub

    Private Sub btEsc_Click(sender As Object, e As EventArgs) Handles btEsc.Click
        Me.Close()
    End Sub

    Private Sub btDateien_Click(sender As Object, e As EventArgs) Handles btDateien.Click
        Try
            With OpenFileDialog
                .InitialDirectory = optLastDir
                .AddExtension = True
                .CheckFileExists = True
                .CheckPathExists = True
                .ValidateNames = True
                .Title = "Dateien an Mail anhängen (mehrere möglich)"
                .Filter = "Alle Dateien (*.*)|*.*"
                .Multiselect = True

                .FileName = ""

                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Replaces any earlier selection instead of adding to it.
                    vDateien = .FileNames

                    teDateien.Text = ""
                    ' Each path gets a "; " prefix and Mid then drops the first one; files a and b
                    ' give "; a; b" and then "a; b".
                    For Each Datei In vDateien
                        teDateien.Text &= "; " & Datei
                    Next
                    teDateien.Text = Mid(teDateien.Text, 3)

                    'Letztes Verzeichnis speichern'
                    optLastDir = Path.GetDirectoryName(.FileName)
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message & zs & ex.Source, vbExclamation, Me.Text)
        End Try
    End Sub

    Private Sub btOpenTextFile_Click(sender As Object, e As EventArgs) Handles btOpenTextFile.Click
        Try
            With OpenFileDialog
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\pelvoza\impress2017\SerienMails\"
                .AddExtension = True
                .CheckFileExists = True
                .CheckPathExists = True
                .ValidateNames = True
                .Title = "Einzelne Serienmail-Nachrichten laden"
                .Filter = "Serienmail-Nachrichten (*.smail)|*.smail"

                .FileName = ""

                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Closing the reader below also closes this file stream.
                    Dim mFileStream As FileStream = File.Open(.FileName, FileMode.Open)
                    Dim stmRead As New StreamReader(mFileStream, Encoding.Default)

                    teNachricht.Text = stmRead.ReadToEnd
                    ' The subject is read back from the saved file name: everything after the
                    ' first "#", minus six characters for ".smail". Example "...#Info.smail" gives
                    ' "Info.smail" and then "Info".
                    teBetreff.Text = Mid(.FileName, InStr(.FileName, "#") + 1)
                    teBetreff.Text = Strings.Left(teBetreff.Text, Len(teBetreff.Text) - 6)

                    stmRead.Close()
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message & zs & ex.Source, vbExclamation, Me.Text)
        End Try
    End Sub

    Private Sub btSaveTextFile_Click(sender As Object, e As EventArgs) Handles btSaveTextFile.Click
        Dim mDir As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\pelvoza\impress2017\SerienMails\"
        If Not Directory.Exists(mDir) Then
            Directory.CreateDirectory(mDir)
        End If

        ' Keeps only ASCII letters, space, dot, semicolon, comma, underscore and hyphen, so
        ' umlauts and digits are removed; "Info: Mai 2x!" becomes "Info Mai x".
        Dim mFileName2 As String = Regex.Replace(teBetreff.Text, "[^a-zA-Z .;.,_-]", String.Empty)
        Dim vJetzt As Date = Now
        ' The name is a year-month-day-hhmmss stamp, then "#" and the cleaned subject, which
        ' btOpenTextFile_Click splits at the "#"; Left caps the whole path at 255 characters.
        Dim mFileName As String = Strings.Left(mDir & Format(vJetzt, "yyyy") & "-" & Format(vJetzt, "MM") & "-" & Format(vJetzt, "dd") & "-" & Format(vJetzt, "HH") & Format(vJetzt, "mm") & Format(vJetzt, "ss") & "#" & mFileName2 & ".smail", 255)

        Dim fs1 As FileStream = File.Create(mFileName)
        ' Encoding.Default matches the reader in btOpenTextFile_Click, so umlauts survive a save
        ' and reload.
        Dim stmWrite As New StreamWriter(fs1, Encoding.Default)
        ' WriteLine adds a line break, so a reloaded message ends with one more line than was
        ' saved.
        stmWrite.WriteLine(teNachricht.Text)

        stmWrite.Close()

        MessageBox.Show("Die Nachricht wurde in <" & mFileName & "> gespeichert.", "Nachricht gespeichert", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btNewMail_Click(sender As Object, e As EventArgs) Handles btNewMail.Click
        'Werden alle Felder gelöscht'
        teBetreff.Text = ""
        teDateien.Text = ""
        teNachricht.Text = ""
        ' Setting the box checked raises CheckStateChanged when the state changes, which clears
        ' the account list.
        chMailAdr1.Checked = True
        coMailKonto.Text = ""
    End Sub

    Private Sub btFontBold_Click(sender As Object, e As EventArgs) Handles btFontBold.Click
        ' The message becomes HTML when sent, so the selection is wrapped in tags; with nothing
        ' selected the text stays unchanged.
        vSelText = teNachricht.SelectedText
        If vSelText <> "" Then
            teNachricht.SelectedText = "<b>" & vSelText & "</b>"
        End If
    End Sub

    Private Sub btFontItalic_Click(sender As Object, e As EventArgs) Handles btFontItalic.Click
        vSelText = teNachricht.SelectedText
        If vSelText <> "" Then
            teNachricht.SelectedText = "<i>" & vSelText & "</i>"
        End If
    End Sub

    Private Sub btFontUnderline_Click(sender As Object, e As EventArgs) Handles btFontUnderline.Click
        vSelText = teNachricht.SelectedText
        If vSelText <> "" Then
            teNachricht.SelectedText = "<u>" & vSelText & "</u>"
        End If
    End Sub

    Private Sub btLink_Click(sender As Object, e As EventArgs) Handles btLink.Click
        vSelText = teNachricht.SelectedText
        If vSelText <> "" Then
            ' If the input box is cancelled it returns an empty string, and the link is written
            ' with an empty href.
            teNachricht.SelectedText = "<a href='" & InputBox("Kopieren Sie hier den WebLink (komplette Webseite) ein", "Verlinkung  erstellen", "WebLink") & "'>" & vSelText & "</a>"
        End If
    End Sub

    Private Sub btMailTo_Click(sender As Object, e As EventArgs) Handles btMailTo.Click
        vSelText = teNachricht.SelectedText
        If vSelText <> "" Then
            ' The entered address is placed after "mailto:" inside the same kind of anchor tag.
            teNachricht.SelectedText = "<a href='mailto:" & InputBox("Schreiben oder kopieren Sie hier die Mailadresse", "Mail-Link erstellen", "Mailadresse") & "'>" & vSelText & "</a>"
        End If
    End Sub

    Private Sub chMailAdr1_CheckedChanged(sender As Object, e As EventArgs) Handles chMailAdr1.CheckedChanged

    End Sub
End Class
