' Saves up to six Outlook contact categories in the options table and exports the current contact
' list to Outlook as contacts tagged with one chosen category. btSaveKategorie_Click puts a newly
' typed category at the top of the checked list box, pushes the earlier ones down and writes them
' to the OutlKat fields of the options row. btExOutlKontakte_Click_1 first calls btExOutSub, which
' opens rsTemp on either the whole list or the filtered one. It then walks that recordset and
' creates one Outlook contact per row. A category must be saved and checked before export, since
' the checked list item is the category the export uses.
Imports System.IO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Outlook
Imports System.Runtime.InteropServices

Partial Public Class foImportExport
    Inherits System.Windows.Forms.Form

    Private Sub btSaveKategorie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSaveKategorie.Click
        'speichert die Outlook Kontakt-Kategorien in die Optionen für den späteren Gebrauch.
        'ergänzt: erstellt die Checkboxen.

        Dim aktKat() As String

        ' The placeholder prompt text counts as no input, so nothing is saved while it is still
        ' shown.
        If teKategorie.Text <> "neue Outlook-Kategorie eingeben (6 sind möglich)" Then
            ' Single quotes in rDbName are doubled so the name stays one SQL string literal; the
            ' edit below works on the first row this returns.
            rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM Optionen WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
            With rsSysTemp
                .Edit()

                ' The new category goes first and the old list follows it. Example: list A, B and
                ' new C give aktKat C, A, B, saved as OutlKat1 = C, OutlKat2 = A, OutlKat3 = B. No
                ' duplicate check is made.
                If liCheckBoxKategorien.Items.Count > 0 Then
                    ReDim aktKat(0)
                    aktKat(0) = teKategorie.Text
                    For i = 0 To liCheckBoxKategorien.Items.Count - 1
                        ReDim Preserve aktKat(i + 1)
                        aktKat(i + 1) = liCheckBoxKategorien.Items(i).ToString
                    Next
                    ' The list is emptied before it is rebuilt from aktKat, so it ends in the same
                    ' order as the saved fields.
                    liCheckBoxKategorien.Items.Clear()

                    ' Only indexes 0 to 5 have a case. With six saved categories, a seventh entry
                    ' at index 6 is neither listed nor saved, so the last one drops out. Fields
                    ' past the current count keep their earlier values.
                    For i = 0 To UBound(aktKat)
                        Select Case i
                            Case 0
                                liCheckBoxKategorien.Items.Add(teKategorie.Text)
                                .Fields("OutlKat1").Value = teKategorie.Text
                            Case 1
                                liCheckBoxKategorien.Items.Add(aktKat(i))
                                .Fields("OutlKat2").Value = aktKat(i)
                            Case 2
                                liCheckBoxKategorien.Items.Add(aktKat(i))
                                .Fields("OutlKat3").Value = aktKat(i)
                            Case 3
                                liCheckBoxKategorien.Items.Add(aktKat(i))
                                .Fields("OutlKat4").Value = aktKat(i)
                            Case 4
                                liCheckBoxKategorien.Items.Add(aktKat(i))
                                .Fields("OutlKat5").Value = aktKat(i)
                            Case 5
                                liCheckBoxKategorien.Items.Add(aktKat(i))
                                .Fields("OutlKat6").Value = aktKat(i)

                        End Select

                    Next

                Else
                    ' First category ever: it becomes OutlKat1 and the only list entry.
                    liCheckBoxKategorien.Items.Add(teKategorie.Text)
                    .Fields("OutlKat1").Value = teKategorie.Text
                End If

                ' Writes the edited options row back before the recordset is closed.
                .Update(1)
                .Close()
            End With
        End If

    End Sub

    Private Sub btExOutlKontakte_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btExOutlKontakte.Click

        Dim olKontakt As outlook.ContactItem
        Dim aktCheckBox As Object
        Dim aktKategorie As String
        Dim objOutlook As outlook.Application

        ' btExOutSub opens rsTemp except when more than one category is checked. In that case it
        ' only shows its message, and this handler must stop too, because rsTemp was not opened
        ' for this export.
        Call btExOutSub()
        If liCheckBoxKategorien.CheckedItems.Count > 1 Then Exit Sub

        With rsTemp

            If Not (.EOF And .BOF) Then

                aktKategorie = Nothing

                ' With exactly one checked item, this loop just takes it. With none, aktKategorie
                ' stays Nothing, which VB compares as equal to an empty string, so the check below
                ' catches it.
                For Each aktCheckBox In liCheckBoxKategorien.CheckedItems
                    aktKategorie = aktCheckBox.ToString
                Next

                If aktKategorie = "" Then
                    MessageBox.Show("Kontakte können erst nach Outlook gesandt werden, wenn gleich oben mindestens eine Kategorie gespeichert und diese in der Auswahlliste markiert ist.", "Exportfehler der Kontakte nach Outlook", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    .Close()
                    Exit Sub
                End If

                Try
                    ' Attaches to a running Outlook instance if there is one, else starts a new
                    ' one.
                    objOutlook = Marshal.GetActiveObject("Outlook.Application")
                Catch
                    objOutlook = New outlook.Application
                End Try

                ' Daten setzen:
                .MoveFirst()
                Do While Not .EOF

                    ' One new contact per row. Every contact gets the chosen category so the
                    ' export can be found, and removed, as a group in Outlook.
                    olKontakt = objOutlook.CreateItem(OlItemType.olContactItem)
                    With olKontakt
                        .Categories = aktKategorie

                        ' Null columns are skipped so the contact property keeps its default
                        ' instead of receiving DBNull.
                        If Not IsDBNull(rsTemp.Fields("Name").Value) Then .LastName = rsTemp.Fields("Name").Value
                        If Not IsDBNull(rsTemp.Fields("Vorname").Value) Then .FirstName = rsTemp.Fields("Vorname").Value
                        If Not IsDBNull(rsTemp.Fields("Strasse").Value) Then .HomeAddressStreet = rsTemp.Fields("Strasse").Value
                        If Not IsDBNull(rsTemp.Fields("Plz").Value) Then .HomeAddressPostalCode = rsTemp.Fields("Plz").Value
                        If Not IsDBNull(rsTemp.Fields("Ort").Value) Then .HomeAddressCity = rsTemp.Fields("Ort").Value
                        If Not IsDBNull(rsTemp.Fields("Telefon").Value) Then .HomeTelephoneNumber = rsTemp.Fields("Telefon").Value
                        If Not IsDBNull(rsTemp.Fields("Land").Value) Then .HomeAddressCountry = rsTemp.Fields("Land").Value
                        If Not IsDBNull(rsTemp.Fields("Handy").Value) Then .MobileTelephoneNumber = rsTemp.Fields("Handy").Value
                        If Not IsDBNull(rsTemp.Fields("Mail1").Value) Then .Email1Address = rsTemp.Fields("Mail1").Value
                        If Not IsDBNull(rsTemp.Fields("Mail2").Value) Then .Email2Address = rsTemp.Fields("Mail2").Value
                        If Not IsDBNull(rsTemp.Fields("Webseite1").Value) Then .WebPage = rsTemp.Fields("Webseite1").Value
                        If Not IsDBNull(rsTemp.Fields("Nationalität").Value) Then .Language = rsTemp.Fields("Nationalität").Value
                        If Not IsDBNull(rsTemp.Fields("KircheFirma").Value) Then .CompanyName = rsTemp.Fields("KircheFirma").Value
                        If Not IsDBNull(rsTemp.Fields("BerufStrasse").Value) Then .BusinessAddressStreet = rsTemp.Fields("BerufStrasse").Value
                        If Not IsDBNull(rsTemp.Fields("BerufPlz").Value) Then .BusinessAddressPostalCode = rsTemp.Fields("BerufPlz").Value
                        If Not IsDBNull(rsTemp.Fields("BerufOrt").Value) Then .BusinessAddressCity = rsTemp.Fields("BerufOrt").Value
                        If Not IsDBNull(rsTemp.Fields("BerufLand").Value) Then .BusinessAddressCountry = rsTemp.Fields("BerufLand").Value
                        If Not IsDBNull(rsTemp.Fields("BerufTelefon").Value) Then .BusinessTelephoneNumber = rsTemp.Fields("BerufTelefon").Value
                        If Not IsDBNull(rsTemp.Fields("BerufMail1").Value) Then .Email3Address = rsTemp.Fields("BerufMail1").Value
                        If Not IsDBNull(rsTemp.Fields("BerufWebseite1").Value) Then .BusinessHomePage = rsTemp.Fields("BerufWebseite1").Value
                        ' The Foto column holds a file path. The picture is only added when that
                        ' file exists, so a stale path does not stop the export.
                        If Not IsDBNull(rsTemp.Fields("Foto").Value) Then
                            If File.Exists(rsTemp.Fields("Foto").Value) Then
                                .AddPicture(rsTemp.Fields("Foto").Value)
                            End If
                        End If

                        ' Saves the contact and closes it with saving before moving to the next
                        ' row.
                        .Save()
                        .Close(OlInspectorClose.olSave)
                    End With
                    .MoveNext()
                Loop

                ' RecordCount is read after the loop has moved through every row.
                MessageBox.Show("Es wurden " & .RecordCount & " Kontakte nach Outlook exportiert. Sie finden die Kontakte in der Kategorie <" & aktKategorie & "<. Falls Sie diese Kontakte entfernen wollen, können Sie in der Listen-Kontaktansicht von Outlook diese Kategorie löschen.", "Erfolgreicher Export der Kontakte nach Outlook", MessageBoxButtons.OK, MessageBoxIcon.Information)

                ' Releases the recordset and drops the references to the Outlook objects; Outlook
                ' itself is left running.
                .Close()
                olKontakt = Nothing
                objOutlook = Nothing
            Else
                .Close()
            End If
        End With

    End Sub

    Private Sub btExOutSub()

        ' The caller checks this same limit again after this returns.
        If liCheckBoxKategorien.CheckedItems.Count > 1 Then
            MessageBox.Show("Sie können nur eine Kategorie markieren.", "Exportfehler der Kontakte nach Outlook", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Die Kontaktliste bestimmen, die hier gewollt ist. Entweder alle oder die im Formular gerade angezeigten.
        dbDao = dbEn.OpenDatabase(vdbPath, Nothing, False)
        ' An empty sqlFilter means the whole list built from the sqlgrPers parts, with a WHERE
        ' only when sqlgrPersWhere has text.
        If sqlFilter = "" Then
            If Len(sqlgrPersWhere) = 0 Then
                rsTemp = dbDao.OpenRecordset("SELECT " & sqlgrPersSelect & " FROM " & sqlgrPersFrom & "  ORDER BY " & sqlgrPersOrder)
            Else
                rsTemp = dbDao.OpenRecordset("SELECT " & sqlgrPersSelect & " FROM " & sqlgrPersFrom & " WHERE " & sqlgrPersWhere & " ORDER BY " & sqlgrPersOrder)
            End If
        Else
            ' Otherwise the first nine characters of sqlFilter are dropped, and the rest is
            ' appended after the column list, with DISTINCT added.
            rsTemp = dbDao.OpenRecordset("SELECT DISTINCT " & sqlgrPersSelect & " " & Mid(sqlFilter, 10))

        End If
    End Sub
End Class
