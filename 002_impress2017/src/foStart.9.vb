' Handles keyboard and mouse events for the resource area of the main form. Enter in the keyword,
' library and resource combo boxes runs a lookup, and Ctrl+Enter passes the combo text to the
' full-text filter instead. The keyword lookup writes FROM/WHERE/ORDER fragments for the resource,
' person and book grids into shared form fields and refills the grids, and SetTabellen then picks
' the visible tab by which grids received rows. Resource-grid column widths are saved to the
' options table only after a mouse press has set vMausStatus. Other handlers save a clipboard
' image into the configured picture folder and remove a keyword link from the current resource.
Imports System.Reflection
Imports Microsoft.Office.Interop.Access

Partial Public Class foStart
    Inherits System.Windows.Forms.Form


#Region "Fenster"

#Region "grRes"

    ''' <summary>
    ''' Closes an open drop-down while typing and records navigation keys in vKeyCode. Unlike coStw
    ''' and coBib, this handler records PageUp/PageDown but not Enter. Ctrl+Enter stores the combo's
    ''' name and instance in vCoVollTextFilter/vComboBox before calling coVollTextFilter. Plain
    ''' Enter runs coResBibSub and then selects the text, so the next typed entry overwrites it.
    ''' </summary>
    Private Sub coResBib_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles coResBib.KeyDown
        If coResBib.DropDownStyle = ComboBoxStyle.DropDown Then coResBib.DroppedDown = False
        If e.KeyCode = Keys.Up _
            Or e.KeyCode = Keys.Down _
            Or e.KeyCode = Keys.Next _
            Or e.KeyCode = Keys.Prior _
            Then
            vKeyCode = e.KeyValue
        End If
        If e.KeyCode = Keys.Enter And e.Control Then
            vCoVollTextFilter = "coResBib"
            vComboBox = CType(sender, ComboBox)
            coVollTextFilter(sender, coResBib.Text)

            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.Enter And Not e.Control Then

            coResBibSub()

            coResBib.SelectAll()
            e.SuppressKeyPress = True

        End If
    End Sub


    ''' <summary>
    ''' Follows the same pattern as coResBib_KeyDown. Plain Enter here runs the keyword lookup in
    ''' coStwSub, which resets vKeyCode to 0 afterwards.
    ''' </summary>
    Private Sub coStw_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles coStw.KeyDown
        If coStw.DropDownStyle = ComboBoxStyle.DropDown Then coStw.DroppedDown = False
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            vKeyCode = e.KeyValue
        End If
        If e.KeyCode = Keys.Enter And e.Control Then
            vCoVollTextFilter = "coStw"
            vComboBox = CType(sender, ComboBox)
            coVollTextFilter(sender, coStw.Text)
            e.SuppressKeyPress = True ' Tastenanschlag hat sonst ein unerwünschtes 'Ereignis' zur Folge
        ElseIf e.KeyCode = Keys.Enter And Not e.Control Then
            coStwSub()

            e.SuppressKeyPress = True
        End If
    End Sub


    ''' <summary>
    ''' Runs only when a list item is selected. SelectedValue holds the keyword id, and an id of 0
    ''' leaves every query fragment unchanged. For example, id 42 gives the resource filter
    ''' "(Ressourcen.ResId=StwResVerw.ResId And StwResVerw.StwId = 42) AND (Erledigt=...)", and the
    ''' person and book filters join their own link tables on the same id.
    ''' </summary>
    Private Sub coStwSub()
        'also aus coStw_KeyDown
        coStw.DroppedDown = False
        If coStw.SelectedIndex >= 0 Then
            vStwId = CInt(coStw.SelectedValue.ToString)

            If vStwId <> 0 Then
