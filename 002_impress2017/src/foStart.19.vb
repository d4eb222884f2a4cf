' Event handlers behind the main form, covering these areas: keyword actions on the resource
' keyword list, the group flag of a resource, saved filters, mail sending, the lent-to field of a
' book, opening the import/export dialog, and previewing resource files. Edits are written into
' the current DataRowView (drvRes, drvBuch) with a fresh WriteDate, followed by the matching
' refresh routine. Form fields carry state between events. vKeyCode passes from KeyDown to
' SelectedIndexChanged, and vGotFocus passes from GotFocus to LostFocus.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Security.Permissions
Imports System.Runtime.InteropServices
Imports System.IO

Partial Public Class foStart
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' SelectedItems(0) throws when no keyword is selected, and the catch turns that into a hint to
    ''' click one.
    ''' </summary>
    Private Sub conResliStwUmbenennen_Click(sender As Object, e As EventArgs) Handles conResliStwUmbenennen.Click
        Try
            Call StwUmbenennen("Stw", liResStw.SelectedItems(0))
        Catch ex As Exception
            ' This is the German runtime text for an index outside the array bounds; any other
            ' error is shown with its own message.
            If ex.Message = "Der Index war außerhalb des Arraybereichs." Then
                MessageBox.Show("Bitte wählen Sie mit Mausklick das Stichwort aus, welches Sie umbenennen wollen.", "Fehler beim Umbenennen des Stichwortes", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            End If
        End Try
    End Sub

    Private Sub conResliStwDelAll_Click(sender As Object, e As EventArgs) Handles conResliStwDelAll.Click
        Try
            ' The confirmation text and the deletion both use coStw.Text as it stands after these
            ' two steps.
            Call liResStw_MouseDoubleClick(Me, Nothing)
            ' SendWait sends Enter to the focused control and waits until it is processed, before
            ' the question below appears.
            SendKeys.SendWait("{ENTER}")
            ' The default button is No, so an accidental Enter does not delete.
            If MessageBox.Show("Vorsicht: Sie löschen das Stichwort <" & coStw.Text & "> aus allen zugeordneten Ressourcen, Personen und Büchern. Dieser Vorgang kann nicht rückgängig gemacht werden. Wollen Sie das Stichwort wirklich löschen?", "Löschen des Stichwortes <" & coStw.Text & "<", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                Call DelStichwortAll(coStw.Text)
                ' The keyword may sit on resources, books or persons, so all three grids are
                ' refilled and their detail fields cleared.
                Call grResFill(False)       'ListBox aktuallisieren
                Call ResetResFelder()       'Objektviewer leeren
                Call grBuchFill(False)       'ListBox aktuallisieren
                Call ResetPersFelder()       'Objektviewer leeren
                Call grPersFill(False)       'ListBox aktuallisieren
                Call ResetBuchFelder()       'Objektviewer leeren
            End If
        Catch ex As Exception
            If ex.Message = "Der Index war außerhalb des Arraybereichs." Then
                MessageBox.Show("Bitte wählen Sie mit Mausklick das Stichwort aus, welches Sie löschen wollen.", "Fehler beim Löschen des Stichwortes", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            End If
        End Try
    End Sub

    Private Sub conResliStwDelRes_Click(sender As Object, e As EventArgs) Handles conResliStwDelRes.Click
        Call liResStwDel()
    End Sub

    ''' <summary>
    ''' EndEdit commits the row before ResChangeFields and grRes_ClickAction run, so both see the
    ''' new flag and date.
    ''' </summary>
    Private Sub chResGruppe_Click(sender As Object, e As EventArgs) Handles chResGruppe.Click
        drvRes.BeginEdit()
        drvRes("GrPersAnbinden") = chResGruppe.Checked
        drvRes("WriteDate") = Now  'Das Schreibdatum wird nachgeführt.
        drvRes.EndEdit()
        Call ResChangeFields()
        Call grRes_ClickAction()
    End Sub

#Region "Filter"

    Private Sub coFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles coFilter.SelectedIndexChanged
        Try
            ' 38/40 are Up/Down, 33/34 PageUp/PageDown, as stored by coFilter_KeyDown. A selection
            ' change caused by these keys is skipped once and the flag cleared, so browsing the
            ' list does not run a filter.
            If vKeyCode = 38 Or vKeyCode = 40 Or vKeyCode = 34 Or vKeyCode = 33 Then
                vKeyCode = 0 'Stoppt, wenn mit der Pfeiltaste verändert resp. gewechselt wird
                Exit Sub
            End If
            ' "System.Data.DataRowView" is the text a DataRowView item gives when no member of it
            ' is shown. Because And evaluates every test, a Nothing SelectedValue throws here.
            If coFilter.SelectedIndex >= 0 And vCancelSub = False And (coFilter.Text <> "Filter wählen" And coFilter.Text <> "System.Data.DataRowView" And coFilter.SelectedValue.ToString <> "System.Data.DataRowView") Then
                Call coFilterSub()
            End If
        Catch ex As Exception
            ' Only a null-reference message gets a note; other errors are dropped silently.
            If ex.Message = "Der Objektverweis wurde nicht auf eine Objektinstanz festgelegt." Then
                MessageBox.Show("Versuchen Sie weiter zu arbeiten. Wenn der Fehler häufig an derselben Stelle auftritt, können Sie gerne eine Rückmeldung an info@beispiel.example schreiben. Am besten gleich mit einem Screenshot. Danke.", "Unbekannter Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        End Try
    End Sub

    Private Sub coFilter_KeyDown(sender As Object, e As KeyEventArgs) Handles coFilter.KeyDown
        ' In the editable style the list stays closed while typing.
        If coFilter.DropDownStyle = ComboBoxStyle.DropDown Then coFilter.DroppedDown = False 'Kein Dropdown bei normaler Combobox
        If e.KeyCode = 38 Or e.KeyCode = 40 Or e.KeyCode = Keys.Next Or e.KeyCode = Keys.Prior Then vKeyCode = e.KeyValue 'Um zu sehen ob die Pfeiltasten gedrückt werden.
        ' Enter without Ctrl applies a typed filter name. Any such Enter is suppressed, even with
        ' empty text.
        If (e.KeyCode = Keys.Enter And e.Control = False) Then
            If coFilter.Text <> "Filter wählen" And coFilter.Text <> "" Then
                Call coFilterSub()
                coFilter.SelectAll()
            End If
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the database on each call and looks the name up among the filters of the current main
    ''' tab (optTabMain). Quotes are doubled for the SQL literal, e.g. O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Sub coFilterSub()
        dbDao = dbEn.OpenDatabase(vdbPath) 'Datenbankverbindung aufbauen
        rsTemp = dbDao.OpenRecordset("SELECT * FROM Filter WHERE FilterArt = '" & Replace(optTabMain, "'", "''") & "' ORDER BY FilterName")
        Dim vName1 As String = Nothing
        Dim vName2 As String = Nothing
        With rsTemp
            .FindFirst("FilterName = '" & Replace(coFilter.Text, "'", "''") & "'") 'gefunden?
            ' With no match nothing is changed. With an optTabMain other than Res, Buch or Pers,
            ' no grid is filled, but the mail button is still enabled.
            If Not .NoMatch Then
                ' The stored SQL goes into the shared sqlFilter field before the fill is called
                ' with True.
                sqlFilter = .Fields("FilterSQL").Value 'Ja, dann sqlFilter aufbauen.
                Select Case optTabMain
                    Case "Res" : Call grResFill(True)
                    Case "Buch" : Call grBuchFill(True)
                    Case "Pers" : Call grPersFill(True)
                End Select
                btPersMail.Enabled = True
            End If
            .Close()
        End With
        ' Cleared here as well, so a leftover arrow key cannot block the next list selection.
        vKeyCode = 0
    End Sub

    Private Sub mnBeaFilter_Click(sender As Object, e As EventArgs) Handles mnBeaFilter.Click
        foFilter.ShowDialog()
    End Sub

#End Region

#Region "PersMail"

    Private Sub conPersMail_bcc_Click(sender As Object, e As EventArgs) Handles conPersMail_bcc.Click
        Call SendMail("bcc")
    End Sub

    Private Sub conPersMail_to_Click(sender As Object, e As EventArgs) Handles conPersMail_to.Click
        Call SendMail("to")
    End Sub

    ''' <summary>
    ''' Only a left click with Ctrl held sends as bcc; every other click sends as to.
    ''' </summary>
    Private Sub btPersMail_MouseClick(sender As Object, e As MouseEventArgs) Handles btPersMail.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left And My.Computer.Keyboard.CtrlKeyDown = True Then
            Call SendMail("bcc")
        Else
            Call SendMail("to")
        End If
    End Sub

#End Region

#Region "coBuchGeliehen"

    Private Sub coBuchGeliehen_GotFocus(sender As Object, e As EventArgs) Handles coBuchGeliehen.GotFocus
        ' Saved so LostFocus writes only when the text really changed.
        vGotFocus = coBuchGeliehen.Text
        coBuchGeliehen.SelectAll()
    End Sub

    Private Sub coBuchGeliehen_LostFocus(sender As Object, e As EventArgs) Handles coBuchGeliehen.LostFocus
        ' When vNeuRB is set nothing is written. Leaving the field unchanged does not touch
        ' WriteDate.
        If vNeuRB = False Then
            If vGotFocus <> coBuchGeliehen.Text Then
                'Im Dataview dem Feld den Wert zuweisen
                drvBuch.BeginEdit()
                drvBuch("AusgeliehenPerson") = coBuchGeliehen.Text
                drvBuch("WriteDate") = Now  'Das Schreibdatum wird nachgeführt.
                drvBuch.EndEdit()
                Call BuchChangeFields()
            End If
        End If
    End Sub

#End Region

#Region "Import/Export"


    Private Sub mnExExOutlook_Click(sender As Object, e As EventArgs) Handles mnExExOutlook.Click
        ' Mono makes the dialog's tabs anew at each opening and leaves the page shown before on top
        ' of one chosen while they are gone; chosen on standing tabs, that page is hidden.
        Dim vTabs As IntPtr = foImportExport.tabImportExport.Handle
        foImportExport.tabImportExport.SelectTab(1)
        ' Choosing the tab in code is no click on it, which lists the saved categories.
        foImportExport.tabImportExport_Click(Nothing, Nothing)
        ' ShowDialog blocks until the dialog closes.
        foImportExport.ShowDialog()
    End Sub

    Private Sub mnExImExcel_Click(sender As Object, e As EventArgs) Handles mnExImExcel.Click
        ' The first tab, with no click call, so no category list is loaded.
        foImportExport.tabImportExport.SelectTab(0)
        foImportExport.ShowDialog()
    End Sub

#End Region

#Region "DateiWindows"

    Private Sub liResDateiPfad_MouseClick(sender As Object, e As MouseEventArgs) Handles liResDateiPfad.MouseClick
        Try
            ' Folder column plus file name, joined without a separator, e.g. "C:\Docs\" & "a.png".
            ' The folder text must therefore end with a backslash.
            Dim vDateiPfad As String = liResDateiPfad.SelectedItems(0).SubItems(1).Text & liResDateiPfad.SelectedItems(0).Text
            ' The browser is hidden first. For other extensions it stays hidden and the picture
            ' box keeps its last image.
            ResWebBrowser.Visible = False
            If File.Exists(vDateiPfad) Then
                ' The comparison is case-insensitive through LCase, so ".PNG" also matches.
                If LCase(Path.GetExtension(vDateiPfad)) = ".jpg" Or LCase(Path.GetExtension(vDateiPfad)) = ".png" Or LCase(Path.GetExtension(vDateiPfad)) = ".gif" Or LCase(Path.GetExtension(vDateiPfad)) = ".jpeg" Or LCase(Path.GetExtension(vDateiPfad)) = ".bmp" Then
                    picResBox.Visible = True
                    Using Streamer As New FileStream(vDateiPfad, FileMode.Open, FileAccess.Read)
                        ' The bitmap is read through a read-only FileStream.
                        picResBox.Image = New System.Drawing.Bitmap(Streamer)
                    End Using
                    picResBox.ImageLocation = vDateiPfad
                    ' vResImage keeps the path of the image now shown.
                    vResImage = vDateiPfad
                ElseIf UCase(Path.GetExtension(vDateiPfad)) = ".PDF" Then
                    ResWebBrowser.Visible = True
                    picResBox.Visible = False
                    ' "#zoom=50" is the PDF open parameter that asks the viewer to show the file
                    ' at 50 %.
                    vDateiPfad = vDateiPfad & "#zoom=50"
                    ResWebBrowser.Navigate(vDateiPfad)
                End If
            Else
                'Datei nicht gefunden
            End If

        Catch ex As Exception
            ' This German message comes from SelectedItems(0) with nothing selected and is not
            ' reported again. Any other error asks the user to reselect the resource.
            If ex.Message <> "InvalidArgument=Value mit dem Wert 0 ist für index ungültig." & vbNewLine & "Parametername: index" Then 'Wird nicht als Fehler gemeldt, da es bereits gemeldet wurde'
                MessageBox.Show("Bitte wählen Sie die Ressource in der Tabelle oben nochmals aus und versuchen Sie es nochmals.", "Fehler beim bei der Auswahl der Datei", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        End Try
    End Sub

    Private Sub liResDateiPfad_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles liResDateiPfad.MouseDoubleClick
        ' A double-click hands the file to FileOpenSeek for the resource tab.
        FileOpenSeek("Res")
    End Sub

#End Region

End Class
