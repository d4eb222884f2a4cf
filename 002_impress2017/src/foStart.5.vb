' Handles the resource editing area of the form: a button that either cancels new-resource entry
' or creates a Word document from a template and records it in the File table, plus
' GotFocus/LostFocus handler pairs for the resource fields. Each GotFocus handler stores the
' field's current text in vGotFocus and selects it. The matching LostFocus handler compares
' against that stored text and, for most fields, writes to the bound row drvRes only when it
' changed, stamping WriteDate and calling ResChangeFields. While vNeuRB is True the drvRes
' handlers write nothing. The link field instead writes straight to the database through dbDao,
' which it opens and closes on each edit.
Imports Microsoft.Office.Interop
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

Partial Public Class foStart
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works as a toggle. While the caption reads the cancel text, a click restores both buttons'
    ''' captions, sizes and colors, leaves new-resource mode and clears the fields. Otherwise it
    ''' reads the file options for the current database name and passes them to btVerknüpfungenSub.
    ''' </summary>
    Public Sub btResWord_Click(sender As Object, e As EventArgs) Handles btResWord.Click
        With btResWord
            If .Text = "Neue Ressource &abbrechen" Then
                .Text = "Neues &Word-Dokument"
                .Width = 159
                .Left = 500
                .BackColor = Color.WhiteSmoke
                .Font = New Font(.Font.Name, .Font.Size, FontStyle.Regular)
                .ForeColor = Color.Black
                With btResNeuPanel
                    .Width = 116
                    .Text = "&Neue Ressource"
                    .BackColor = Color.WhiteSmoke
                    .Font = New Font(.Font.Name, .Font.Size, FontStyle.Regular)
                    .ForeColor = Color.Black
                End With
                SetResNewOnOff(True)
                panelRes.Enabled = False
                ResetResFelder()
                coStw.Focus()
                ' Because vNeuRB is still True while focus moves to coStw, a field LostFocus
                ' handler raised by that move skips writing the just-cleared text into drvRes.
                vNeuRB = False
                Exit Sub
            End If
            Me.Cursor = Cursors.AppStarting
            ' Apostrophes in the database name are doubled, so a name containing one still forms a
            ' valid SQL literal. The recordset is closed in both branches below.
            rsSysTemp = dbSysDao.OpenRecordset(
              "SELECT optWordFileNr, optDateiWordVorlageCheck, optDateiWordVorlage, optOrdnerWord, optAutoDaten " &
              "FROM Optionen WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'", , , )
            ' The automatic-link option must be on. Otherwise only a message is shown and no
            ' document is created.
            If rsSysTemp.Fields("optDateiWordVorlageCheck").Value = False Then
                Me.Cursor = Cursors.Default
                MessageBox.Show("Für die automatische Dokumentenverknüpfung muss in >Extra/Einstellungen/Dateifunktionen< die Option >Automatische Verknüpfung bei 'Neues Word-Dokument'< aktiviert werden werden.",
                                "Fehler automatische Dateiverknüpfung", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                rsSysTemp.Close()
            Else
                ' This branch passes the already-checked flag on. optOrdnerWord becomes the target
                ' folder, and optAutoDaten decides whether field values are written into the new
                ' document.
                btVerknüpfungenSub(rsSysTemp.Fields("optWordFileNr").Value, rsSysTemp.Fields("optDateiWordVorlageCheck").Value,
                                   rsSysTemp.Fields("optDateiWordVorlage").Value, rsSysTemp.Fields("optOrdnerWord").Value, rsSysTemp.Fields("optAutoDaten").Value)
                rsSysTemp.Close()
            End If
            Me.Cursor = Cursors.Default

        End With
    End Sub
    ''' <summary>
    ''' Creates a Word document from vWordVorlage, saves it under the name built by OleFileName in
    ''' rOlePath and shows Word. It then inserts a File row linking the file to the resource
    ''' vResGridId and refreshes the links through SaveFileDateiLinks. Any exception ends up in the
    ''' outer catch and is shown in a message box.
    ''' </summary>
    Private Sub btVerknüpfungenSub(ByVal vWordFileNr As Long, Optional vAutoWordVerknüpfung As Boolean = False, Optional vWordVorlage As String = "", Optional rOlePath As String = "", Optional vDatenÜbertragen As Boolean = False)
        Dim vFullFileName As String = Nothing
        Try
            ' The backslash is appended before the length check, so an empty folder becomes "\"
            ' (length 1) and is refused. "C:" becomes "C:\" (length 3) and is refused too, because
            ' anything shorter than four characters fails.
            If VB.Right(rOlePath, 1) <> "\" Then rOlePath = rOlePath & "\"
            If VB.Len(rOlePath) < 4 Then
                MessageBox.Show("Für die automatische Dokumentenverknüpfung muss in >Extra/Einstellungen/Dateifunktionen< im Textfeld >Ordner für automatisch verknüpfte Word-Dokumente< einen Ordner ausgewählt werden.",
                            "Fehler automatische Dateiverknüpfung", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            ElseIf VB.Len(vWordVorlage) = 0 Then
                MessageBox.Show("Für die automatische Dokumentenverknüpfung muss in >Extra/Einstellungen/Dateifunktionen< im Textfeld >Word-Vorlagedatei< eine *.dotx- oder *.dotm-Datei ausgewählt werden.",
                            "Fehler automatische Dateiverknüpfung", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim appOle As Word.Application
            Dim docOLe As Word.Document
            Try
                ' Reuses a running Word instance if one is registered. GetActiveObject throws when
                ' none is, and the catch then starts a new instance.
                appOle = CType(Marshal.GetActiveObject("Word.Application"), Word.Application)
            Catch
                appOle = New Word.Application()
            End Try

            If Not vDatenÜbertragen Then
                docOLe = appOle.Application.Documents.Add(Template:=vWordVorlage)
                vFullFileName = OleFileName(rOlePath, vWordFileNr)
                appOle.ActiveDocument.SaveAs(FileName:=vFullFileName)
            Else
                docOLe = appOle.Application.Documents.Add(Template:=vWordVorlage)
                vFullFileName = OleFileName(rOlePath, vWordFileNr)
                ' When vDatenÜbertragen is set, the start of the document receives the title, then
                ' type, place, date and author separated by commas, all before the first save.
                docOLe.Range(Start:=0).Text = teResTitel.Text & zs & coResArt.Text & ", " & coResOrt.Text & ", " & teResDatum.Text & ", " & coResAutor.Text & zs
                appOle.ActiveDocument.SaveAs(FileName:=vFullFileName)
            End If
            appOle.Visible = True
            appOle.Activate()

            Dim vPfad As String = Nothing
            Dim vFile As String = Nothing
            ' DateString yields the system date as text in MM-dd-yyyy form, and that text is what
            ' WriteDate receives here. The link handler below uses dd.MM.yyyy instead.
            Dim vDate As String = DateString
            dbDao = dbEn.OpenDatabase(vdbPath, Nothing, False)
            ' Splits the saved path at its last backslash. For "D:\Docs\12.docx", vFile is
            ' "12.docx" and vPfad is "D:\Docs\", with the trailing separator kept.
            vFile = Mid(vFullFileName, InStrRev(vFullFileName, "\") + 1)
            vPfad = VB.Left(vFullFileName, InStrRev(vFullFileName, "\"))

            ' The database is closed even if the INSERT throws. The exception then reaches the
            ' outer handler, and SaveFileDateiLinks is not called.
            Try
                dbDao.Execute("INSERT INTO File (Datei, Pfad, ResId, WriteDate) VALUES ('" & Replace(vFile, "'", "''") & "', '" & Replace(vPfad, "'", "''") & "', " & CStr(vResGridId) & ",'" & vDate & "')")
            Finally
                dbDao.Close()
            End Try
            SaveFileDateiLinks()

        Catch excpt As System.Exception
            MsgBox(excpt.Message & zs & excpt.Source, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Art is written only when the text differs from the value saved on GotFocus. Tabbing through
    ''' the field without editing therefore leaves WriteDate untouched.
    ''' </summary>
    Private Sub coResArt_LostFocus(sender As Object, e As EventArgs) Handles coResArt.LostFocus
        If Not vNeuRB Then
            If vGotFocus = coResArt.Text Then
            Else
                drvRes.BeginEdit()
                drvRes("Art") = coResArt.Text
                drvRes("WriteDate") = Now
                drvRes.EndEdit()
                ResChangeFields()
            End If
        End If
    End Sub
    Private Sub coResArt_GotFocus(sender As Object, e As EventArgs) Handles coResArt.GotFocus
        vGotFocus = coResArt.Text
        coResArt.SelectAll()
    End Sub

    Private Sub coResAutor_LostFocus(sender As Object, e As EventArgs) Handles coResAutor.LostFocus
        If Not vNeuRB Then
            If vGotFocus = coResAutor.Text Then
            Else
                ' Texts over 50 characters are rejected before BeginEdit. drvRes keeps its old
                ' Autor value while the typed text stays in the box.
                If VB.Len(coResAutor.Text) > 50 Then
                    MessageBox.Show("Bitte kürzen Sie die Anzahl Zeichen. Das Autorenfeld kann nur 50 Zeichen speichern.",
                                "Zuviele Zeichen", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                drvRes.BeginEdit()
                drvRes("Autor") = coResAutor.Text
                drvRes("WriteDate") = Now
                drvRes.EndEdit()
                ResChangeFields()
            End If
        End If
    End Sub
    Private Sub coResAutor_GotFocus(sender As Object, e As EventArgs) Handles coResAutor.GotFocus
        vGotFocus = coResAutor.Text
        coResAutor.SelectAll()
    End Sub

    Private Sub coResBuchtitel_LostFocus(sender As Object, e As EventArgs) Handles coResBuchTitel.LostFocus
        If Not vNeuRB Then
            If vGotFocus = coResBuchTitel.Text Then
            Else
                ' coResBuchTitelSub runs first, so teResBuchNr already holds the selected title's
                ' number when it is copied to BuchNr below. It also moves focus to the page field.
                coResBuchTitelSub()
                drvRes.BeginEdit()
                drvRes("Buchtitel") = coResBuchTitel.Text
                ' An empty title clears number and page, both in the row and in the text boxes.
                If VB.Len(coResBuchTitel.Text) = 0 Then
                    drvRes("BuchNr") = ""
                    teResBuchNr.Text = ""
                    teResBuchSeite.Text = ""
                    drvRes("BuchSeite") = ""
                Else
                    drvRes("BuchNr") = teResBuchNr.Text
                End If
                drvRes("WriteDate") = Now
                drvRes.EndEdit()
                ResChangeFields()
            End If
        End If
    End Sub
    Private Sub coResBuchtitel_GotFocus(sender As Object, e As EventArgs) Handles coResBuchTitel.GotFocus
        vGotFocus = coResBuchTitel.Text
        coResBuchTitel.SelectAll()
    End Sub
    Private Sub coResBuchTitel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles coResBuchTitel.SelectedIndexChanged
        ' KeyDown records arrow keys in vKeyCode. The selection change they cause is ignored here
        ' once and the flag is reset, leaving the choice to Return or LostFocus.
        If vKeyCode = Keys.Up Or vKeyCode = Keys.Down Then
            vKeyCode = 0
            Exit Sub
        ElseIf coResBuchTitel.SelectedIndex >= 0 And Not vCancelSub Then
            ' Skips the placeholder prompt and the type-name text "System.Data.DataRowView", which
            ' appears when an item is rendered as its object rather than as a column value.
            If coResBuchTitel.Text <> "Buchtitel wählen (keine Neueingabe möglich)" And coResBuchTitel.Text <> "System.Data.DataRowView" And coResBuchTitel.SelectedValue.ToString <> "System.Data.DataRowView" Then
                coResBuchTitelSub()
            End If
        End If
    End Sub

    Private Sub coResBuchTitel_KeyDown(sender As Object, e As KeyEventArgs) Handles coResBuchTitel.KeyDown
        ' With the editable DropDown style, any key closes the open list so typing is not hidden
        ' behind it.
        If coResBuchTitel.DropDownStyle = ComboBoxStyle.DropDown Then coResBuchTitel.DroppedDown = False
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            vKeyCode = e.KeyValue
        End If
        ' Return alone applies the selected title. Ctrl+Return hands the typed text to
        ' coVollTextFilter, with vCoVollTextFilter naming this box. SuppressKeyPress keeps the key
        ' from reaching the control.
        If e.KeyCode = Keys.Return And Not e.Control Then
            coResBuchTitelSub()
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.Return And e.Control Then
            vCoVollTextFilter = "coResBuchTitel"
            vComboBox = CType(sender, ComboBox)
            coVollTextFilter(sender, coResBuchTitel.Text)
            e.SuppressKeyPress = True
        End If
    End Sub
    ''' <summary>
    ''' Copies columns 1 and 2 of the selected item, indexed by position, into book number and
    ''' author, then moves focus to the page field. Nothing is copied when no item is selected, but
    ''' vKeyCode is cleared either way.
    ''' </summary>
    Private Sub coResBuchTitelSub()
        If coResBuchTitel.SelectedIndex < 0 Then
        Else
            coResBuchTitel.DroppedDown = False
            If coResBuchTitel.Items.Count Then
                teResBuchNr.Text = coResBuchTitel.SelectedItem(1)
                coResAutor.Text = coResBuchTitel.SelectedItem(2)
                teResBuchSeite.Focus()
            End If
        End If
        vKeyCode = 0
    End Sub

    Private Sub coResOrt_LostFocus(sender As Object, e As EventArgs) Handles coResOrt.LostFocus
        If Not vNeuRB Then
            If vGotFocus = coResOrt.Text Then
            Else
                drvRes.BeginEdit()
                drvRes("Ort") = coResOrt.Text
                drvRes("WriteDate") = Now
                drvRes.EndEdit()
                ResChangeFields()
            End If
        End If
    End Sub
    Private Sub coResOrt_GotFocus(sender As Object, e As EventArgs) Handles coResOrt.GotFocus
        vGotFocus = coResOrt.Text
        coResOrt.SelectAll()
    End Sub

    Private Sub teResDatum_GotFocus(sender As Object, e As EventArgs) Handles teResDatum.GotFocus
        vGotFocus = teResDatum.Text
        ' vGotFocus has already captured the old text when an invalid or empty date is replaced by
        ' today. Leaving the field without typing therefore still counts as a change and writes
        ' today's date.
        If Not IsDate(teResDatum.Text) Then teResDatum.Text = Format(Today, "dd.MM.yyyy")
        teResDatum.SelectAll()
    End Sub
    Private Sub teResDatum_LostFocus(sender As Object, e As EventArgs) Handles teResDatum.LostFocus
        With teResDatum
            If Not vNeuRB Then
                If IsDate(.Text) Then
                    If Not vGotFocus = .Text Then
                        drvRes.BeginEdit()
                        drvRes("Datum") = .Text
                        drvRes("WriteDate") = Now
                        drvRes.EndEdit()
                        ResChangeFields()
                    End If
                Else
                    ' The literal "  .  ." stores DBNull in Datum. Any other invalid text asks the
                    ' user to retry, which refocuses the box. Cancel puts today's date in the box
                    ' without writing it to the row.
                    If Not .Text = "  .  ." Then
                        If MessageBox.Show("Bitte ein gültiges Datum eingeben", "Falsche Datumseingabe", MessageBoxButtons.RetryCancel, MessageBoxIcon.Information) = DialogResult.Cancel Then
                            .Text = Format(Today, "dd.MM.yyyy")
                            Exit Sub
                        Else
                            .Focus()
                        End If
                    Else
                        drvRes.BeginEdit()
                        drvRes("Datum") = DBNull.Value
                        drvRes("WriteDate") = Now
                        drvRes.EndEdit()
                        ResChangeFields()
                    End If
                End If
            End If
        End With
    End Sub

    Private Sub teResWert_GotFocus(sender As Object, e As EventArgs) Handles teResWert.GotFocus
        vGotFocus = teResWert.Text
        teResWert.SelectAll()
    End Sub
    Private Sub teResWert_LostFocus(sender As Object, e As EventArgs) Handles teResWert.LostFocus
        If Not vNeuRB Then
            If vGotFocus = teResWert.Text Then
            Else
                drvRes.BeginEdit()
                drvRes("WriteDate") = Now
                If teResWert.Text = "" Then
                    drvRes("Punkte") = DBNull.Value
                Else
                    ' Dots are replaced by the current culture's decimal separator before
                    ' IsNumeric and CDbl. "4.5" thus parses as 4.5 under a comma-decimal culture
                    ' as well.
                    If IsNumeric(Replace(teResWert.Text, ".", Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)) Then
                        drvRes("Punkte") = CDbl(Replace(teResWert.Text, ".", Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                    Else
                        MessageBox.Show("Das Textfeld <Punkte> muss eine Ganzzahl oder Dezimalzahl beinhalten oder leer sein (z.B. 4 oder 4.5).",
                                    "Nicht mögliche Eingabe", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' On invalid input Punkte is cleared to DBNull rather than kept, and focus
                        ' returns to the box.
                        drvRes("Punkte") = DBNull.Value
                        teResWert.Focus()
                    End If
                End If
                drvRes.EndEdit()
                ResChangeFields()
            End If
        End If
    End Sub

    Private Sub teResBuchseite_LostFocus(sender As Object, e As EventArgs) Handles teResBuchSeite.LostFocus
        If Not vNeuRB Then
            If vGotFocus = teResBuchSeite.Text Then
            Else
                drvRes.BeginEdit()
                drvRes("BuchSeite") = teResBuchSeite.Text
                drvRes("WriteDate") = Now
                drvRes.EndEdit()
                ResChangeFields()
            End If
        End If
    End Sub
    Private Sub teResBuchseite_GotFocus(sender As Object, e As EventArgs) Handles teResBuchSeite.GotFocus
        vGotFocus = teResBuchSeite.Text
        teResBuchSeite.SelectAll()
    End Sub

    ''' <summary>
    ''' Unlike the other fields, this handler ignores vNeuRB and writes straight to the database. It
    ''' inserts a new Internet row when vResInternetLinkNeu is set, and otherwise updates the row
    ''' with id vResInternetId. It then stamps the resource's WriteDate and reloads the list with
    ''' LiResLinks_fill.
    ''' </summary>
    Private Sub teResLink_LostFocus(sender As Object, e As EventArgs) Handles teResLink.LostFocus
        If vGotFocus = teResLink.Text Then
        Else
            dbDao = dbEn.OpenDatabase(vdbPath, Nothing, False)
            Try
                Dim vDate As String = Format(Now, "dd.MM.yyyy")
                If vResInternetLinkNeu And vGotFocus <> teResLink.Text Then
                    dbDao.Execute("INSERT INTO Internet (Internet, Beschreibung, ResId, WriteDate) VALUES ('" & Replace(teResLink.Text, "'", "''") & "', '" & Replace(teResLinkNotiz.Text, "'", "''") & "', " & CStr(vResGridId) & ",'" & vDate & "')")
                    ' After an insert, the description field is enabled and focused so a note can
                    ' be added.
                    teResLinkNotiz.Enabled = True
                    teResLinkNotiz.Focus()
                Else
                    dbDao.Execute("UPDATE Internet SET Internet = '" & Replace(teResLink.Text, "'", "''") & "', Beschreibung = '" & Replace(teResLinkNotiz.Text, "'", "''") & "', ResId = " & CStr(vResGridId) & ", WriteDate = '" & vDate & "' WHERE InternetId = " & CStr(vResInternetId))
                End If
                dbDao.Execute("UPDATE Ressourcen SET WriteDate = '" & vDate & "' WHERE ResId = " & CStr(vResGridId))
                ' Clearing the flag sends the next edit of this field down the UPDATE path.
                vResInternetLinkNeu = False
            Catch excpt As System.Exception
                MsgBox(excpt.Message & zs & excpt.Source, MsgBoxStyle.Exclamation, Me.Text)
            Finally
                dbDao.Close()
            End Try
            LiResLinks_fill()
        End If
    End Sub
    Private Sub teResLink_GotFocus(sender As Object, e As EventArgs) Handles teResLink.GotFocus
        vGotFocus = teResLink.Text
        teResLink.SelectAll()
    End Sub

End Class
