' Handles the main form's button, menu, context-menu and field events for the resource ("Res"),
' book ("Buch") and person ("Pers") tabs. Files come from the clipboard or from the attachments of
' the selected Outlook mail, are copied into the folder stored in Optionen.optOrdnerWord under a
' date-prefixed name, and are then passed on to SaveFilesRes. Linked files listed in
' liResDateiPfad or liBuchDateiPfad can be opened, searched for, copied or deleted. Date and
' number fields write into drvRes or drvBuch, stamp WriteDate and then recolour the tab. The
' shared flag vNeuRB stops these edits and blocks tab changes while a new record is being created.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.IO
Imports outlook = Microsoft.Office.Interop.Outlook

Partial Public Class foStart
    Inherits Form

    '------------------------ Buttons -------------------------
    '----------------------- Res -------------------------------
    Private Sub conResRowDel_Click(sender As Object, e As EventArgs) Handles conResRowDel.Click
        ' vResId grows by one slot per selected row through ReDim Preserve, and vNr counts the ids
        ' collected so far.
        Dim vResId() As Integer, vNr As Integer = 0
        With grRes
            'markierte Datenzeilen in der Grid-Liste bestimmen
            Dim MarkDatarows As New List(Of Integer)
            Try
                ' Every grid row is scanned and the ResId of each selected one is kept. For
                ' example, with rows 2 and 5 selected, vResId ends as {ResId of row 2, ResId of
                ' row 5} and vNr is 2.
                For i As Integer = 0 To .RowCount - 1
                    If .Rows(i).Selected = True Then
                        ReDim Preserve vResId(vNr)
                        vResId(vNr) = .Rows(i).Cells("ResId").Value
                        vNr += 1
                    End If
                Next

                ' The prompt shows the count. If no row is selected, vNr is 0 and the loop below
                ' runs from 0 To -1, so nothing happens.
                If MessageBox.Show(vNr & " Ressourcen sind zur Löschung markiert. Soll impress die Ressourcen löschen? Der Prozess kann nicht rückgängig gemacht werden.", "Warnung vor Löschung", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    For i As Integer = 0 To vNr - 1
                        ' All ids are gathered before the first call, so the loop no longer reads
                        ' the grid rows while the records are being handled.
                        Call grResCellMouseClickSub(vResId(i), False)
                    Next
                End If
            Catch ex As Exception
                ' Any exception is only shown to the user, and ids not yet processed are skipped.
                MessageBox.Show(ex.Message)
            End Try
        End With
    End Sub

    Private Sub conResFileDelDb_Click(sender As Object, e As EventArgs) Handles conResFileDelDb.Click
        ' False removes only the database row of the selected file and leaves the file on disk.
        ResFileDel(False)
    End Sub
    Private Sub conResFileDelDbHd_Click(sender As Object, e As EventArgs) Handles conResFileDelDbHd.Click
        ' True also sends the file itself to the recycle bin before the database row is removed.
        ResFileDel(True)
    End Sub
    Private Sub conResFileLoadClipboard_Click(sender As Object, e As EventArgs) Handles conResFileLoadClipboard.Click
        ' Only a file drop list is taken from the clipboard; any other clipboard content is
        ' ignored without a message. The files are registered where they are, with no copy.
        If Clipboard.ContainsFileDropList() Then
            Dim vFiles As Collections.Specialized.StringCollection
            vFiles = Clipboard.GetFileDropList()
            SaveFilesRes(vFiles)
        End If
    End Sub
    Private Sub conResFileFromClipboard_Click(sender As Object, e As EventArgs) Handles conResFileFromClipboard.Click
        If Clipboard.ContainsFileDropList() Then
            ' vNewFile collects the paths of the copies, and vNr counts them.
            Dim vFiles As Collections.Specialized.StringCollection, vFile As String, vNewFile() As String = Nothing, vAttFile As String = Nothing, vNr As Integer = 0
            vFiles = Clipboard.GetFileDropList()
            Dim vToday As String = DateString
            'impress Datenpfad bestimmen
            rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM Optionen WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
            ' A backslash is appended to the stored folder, so a stored value of "c:\" gives
            ' "c:\\", which the next check refuses.
            Dim vDir As String = rsSysTemp.Fields("optOrdnerWord").Value & "\"
            rsSysTemp.Close()
            If vDir = "c:\\" Then
                MessageBox.Show("Unter Einstellungen Ordner ist kein Pfad angegeben. impress kann die Datei nur speichern, wenn Sie einen Pfad angeben.", "Fehlender Datenordner", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            For Each vFile In vFiles
                ' The loop stops at the first Nothing entry.
                If IsNothing(vFile) Then Exit For
                ' The target is folder, date as yyyy-MM-dd, "_" and the file's name. For example
                ' "D:\in\Brief.docx" becomes vDir & "<yyyy-MM-dd>_Brief.docx".
                vAttFile = vDir & Format(Today, "yyyy-MM-dd") & "_" & Path.GetFileName(vFile)
                ' On a name collision the user chooses. With No the whole run ends, so files
                ' copied before it stay in the folder but never reach SaveFilesRes.
                If File.Exists(vAttFile) Then
                    If MessageBox.Show("Die Datei <" & vAttFile & "> ist schon vorhanden. Soll impress der Datei einen erweiterten Namen geben?" & zs & "Mit <Nein> wird der Vorgang abgebrochen.", "impress gibt der Datei einen erweiterten Namen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    Else
                        ' A random number from ZufallsZahl is inserted, for example
                        ' "<yyyy-MM-dd>_<number>_Brief.docx".
                        vAttFile = vDir & Format(Today, "yyyy-MM-dd") & "_" & ZufallsZahl() & "_" & Path.GetFileName(vFile)
                    End If
                End If
                FileCopy(vFile, vAttFile)   'Kopie Word Dokument oder Bild in den entsprechenden Datenordner
                ReDim Preserve vNewFile(vNr)
                vNewFile(vNr) = vAttFile
                vNr += 1
            Next
            ' Only the copies in the data folder are registered, not the clipboard originals.
            SaveFilesRes(vNewFile)
        End If
    End Sub
    Private Sub conResFileLoadHd_Click(sender As Object, e As EventArgs) Handles conResFileLoadHd.Click
        'RowChanged beim Button check Update nicht weitermachen
        btResDateiNeu_MouseDown(Nothing, Nothing)
    End Sub
    Private Sub conResFileStart_Click(sender As Object, e As EventArgs) Handles conResFileStart.Click
        'Datei öffnen
        FileOpenSeek("Res")
    End Sub

    ''' <summary>
    ''' Opens the file selected in liResDateiPfad ("Res") or liBuchDateiPfad ("Buch"). A missing
    ''' file is searched by name under the search folder of the options (DateiSuchen); the path
    ''' found becomes its new Pfad in File or FileBuch.
    ''' </summary>
    Friend Sub FileOpenSeek(ByVal vArt As String)
        ' "Res" selects the resource list; any other value selects the book list.
        Dim liDatei As ListView = If(vArt = "Res", liResDateiPfad, liBuchDateiPfad)
        ' With no selected item nothing is opened.
        If liDatei.SelectedItems.Count = 0 Then Exit Sub
        ' Column 0 holds the file name, subitem 1 the folder including its trailing separator, and
        ' subitem 2 the record id. Val gives 0 when the id text is not numeric.
        Dim vDatei As String = liDatei.SelectedItems(0).Text
        Dim vPfad As String = liDatei.SelectedItems(0).SubItems(1).Text
        Dim vId As Long = Val(liDatei.SelectedItems(0).SubItems(2).Text)

        If Not File.Exists(vPfad & vDatei) Then
            Dim vGefunden As String = DateiSuchen(vDatei)
            If vGefunden = "" Then
                MessageBox.Show("Die Datei <" & vDatei & "> wurde nicht gefunden.", "Datei nicht gefunden", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The file name is cut off the end of the path that was found. For example,
            ' "D:\Ablage\x\Brief.docx" minus the 10 characters of "Brief.docx" leaves
            ' "D:\Ablage\x\".
            vPfad = Strings.Left(vGefunden, Len(vGefunden) - Len(vDatei))
            If vArt = "Res" Then
                ' The new folder is stored with parameters, and the list is refilled so that it
                ' shows the corrected path.
                SqlMitWerten(dbConn, "UPDATE File SET Pfad = ? WHERE FileId = ?", vPfad, vId)
                LiResDateiPfad_fill()
            Else
                SqlMitWerten(dbConn, "UPDATE FileBuch SET Pfad = ? WHERE eBookId = ?", vPfad, vId)
                LiBuchDateiPfad_fill()
            End If
        End If

        Try
            ' The file is opened with the program that Windows associates with its extension.
            Process.Start(vPfad & vDatei)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Datei kann nicht geöffnet werden", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' The first selected item of liResDateiPfad is used, so the method expects an item to be
    ''' selected.
    ''' </summary>
    Private Sub ResFileDel(vDelAll As Boolean)
        Dim vText As String, vFileId As Long
        vText = liResDateiPfad.SelectedItems.Item(0).SubItems(1).Text & liResDateiPfad.SelectedItems.Item(0).Text
        vFileId = liResDateiPfad.SelectedItems.Item(0).SubItems(2).Text
        ' dbDao stays open through the disk part. Each early exit below closes it before leaving.
        dbDao = dbEn.OpenDatabase(vdbPath, Nothing, False)
        If vDelAll = True Then  'Datei wird auf der Festplatte gelöscht
            If File.Exists(vText) Then
                Try
                    ' The file goes to the recycle bin, and a dialog appears only on error. An
                    ' IOException leads to the retries below.
                    My.Computer.FileSystem.DeleteFile(vText, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
                Catch ex As IO.IOException
                    ' The first matching case wins. Image extensions are compared in lower case,
                    ' so ".JPG" matches too; the PDF case is upper-cased. An IOException with
                    ' any other extension is reported, and the database row is kept.
                    Select Case True
                        Case LCase(Path.GetExtension(vText)) = ".jpg" Or LCase(Path.GetExtension(vText)) = ".png" Or LCase(Path.GetExtension(vText)) = ".gif" Or LCase(Path.GetExtension(vText)) = ".jpeg" Or LCase(Path.GetExtension(vText)) = ".bmp"
                            'Objekt für das Bild vorher leeren, weil das Bild offen ist und gelöscht werden soll.
                            picPersBox.ImageLocation = Nothing
                            picPersBox.Image = Nothing
                            'Datei löschen
                            My.Computer.FileSystem.DeleteFile(vText, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
                        Case UCase(Path.GetExtension(vText)) = ".PDF"
                            ' For this particular HResult the user gets instructions, and both the
                            ' file and its database row are kept.
                            If ex.HResult = -2147024864 Then
                                MessageBox.Show("Die Datei:  " & vText & zs & " kann nicht gelöscht werden, weil impress sie schon für die Vorschau geöffnet hat. Wählen Sie zuerst eine andere Ressource und als zweites nochmals diese Ressource. Klicken Sie nun mit der rechten Maustaste direkt auf die Datei und löschen Sie diese.", "Datei kann nicht gelöscht werden", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                dbDao.Close()
                                Exit Sub
                            Else
                                ' Any other PDF failure unloads the preview. The WebBrowser is
                                ' then disposed and rebuilt with the same bounds, anchor, dock and
                                ' position among its parent's controls, so the layout stays as it
                                ' was.
                                ResWebBrowser.Navigate("About:Blank")
                                Dim vWebParent As Control = ResWebBrowser.Parent, vWebIndex As Integer = -1
                                ' The child index is read before Dispose, because Dispose takes
                                ' the control out of its parent.
                                If Not IsNothing(vWebParent) Then vWebIndex = vWebParent.Controls.GetChildIndex(ResWebBrowser)
                                Dim vWebBounds As Rectangle = ResWebBrowser.Bounds, vWebDock As DockStyle = ResWebBrowser.Dock, vWebAnchor As AnchorStyles = ResWebBrowser.Anchor
                                ResWebBrowser.Dispose()
                                ResWebBrowser = New WebBrowser
                                ResWebBrowser.Bounds = vWebBounds
                                ResWebBrowser.Anchor = vWebAnchor
                                ResWebBrowser.Dock = vWebDock
                                ' SetChildIndex puts the new browser back at its old z-order,
                                ' which decides the order in which docked controls are laid out.
                                If Not IsNothing(vWebParent) Then vWebParent.Controls.Add(ResWebBrowser) : vWebParent.Controls.SetChildIndex(ResWebBrowser, vWebIndex)
                                ResWebBrowser.Refresh()
                                ' The UI thread blocks for 3 seconds before the delete is tried
                                ' again.
                                Thread.Sleep(3000)
                                'Datei löschen
                                My.Computer.FileSystem.DeleteFile(vText, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
                                'Browsersteuerung durch löschen ausblenden
                                ResWebBrowser.Visible = False
                            End If
                        Case Else
                            MessageBox.Show("Die Datei:  " & vText & zs & " kann nicht gelöscht werden." & zs & ex.Message, "Datei kann nicht gelöscht werden", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            dbDao.Close()
                            Exit Sub
                    End Select
                End Try
            Else
                ' If the file is missing, the user decides whether to drop the database entry; No
                ' closes the database and leaves.
                If MsgBox("Die Datei:  " & vText & zs & "kann nicht gefunden werden. Soll der Eintrag aus der Datenbank gelöscht werden?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Fehlende Datei") = MsgBoxResult.No Then dbDao.Close() : Exit Sub
            End If
        End If
        'Datei aus Datenbank löschen
        dbDao.Close()
        ' The database is closed and reopened before the row is deleted.
        dbDao = dbEn.OpenDatabase(vdbPath, Nothing, False)
        ' vFileId is a Long, so it is appended to the SQL as a plain number.
        dbDao.Execute("DELETE FROM File WHERE FileId = " & vFileId)
        dbDao.Close()
        'Kontrolle / Update
        SaveFileDateiLinks()
    End Sub

    '-------------------- Textboxen und Steuerelemente -----------------------
    Private Sub teBuchNr3_LostFocus(sender As Object, e As EventArgs) Handles teBuchNr3.LostFocus
        ' While a new record is being created, the row is not written.
        If vNeuRB = True Then Exit Sub
        ' vGotFocus holds the text from GotFocus, so leaving the field without a change writes
        ' nothing.
        If vGotFocus = teBuchNr3.Text Then Exit Sub
        drvBuch.BeginEdit()
        drvBuch.Item("Nr") = teBuchNr3.Text
        ' BuchNr is built only when all three parts are filled. For example, "12", "3" and "45"
        ' give "12.3.45". Otherwise the old BuchNr stays while Nr still changes.
        If Len(teBuchNr1.Text) <> 0 And Len(teBuchNr2.Text) <> 0 And Len(teBuchNr3.Text) <> 0 Then drvBuch.Item("BuchNr") = teBuchNr1.Text & "." & teBuchNr2.Text & "." & teBuchNr3.Text
        drvBuch.Item("WriteDate") = Now
        drvBuch.EndEdit()
        'Felder im tabBuch color einstellen
        BuchChangeFields()
    End Sub
    Private Sub teBuchNr3_GotFocus(sender As Object, e As EventArgs) Handles teBuchNr3.GotFocus
        'Textinhalt als Kontrolle für verändern
        vGotFocus = teBuchNr3.Text
        ' Selecting all the text lets a new entry replace the old one.
        teBuchNr3.SelectAll()
    End Sub
    Private Sub mnHiImpressum_Click(sender As Object, e As EventArgs) Handles mnHiImpressum.Click
        foImpress.ShowDialog()
    End Sub

    Private Sub btResDatum_Click(sender As Object, e As EventArgs) Handles btResDatum.Click
        ' The date picker opens at an offset from the form's position and returns its choice as
        ' text.
        teResDatum.Text = DatumsWahl(Me.Left + 95, Me.Top + 500)
        ' In new-record mode only the text box shows the date; drvRes is left as it is.
        If vNeuRB = True Then Exit Sub
        drvRes.BeginEdit()
        ' An empty or invalid date is stored as DBNull, and the box shows the mask placeholder
        ' again.
        If IsDate(teResDatum.Text) = False Then
            drvRes.Item("Datum") = System.DBNull.Value
            teResDatum.Text = "__.__.____"
        Else
            drvRes.Item("Datum") = teResDatum.Text
        End If
        drvRes.Item("WriteDate") = Now
        drvRes.EndEdit()
        'Felder im tabRes color einstellen
        ResChangeFields()
        teResDatum.SelectAll()
    End Sub
    Private Sub teResDatum_KeyDown(sender As Object, e As KeyEventArgs) Handles teResDatum.KeyDown
        ' Enter in the date box opens the picker, just like the button.
        If e.KeyCode = Keys.Enter Then btResDatum_Click(Me, Nothing)
    End Sub
    Private Sub btBuchGeliehen_Click(sender As Object, e As EventArgs) Handles btBuchGeliehen.Click
        ' The same pattern as the resource date, applied to drvBuch.AusgeliehenDate.
        teBuchGeliehen.Text = DatumsWahl(Me.Left + 470, Me.Top + 685)
        drvBuch.BeginEdit()
        If IsDate(teBuchGeliehen.Text) = False Then
            drvBuch.Item("AusgeliehenDate") = System.DBNull.Value
            teBuchGeliehen.Text = "__.__.____"
        Else
            drvBuch.Item("AusgeliehenDate") = teBuchGeliehen.Text
        End If
        drvBuch.Item("WriteDate") = Now
        drvBuch.EndEdit()
        'Felder im tabBuch color einstellen
        BuchChangeFields()
        teBuchGeliehen.SelectAll()
    End Sub
    Private Sub teBuchGeliehen_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles teBuchGeliehen.MouseDoubleClick
        btBuchGeliehen_Click(Me, Nothing)
    End Sub
    Private Sub teBuchGeliehen_KeyDown(sender As Object, e As KeyEventArgs) Handles teBuchGeliehen.KeyDown
        If e.KeyCode = Keys.Enter Then btBuchGeliehen_Click(Me, Nothing)
    End Sub

    Private Sub btBuchLöschen_Click(sender As Object, e As EventArgs) Handles btBuchLöschen.Click
        ' Deleting a book is left entirely to grBuchCellMouseClickSub.
        grBuchCellMouseClickSub()
    End Sub

    '------------------- Menü -----------------------
    '------------------- Extras -----------------
    Private Sub mnExExcelBuchNeu_Click(sender As Object, e As EventArgs) Handles mnExExcelBuchNeu.Click
        'Bücher nach Datum BuchNrNew in Excel
        ExportExcel("BuchNrNew", "Alle")
    End Sub
    ''' <summary>
    ''' "BuchNrChange" selects the export sorted by change date, and "Alle" covers all books.
    ''' </summary>
    Private Sub mnExExcelBuchVerändert_Click(sender As Object, e As EventArgs) Handles mnExExcelBuchVerändert.Click
        'Bücher nach Datum BuchNrChange in Excel
        ExportExcel("BuchNrChange", "Alle")
    End Sub

    '------------------- Bilder ------------------
    Private Sub picResBox_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles picResBox.MouseDoubleClick
        '2019.01.26
        Process.Start(vResImage)
    End Sub
    Private Sub picResBox_MouseClick(sender As Object, e As MouseEventArgs) Handles picResBox.MouseClick
        ' Alt plus left click opens the zoom window with only its picture box visible, loaded from
        ' vResImage.
        If e.Button = Windows.Forms.MouseButtons.Left And My.Computer.Keyboard.AltKeyDown = True Then
            With foZoom
                .webZoom.Visible = False
                .teZoom.Visible = False
                .picZoom.Visible = True
                .picZoom.ImageLocation = vResImage
                .Show()
            End With
        End If
    End Sub

    '-------------- Context menu --------------
    Private Sub conResPicOpen_Click(sender As System.Object, e As System.EventArgs) Handles conResPicOpen.Click
        ' The tab page's TabIndex property is checked. Only the guard on index 2 skips an empty
        ' vResImage, and other tabs do nothing.
        If tabMain.SelectedTab.TabIndex = 0 Then
            Process.Start(vResImage)
        ElseIf tabMain.SelectedTab.TabIndex = 2 Then
            If Not IsNothing(vResImage) Then Process.Start(vResImage)
        End If
    End Sub
    Private Sub conResPicWinExplor_Click(sender As System.Object, e As System.EventArgs) Handles conResPicWinExplor.Click
        If tabMain.SelectedTab.TabIndex = 0 Then
            ' "/e,/select," opens Explorer with the file selected in its folder.
            Process.Start("explorer", "/e,/select," & vResImage)
        ElseIf tabMain.SelectedTab.TabIndex = 2 Then
            Process.Start("explorer", "/e,/select," & vResImage)
        End If
    End Sub

    Private Sub conResFileOutlook_Click(sender As Object, e As EventArgs) Handles conResFileOutlook.Click
        Dim vDir As String
        'impress Datenpfad bestimmen
        rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM Optionen WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
        ' The same options row and folder field are used as for the clipboard copy.
        vDir = rsSysTemp.Fields("optOrdnerWord").Value
        rsSysTemp.Close()
        ' Folder values shorter than 5 characters, such as an empty value or "C:\", are refused.
        If Len(vDir) < 5 Then
            MessageBox.Show("Der Speicherort für die automatische Ablage der Outlook-Mail-Dateianhänge ist nicht definiert. Bitte wählen Sie in >Extra / Einstellungen / Dateifunktionen / Ablagerdner für automatische Dokumente< einen Ordner aus.", "Fehlender Ordner für Datenspeicherung", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Get the current mail in Outlook 2010
        Dim mj1 As Microsoft.Office.Interop.Outlook.Application
        Try
            ' An Outlook instance that is already running is used; if none is found, a new one is
            ' started.
            mj1 = DirectCast(Marshal.GetActiveObject("Outlook.Application"), Microsoft.Office.Interop.Outlook.Application)
        Catch
            mj1 = New Microsoft.Office.Interop.Outlook.Application
        End Try

        Dim message As outlook.MailItem = Nothing
        Dim Arr(0) As Object
        Dim explorer As outlook.Explorer = mj1.ActiveExplorer()
        Dim selection As outlook.Selection = explorer.Selection
        If Microsoft.VisualBasic.Right(vDir, 1) <> "\" Then vDir = vDir & "\" 'wenn letztes Zeichen kein backslash dann backslash anfügen
        ' Get the current mail in Outlook 2010
        For Each o As Object In selection
            message = TryCast(o, outlook.MailItem)
        Next

        Dim lstAttachments As New List(Of outlook.Attachment)
        Dim vNr As Integer = 0, vAttFile As String = Nothing
        Try
            ' Loop through each attachment
            For Each attachment As outlook.Attachment In message.Attachments
                '2017.12.30
                'Aktuelles Datum voranstellen bei der Datei
                vAttFile = Format(Today, "yyyy-MM-dd") & "_" & attachment.FileName
                'Bilder ausschliessen
                If InStr(vAttFile, "image") > 0 Then
                Else
                    'Save each attachment to the default directory
                    If File.Exists(vDir & vAttFile) Then vAttFile = Format(Today, "yyyy-MM-dd") & "_" & ZufallsZahl() & "_" & attachment.FileName
                    ' The attachment is written into the data folder under the date-prefixed name.
                    attachment.SaveAsFile(vDir & vAttFile)
                    Arr(vNr) = vDir & vAttFile
                    vNr += 1
                    ' Arr always keeps one empty slot at its end. With two saved attachments,
                    ' Arr(0) and Arr(1) hold the paths and Arr(2) is Nothing.
                    ReDim Preserve Arr(vNr)
                End If
            Next
            'speichern
            SaveFilesRes(Arr)
            'absenderNr nur wenn in outlook eine Absenderadresse im Klartext ist (nicht von Exchange Server ist ECXCHANGE...
            If InStr(message.SenderEmailAddress, "EXCHANGE") = 0 Then
                With teResMail
                    If Len(.Text) < 3 Then
                        .Focus()
                        .Text = message.SenderEmailAddress
                        coResArt.Focus()
                    End If
                End With
            End If
        Catch ex As Exception
            ' A message containing "Objektinstanz", as in the null-reference error when no mail is
            ' selected, gets a hint about selecting the mail again in Outlook.
            If InStr(ex.Message, "Objektinstanz") > 0 Then
                MsgBox("impress kann keine dem aktuellen Mail angehängten Dateien finden und aus outlook übernehmen. Bitte wählen Sie in Outlook oben links den >Start-Button< und markieren Sie nochmals das Mail, aus welchem die Anhänge kopiert werden sollen.", MsgBoxStyle.Exclamation, Text)
            Else
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Text)
            End If
        End Try
    End Sub
    Private Sub mnNeuOutlookAtt_Click(sender As Object, e As EventArgs) Handles mnNeuOutlookAtt.Click
        ' The menu entry runs the same code as the context menu.
        conResFileOutlook_Click(Me, Nothing)
    End Sub

    Private Sub tabMain_Click(sender As Object, e As EventArgs) Handles tabMain.Click
        'neue Maintabseite und nach tab.script.selecting() die neue Tabseite aktivieren
        Select Case tabMain.SelectedTab.TabIndex
            Case 0
                optTabMain = "Res"
                mnNeuOutlookAtt.Enabled = True
                mnNeuWordDokument.Enabled = True
                mnNeuBild.Enabled = True
                mnExWordBriefC5.Enabled = False
                mnExWordA4EtikettenAdressen6xHerma4653.Enabled = False
                If vResSetCombo = False Then SetComboRes(True, False, False, False, False, False, False)
                ' GridClick runs only when the grid has rows.
                If grRes.RowCount > 0 Then GridClick()
                '2019.01.26
                panelRes.Top = PanelResGr.Height
            Case 1
                optTabMain = "Buch"
                mnNeuOutlookAtt.Enabled = False
                mnNeuWordDokument.Enabled = False
                mnNeuBild.Enabled = False
                mnExWordBriefC5.Enabled = False
                mnExWordA4EtikettenAdressen6xHerma4653.Enabled = False
                If vBuchSetCombo = False Then SetComboBuch(True, False, False, False, False, False, False, False, False)
                If grBuch.RowCount > 0 Then GridClick()
                PanelBuch.Top = PanelBuchGr.Height
            Case 2
                optTabMain = "Pers"
                mnNeuOutlookAtt.Enabled = False
                mnNeuWordDokument.Enabled = False
                mnNeuBild.Enabled = False
                mnExWordBriefC5.Enabled = True
                mnExWordA4EtikettenAdressen6xHerma4653.Enabled = True
                If vPersSetCombo = False Then SetComboPers(True, True)
                If grPers.RowCount > 0 Then GridClick()
                PanelPers.Top = PanelPersGr.Height
        End Select
        'Combobox coVarFiltername setzen
        SetComboFilter(coFilter, "SELECT * FROM Filter WHERE FilterArt = '" & optTabMain & "'  ORDER BY FilterName")
    End Sub
    Private Sub tabMain_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles tabMain.Selecting
        '2017.12.19
        'wird tabSeite angeklickt, weil neuer Datensatz angelegt werden soll, wird vNeurb = True
        'dann kann möglicherweise Datensatz in der Datenbankpuffer geschrieben werden
        'dieser wird jedoch nicht in der Datentabelle abgebildet. Wechsel in andere tabseite verunmöglichen
        If vNeuRB = True Then e.Cancel = True
    End Sub
    Private Sub mnHiSupport_Click(sender As Object, e As EventArgs) Handles mnHiSupport.Click
        'impress hilfe oder wie steht es beim PC
        foSupport.ShowDialog()
    End Sub
    Private Sub conResFileCopyClipboard_Click(sender As Object, e As EventArgs) Handles conResFileToClipboard.Click
        Dim vFile As String, vFilePfad As String
        vFile = liResDateiPfad.SelectedItems.Item(0).Text
        vFilePfad = liResDateiPfad.SelectedItems.Item(0).SubItems(1).Text
        'Prüfen ob es die Datei gibt
        If File.Exists(vFilePfad & vFile) = True Then
            Dim Arr As New List(Of String)
            Arr.Add(vFilePfad & vFile)
            ' A FileDrop data object puts the file itself on the clipboard, so pasting in Explorer
            ' copies the file rather than its name.
            Dim vFileDrop As New Windows.Forms.DataObject(DataFormats.FileDrop, Arr.ToArray())
            Clipboard.SetDataObject(vFileDrop)
        Else
            MessageBox.Show("Die Datei kann nicht gefunden werden. Mit Doppelklick auf die Datei kann nach ihr gesucht werden.", "Fehlende Datei", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub conResFilePath_Click(sender As Object, e As EventArgs) Handles conResFilePath.Click
        Dim vFile As String, vFilePfad As String
        vFile = liResDateiPfad.SelectedItems.Item(0).Text
        vFilePfad = liResDateiPfad.SelectedItems.Item(0).SubItems(1).Text
        'Prüfen ob es die Datei gibt
        If File.Exists(vFilePfad & vFile) = True Then
            'vFilePfad=...,Ordneru => Ordner öffen sonst wird die letzte Datei mittels Ordnerpfad geöffnet
            If InStr(vFilePfad & vFile, ",") > 0 Then
                Process.Start("explorer", "/e," & vFilePfad)
            Else
                Process.Start("explorer", "/e,/select," & vFilePfad & vFile)
            End If
        Else
            MessageBox.Show("Die Datei kann nicht gefunden werden. Mit Doppelklick auf die Datei kann nach ihr gesucht werden.", "Fehlende Datei", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    '--------------Combo keyDown Filter auf Volltext suchen
    Private Sub coResOrt_KeyDown(sender As Object, e As KeyEventArgs) Handles coResOrt.KeyDown
        ' In DropDown style any key closes the open list, so typing is not hidden by it.
        If coResOrt.DropDownStyle = ComboBoxStyle.DropDown Then coResOrt.DroppedDown = False
        ' Ctrl+Enter starts the full-text filter. The combo's name and object go into shared
        ' fields that coVollTextFilter relies on, and SuppressKeyPress stops the Enter from
        ' reaching the box.
        If e.KeyCode = Keys.Enter And e.Control = True Then
            'ObjektCombo bestimmen
            vCoVollTextFilter = "coResOrt"
            vComboBox = sender
            coVollTextFilter(sender, coResOrt.Text)
            e.SuppressKeyPress = True
        End If
    End Sub
    Private Sub coResAutor_KeyDown(sender As Object, e As KeyEventArgs) Handles coResAutor.KeyDown
        If coResAutor.DropDownStyle = ComboBoxStyle.DropDown Then coResAutor.DroppedDown = False
        If e.KeyCode = Keys.Enter And e.Control = True Then
            'ObjektCombo bestimmen
            vCoVollTextFilter = "coResAutor"
            vComboBox = sender
            coVollTextFilter(sender, coResAutor.Text)
            e.SuppressKeyPress = True
        End If
    End Sub

    '-------------- ShortCuts ------------------
    Private Sub btResShortKey_MouseDown(sender As Object, e As MouseEventArgs) Handles btResShortKey.MouseDown
        ' The menu position is computed from the form's screen position; the menu appears only on
        ' a right click.
        Dim x As Integer = Me.Left + 50
        Dim y As Integer = Me.Top + 85
        '2019.03.25
        'Shortcut Button für sorting
        If e.Button = Windows.Forms.MouseButtons.Right Then
            With conResBtShortKey
                .Show()
                .Location = New Point(x, y)
            End With
        End If
    End Sub
    Private Sub conResBtSkNewDate_Click(sender As Object, e As EventArgs) Handles conResBtSkNewDate.Click
        conResBtSk_Sub(sender)
    End Sub
    Private Sub conResBtSkWriteDate_Click(sender As Object, e As EventArgs) Handles conResBtSkWriteDate.Click
        conResBtSk_Sub(sender)
    End Sub
    Private Sub conResBtSkAlle_Click(sender As Object, e As EventArgs) Handles conResBtSkAlle.Click
        conResBtSk_Sub(sender)
    End Sub
    ''' <summary>
    ''' The three menu items act like radio buttons: all are cleared, and then the clicked one is
    ''' checked.
    ''' </summary>
    Private Sub conResBtSk_Sub(vConMenu As Windows.Forms.ToolStripMenuItem)
        conResBtSkNewDate.Checked = False
        conResBtSkWriteDate.Checked = False
        conResBtSkAlle.Checked = False
        vConMenu.Checked = True
        'Speichern in Datei Options.conResBtSk in OptionsTab wert
        'Optionen Datentabelle ist immer gesperrt # Jet, da geht ein update nicht mehr, d.h. wir müssen die Table Db komplett ausschliesslich öffnen um dann zu schreiben
        dbSysDao.Execute("UPDATE Optionen SET conResBtSk='" & vConMenu.Name & "' WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
        dbSysDao.Close()
        ' dbSysDao is reopened at once, so later code such as the Optionen queries above can still
        ' read through it.
        dbSysDao = dbEn.OpenDatabase(vdbSysPath, Nothing, False)
    End Sub
End Class
