' Builds a Word document from the record on the active tab (resource, book or person) through COM
' interop, and saves resource changes made with the done checkbox and the urgency field. The
' export attaches to a running Word or starts one, writes all text in one assignment to a range in
' a new document, appends pictures at the document end, styles the first two paragraphs and only
' then shows Word. The checkbox and urgency handlers write into the shared row drvRes with a
' WriteDate stamp and then call ResChangeFields. The urgency handler compares against text stored
' by its GotFocus handler. The done-items menu rewrites the Erledigt clause in sqlgrResWhere and
' refills the grid.
Imports System.IO
Imports System.Runtime.InteropServices
Imports word = Microsoft.Office.Interop.Word

Partial Public Class foStart
    Inherits System.Windows.Forms.Form

    Private Sub mnExWordRes_Click(sender As Object, e As EventArgs) Handles mnExWordRes.Click

        Me.Cursor = Cursors.AppStarting

        Dim wdApp As word.Application
        Try
            ' GetActiveObject throws when no Word instance is registered, so the Catch starts a
            ' new one; otherwise the export reuses the open Word.
            wdApp = Marshal.GetActiveObject("Word.Application")
        Catch
            wdApp = New word.Application
        End Try
        Dim wdDocs As word.Documents
        Dim wddoc As word.Document
        wdDocs = wdApp.Application.Documents
        wddoc = wdDocs.Add()

        Dim vString = ""
        Dim objRange As word.Range
        ' The range starts at position 0 of the freshly added, empty document, so assigning Text
        ' below fills the document from the top.
        objRange = wddoc.Range(0)

        ' Only "Res", "Buch" and "Pers" add text; any other tab value writes nothing.
        Select Case optTabMain
            Case "Res"
                ' Header and title lead the text because the end of the method styles the
                ' document's first two paragraphs.
                vString = coResArt.Text & ", " & coResOrt.Text & ", " & teResDatum.Text & ", " & coResAutor.Text & zs & teResTitel.Text & zs & "Unter folgenden Stichworten abgelegt: "
                For i = liResStw.Items.Count - 1 To 0 Step -1
                    vString = vString & liResStw.Items(i) & ", "
                Next i
                ' btGrBibChange only changes the heading wording; the second list is read the same
                ' way in both cases.
                If btGrBibChange.Checked = False Then
                    vString = Strings.Left(vString, Len(vString) - 2) & zs & "Unter folgenden Bibelstellen abgelegt: "
                Else
                    vString = Strings.Left(vString, Len(vString) - 2) & zs & "Folgende Personen sind zugeordnet: "
                End If
                If liResBib.Items.Count = 0 Then
                    If btGrBibChange.Checked = False Then
                        vString = vString & " keine Bibelstellen zugeordnet" & zs
                    Else
                        vString = vString & " keine Personen zugeordnet" & zs
                    End If
                Else
                    For i = liResBib.Items.Count - 1 To 0 Step -1
                        vString = vString & liResBib.Items(i) & ", "
                    Next i
                    vString = Strings.Left(vString, Len(vString) - 2) & zs
                End If
                vString = vString & "Notizen:" & zs & teResNotizen.Text & zs & zs
                ' The text is written before any picture so that each picture lands after it.
                objRange.Text = vString
                If liResDateiPfad.Items.Count <> 0 Then
                    Dim iName As String
                    Dim iDatei As String
                    For i = liResDateiPfad.Items.Count - 1 To 0 Step -1
                        iName = liResDateiPfad.Items(i).Text
                        ' The extension test ignores case, so only these extensions are
                        ' inserted as pictures. Other attachments are skipped
                        ' silently.
                        If LCase(Path.GetExtension(iName)) = ".jpg" Or LCase(Path.GetExtension(iName)) = ".png" Or LCase(Path.GetExtension(iName)) = ".gif" _
                            Or LCase(Path.GetExtension(iName)) = ".jpeg" Or LCase(Path.GetExtension(iName)) = ".bmp" Then
                            ' SubItems(1) is joined to the file name with no separator added, so
                            ' that column must already end with a path separator.
                            iDatei = liResDateiPfad.Items(i).SubItems(1).Text & iName
                            ' Unit 6 is wdStory and 0 is wdMove, so the selection collapses to the
                            ' document end and each picture is appended after the previous one.
                            wdApp.Selection.EndOf(6, 0)
                            If File.Exists(iDatei) Then
                                wddoc.Application.Selection.InlineShapes.AddPicture(iDatei)
                            Else
                                MessageBox.Show("impress kann die Datei " & iDatei & " nicht finden. Vielleicht ist auch die Schreibweise der Datei nicht windows-konform.", "Fehlende Datei", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If
                        End If
                    Next i
                End If
            Case "Buch"
                ' IIf evaluates both branches, which is harmless here; an empty year or edition
                ' prints "Keine Angabe".
                vString = coBuchAutor.Text & zs & teBuchTitel.Text & zs & teBuchUnterTitel.Text & zs & "Verlag: " & coBuchVerlag.Text & zs & _
                    "Erscheinungsjahr: " & IIf(Len(teBuchJahr.Text) > 0, teBuchJahr.Text, "Keine Angabe") & ", Auflage: " & _
                    IIf(Len(teBuchAuflage.Text) > 0, teBuchAuflage.Text, "Keine Angabe") & zs & _
                    "Hauptgebiet: " & coBuchHauptGebiet.Text & " // Fachgebiet: " & coBuchFachgebiet.Text & " // Buchnummer: " & _
                    teBuchNr1.Text & "." & teBuchNr2.Text & "." & teBuchNr3.Text & zs & _
                    "Gelesen: " & coBuchGelesen.Text & " // Wertung: " & teBuchWertung.Text & zs & _
                    "Geliehen: " & IIf(chBuchGeliehen.Checked = True, coBuchGeliehen.Text & " // Ausleihdatum: " & teBuchGeliehen.Text, "Buch ist nicht ausgeliehen") & zs & _
                    "Unter folgenden Stichworten abgelegt: "

                ' Unlike the resource case, book lists run forward, so items appear in list order.
                Dim i As ListViewItem
                For Each i In liBuchStw.Items
                    vString = vString & i.Text & ", "
                Next i

                ' Removes the trailing ", " left by the loop before adding the next heading.
                vString = Strings.Left(vString, Len(vString) - 2) & zs & "Unter folgenden Bibelstellen abgelegt: "
                If liBuchBib.Items.Count = 0 Then
                    vString = vString & " keine Bibelstellen zugeordnet" & zs
                Else
                    For Each i In liBuchBib.Items
                        vString = vString & i.Text & ", "
                    Next i

                    vString = Strings.Left(vString, Len(vString) - 2) & zs
                End If

                ' Book notes end the text with no trailing separators, and no pictures follow in
                ' this case.
                vString = vString & "Notizen: " & zs & teBuchNotizen.Text

                objRange.Text = vString
            Case "Pers"
                ' An empty address supplement adds nothing; a filled one brings its own ", ".
                vString = "Personenblatt" & zs & teVorname1.Text & " " & teName.Text & ", " & teOrt.Text & zs & teStrasse.Text & ", " & _
                    IIf(Len(teAdrZusatz.Text) > 0, teAdrZusatz.Text & ", ", "") & tePlz.Text & " " & teOrt.Text & ", " & teLand.Text & zs & _
                    "Privat: " & teTelefon.Text & " // Handy: " & teHandy.Text & zs & "Mail: " & teMail1.Text & " // Webseite: " & teWebseite.Text & zs & _
                    "Kirche/Firma: " & teKircheFirma.Text & ", Ort: " & teBerufOrt.Text & " // Telefon: " & teBerufTelefon.Text & zs & _
                    "Tätigkeit: " & teTätigkeit.Text & " // Anstellungsprozente: " & teArbeitJetztProzent.Text & " // seit: " & teArbeitJetztDatum.Text & zs & _
                    "Mail Kirche/Firma: " & teBerufMail1.Text & " // Webseite: " & teBerufWebseite1.Text & zs & _
                    "Folgende Gruppen sind zugeordnet: "

                If liPersGruppe.Items.Count = 0 Then
                    vString = vString & " keine Gruppen zugeordnet" & zs
                Else
                    ' Groups are added in reverse list order, as with the resource keywords.
                    For i = liPersGruppe.Items.Count - 1 To 0 Step -1
                        vString = vString & liPersGruppe.Items(i) & ", "
                    Next i
                    vString = Strings.Left(vString, Len(vString) - 2) & zs
                End If

                vString = vString & "Notizen:" & zs & tePersNotizen.Text & zs & zs

                objRange.Text = vString
                ' Len returns 0 for both Nothing and "", so a person without a picture adds no
                ' image. A missing picture file only shows a warning, as for the resource attachments.
                If Len(picPersBox.ImageLocation) <> 0 Then
                    wdApp.Selection.EndOf(6, 0)
                    If File.Exists(picPersBox.ImageLocation) Then
                        wddoc.Application.Selection.InlineShapes.AddPicture(picPersBox.ImageLocation)
                    Else
                        MessageBox.Show("impress kann die Datei " & picPersBox.ImageLocation & " nicht finden. Vielleicht ist auch die Schreibweise der Datei nicht windows-konform.", "Fehlende Datei", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If
        End Select

        Me.Cursor = Cursors.Default

        ' Formatting runs after all text and pictures are in place, so it applies to the final
        ' first two paragraphs.
        Dim firstParagraph = wddoc.Paragraphs(1). _
                Range
        firstParagraph.Font.Size = 9
        firstParagraph.Font.Name = "Tahoma"
        Dim secondParagraph = wddoc.Paragraphs(2). _
                Range
        secondParagraph.Font.Size = 16
        secondParagraph.Font.Name = "Tahoma"
        secondParagraph.Font.Bold = True

        ' Word is shown only at the end, so a newly started instance stays hidden while it is
        ' being filled.
        wdApp.Visible = True
        wdApp.Activate()


    End Sub

    Private Sub chErledigt_Click(sender As Object, e As EventArgs) Handles chErledigt.Click

        ' Both fields change inside one BeginEdit/EndEdit, so the done flag and its WriteDate are
        ' committed together before the fields and the grid are refreshed.
        drvRes.BeginEdit()
        drvRes("Erledigt") = chErledigt.Checked
        drvRes("WriteDate") = Now
        drvRes.EndEdit()

        ResChangeFields()
        grResFill(True)

    End Sub

    Private Sub teDringlichkeit_LostFocus(sender As Object, e As EventArgs) Handles teDringlichkeit.LostFocus
        ' Writes only when vNeuRB is False and the text differs from the value saved on GotFocus.
        ' Leaving the field unchanged therefore neither stamps WriteDate nor calls
        ' ResChangeFields.
        If vNeuRB = False Then
            If vGotFocus <> teDringlichkeit.Text Then
                drvRes.BeginEdit()
                drvRes("Dringlichkeit") = teDringlichkeit.Text
                drvRes("WriteDate") = Now
                drvRes.EndEdit()

                ResChangeFields()
            End If
        End If
    End Sub

    Private Sub teDringlichkeit_GotFocus(sender As Object, e As EventArgs) Handles teDringlichkeit.GotFocus
        ' Stores the text on entry so LostFocus can tell whether it was edited.
        vGotFocus = teDringlichkeit.Text

    End Sub

    Private Sub mnExAnzErledigteRes_Click(sender As Object, e As EventArgs) Handles mnExAnzErledigteRes.Click

        optResErledigt = mnExAnzErledigteRes.Checked
        ' The two Replace calls turn whichever literal is present into the new state, because a
        ' Boolean concatenates as "True" or "False". When checked, the first call gives
        ' "Erledigt=True" and the second leaves it. When unchecked, the second call turns
        ' "Erledigt=True" into "Erledigt=False". The clause must appear in exactly this spelling
        ' to be matched.
        sqlgrResWhere = Replace(sqlgrResWhere, "Erledigt=False", "Erledigt=" & optResErledigt)
        sqlgrResWhere = Replace(sqlgrResWhere, "Erledigt=True", "Erledigt=" & optResErledigt)
        ' Switches to the first tab before refilling the grid.
        tabMain.SelectTab(0)
        grResFill(True)

    End Sub


End Class