#Region "Suchen mit geöffneter Verbindung"
                ' Clears earlier filter text before the keyword-based fragments are set.
                sqlFilter = ""

                sqlgrResFrom = "Ressourcen, StwResVerw"
                sqlgrResWhere = "(Ressourcen.ResId=StwResVerw.ResId And StwResVerw.StwId = " & vStwId & ")" _
                                     & " AND (Erledigt=" & optResErledigt & ")"

                sqlgrPersFrom = "Personen, PersStwVerw"
                sqlgrPersWhere = "Personen.PersId=PersStwVerw.PersId And PersStwVerw.StwId = " & vStwId
                ' With saved person sorting on, the keyword's GruppeText column becomes the person
                ' ORDER BY, and a null value falls back to optImpAnzeigeName. If the id is not
                ' found in Stichworte, sqlgrPersOrder keeps its previous value.
                If optPersSortSave = True Then
                    ' Index and Seek need a table-type recordset, so a separate DAO connection is
                    ' opened here and closed again after the lookup.
                    dbDao = dbEn.OpenDatabase(vdbPath, Nothing, False, Missing.Value)
                    rsTemp = dbDao.OpenRecordset("Stichworte", Dao.RecordsetTypeEnum.dbOpenTable, Missing.Value, Missing.Value)

                    With rsTemp
                        .Index = "StwId"

                        ' Seeks on the StwId index with the single key value; every unused key
                        ' slot is passed as Missing.Value.
                        .Seek("=", vStwId, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value)

                        If .NoMatch = False Then
                            If IsDBNull(.Fields("GruppeText").Value) = False Then
                                sqlgrPersOrder = .Fields("GruppeText").Value
                            Else
                                sqlgrPersOrder = optImpAnzeigeName
                            End If
                        End If

                    End With
                    rsTemp.Close()
                    dbDao.Close()
                Else
                    sqlgrPersOrder = optImpAnzeigeName
                End If


                sqlgrBuchFrom = "Bücher, StwBuchVerw"
                sqlgrBuchWhere = "Bücher.BuchId=StwBuchVerw.BuchId And StwBuchVerw.StwId = " & vStwId
                sqlgrBuchOrder = "Titel"

                ' The order matters. The fragments must be set before the grids are filled, and
                ' SetTabellen reads the row counts the fill produced.
                grFill_optTabMain()

                ' Im TextPanel das entsprechende Tabulator-Register anzeigen.
                SetTabellen()

                ' Fehlende Persdaten eintragen
                CheckFehlendeStw()

                ' A keyword whose text contains "(gr)" is shown as a group. For example, "Team
                ' (gr)" with id 7 shows "(Gruppen-Nummer: 7)"; any other keyword clears the status
                ' text.
                If InStr(coStw.Text, "(gr)") > 0 Then
                    statGrNr.Text = "(Gruppen-Nummer: " & vStwId & ")"
                Else
                    statGrNr.Text = ""

                End If
            End If

