' Partial form code that wires a set of input events to actions: Ctrl or Alt with a left click on
' an entry of the resource list previews that file, double-click or Enter in a mail field opens a
' mailto link, and some menu and button handlers delete a group, pick a date, or switch which
' display-name column is used. Both preview paths build the file path the same way and treat
' images, PDFs and Word documents differently. Word documents are first converted to a PDF in the
' temp folder and then shown in a browser control. The Ctrl path shows the preview inside this
' form, while the Alt path fills and shows the foZoom form. Several Enter and double-click
' handlers call the click handlers directly, so those handlers must not depend on their sender or
' event arguments.
Imports System.IO

Partial Public Class foStart
    Inherits System.Windows.Forms.Form

    Private Sub liResDateiPfad_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles liResDateiPfad.MouseUp
        ' Ctrl with a left click previews the file inside this form; the ElseIf below handles Alt
        ' with a left click and uses foZoom instead.
        If e.Button = Windows.Forms.MouseButtons.Left And My.Computer.Keyboard.CtrlKeyDown Then
            Try
                ' The path is the text of sub-item 1 joined directly to the item text with no
                ' separator in between, so sub-item 1 must already end with a directory separator.
                ' With nothing selected, Item(0) throws, and the Catch below handles that.
                Dim rfile As String = liResDateiPfad.SelectedItems.Item(0).SubItems.Item(1).Text + liResDateiPfad.SelectedItems.Item(0).Text
                ResWebBrowser.Visible = False
                If IO.File.Exists(rfile) Then
                    ' The extension is compared in lower case, so ".JPG" and ".jpg" are treated
                    ' alike. PDF is compared upper-cased.
                    If LCase(Path.GetExtension(rfile)) = ".jpg" Or LCase(Path.GetExtension(rfile)) = ".png" Or LCase(Path.GetExtension(rfile)) = ".gif" Or LCase(Path.GetExtension(rfile)) = ".jpeg" Or LCase(Path.GetExtension(rfile)) = ".bmp" Then
                        picResBox.Visible = True
                        Using s As New IO.FileStream(rfile, IO.FileMode.Open, IO.FileAccess.Read)
                            picResBox.Image = New Bitmap(s)
                        End Using
                        picResBox.ImageLocation = rfile
                    ElseIf UCase(Path.GetExtension(rfile)) = ".PDF" Then
                        ' PDFs are shown in the web browser control, and the picture box is hidden
                        ' so the two views don't overlap.
                        ResWebBrowser.Visible = True
                        picResBox.Visible = False
                        ' The "#zoom=50" fragment is a PDF open parameter that the hosted PDF
                        ' viewer reads as the initial zoom.
                        rfile = rfile & "#zoom=50"
                        ResWebBrowser.Navigate(rfile)
                    ElseIf LCase(Path.GetExtension(rfile)) = ".docx" Or LCase(Path.GetExtension(rfile)) = ".doc" Then

                        Dim Word As Microsoft.Office.Interop.Word.Application
                        Try
                            ' GetActiveObject reuses a Word instance that is already running; it
                            ' throws when none is running, and the Catch then starts a new one.
                            Word = System.Runtime.InteropServices.Marshal.GetActiveObject("Word.Application")
                        Catch
                            Word = New Microsoft.Office.Interop.Word.Application
                        End Try

                        Dim Document As Microsoft.Office.Interop.Word.Document = Word.Application.Documents.Open(rfile)

                        Dim format As Object = Microsoft.Office.Interop.Word.WdSaveFormat.wdFormatPDF
                        Dim pdfPath As Object
                        ' The conversion target alternates between two temp file names. If
                        ' impress1.pdf exists, impress2.pdf is deleted and written next. If only
                        ' impress2.pdf exists, impress1.pdf is deleted and reused. If neither
                        ' exists, impress1.pdf is used. Any delete failure is swallowed, and the
                        ' name chosen so far is kept.
                        Dim pdf As String = "impress1.pdf"
                        Try
                            If IO.File.Exists(Path.Combine(Path.GetTempPath(), "impress1.pdf")) Then
                                IO.File.Delete(Path.Combine(Path.GetTempPath(), "impress2.pdf"))
                                pdf = "impress2.pdf"
                            ElseIf IO.File.Exists(Path.Combine(Path.GetTempPath(), "impress2.pdf")) Then
                                IO.File.Delete(Path.Combine(Path.GetTempPath(), "impress1.pdf"))
                                pdf = "impress1.pdf"
                            End If
                        Catch
                        End Try
                        pdfPath = Path.Combine(Path.GetTempPath(), pdf)
                        Document.SaveAs(pdfPath, format)
                        ' The document is closed without saving after the PDF export, but the Word
                        ' application itself stays open.
                        Document.Close(False)

                        ResWebBrowser.Visible = True
                        picResBox.Visible = False
                        ResWebBrowser.Navigate(Path.Combine(Path.GetTempPath(), pdf))

                    End If
                Else
                    ' This branch runs when no file exists at the combined path; the search is
                    ' handed to FileOpenSeek with the "Res" kind.
                    FileOpenSeek("Res")
                End If
            Catch ex As Exception
                ' The exception raised when no row is selected is recognised only by its exact
                ' message text and is ignored silently. Every other failure asks the user to
                ' reselect the resource.
                If ex.Message <> "InvalidArgument=Value mit dem Wert 0 ist für index ungültig." & vbNewLine & "Parametername: index" Then
                    MessageBox.Show("Bitte wählen Sie die Ressource in der Tabelle oben nochmals aus und versuchen Sie es nochmals.", "Fehler beim bei der Auswahl der Datei", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End Try
        ElseIf e.Button = Windows.Forms.MouseButtons.Left And My.Computer.Keyboard.AltKeyDown Then
            With foZoom
                Try
                    Dim rfile As String = liResDateiPfad.SelectedItems.Item(0).SubItems.Item(1).Text + liResDateiPfad.SelectedItems.Item(0).Text
                    Dim fp As String = ""
                    If IO.File.Exists(rfile) Then
                        ' Each branch sets exactly one of picZoom, teZoom and webZoom visible
                        ' before loading content.
                        If LCase(Path.GetExtension(rfile)) = ".jpg" Or LCase(Path.GetExtension(rfile)) = ".png" Or LCase(Path.GetExtension(rfile)) = ".gif" Or LCase(Path.GetExtension(rfile)) = ".jpeg" Or LCase(Path.GetExtension(rfile)) = ".bmp" Then
                            .picZoom.Visible = True
                            .teZoom.Visible = False
                            .webZoom.Visible = False
                            Using s As New IO.FileStream(rfile, IO.FileMode.Open, IO.FileAccess.Read)
                                .picZoom.Image = New Bitmap(s)
                            End Using
                            .picZoom.ImageLocation = rfile
                        ElseIf UCase(Path.GetExtension(rfile)) = ".PDF" Then
                            .picZoom.Visible = False
                            .teZoom.Visible = False
                            .webZoom.Visible = True
                            ' Path.Combine returns rfile unchanged when rfile is a rooted path.
                            ' The fragment asks the viewer for a toolbar, a status bar, no
                            ' navigation panes and a fit-to-window view.
                            fp = Path.Combine(Path.GetTempPath(), rfile) + "#toolbar=1&navpanes=0&statusbar=1&view=Fit"
                            .webZoom.Navigate(fp)
                            ' Each Alt-click on a PDF makes the zoom form one pixel wider than
                            ' before.
                            .Width = .Width + 1
                        ElseIf Path.GetExtension(rfile) = ".docx" Or Path.GetExtension(rfile) = ".doc" Then
                            .picZoom.Visible = False
                            .teZoom.Visible = False
                            .webZoom.Visible = True

                            Dim Word As Microsoft.Office.Interop.Word.Application
                            Try
                                Word = System.Runtime.InteropServices.Marshal.GetActiveObject("Word.Application")
                            Catch
                                Word = New Microsoft.Office.Interop.Word.Application
                            End Try

                            Dim Document As Microsoft.Office.Interop.Word.Document = Word.Application.Documents.Open(rfile)
                            Dim format As Object = Microsoft.Office.Interop.Word.WdSaveFormat.wdFormatPDF
                            ' This uses the same two-name rotation as the Ctrl path, so both paths
                            ' share impress1.pdf and impress2.pdf in the temp folder.
                            Dim pdf As String = "impress1.pdf"
                            Try
                                If IO.File.Exists(Path.Combine(Path.GetTempPath(), "impress1.pdf")) Then
                                    IO.File.Delete(Path.Combine(Path.GetTempPath(), "impress2.pdf"))
                                    pdf = "impress2.pdf"
                                ElseIf IO.File.Exists(Path.Combine(Path.GetTempPath(), "impress2.pdf")) Then
                                    IO.File.Delete(Path.Combine(Path.GetTempPath(), "impress1.pdf"))
                                    pdf = "impress1.pdf"
                                End If
                            Catch
                            End Try
                            Dim pdfPath As Object = Path.Combine(Path.GetTempPath(), pdf)
                            Document.SaveAs(pdfPath, format)
                            Document.Close(False)

                            fp = Path.Combine(Path.GetTempPath(), pdf) + "#toolbar=1&navpanes=0&statusbar=1&view=Fit"
                            .webZoom.Navigate(fp)
                            .webZoom.Refresh()
                        End If
                        ' Show runs for every existing file, including extensions that no branch
                        ' handles. In that case foZoom keeps whatever controls and content it
                        ' showed before.
                        .Show()
                    Else
                        FileOpenSeek("Res")
                    End If
                Catch ex As Exception
                    If ex.Message <> "InvalidArgument=Value mit dem Wert 0 ist für index ungültig." & vbNewLine & "Parametername: index" Then
                        MessageBox.Show("Bitte wählen Sie die Ressource in der Tabelle oben nochmals aus und versuchen Sie es nochmals.", "Fehler beim bei der Auswahl der Datei", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End Try
            End With
        End If
    End Sub


    Private Sub teBerufMail1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles teBerufMail1.MouseDoubleClick
        ' InStr is 1-based and returns 0 when there is no match, so "> 1" requires an "@" that is
        ' present and not the first character. For example, "a@b" gives 2 and opens the link,
        ' while "@b" gives 1 and is ignored.
        If InStr(teBerufMail1.Text, "@") > 1 Then
            Dim link As String
            link = "mailto:" & teBerufMail1.Text
            ' Starting a "mailto:" URI hands the address to the system's default mail handler.
            System.Diagnostics.Process.Start(link)
        End If
    End Sub
    Private Sub teBerufMail1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles teBerufMail1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The double-click handler reads neither argument, so Nothing is passed for both.
            teBerufMail1_MouseDoubleClick(Nothing, Nothing)
        End If
    End Sub
    Private Sub teMail1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles teMail1.MouseDoubleClick
        If InStr(teMail1.Text, "@") > 1 Then
            Dim link As String
            link = "mailto:" & teMail1.Text
            System.Diagnostics.Process.Start(link)
        End If
    End Sub
    Private Sub teMail1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles teMail1.KeyDown
        If e.KeyCode = Keys.Enter Then
            teMail1_MouseDoubleClick(Nothing, Nothing)
        End If
    End Sub
    Private Sub teMail2_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles teMail2.MouseDoubleClick
        If InStr(teMail2.Text, "@") > 1 Then
            Dim link As String
            link = "mailto:" & teMail2.Text
            System.Diagnostics.Process.Start(link)
        End If
    End Sub
    Private Sub teMail2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles teMail2.KeyDown
        If e.KeyCode = Keys.Enter Then
            teMail2_MouseDoubleClick(Nothing, Nothing)
        End If
    End Sub

    Private Sub conLiPersGrDelAll_Click(sender As Object, e As EventArgs) Handles conLiPersGrDelAll.Click
        Try
            ' Running the group list's double-click handler first and then sending Enter is what
            ' leaves the group to delete in coStw.Text. SendWait blocks until the keystroke has
            ' been processed, so this finishes before the confirmation box opens.
            liPersGruppe_MouseDoubleClick(Me, Nothing)
            System.Windows.Forms.SendKeys.SendWait("{ENTER}")
            ' The default button is No (Button2), so pressing Enter on the dialog does not delete
            ' anything.
            If MessageBox.Show("Vorsicht: Sie löschen die Gruppe <" & coStw.Text & "> aus allen zugeordneten Personen (Personendaten werden nicht gelöscht). Dieser Vorgang kann nicht rückgängig gemacht werden. Wollen Sie die Gruppe wirklich löschen?", "Löschen des Gruppe <" & coStw.Text & "<", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                DelStichwortAll(coStw.Text)
                ' After the group is removed, the resource, booking and person grids are each
                ' refilled, and the matching input fields are reset.
                grResFill(False)
                ResetResFelder()
                grBuchFill(False)
                ResetPersFelder()
                grPersFill(False)
                ResetBuchFelder()
            End If
        Catch ex As Exception
            ' An index-out-of-range failure, recognised by its message text, means no keyword was
            ' chosen. Any other error is shown with its own message.
            If ex.Message = "Der Index war außerhalb des Arraybereichs." Then
                MessageBox.Show("Bitte wählen Sie mit Mausklick das Stichwort aus, welches Sie löschen wollen.", "Fehler beim Löschen des Stichwortes", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Text)
            End If
        End Try
    End Sub

    Private Sub mnExImObnerel_Click(sender As Object, e As EventArgs) Handles mnExImObnerel.Click
        foImportExport.ObnerelImport(OpenFileCmd("Datenbank-Datei (*.mdb)|*.mdb"))
    End Sub

    Private Sub btArbeitJetztDatum_Click(sender As Object, e As EventArgs) Handles btArbeitJetztDatum.Click
        ' The date picker is placed 600 pixels right of and below this form's top-left corner.
        teArbeitJetztDatum.Text = DatumsWahl(Left + 600, Top + 600)
        ' The record is written only when vNeuRB is False. Otherwise only the text box is filled.
        If Not vNeuRB Then
            drvPers.BeginEdit()
            ' Input that isn't a valid date stores DBNull, and the box is reset to the empty mask
            ' "__.__.____".
            If Not IsDate(teArbeitJetztDatum.Text) Then
                drvPers("ArbeitJetztDatum") = DBNull.Value
                teArbeitJetztDatum.Text = "__.__.____"
            Else
                drvPers("ArbeitJetztDatum") = teArbeitJetztDatum.Text
            End If
            ' Every change stamps WriteDate with the current time inside the same
            ' BeginEdit/EndEdit pair, so both values are committed together.
            drvPers("WriteDate") = Now
            drvPers.EndEdit()
            PersChangeFields()
            teArbeitJetztDatum.SelectAll()
        End If
    End Sub
    Private Sub teArbeitJetztDatum_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles teArbeitJetztDatum.MouseDoubleClick
        ' Both the double-click and the Enter key reuse the button handler, which ignores its
        ' arguments.
        btArbeitJetztDatum_Click(Me, Nothing)
    End Sub
    Private Sub teArbeitJetztDatum_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles teArbeitJetztDatum.KeyDown
        If e.KeyCode = Keys.Enter Then
            btArbeitJetztDatum_Click(Me, Nothing)
        End If
    End Sub

    Private Sub mnExOptAnzNVO_Click(sender As Object, e As EventArgs) Handles mnExOptAnzNVO.Click
        ' The two menu items act as a pair of exclusive options. Checking one clears the other,
        ' and the matching display-name column is stored in optImpAnzeigeName.
        mnExOptAnzNVO.Checked = True
        mnExOptAnzVNO.Checked = False
        optImpAnzeigeName = "AnzeigeName2"
        ' The combos are refilled after the column name changes so that they list names in the
        ' newly chosen form.
        SetComboMain(False, True)
        SetComboPers(True)
        SetComboRes(False, False, True, False, False, False, False)
    End Sub

    Private Sub mnExOptAnzVNO_Click(sender As Object, e As EventArgs) Handles mnExOptAnzVNO.Click
        mnExOptAnzNVO.Checked = False
        mnExOptAnzVNO.Checked = True
        ' The combos are refilled with the same arguments as in the other option's handler; only
        ' the stored column name differs.
        optImpAnzeigeName = "AnzeigeName"
        SetComboMain(False, True)
        SetComboPers(True)
        SetComboRes(False, False, True, False, False, False, False)
    End Sub

End Class
