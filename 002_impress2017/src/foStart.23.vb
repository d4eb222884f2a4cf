' Event handlers for the main form. Menu items open other dialogs modally. Label clicks either
' open a maps search for an address or fill the shared query fields (From, Where, Order) and call
' the matching grid fill routine. The resource button adds the chosen files, and size and splitter
' events keep the layout and its option fields current. The two Word exports both start from
' VStringAusAbsender, which supplies the sender block and leaves the AppStarting cursor set; each
' export resets that cursor in its Finally block.
Imports System.IO

Partial Public Class foStart
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The dialog is shown modally, so this handler returns only after the bank data form is
    ''' closed.
    ''' </summary>
    Private Sub mnHiSpenden_Click(sender As Object, e As EventArgs) Handles mnHiSpenden.Click
        foBankDaten.ShowDialog()
    End Sub

    Private Sub btSerienMail_Click(sender As System.Object, e As EventArgs) Handles btSerienMail.Click
        foSerienMail.ShowDialog()
    End Sub

    ''' <summary>
    ''' A direct call with Nothing for e is also handled, so code can open this dialog without a
    ''' real mouse event.
    ''' </summary>
    Private Sub btResDateiNeu_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btResDateiNeu.MouseDown
        Try
            With OpenFileDialog
                ' Without mouse data there is no Ctrl check, so the dialog starts in the last used
                ' directory.
                If IsNothing(e) Then
                    .InitialDirectory = optLastDir
                Else
                    If e.Button = MouseButtons.Left And My.Computer.Keyboard.CtrlKeyDown Then
                        ' Ctrl plus left button starts the dialog at this fixed shell location
                        ' instead of the remembered directory.
                        .InitialDirectory = "shell:::{22877a6d-37a1-461a-91b0-dbda5aaebc99}"
                    Else
                        .InitialDirectory = optLastDir
                    End If
                End If
                .AddExtension = True
                .CheckFileExists = True
                .CheckPathExists = True
                .DereferenceLinks = True
                .ValidateNames = True
                .Title = "Dateien in Ressource aufnehmen (mehrere möglich)"
                .Filter = _
                    "Alle Dateien (*.*)|*.*|" & _
                    "Microsoft Word (*.doc;*.docx)|*.doc;*.docx|" & _
                    "Microsoft Excel (*.xls;*.xlsx)|*.xls;*.xlsx|" & _
                    "Adobe Acrobat Reader (*.pdf)|*.pdf|" & _
                    "Bilddateien (*.jpg;*.gif;*.png;*.tif)|*.jpg;*.gif;*.png;*.tif"
                .Multiselect = True
                ' Clearing the name keeps an earlier selection from being preset in the dialog.
                .FileName = ""

                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' All chosen paths go to SaveFilesRes in one call. The remembered folder then
                    ' comes from FileName, which is the first selected file. A backslash is
                    ' appended, so C:\Docs\a.pdf leaves optLastDir as C:\Docs\.
                    SaveFilesRes(.FileNames)
                    optLastDir = Path.GetDirectoryName(OpenFileDialog.FileName) + "\"
                End If
            End With
        Catch ex As Exception
            ' Any failure, including one inside SaveFilesRes, lands here, and optLastDir then
            ' keeps its old value.
            MsgBox(ex.Message & zs & ex.Source, vbExclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Each move copies the splitter position into its option field, so the field always holds the
    ''' latest value.
    ''' </summary>
    Private Sub SplitRes_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitRes.SplitterMoved
        optResSplitterDistance = SplitRes.SplitterDistance
    End Sub
    Private Sub SplitPers_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitPers.SplitterMoved
        optPersSplitterDistance = SplitPers.SplitterDistance
    End Sub

    Private Sub mnExAnzFontPlus_Click(sender As Object, e As EventArgs) Handles mnExAnzFontPlus.Click
        ' Both note boxes grow together by one point, keeping the font family but resetting the
        ' style to regular.
        teResNotizen.Font = New Font(teResNotizen.Font.Name, teResNotizen.Font.Size + 1, FontStyle.Regular)
        tePersNotizen.Font = New Font(tePersNotizen.Font.Name, tePersNotizen.Font.Size + 1, FontStyle.Regular)
    End Sub
    Private Sub mnExAnzFontMinus_Click(sender As Object, e As EventArgs) Handles mnExAnzFontMinus.Click
        ' Each box shrinks only while above 1 point, because a Font of size 0 cannot be created.
        ' For example, 2 goes to 1 and further clicks change nothing.
        If teResNotizen.Font.Size > 1 Then teResNotizen.Font = New Font(teResNotizen.Font.Name, teResNotizen.Font.Size - 1, FontStyle.Regular)
        If tePersNotizen.Font.Size > 1 Then tePersNotizen.Font = New Font(tePersNotizen.Font.Name, tePersNotizen.Font.Size - 1, FontStyle.Regular)
    End Sub
    Private Sub laStrasse_Click(sender As Object, e As EventArgs) Handles laStrasse.Click
        ' The search text is joined exactly as typed, so street "A 1", postcode "8000" and place
        ' "B" become "A 1, 8000 B", opened through the default URL handler.
        Process.Start("https://www.google.ch/maps/search/" & teStrasse.Text & ", " & tePlz.Text & " " & teOrt.Text)
    End Sub
    Private Sub teStrasse_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles teStrasse.MouseDoubleClick
        Process.Start("https://www.google.ch/maps/search/" & teStrasse.Text & ", " & tePlz.Text & " " & teOrt.Text)
    End Sub
    Private Sub laBerufStrasse_Click(sender As Object, e As EventArgs) Handles laBerufStrasse.Click
        Process.Start("https://www.google.ch/maps/search/" & teBerufStrasse.Text & ", " & teBerufPlz.Text & " " & teBerufOrt.Text)
    End Sub
    Private Sub laPlzOrt_MouseClick(sender As Object, e As MouseEventArgs) Handles laPlzOrt.MouseClick
        ' Ctrl with the left button filters the person grid by place, and any other click opens
        ' the map search.
        If e.Button = MouseButtons.Left And My.Computer.Keyboard.CtrlKeyDown Then
            sqlgrPersFrom = "Personen"
            ' Doubling quotes keeps the place inside one SQL string literal, for example O'Brien
            ' becomes O''Brien. The % on both sides matches the place anywhere in the Ort column.
            sqlgrPersWhere = "Ort LIKE '%" & Replace(teOrt.Text, "'", "''") & "%'"
            sqlgrPersOrder = optImpAnzeigeName
            ' This place filter passes False to grPersFill, while the exact-match filters further
            ' down pass True.
            grPersFill(False)
        Else
            Process.Start("https://www.google.ch/maps/search/" & teStrasse.Text & ", " & tePlz.Text & " " & teOrt.Text)
        End If
    End Sub
    Private Sub laBerufPlzOrt_Click(sender As Object, e As EventArgs) Handles laBerufPlzOrt.Click
        Process.Start("https://www.google.ch/maps/search/" & teBerufStrasse.Text & ", " & teBerufPlz.Text & " " & teBerufOrt.Text)
    End Sub
    Private Sub teBerufstrasse_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles teBerufStrasse.MouseDoubleClick
        Process.Start("https://www.google.ch/maps/search/" & teBerufStrasse.Text & ", " & teBerufPlz.Text & " " & teBerufOrt.Text)
    End Sub
    Private Sub laResArt_Click(sender As Object, e As EventArgs) Handles laResArt.Click
        ' Each resource label sets all three shared query fields before grResFill reads them. It
        ' filters on the exact combo text and sorts newest Datum first, then by Titel.
        sqlgrResFrom = "Ressourcen"
        sqlgrResWhere = "Art='" & Replace(coResArt.Text, "'", "''") & "'"
        sqlgrResOrder = "Datum DESC, Titel"
        grResFill(True)
    End Sub
    Private Sub laResOrt_Click(sender As Object, e As EventArgs) Handles laResOrt.Click
        sqlgrResFrom = "Ressourcen"
        sqlgrResWhere = "Ort='" & Replace(coResOrt.Text, "'", "''") & "'"
        sqlgrResOrder = "Datum DESC, Titel"
        grResFill(True)
    End Sub
    Private Sub laResAutor_Click(sender As Object, e As EventArgs) Handles laResAutor.Click
        sqlgrResFrom = "Ressourcen"
        sqlgrResWhere = "Autor='" & Replace(coResAutor.Text, "'", "''") & "'"
        sqlgrResOrder = "Datum DESC, Titel"
        grResFill(True)
    End Sub
    Private Sub laBuchAutor_Click(sender As Object, e As EventArgs) Handles laBuchAutor.Click
        ' The book labels follow the same pattern on the Bücher table and sort by Titel, then
        ' Untertitel.
        sqlgrBuchFrom = "Bücher"
        sqlgrBuchWhere = "Autor='" & Replace(coBuchAutor.Text, "'", "''") & "'"
        sqlgrBuchOrder = "Titel, Untertitel"
        grBuchFill(True)
    End Sub
    Private Sub laBuchVerlag_Click(sender As Object, e As EventArgs) Handles laBuchVerlag.Click
        sqlgrBuchFrom = "Bücher"
        sqlgrBuchWhere = "Verlag='" & Replace(coBuchVerlag.Text, "'", "''") & "'"
        sqlgrBuchOrder = "Titel, Untertitel"
        grBuchFill(True)
    End Sub
    Private Sub laBuchHauptgebiet_Click(sender As Object, e As EventArgs) Handles laBuchHauptgebiet.Click
        sqlgrBuchFrom = "Bücher"
        sqlgrBuchWhere = "Hauptgebiet='" & Replace(coBuchHauptGebiet.Text, "'", "''") & "'"
        sqlgrBuchOrder = "Titel, Untertitel"
        grBuchFill(True)
    End Sub
    Private Sub laBuchFachgebiet_Click(sender As Object, e As EventArgs) Handles laBuchFachgebiet.Click
        sqlgrBuchFrom = "Bücher"
        sqlgrBuchWhere = "Fachgebiet='" & Replace(coBuchFachgebiet.Text, "'", "''") & "'"
        sqlgrBuchOrder = "Titel, Untertitel"
        grBuchFill(True)
    End Sub
    Private Sub laPartnerVorname_Click(sender As Object, e As EventArgs) Handles laPartnerVorname.Click
        ' Name order follows optImpAnzeigeName: display-name mode puts the partner's first name
        ' first, and any other setting puts the surname first.
        If optImpAnzeigeName = "AnzeigeName" Then
            coBib.Text = tePartnerVorname.Text & " " & teName.Text & ", " & teOrt.Text
        Else
            coBib.Text = teName.Text & " " & tePartnerVorname.Text & ", " & teOrt.Text
        End If
        ' Focus must be on coBib before SendKeys, because the Enter key goes to the focused
        ' control and triggers its search handling.
        coBib.Focus()
        SendKeys.Send("{ENTER}")
    End Sub
    ''' <summary>
    ''' Same search as the partner label, using the display name, then the view switches to the
    ''' first tab.
    ''' </summary>
    Private Sub laAnzeigeName_Click(sender As Object, e As EventArgs) Handles laAnzeigeName.Click
        coBib.Text = teAnzeigeName.Text
        coBib.Focus()
        SendKeys.Send("{ENTER}")
        tabMain.SelectTab(0) 'Zum Personen-Register springen
    End Sub
    Private Sub laKircheFirma_Click(sender As Object, e As EventArgs) Handles laKircheFirma.Click
        sqlgrPersFrom = "Personen"
        ' This is an exact match on KircheFirma, with quotes doubled as in the other filters.
        sqlgrPersWhere = "KircheFirma='" & Replace(teKircheFirma.Text, "'", "''") & "'"
        sqlgrPersOrder = optImpAnzeigeName
        grPersFill(True)
    End Sub
    Private Sub laBerufMail_Click(sender As Object, e As EventArgs) Handles laBerufMail.Click
        ' The label clicks below reuse existing handlers by calling them directly with Nothing for
        ' sender and event args.
        teBerufMail1_MouseDoubleClick(Nothing, Nothing)
    End Sub
    Private Sub laName_Click(sender As Object, e As EventArgs) Handles laName.Click
        laAnzeigeName_Click(Nothing, Nothing)
    End Sub
    Private Sub laVorname_Click(sender As Object, e As EventArgs) Handles laVorname.Click
        laAnzeigeName_Click(Nothing, Nothing)
    End Sub
    Private Sub laMail1_Click(sender As Object, e As EventArgs) Handles laMail1.Click
        teMail1_MouseDoubleClick(Nothing, Nothing)
    End Sub
    Private Sub laMail2_Click(sender As Object, e As EventArgs) Handles laMail2.Click
        teMail2_MouseDoubleClick(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Builds a C5 envelope in Word: the sender block from the options, followed by the recipient
    ''' address from the form fields.
    ''' </summary>
    Private Sub mnExWordBriefC5_Click(sender As Object, e As EventArgs) Handles mnExWordBriefC5.Click
        Dim vZeile As String
        Dim oWord As Microsoft.Office.Interop.Word.Application
        Dim oWordDoc As Microsoft.Office.Interop.Word.Document
        Dim oWordRange As Microsoft.Office.Interop.Word.Range
        Dim rTmpp As Microsoft.Office.Interop.Word.Range
        Try
            vZeile = VStringAusAbsender()
            ' An empty sender means the options hold none; VStringAusAbsender has already warned,
            ' so nothing is exported.
            If Len(vZeile) > 0 Then
                Try   'Get the running instance of Word 
                    ' Attaches to a running Word instance if there is one; any failure to get it
                    ' starts a new instance instead.
                    oWord = Runtime.InteropServices.Marshal.GetActiveObject("Word.Application")
                Catch
                    'WORD aufstarten
                    oWord = New Microsoft.Office.Interop.Word.Application
                End Try
                With oWord.Application
                    With .Documents
                        ' The template is expected in the program's startup folder; if opening it
                        ' fails, the outer Catch reports the error.
                        oWordDoc = .Add(Template:=Application.StartupPath & "\C5Briefumschlag.dotx")
                    End With
                    oWordRange = oWordDoc.Range(0)
                    ' Address lines are joined with zs. The address addition and country lines are
                    ' added only when they are not empty, so no blank lines appear for them.
                    vZeile = vZeile & teAnrede1.Text & zs & teVorname1.Text & " " & teName.Text & zs & teStrasse.Text & zs & IIf(Len(teAdrZusatz.Text) > 0, teAdrZusatz.Text & zs, "") & tePlz.Text & " " & teOrt.Text & IIf(Len(teLand.Text) > 0, zs & teLand.Text, "")

                    ' The whole text is written into the range starting at position 0 of the new
                    ' document.
                    oWordRange.Text = vZeile
                End With
                Cursor = Cursors.Default
                With oWordDoc
                    ' Only the first three paragraphs get a font; which lines they are depends on
                    ' the separators in the combined text, including any that replaced an
                    ' ampersand.
                    rTmpp = .Paragraphs(1).Range
                    With rTmpp.Font
                        .Size = 8
                        .Name = "Tahoma"
                    End With
                    rTmpp = .Paragraphs(2).Range
                    With rTmpp.Font
                        .Size = 8
                        .Name = "Tahoma"
                    End With
                    rTmpp = .Paragraphs(3).Range
                    With rTmpp.Font
                        .Size = 10
                        .Name = "Tahoma"
                    End With
                End With
                ' Word is shown and brought to the front only after all text and formatting are
                ' done.
                oWord.Visible = True
                oWord.Activate()
            End If
        Catch ex As Exception
            ' Any error, whether from attaching to Word, the template or the formatting, is shown
            ' with a hint to retry shortly.
            MsgBox(ex.Message & vbCrLf & "Es kann sein, dass Wort zurzeit stark ausgelastet ist. Versuchen Sie es in " &
                         "ein paar Sekunden nochmals. Sollte dieser Fehler vermehrt auftreten, machen Sie bitte einen " &
                         "Screenshot und senden Sie ihn an die Support-Mail-Adresse. Danke.", vbExclamation, "Der Export nach Word ist nicht möglich")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Reads the sender text for the current database from the Optionen table. It returns that text
    ''' plus two zs separators, or an empty string after a warning when the field is null or empty.
    ''' No return type is declared, so callers receive an Object and test it with Len.
    ''' </summary>
    Private Function VStringAusAbsender()
        Dim vZeile As String = ""
        ' Quotes in the database name are doubled so the name stays one SQL literal.
        rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM Optionen WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
        With rsSysTemp
            If IsDBNull(.Fields("optResText2").Value) Then
                MessageBox.Show("Bitte geben Sie bei Extra / Einstellungen / Personen Ihre Absenderadresse ein.", "Fehlender Absender", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                If Len(.Fields("optResText2").Value) > 0 Then
                    vZeile = .Fields("optResText2").Value & zs & zs
                Else
                    MessageBox.Show("Bitte geben Sie bei Extra / Einstellungen / Personen Ihre Absenderadresse ein.", "Fehlender Absender", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
            ' The recordset is closed on both the null and the non-null path before the text is
            ' processed further.
            .Close()
        End With
        ' The AppStarting cursor set here is reset by the callers when the export ends.
        Cursor = Cursors.AppStarting
        ' Only the first ampersand is replaced by zs; for example A&B&C becomes A, zs, then B&C.
        If InStr(vZeile, "&") <> 0 Then
            vZeile = Strings.Left(vZeile, InStr(vZeile, "&") - 1) & zs & Mid(vZeile, InStr(vZeile, "&") + 1)
        End If
        Return vZeile
    End Function

    ''' <summary>
    ''' Puts the sender and recipient block on one chosen label of a six-label A4 sheet whose
    ''' template holds the label table.
    ''' </summary>
    Private Sub mnExWordA4EtikettenAdressen6xHerma4653_Click(sender As Object, e As EventArgs) Handles mnExWordA4EtikettenAdressen6xHerma4653.Click
        Dim vZeile As String
        Dim oWord As Microsoft.Office.Interop.Word.Application
        Dim oWordDoc As Microsoft.Office.Interop.Word.Document
        Dim oWordTable As Microsoft.Office.Interop.Word.Table
        Dim ii As Integer
        Dim vEingabe As String
        Dim oWordCellRange As Microsoft.Office.Interop.Word.Range
        Try
            vZeile = VStringAusAbsender()
            If Len(vZeile) > 0 Then
                Try   'Get the running instance of Word 
                    oWord = Runtime.InteropServices.Marshal.GetActiveObject("Word.Application")
                Catch
                    'WORD aufstarten
                    oWord = New Microsoft.Office.Interop.Word.Application
                End Try
                With oWord.Application
                    With .Documents
                        oWordDoc = .Add(Template:=Application.StartupPath & "\A4EtikettenAdressen6xHerma4653.dotx", _
                            NewTemplate:=False, DocumentType:=0, Visible:=True)

                    End With
                    ii = 1
                    ' The code assumes the template's first table holds the labels; the cells used
                    ' below must exist in it.
                    oWordTable = oWordDoc.Tables.Item(1)
                    vZeile = vZeile & teAnrede1.Text & zs & teVorname1.Text & " " & teName.Text & zs & teStrasse.Text & zs & IIf(Len(teAdrZusatz.Text) > 0, teAdrZusatz.Text & zs, "") & tePlz.Text & " " & teOrt.Text & IIf(Len(teLand.Text) > 0, zs & teLand.Text, "")
                    ' The suggested number is 1. The loop below asks again while the entry is not
                    ' a whole number from 1 to 6; an empty entry closes the document unsaved.
                    vEingabe = InputBox("Zahl zwischen 1 bis 6 eingeben:", "Auf welche Etikette soll die Adresse gedruckt werden?", ii)
                    ' TryParse sets ii to 0 when parsing fails, so text that is not a number also
                    ' fails the range check. A cancelled InputBox returns an empty string, which
                    ' takes the close path. Exit Sub still runs Finally, so the cursor is reset.
                    Do While Not Integer.TryParse(vEingabe, ii) OrElse ii < 1 OrElse ii > 6
                        If Len(vEingabe) = 0 Then
                            oWordDoc.Close(SaveChanges:=Microsoft.Office.Interop.Word.WdSaveOptions.wdDoNotSaveChanges)
                            Exit Sub
                        End If
                        vEingabe = InputBox("Zahl zwischen 1 bis 6 eingeben:", "Auf welche Etikette soll die Adresse gedruckt werden?", vEingabe)
                    Loop
                    ' Labels are counted row by row, two per row, in table columns 1 and 3; column
                    ' 2 is never written. For example, 4 goes to row 2, column 3.
                    Select Case ii
                        Case 1
                            oWordTable.Cell(1, 1).Range.InsertAfter(vZeile)
                            ' The cell range is read after the insert so the font below covers the
                            ' whole cell text.
                            oWordCellRange = oWordDoc.Tables.Item(1).Cell(1, 1).Range
                        Case 2
                            oWordTable.Cell(1, 3).Range.InsertAfter(vZeile)
                            oWordCellRange = oWordDoc.Tables.Item(1).Cell(1, 3).Range
                        Case 3
                            oWordTable.Cell(2, 1).Range.InsertAfter(vZeile)
                            oWordCellRange = oWordDoc.Tables.Item(1).Cell(2, 1).Range
                        Case 4
                            oWordTable.Cell(2, 3).Range.InsertAfter(vZeile)
                            oWordCellRange = oWordDoc.Tables.Item(1).Cell(2, 3).Range
                        Case 5
                            oWordTable.Cell(3, 1).Range.InsertAfter(vZeile)
                            oWordCellRange = oWordDoc.Tables.Item(1).Cell(3, 1).Range
                        Case 6
                            oWordTable.Cell(3, 3).Range.InsertAfter(vZeile)
                            oWordCellRange = oWordDoc.Tables.Item(1).Cell(3, 3).Range
                    End Select

                    ' Only the chosen cell is formatted; the other labels keep the template's
                    ' font.
                    With oWordCellRange.Font
                        .Size = 10
                        .Name = "Tahoma"
                    End With
                    Cursor = Cursors.Default
                End With
                oWord.Visible = True
                oWord.Activate()
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "Es kann sein, dass Wort zurzeit stark ausgelastet ist. Versuchen Sie es in " &
                         "ein paar Sekunden nochmals. Sollte dieser Fehler vermehrt auftreten, machen Sie bitte einen " &
                         "Screenshot und senden Sie ihn an die Support-Mail-Adresse. Danke.", vbExclamation, "Der Export nach Word ist nicht möglich")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the three grid panels filling the window height, with the detail panels placed
    ''' directly below them.
    ''' </summary>
    Private Sub foStart_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Heights of 60 or less are ignored, which skips the small intermediate size reported
        ' while maximising.
        If Me.Height > 60 Then 'Sonst löst es sich bei der Maximalisierung zuerst auf 60 Höhe auf.
            ' Any height under 859 is raised to 860. With a height of 1000 and a 200-high detail
            ' panel, the grid becomes 650 high and the panel top is 650.
            If Me.Height < 859 Then Me.Height = 860
            PanelResGr.Height = Me.Height - panelRes.Height - 150
            panelRes.Top = PanelResGr.Height
            panelRes2.Top = PanelResGr.Height
            PanelPersGr.Height = Me.Height - PanelPers.Height - 150
            PanelPers.Top = PanelPersGr.Height
            PanelPers2.Top = PanelPersGr.Height
            PanelBuchGr.Height = Me.Height - PanelBuch.Height - 150
            PanelBuch.Top = PanelBuchGr.Height
            panelBuch2.Top = PanelBuchGr.Height

        End If
    End Sub


    Private Sub conLiPersGrUmbenennen_Click(sender As Object, e As EventArgs) Handles conLiPersGrUmbenennen.Click
        Try
            ' With no group selected, SelectedItems(0) throws, and the handler goes to the Catch
            ' block.
            StwUmbenennen("Gruppe", liPersGruppe.SelectedItems(0))
        Catch ex As Exception
            ' The no-selection case is recognised by the German message for an index out of range;
            ' any other error is shown unchanged.
            If ex.Message = "Der Index war außerhalb des Arraybereichs." Then
                MessageBox.Show("Bitte wählen Sie mit Mausklick die Gruppe aus, welche Sie umbenennen wollen.", "Fehler beim Umbenennen der Gruppe", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MsgBox(ex.Message, vbExclamation, Me.Text)
            End If
        End Try
    End Sub

    Private Sub conLiPersGrNachverfolgen_Click(sender As Object, e As EventArgs) Handles conLiPersGrNachverfolgen.Click
        ' Reuses the list's double-click handler, passing Nothing for both arguments.
        liPersGruppe_MouseDoubleClick(Nothing, Nothing)
    End Sub

    Private Sub conLiPersGrDelLink_Click(sender As Object, e As EventArgs) Handles conLiPersGrDelLink.Click
        ' Removing the group link is left to liPersGrDel, which works on the current list state.
        liPersGrDel()
    End Sub

End Class