#End Region
        End If


        ' Resets the shared key code so the next lookup starts without a remembered key.
        vKeyCode = 0
    End Sub

    ''' <summary>
    ''' When exactly one grid has rows, switches to that tab (0 resources, 1 books, 2 persons),
    ''' disables and resets the other two panels, and fills that tab's combos unless its vXSetCombo
    ''' flag is already set. When several grids or none have rows, the only change is that the
    ''' person tab falls back to the resource tab while btGrBibChange is unchecked.
    ''' </summary>
    Private Sub SetTabellen()

        If grRes.RowCount > 0 And grBuch.RowCount = 0 And grPers.RowCount = 0 Then
            optTabMain = "Res"
            tabMain.SelectTab(0)
            PanelBuch.Enabled = False
            ResetBuchFelder()
            PanelPers.Enabled = False
            ResetPersFelder()
            If vResSetCombo = False Then SetComboRes(True, False, False, False, False, False, False)
        ElseIf grBuch.RowCount > 0 And grRes.RowCount = 0 And grPers.RowCount = 0 Then
            optTabMain = "Buch"
            tabMain.SelectTab(1)
            panelRes.Enabled = False
            ResetResFelder()
            PanelPers.Enabled = False
            ResetPersFelder()
            If vBuchSetCombo = False Then SetComboBuch(True, False, False, False, False, False, False, False, False)
        ElseIf grPers.RowCount > 0 And grRes.RowCount = 0 And grBuch.RowCount = 0 Then
            optTabMain = "Pers"
            tabMain.SelectTab(2)
            PanelBuch.Enabled = False
            ResetBuchFelder()
            panelRes.Enabled = False
            ResetResFelder()
            If vPersSetCombo = False Then SetComboPers(True, True)
        ElseIf optTabMain = "Pers" And btGrBibChange.Checked = False Then
            optTabMain = "Res"
            tabMain.SelectTab(0)
        End If

        ' Reloads the filter list for the final optTabMain, so the filters shown always belong to
        ' the selected tab.
        SetComboFilter(coFilter, "SELECT * FROM Filter WHERE FilterArt = '" & optTabMain & "'  ORDER BY FilterName")
    End Sub

    ''' <summary>
    ''' Works like coStw_KeyDown but for the library combo; plain Enter runs coBibSub.
    ''' </summary>
    Private Sub coBib_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles coBib.KeyDown
        If coBib.DropDownStyle = ComboBoxStyle.DropDown Then coBib.DroppedDown = False
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            vKeyCode = e.KeyValue
        End If
        If e.KeyCode = Keys.Enter And e.Control Then
            vCoVollTextFilter = "coBib"
            vComboBox = CType(sender, ComboBox)
            coVollTextFilter(sender, coBib.Text)
            e.SuppressKeyPress = True ' Tastenanschlag hat sonst ein unerwünschtes 'Ereignis' zur Folge
        ElseIf e.KeyCode = Keys.Enter And Not e.Control Then
            coBibSub()

            e.SuppressKeyPress = True
        End If
    End Sub


    ''' <summary>
    ''' ColumnWidthChanged also fires for widths set by code. The vMausStatus gate keeps only drags
    ''' that began with a mouse press in the grid. The header text becomes part of the column name,
    ''' so a header "Titel" resized to 120 writes grResTitelSpalte = 120 for the current rDbName.
    ''' Single quotes in rDbName are doubled.
    ''' </summary>
    Private Sub grRes_ColumnWidthChanged(sender As Object, e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles grRes.ColumnWidthChanged
        ' Abspeichern der Spaltenbreiten, sofern geändert.

        If vMausStatus = True Then

            Dim vSpaltenName As String = e.Column.HeaderText
            Dim vSpaltenBreite As Integer = e.Column.Width

            dbSysDao = dbEn.OpenDatabase(vdbSysPath, Nothing, False, Missing.Value)
            '                                          ################# Write ##################

            dbSysDao.Execute("UPDATE Optionen SET grRes" & vSpaltenName & "Spalte = " & vSpaltenBreite & " WHERE rDbName = '" & Replace(rDbName, "'", "''") & "'", Missing.Value)

            '                                          ##########################################
            dbSysDao.Close()
            ' Reopens the shared system connection after the write, because SaveImage uses
            ' dbSysDao without opening it.
            dbSysDao = dbEn.OpenDatabase(vdbSysPath, Nothing, False, Missing.Value)

            ' Resets the flag so the next width change needs another mouse press.
            vMausStatus = False
        End If
    End Sub

    Private Sub grRes_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles grRes.MouseDown
        ' mit 'vMausStatus registrieren, ob die maus verwendet wurde, um ein spalte 'BreiteChanged' auszulösen.
        vMausStatus = True
    End Sub

#End Region

    ''' <summary>
    ''' Walks the context-menu items and takes the text of the first item in the Selected state,
    ''' stopping at that match.
    ''' </summary>
    Private Sub ConMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConResgrRes.Click
        ' Herausfinden welcher Menu-Punkt angeklickt wurde.
        ' es wird direkt auf das selektierte Item zugegriffen.

        Dim itemName As String = ""
        ' declare an item to store the selected item
        Dim menuItem As ToolStripItem

        ' search the selected item
        For Each menuItem In ConResgrRes.Items
            ' is the item at that index selected or checked ?
            If menuItem.Selected Then
                ' yes --> take this one
                itemName = menuItem.Text
                ' and stop looking
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Reads the picture folder from the options row of the current database. A value shorter than
    ''' 4 characters counts as unset and ends the save with a message. The file name is folder +
    ''' separator + the first 10 characters of the resource title + "_" + ZufallsZahl() + ".jpeg",
    ''' and the person tab also uses the resource title. On other tabs nothing is saved.
    ''' </summary>
    Private Sub SaveImage(ByVal vDateiImage As Image)
        Try
            ' Clearing the field first means the Finally block closes only a recordset opened in
            ' this call.
            rsSysTemp = Nothing
            rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM Optionen WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'", Missing.Value, Missing.Value, Missing.Value)
            With rsSysTemp
                If Len(.Fields("optOrdnerBilder").Value) < 4 Then
                    MessageBox.Show("Bevor Sie ein Bild aus der Zwischenablage in impress speichern können, müssen Sie in Extra / Einstellungen / Dateifunktionen einen Ordner angeben, in welchem impress Ihre Bilder speichern kann. Dieser Prozess wird abgebrochen.", "Fehler beim Speichern der Bild-Datei", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else

                    Dim vFileName As String = .Fields("optOrdnerBilder").Value & IO.Path.DirectorySeparatorChar & Strings.Left(teResTitel.Text, 10) & "_" & ZufallsZahl() & ".jpeg"

                    ' Resources go through SaveFilesRes. Persons first get their Foto path and
                    ' WriteDate written in drvPers and PersChangeFields run, and only then is the
                    ' file saved.
                    If tabMain.SelectedTab.TabIndex = 0 Then
                        vDateiImage.Save(vFileName, System.Drawing.Imaging.ImageFormat.Jpeg)
                        picResBox.Image = vDateiImage

                        picResBox.ImageLocation = vFileName

                        picResBox.Load()
                        SaveFilesRes({vFileName})
                    ElseIf tabMain.SelectedTab.TabIndex = 2 Then

                        drvPers.BeginEdit()
                        drvPers("Foto") = vFileName
                        drvPers("WriteDate") = Now
                        drvPers.EndEdit()

                        PersChangeFields()

                        vDateiImage.Save(vFileName, System.Drawing.Imaging.ImageFormat.Jpeg)
                        picPersBox.Image = vDateiImage

                        picPersBox.ImageLocation = vFileName
                    End If

                End If
            End With
        Catch ex As Exception

            ' The branch is chosen by exact message text, so it only triggers when the runtime
            ' reports this wording for a path containing characters such as colons.
            If ex.Message = "Das angegebene Pfadformat wird nicht unterstützt." Then
                MessageBox.Show("impress verwendet die ersten 10 Zeichen aus dem Feld <Titel>. Es dürfen keine Sonderzeichen wie Doppelpunkte u.a. darin vorkommen. Entfernen Sie die Sonderzeichen und wiederholen Sie den Vorgang.", "Fehler beim Speichern der Bild-Datei", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show(ex.Message & zs & "Falls dieser Fehler häufiger auftritt, wenden Sie sich mit einem Screenshot an helpdesk.example.", "Fehler beim Speichern der Bild-Datei", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Finally
            ' Closes the options recordset whether or not saving succeeded.
            If rsSysTemp IsNot Nothing Then rsSysTemp.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Stores the last cell entered in either grid in the shared mouseLocation.
    ''' </summary>
    Private Sub grRes_CellMouseEnter(ByVal sender As Object, ByVal location As DataGridViewCellEventArgs) Handles grRes.CellMouseEnter, grBuch.CellMouseEnter
        mouseLocation = location
    End Sub

    ''' <summary>
    ''' Only a left click with both Ctrl and Shift held removes the keyword, so an ordinary click
    ''' only selects.
    ''' </summary>
    Private Sub liResStw_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles liResStw.MouseClick
        ' Delete Punkt aus dem Kontext-Menu
        If e.Button = Windows.Forms.MouseButtons.Left And My.Computer.Keyboard.ShiftKeyDown = True And My.Computer.Keyboard.CtrlKeyDown = True Then

            liResStwDel()
        End If
    End Sub

    ''' <summary>
    ''' Looks up the keyword id by its text through the Stichwort index, deletes the link row for
    ''' vResGridId, and reloads the list. The local vStwId hides the form-level field used by
    ''' coStwSub. If the text is not found, the id stays 0 and the delete targets StwId 0.
    ''' </summary>
    Private Sub liResStwDel()
        ' Delete Punkt aus dem Kontext-Menu
        ' Sub wird gemeinsam auch in Contextmenustrip 1 ConResgrRes_Opening verwendet.

        Try

            Dim vStw As String = liResStw.SelectedItems(0)
            Dim vStwId As Long = 0

            dbDao = dbEn.OpenDatabase(vdbPath, Nothing, False, Missing.Value)

            rsSysTemp = dbDao.OpenRecordset("Stichworte", Dao.RecordsetTypeEnum.dbOpenTable, Missing.Value, Missing.Value)

            With rsSysTemp
                .Index = "Stichwort"

                .Seek("=", vStw, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value)
                If .NoMatch = False Then
                    vStwId = .Fields("StwId").Value
                End If
            End With

            dbDao.Execute("DELETE FROM StwResVerw WHERE StwId = " & vStwId & " AND ResId = " & vResGridId, Missing.Value)

            ' Rebuilds the list from the remaining links, sorted by keyword text.
            rsTemp = dbDao.OpenRecordset("SELECT Stichwort, Stichworte.StwId FROM Stichworte,StwResVerw WHERE Stichworte.StwId=StwResVerw.StwId And StwResVerw.ResId = " & vResGridId & " ORDER BY Stichwort", Missing.Value, Missing.Value, Missing.Value)
            With liResStw
                .Items.Clear()
                While rsTemp.EOF = False
                    liResStw.Items.Add(rsTemp.Fields("Stichwort").Value)
                    rsTemp.MoveNext()
                End While
            End With

            rsSysTemp.Close()
            dbDao.Close()

        Catch ex As Exception
            ' With nothing selected, SelectedItems(0) throws an index error. This exact message is
            ' turned into a prompt to select the keyword; any other error is shown as is.
            If ex.Message = "Der Index war außerhalb des Arraybereichs." Then
                MessageBox.Show(
                    "Bitte wählen Sie exakt das Stichwort aus, welches Sie löschen wollen.",
                    "Fehler beim Löschen des Stichwortes",
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Warning)
            Else
                MsgBox(ex.Message, vbExclamation, Me.Text)
            End If
        End Try

    End Sub

#End Region

End Class
