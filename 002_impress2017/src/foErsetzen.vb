''' <summary>
''' Runs a search-and-replace on one field of the Access table chosen by the shared optTabMain
''' value. On load it maps that value to a table name, opens the database through DAO and fills the
''' field list with the table's column names. The replace button rejects inputs that still show
''' their prompt text, asks for confirmation, then passes table, field, search and replacement text
''' to ReplaceSql and reports the count it returns. Afterwards the matching grid fill routine
''' refreshes the main view.
''' </summary>
Public Class foErsetzen

    ''' <summary>
    ''' Holds the count returned by ReplaceSql for the success message.
    ''' </summary>
    Private x As Long
    ''' <summary>
    ''' Set on load and reused on every replace click; it stays unset if optTabMain matches none of
    ''' the three cases.
    ''' </summary>
    Dim vTabelle As String

    Private Sub foErsetzen_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim iR As Int32 = 0
        Dim [iF] As Int32 = 0

        coFelder.Items.Clear()
        Select Case optTabMain
            Case "Res"
                vTabelle = "Ressourcen"
            Case "Buch"
                vTabelle = "Bücher"
            Case "Pers"
                vTabelle = "Personen"
        End Select
        dbDao = dbEn.OpenDatabase(vdbPath, Nothing, False)
        ' The column names listed here become the field argument passed to ReplaceSql.
        For Each rsCol As Microsoft.Office.Interop.Access.Dao.Field In dbDao.TableDefs(vTabelle).Fields
            coFelder.Items.Add(rsCol.Name)
        Next
        coFelder.Text = "Datenfeld auswählen"
    End Sub


    Private Sub btErsetzen_Click(sender As Object, e As EventArgs) Handles btErsetzen.Click

        ' An input counts as unfilled while it still shows its prompt text.
        If coFelder.Text = "Datenfeld auswählen" Or teReplace.Text = "Ersatzbegriff eingeben" Or teSeek.Text = "Suchbegriff eingeben" Then
            MessageBox.Show("Bitte füllen Sie zuerst alle Felder aus." & zs & "Erst dann lässt sich ein Begriff ersetzen.", "Fehler in Suchen / Ersetzen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            coFelder.Focus()
            coFelder.SelectAll()
        Else
            If MessageBox.Show("Möchten Sie die Änderung speichern? Die Änderung" & zs & "wirkt sich auf alle Datensätze mit dem Begriff <" & teSeek.Text & "> aus.", "Suchen / Ersetzen durchführen?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                ' Declining restores both prompts, so the next click is rejected until they are
                ' filled again.
                teSeek.Text = "Suchbegriff eingeben"
                teReplace.Text = "Ersatzbegriff eingeben"
            Else
                x = ReplaceSql(vTabelle, coFelder.Text, teSeek.Text, teReplace.Text, "", 0)
                MessageBox.Show(x & " Einträge" & " im Feld " & coFelder.Text & " wurden" & zs & "von '" & teSeek.Text & "' zu '" & teReplace.Text & "' gewechselt.", "Suchen und Ersetzen erfolgreich", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' This refresh runs after either answer, so the grid reloads even when nothing was
            ' replaced.
            Select Case optTabMain
                Case "Res"
                    grResFill(False)
                Case "Buch"
                    grBuchFill(False)
                Case "Pers"
                    grPersFill(False)
            End Select
        End If

    End Sub

    Private Sub btEnd_Click(sender As Object, e As EventArgs) Handles btEnd.Click
        Me.Close()
    End Sub

    Private Sub foErsetzen_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        'Escape key closes form
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

End Class
