' Handles the start form's picture, drag-and-drop, clipboard, keyboard and grid-column actions
' across the resource ("Res"), book ("Buch") and person ("Pers") tabs. The handlers share
' form-level state: optTabMain or the tab index picks the branch, vNeuRB marks new-record entry
' and stops edits from being written into the bound rows drvPers and drvBuch, and dbDao and
' dbSysDao are DAO database handles opened or reopened around each write. SaveBook validates the
' title, appends a Bücher row through a DAO recordset, then resets the buttons and refills the
' book grid filtered to the new BuchId. The column-hide and sort handlers persist their choice
' into the Optionen row for rDbName and then reopen dbSysDao.
Imports System.Collections.Specialized
Imports Microsoft.Office.Interop.Access.Dao

Partial Public Class foStart
    Inherits System.Windows.Forms.Form

#Region "Bildverarbeitung foStart"

    ''' <summary>
    ''' Only the "Pers" branch does any work; "Res" and every other tab value return without effect.
    ''' A non-empty path loads the picture through a stream that is disposed once the Bitmap is
    ''' built, while an empty or Nothing path clears the box. The path, or the empty string, is
    ''' written to the person row only outside new-record mode.
    ''' </summary>
    Private Sub BildSpeichern(ByVal vFileName As String)
        Select Case optTabMain
            Case "Pers"
                If Len(vFileName) Then
                    ' Lade Bild in die Bindung
                    Using objImgStream As New IO.FileStream(vFileName, IO.FileMode.Open, IO.FileAccess.Read)
                        picPersBox.Image = New Bitmap(objImgStream)
                    End Using
                    picPersBox.ImageLocation = vFileName

                Else
                    ' Lösch das Bild aus der Bindung
                    picPersBox.Image = Nothing
                    picPersBox.ImageLocation = Nothing
                End If
                ' Update Bindung

                If vNeuRB = False Then
                    ' BeginEdit/EndEdit bracket both field writes so Foto and WriteDate are
                    ' committed to the bound row together before PersChangeFields runs.
                    drvPers.BeginEdit()
                    drvPers("Foto") = vFileName
                    drvPers("WriteDate") = Now()
                    drvPers.EndEdit()

                    PersChangeFields()
                End If

            Case "Res"


            Case Else

        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Both menu items reuse the button handlers and pass Nothing as the event args, so those
    ''' handlers must not read e.
    ''' </summary>
    Private Sub mnNeuRes_Click(sender As Object, e As EventArgs) Handles mnNeuRes.Click
        btResNeu_Click(Menu, Nothing)
    End Sub

    Private Sub mnNeuBuch_Click(sender As Object, e As EventArgs) Handles mnNeuBuch.Click
        btBuchNeu_Click(Menu, Nothing)
    End Sub

    Private Sub mnBeaReplace_Click(sender As Object, e As EventArgs) Handles mnBeaReplace.Click
        foErsetzen.ShowDialog()

    End Sub

    Private Sub ConMenu_LayoutStyleChanged(sender As Object, e As EventArgs) Handles ConResgrRes.LayoutStyleChanged

    End Sub

    ''' <summary>
    ''' Load() reads from ImageLocation, which picResBox_DragEnter set to the first accepted image
    ''' file, so DragEnter has to run before this; the loaded image is then handed to SaveImage.
    ''' </summary>
    Private Sub picResBox_DragDrop(sender As Object, e As DragEventArgs) Handles picResBox.DragDrop
        picResBox.Load()
        SaveImage(picResBox.Image)
    End Sub

    Private Sub picResBox_DragEnter(sender As Object, e As DragEventArgs) Handles picResBox.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim files() As String = e.Data.GetData(DataFormats.FileDrop)

            For Each Datei In files

                ' The extension test is case-sensitive here, so "photo.JPG" does not set the Copy
                ' effect, whereas the clipboard handler lower-cases the extension first. Only the
                ' first matching file is used; if none matches, Effect is left as it was.
                If (IO.Path.GetExtension(Datei) = ".jpg" _
                    Or IO.Path.GetExtension(Datei) = ".png" _
                    Or IO.Path.GetExtension(Datei) = ".gif" _
                    Or IO.Path.GetExtension(Datei) = ".jpeg" _
                    Or IO.Path.GetExtension(Datei) = ".bmp") Then
                    e.Effect = DragDropEffects.Copy
                    picResBox.ImageLocation = Datei
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only left clicks persist a sort. The grid's SortOrder value is held as a string and compared
    ''' with 1 and 2; for example, header "Titel" with SortOrder 2 gives "Titel DESC", and with any
    ''' other value the bare header text is stored.
    ''' </summary>
    Private Sub grBuch_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grBuch.ColumnHeaderMouseClick
        If e.Button = MouseButtons.Left Then
            Dim vHeaderText As String = grBuch.Columns(e.ColumnIndex).HeaderText
            Dim SortOrder As String = grBuch.SortOrder
            If SortOrder = 1 Then
                vHeaderText = vHeaderText & " ASC"
            ElseIf SortOrder = 2 Then
                vHeaderText = vHeaderText & " DESC"
            End If

            sqlgrBuchOrder = vHeaderText

            ' Single quotes are doubled in both literals so header or database names containing an
            ' apostrophe still form valid SQL; the system database is then closed and reopened.
            dbSysDao.Execute("UPDATE Optionen SET sqlgrBuchOrder = '" & Replace(vHeaderText, "'", "''") & "' WHERE rDbname = '" & Replace(rDbName, "'", "''") & "'")
            dbSysDao.Close()
            dbSysDao = dbEn.OpenDatabase(vdbSysPath)
        End If
    End Sub

    ''' <summary>
    ''' The text on entry is kept in vGotFocus so the LostFocus handler can tell whether the rating
    ''' actually changed.
    ''' </summary>
    Private Sub teBuchWertung_GotFocus(sender As Object, e As EventArgs) Handles teBuchWertung.GotFocus
        vGotFocus = teBuchWertung.Text
        teBuchWertung.SelectAll()
    End Sub

    ''' <summary>
    ''' Writes only outside new-record mode and only when the text differs from vGotFocus. Empty
    ''' text stores NULL, "7" stores 7, and "abc" shows the message and also stores NULL; WriteDate
    ''' is updated in every one of these cases.
    ''' </summary>
    Private Sub teBuchWertung_LostFocus(sender As Object, e As EventArgs) Handles teBuchWertung.LostFocus
        If vNeuRB = False Then
            If vGotFocus <> teBuchWertung.Text Then
                drvBuch.BeginEdit()
                If teBuchWertung.Text = "" Then
                    drvBuch("Wertung") = DBNull.Value
                Else
                    If Integer.TryParse(teBuchWertung.Text, Nothing) Then
                        ' Only whole numbers pass; text such as "3,5" takes the message branch
                        ' below.
                        drvBuch("Wertung") = Val(teBuchWertung.Text)
                    Else
                        MessageBox.Show("Das Textfeld <Wertung> muss eine Ganzzahl beinhalten oder leer sein.", "Nicht mögliche Eingabe", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        drvBuch("Wertung") = DBNull.Value
                    End If
                End If
                drvBuch("WriteDate") = Now()
                drvBuch.EndEdit()
                BuchChangeFields()
            End If
        End If
    End Sub

    ''' <summary>
    ''' A book without a title is rejected before the database is opened. Optional fields are
    ''' assigned only when their box is non-empty, so empty boxes leave the column at whatever value
    ''' the new row starts with, while AusgeliehenCheck, BuchNr, NewDate and WriteDate are always
    ''' written.
    ''' </summary>
    Sub SaveBook()
        If Len(teBuchTitel.Text) = 0 Then
            MessageBox.Show("Um das Buch zu speichern, ist mindestens die Titeleingabe notwendig.", "Fehler beim Speichern des Buches", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        dbDao = dbEn.OpenDatabase(vdbPath)
        Dim rsDao As Recordset = dbDao.OpenRecordset("SELECT * FROM Bücher ORDER BY BuchId")
        With rsDao
            .AddNew()
            .Fields("Titel").Value = teBuchTitel.Text
            If Len(teBuchUnterTitel.Text) Then .Fields("Untertitel").Value = teBuchUnterTitel.Text
            If Len(coBuchAutor.Text) Then .Fields("Autor").Value = coBuchAutor.Text
            If Len(coBuchVerlag.Text) Then .Fields("Verlag").Value = coBuchVerlag.Text
            If Len(coBuchFachgebiet.Text) Then .Fields("Fachgebiet").Value = coBuchFachgebiet.Text
            If Len(coBuchHauptGebiet.Text) Then .Fields("Hauptgebiet").Value = coBuchHauptGebiet.Text
            If Len(coBuchGelesen.Text) Then .Fields("Gelesen").Value = coBuchGelesen.Text
            If Len(coBuchGeliehen.Text) Then .Fields("AusgeliehenPerson").Value = coBuchGeliehen.Text
            .Fields("AusgeliehenCheck").Value = chBuchGeliehen.Checked
            If Len(teBuchNr1.Text) Then .Fields("Gebiet").Value = teBuchNr1.Text
            If Len(teBuchNr2.Text) Then .Fields("Fach").Value = teBuchNr2.Text
            If Len(teBuchNr3.Text) Then .Fields("Nr").Value = teBuchNr3.Text
            If Len(teBuchNotizen.Text) Then .Fields("Notizen").Value = teBuchNotizen.Text
            ' The lending date is stored only when the text parses as a date; other text leaves
            ' AusgeliehenDate unset without a message.
            If IsDate(teBuchGeliehen.Text) Then .Fields("AusgeliehenDate").Value = CDate(Format(teBuchGeliehen.Text, "General Date"))
            If Len(teBuchAuflage.Text) Then .Fields("Auflage").Value = teBuchAuflage.Text
            If Len(teBuchJahr.Text) Then .Fields("Jahr").Value = teBuchJahr.Text
            If Len(teBuchWertung.Text) Then .Fields("Wertung").Value = teBuchWertung.Text
            If Len(teBuchSpezial.Text) Then .Fields("Spezial").Value = teBuchSpezial.Text
            If Len(teBuchWebLink.Text) Then .Fields("Weblink").Value = teBuchWebLink.Text
            If Len(teBuchISBN.Text) Then .Fields("ISBN").Value = teBuchISBN.Text
            ' BuchNr joins the three number boxes with dots, e.g. "3", "12" and "7" give "3.12.7";
            ' if all three are empty the value is "..".
            .Fields("BuchNr").Value = teBuchNr1.Text & "." & teBuchNr2.Text & "." & teBuchNr3.Text
            ' vFachId is written only when non-zero.
            If vFachId Then .Fields("FachId").Value = vFachId
            .Fields("NewDate").Value = Now()
            .Fields("WriteDate").Value = Now()

            ' The new row's BuchId is read between AddNew and Update and later reused to filter
            ' the grid to this book. The row is saved only if the recordset reports itself
            ' updatable.
            vBuchGridId = .Fields("BuchId").Value
            If .Updatable = True Then .Update()
            '=== Position auf BuchId stellen
            .FindFirst("BuchId = " & vBuchGridId)
        End With
        dbDao.Close()

        ' Öffnen Buch-Datagrid
        sqlgrBuchFrom = "Bücher"
        ' The grid source is narrowed to the newly saved book, so after grBuchFill the grid shows
        ' just that row.
        sqlgrBuchWhere = "Bücher.BuchId= " & vBuchGridId

        With btBuchNeuPanel
            .Text = "&Neues Buch"
            .BackColor = Color.WhiteSmoke
            .Font = New Font(.Font.Name, .Font.Size, FontStyle.Regular)
            .ForeColor = Color.Black
        End With

        ' btBuchKopieren
        With btBuchKopie
            .Text = "Aktuelles Buch &kopieren"
            .BackColor = Color.WhiteSmoke
            .Font = New Font(.Font.Name, .Font.Size, FontStyle.Regular)
            .ForeColor = Color.Black
        End With

        btBuchLöschen.Enabled = True
        coBuchStw.Enabled = True
        liBuchStw.Enabled = True
        coBuchBib.Enabled = True
        liBuchBib.Enabled = True

        SetBuchNewOnOff(True)
        SetComboBuch(False, False, False, False, True, True, True, True, True)
        SetComboRes(False, False, False, False, False, False, True)

        ' The order is reset to Titel before the refill, replacing any order chosen by a header
        ' click.
        sqlgrBuchOrder = "Titel"
        grBuchFill(True)

        ' Clearing vNeuRB ends new-entry mode, so field handlers such as teBuchWertung_LostFocus
        ' write to the bound row again.
        vNeuRB = False
        coBuchStw.Select()
        coBuchStw.SelectAll()
    End Sub

    ''' <summary>
    ''' Escape first closes the zoom form if it is open. Then, for each tab whose new-record button
    ''' still shows its "speichern" caption, it calls an existing handler: btBuchKopie_Click for
    ''' books, btResWord_Click for resources and btPersStatus_Click for persons.
    ''' </summary>
    Private Sub foStart_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode

            Case Keys.Escape
                If IsFormLoaded("foZoom") Then foZoom.Close()
                If btBuchNeuPanel.Text = "Buch &speichern" Then
                    btBuchKopie_Click(Me, Nothing)
                End If
                If btResNeuPanel.Text = "Ressource &speichern" Then
                    btResWord_Click(Me, Nothing)
                End If
                If btPersNeuPanel.Text = "Person &speichern" Then
                    btPersStatus_Click(Me, Nothing)
                End If

            ' F3 and F4 move focus to the current tab's combo and select its text; F4 does nothing
            ' on the person tab, and F5, F6 and F10 have no action.
            Case Keys.F3

                Select Case optTabMain
                    Case "Res"
                        coResStw.Select()
                        coResStw.SelectAll()
                    Case "Buch"
                        coBuchStw.Select()
                        coBuchStw.SelectAll()
                    Case "Pers"
                        coPersGruppe.Select()
                        coPersGruppe.SelectAll()

                End Select

            Case Keys.F4

                Select Case optTabMain
                    Case "Res"
                        coResBib.Select()
                        coResBib.SelectAll()
                    Case "Buch"
                        coBuchBib.Select()
                        coBuchBib.SelectAll()
                    Case "Pers"

                End Select

            Case Keys.F5

            Case Keys.F6

            ' F7 to F12 focus controls that do not depend on the active tab.
            Case Keys.F7
                coRes.Focus()
                coRes.SelectAll()
            Case Keys.F8
                teRes.Focus()
                teRes.SelectAll()
            Case Keys.F9
                coStw.Select()
                coStw.SelectAll()
            Case Keys.F11
                coBib.Select()
                coBib.SelectAll()
            Case Keys.F12
                coFilter.Select()
                coFilter.SelectAll()
            Case Keys.F10
        End Select
    End Sub

    ''' <summary>
    ''' Accepts ordinary file drops and the "FileGroupDescriptor" format, but only ordinary file
    ''' drops are processed on drop; the descriptor branch does nothing.
    ''' </summary>
    Private Sub liResDateiPfad_DragEnter(sender As Object, e As DragEventArgs) Handles liResDateiPfad.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        ElseIf e.Data.GetDataPresent("FileGroupDescriptor") Then ' nur Outlook
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub liResDateiPfad_DragDrop(sender As Object, e As DragEventArgs) Handles liResDateiPfad.DragDrop
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            Dim files() As String = e.Data.GetData(DataFormats.FileDrop)
            SaveFilesRes(files)
        ElseIf (e.Data.GetDataPresent("FileGroupDescriptor")) Then ' nur Outlook
        End If
    End Sub

#Region "Column Kill and deactivated Context Menu"

    Private Sub conResColKill_Click(sender As Object, e As EventArgs) Handles conResColKill.Click

        ' The column index comes from mouseLocation. The header text is built into the option
        ' field name, so hiding "Autor" sets grResAutorJaNein = False; "Titel" and "Art" can never
        ' be hidden.
        Dim vHeaderText As String = grRes.Columns(mouseLocation.ColumnIndex).HeaderText
        If vHeaderText <> "Titel" And vHeaderText <> "Art" Then
            grRes.Columns(mouseLocation.ColumnIndex).Visible = False
            ' The system database is closed and reopened both before and after the update, so
            ' dbSysDao is left open for later callers.
            dbSysDao.Close()
            dbSysDao = dbEn.OpenDatabase(vdbSysPath)
            dbSysDao.Execute("UPDATE Optionen SET grRes" & vHeaderText & "JaNein = False WHERE rDbName = '" & Replace(rDbName, "'", "''") & "'")
            dbSysDao.Close()
            dbSysDao = dbEn.OpenDatabase(vdbSysPath)
        Else
            MessageBox.Show("Die Spalten >Art< und >Titel< können nicht ausgeblendet werden", "Hinweis für Ressourcen-Tabelle", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

#Region "Ressource Picture"

    Private Sub conResPicLoadHd_Click(sender As Object, e As EventArgs) Handles conResPicLoadHd.Click
        mnNeuBild_Click(Me, Nothing)
    End Sub

    Private Sub conResPicDelDb_Click(sender As Object, e As EventArgs) Handles conResPicDelDb.Click
        ' On the resource tab, vResImage is split at its last backslash, so "C:\Bilder\a.jpg"
        ' gives Datei "a.jpg" and Pfad "C:\Bilder\" including the trailing backslash. This must
        ' match the form in which File rows are stored for the current vResGridId. Only the
        ' database link is removed; the file on disk stays.
        If tabMain.SelectedIndex = 0 Then
            Dim vDatei As String = Mid(vResImage, InStrRev(vResImage, "\") + 1)
            Dim vPfad As String = Strings.Left(vResImage, InStrRev(vResImage, "\"))
            dbDao = dbEn.OpenDatabase(vdbPath)
            dbDao.Execute("DELETE FROM File WHERE Datei='" & Replace(vDatei, "'", "''") & "' AND Pfad='" & Replace(vPfad, "'", "''") & "' AND ResId=" & vResGridId)
            dbDao.Close()

            picResBox.Image = Nothing
            picResBox.ImageLocation = Nothing

            ' Datenbindung aktualisieren
            Dim mandatory As String = Nothing

            ' The path list is refilled with a Nothing argument after the picture is cleared.
            LiResDateiPfad_fill(mandatory)
        ElseIf tabMain.SelectedIndex = 2 Then
            ' On the person tab, BildSpeichern("") clears the picture and, outside new-record
            ' mode, empties Foto.
            BildSpeichern("")
        End If
    End Sub

    Private Sub conResPicDelDbHd_Click(sender As Object, e As EventArgs) Handles conResPicDelDbHd.Click
        Try
            Dim vBild As String = Nothing
            ' The branch uses the tab's TabIndex, whereas conResPicDelDb_Click checks
            ' SelectedIndex.
            Select Case tabMain.SelectedTab.TabIndex
                Case 0
                    If Not IsNothing(picResBox.Image) Then
                        If MessageBox.Show("Wollen Sie die Datei <" & vResImage & "> aus der Datenbank und der Festplatte löschen?", "Löschen der Bild-Datei", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
                        ' vResImage is the picture shown (LiResDateiPfad_fill sets it, not ImageLocation).
                        vBild = vResImage
                        conResPicDelDb_Click(Nothing, Nothing)
                    End If
                Case 2
                    If Not IsNothing(picPersBox.Image) Then
                        If MessageBox.Show("Wollen Sie das Bild <" & drvPers("Foto") & "> aus der Datenbank und der Festplatte löschen?", "Löschen der Bild-Datei", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
                        ' Foto is read before BildSpeichern("") overwrites it with an empty
                        ' string.
                        vBild = drvPers("Foto")
                        BildSpeichern("")
                    End If

            End Select

            ' The file is sent to the recycle bin only if it exists. When the user declines or no
            ' picture is shown, the method exits or vBild stays Nothing, and File.Exists returns
            ' False for Nothing. Any exception is shown in a message box.
            If IO.File.Exists(vBild) Then My.Computer.FileSystem.DeleteFile(vBild, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub conResPicClipboard_Click(sender As Object, e As EventArgs) Handles conResPicClipboard.Click

        ' Nach Text, Bild oder Datei Suchen
        If Clipboard.GetDataObject IsNot Nothing Then

            ' Bild in Clipboard
            Dim formatFinder As IDataObject = Clipboard.GetDataObject()
            ' A bitmap on the clipboard takes precedence over a file list. From a file list, only
            ' the first file with an image extension, compared in lower case, is loaded and saved.
            If formatFinder.GetDataPresent(DataFormats.Bitmap) Then
                Dim bitmap As Image = CType(formatFinder.GetData(DataFormats.Bitmap, True), Image)

                SaveImage(bitmap)

                ' Datei in Clipboard
            ElseIf Clipboard.ContainsFileDropList Then
                ' Datei Suchen
                Dim data As StringCollection = Clipboard.GetFileDropList
                For i As Integer = 0 To data.Count - 1
                    Dim vFile As New IO.FileInfo(data(i))
                    If vFile.Extension.ToLower = ".jpg" Or
                        vFile.Extension.ToLower = ".png" Or
                        vFile.Extension.ToLower = ".gif" Or
                        vFile.Extension.ToLower = ".bmp" Or
                        vFile.Extension.ToLower = ".jpeg" Then

                        Dim bitmap As Image = Image.FromFile(data(i))
                        SaveImage(bitmap)

                        Exit For
                    End If
                Next
            Else
                MsgBox("impress kann kein Bild in der Zwischenablage finden")
            End If

        Else
            MsgBox("impress kann keine Daten in der Zwischenablage finden")
        End If

        ' The clipboard is cleared in every branch, including when no image or no data was found.
        Clipboard.Clear()

    End Sub

    Private Sub conResLinkClipboard_Click(sender As Object, e As EventArgs) Handles conResLinkClipboard.Click
        ' Kopiere den Internet-Link in die Datenbank

        If Clipboard.GetDataObject IsNot Nothing Then
            Dim LinkString As String = Nothing
            Dim formatFinder As IDataObject = Clipboard.GetDataObject()
            ' Only text content is considered; if the clipboard holds no text, nothing happens and
            ' no message is shown. The link is stored only when IsURLAvail accepts it.
            If formatFinder.GetDataPresent(DataFormats.Text) Then
                LinkString = formatFinder.GetData(DataFormats.Text, True)
                If IsURLAvail(LinkString) Then
                    '=== Eintragen in die Datenbank ===
                    dbDao = dbEn.OpenDatabase(vdbPath)
                    ' WriteDate is passed as a "dd.MM.yyyy" string literal, with a two-digit day
                    ' and month, rather than as a date value.
                    Dim vSqlDate = Format(Now, "dd.MM.yyyy")
                    dbDao.Execute("INSERT INTO Internet (Internet, ResId, WriteDate) VALUES ('" & Replace(LinkString, "'", "''") & "', " & vResGridId & ",'" & vSqlDate & "')")
                    ' The note box is enabled and focused after the insert so a note can be typed
                    ' for the new link.
                    teResLinkNotiz.Enabled = True
                    teResLinkNotiz.Focus()

                    dbDao.Close()

                    LiResLinks_fill()
                Else
                    MessageBox.Show("Die Internetadresse <" & LinkString & "> ist entweder nicht existent oder nicht erreichbar und wird nicht in der Datenbank gespeichert.", "Fehler bei Internet-Adresse", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        End If
    End Sub

    Private Sub conResLinkInsert_Click(sender As Object, e As EventArgs) Handles conResLinkInsert.Click
        btResLinkNeu_Click(Me, Nothing)
    End Sub

    ''' <summary>
    ''' The confirmation comes before the selection check, so the warning appears even when no link
    ''' is selected. The InternetId is read from the third column (SubItems(2)) of the first
    ''' selected item.
    ''' </summary>
    Private Sub conResLinkDel_Click(sender As Object, e As EventArgs) Handles conResLinkDel.Click
        ' lösche den Link aus der Datenbank

        If LöschWarnung("dieser Link") = True Then
            If liResLinks.SelectedItems.Count > 0 Then
                vResInternetId = liResLinks.SelectedItems(0).SubItems(2).Text
                dbDao = dbEn.OpenDatabase(vdbPath)
                dbDao.Execute("DELETE FROM Internet WHERE InternetId = " & vResInternetId)
                dbDao.Close()

                teResLink.Text = ""
                teResLinkNotiz.Text = ""


                LiResLinks_fill()
            End If
        End If
    End Sub

#End Region

    Private Sub conBuchColKill_Click(sender As Object, e As EventArgs) Handles conBuchColKill.Click
        ' Same flow as conResColKill_Click, writing grBuch<Header>JaNein; only "Titel" is
        ' protected here.
        Dim vHeaderText As String = grBuch.Columns(mouseLocation.ColumnIndex).HeaderText
        If vHeaderText <> "Titel" Then
            grBuch.Columns(mouseLocation.ColumnIndex).Visible = False
            dbSysDao.Close()
            dbSysDao = dbEn.OpenDatabase(vdbSysPath)
            dbSysDao.Execute("UPDATE Optionen SET grBuch" & vHeaderText & "JaNein = False WHERE rDbName = '" & Replace(rDbName, "'", "''") & "'")
            dbSysDao.Close()
            dbSysDao = dbEn.OpenDatabase(vdbSysPath)
        Else
            MessageBox.Show("Die Spalte >Titel< kann nicht ausgeblendet werden", "Hinweis für Buch-Tabelle", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

    ''' <summary>
    ''' Both the resource and book column-configuration entries open the same dialog.
    ''' </summary>
    Private Sub conResColConfig_Click(sender As Object, e As EventArgs) Handles conResColConfig.Click
        FoSpalteKonf.ShowDialog()
    End Sub

    Private Sub conbuchColConfig_Click(sender As Object, e As EventArgs) Handles conBuchColConfig.Click
        FoSpalteKonf.ShowDialog()
    End Sub

#End Region


End Class
