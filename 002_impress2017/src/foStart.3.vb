' Main-form logic that opens an Access database and lets the user filter the resource, book and
' person grids. On load it restores the window size from stored settings, clamps it to minimums
' and to the screen, and finds two required Access files in the user's application-data folder,
' ending the program if either is missing. If the FileOpen settings ask for it, the last database
' is reopened through OpenDB. OpenDB points the shared connection at the file and keeps it open
' only while settings, combos and counts are refreshed; vCancelSub holds off the combo handlers
' during that refresh. The coRes choice goes through coResSub, which sets the shared sqlgr
' From/Where/Order strings and refills the grids, while key, focus and placeholder checks stop it
' firing on arrow browsing, unchanged text or programmatic fills.
Partial Public Class foStart
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Upper bounds 9 and 1 give 10 rows of 2 strings each.
    ''' </summary>
    Private rFileList(9, 1) As String
    ''' <summary>
    ''' OpenDB sets this before the connection opens and leaves it True after closing the connection
    ''' again, so it marks that a database was chosen rather than that dbConn is open.
    ''' </summary>
    Private vdbOpen As Boolean = False    'zeigt, ob eine Datenbank geöffned ist
    Private vResInternetLinkNeu As Boolean = False
    Private vResVersionNeu As Boolean = False
    Public appData As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\impress2017"

    Public Sub New()
        InitializeComponent()
        ' Mono sizes a toolbar text box to its text; the minimum keeps the designed 280 px.
        teRes.TextBox.MinimumSize = New Size(280, 0)
    End Sub

    ''' <summary>
    ''' Any open connection is closed first so the connection string is only replaced while closed;
    ''' OpenDB also leaves dbConn closed when it returns.
    ''' </summary>
    Sub OpenDB(ByVal vdbPath As String)
        Me.Cursor = Cursors.WaitCursor


        If dbConn.State = ConnectionState.Open Then dbConn.Close()
        dbVersionsUpdateSys() 'updates the syst-Table if necessary
        dbConn.ConnectionString = "PROVIDER=Microsoft.ACE.OLEDB.12.0; Data Source=" & vdbPath
        vdbOpen = True


        ' SetComboMain refills the combos, which raises SelectedIndexChanged; the coRes and coStw
        ' handlers check Not vCancelSub and so ignore those programmatic changes.
        vCancelSub = True

        'Verbindung zur DB herstellen
        If dbConn.State = ConnectionState.Closed Then dbConn.Open()

        LetzteEinstellungen_DB()
        SetComboMain(True, True)
        DataCount()

        If dbConn.State = ConnectionState.Open Then dbConn.Close()


        ' Cleared only after the refresh, so from here on user selections run their searches
        ' again.
        vCancelSub = False

        'Ganzes tabMain freigeben

        tabMain.Enabled = True
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnDaEnd.Click
        ' ResetMain runs while the connection may still be open; the connection is closed only
        ' afterwards.
        ResetMain()
        If dbConn.State = ConnectionState.Open Then dbConn.Close()
        Me.Close()
    End Sub

    Private Sub foStart_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        ' GetSetting falls back to 1610 when nothing is stored; anything below 1280 is raised,
        ' e.g. a stored 1100 becomes 1280.
        Me.Width = GetSetting("impress2017", "System", "Width", 1610)
        If Me.Width < 1280 Then
            Me.Width = 1280
        End If
        Me.Height = GetSetting("impress2017", "System", "Height", 1010)
        If Me.Height < 870 Then
            Me.Height = 870
        End If
        ' The stored value is the integer form of FormWindowState, so the default 0 means Normal.
        Me.WindowState = GetSetting("impress2017", "System", "WindowsState", 0)

        ' Example with a 1366x768 working area: height 1010 shrinks to 768; width 1366 is not
        ' below 1280, but the height 768 is below 870, so the form is maximized.
        Dim tempRec As Rectangle = Screen.PrimaryScreen.WorkingArea
        If tempRec.Height < Me.Height Then
            Me.Height = tempRec.Height
        End If
        If tempRec.Width < 1280 Then
            Me.Width = tempRec.Width
            Me.WindowState = FormWindowState.Maximized
        End If
        If tempRec.Height < 870 Then
            Me.Height = tempRec.Height
            Me.WindowState = FormWindowState.Maximized
        End If
        ' From here on appData points to the pelvoza subfolder, not the value set when the field
        ' was initialised.
        appData = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\pelvoza\impress2017"

        ' End stops the whole program at once, so nothing after this runs without the system
        ' database.
        If System.IO.File.Exists(appData & "\impress2017Sys.accdb") Then
            vdbSysPath = appData & "\impress2017Sys.accdb"
        Else
            MessageBox.Show("In Benutzerordner von impress fehlt die Datei >impress2017Sys.accdb<. Bitte installieren Sie impress neu.", "Schwerwiegender Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End
        End If
        ' Opened with ReadOnly False because coResSub later runs UPDATE statements on this
        ' database.
        dbSysDao = dbEn.OpenDatabase(vdbSysPath, Nothing, False)
        ' Fields are read from the current record of FileOpen; rsSysTemp keeps this recordset
        ' until coResSub reassigns it.
        rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM FileOpen")
        mnDaLetzteDB.Checked = rsSysTemp.Fields("LetzteDatenbankJaNein").Value
        vLöschWarnung = rsSysTemp.Fields("LöschWarnung").Value

        If System.IO.File.Exists(appData & "\impressPlzChDA.accdb") Then
            vdbOrtPath = appData & "\impressPlzChDA.accdb"
        Else
            MessageBox.Show("In Benutzerordner von impress fehlt die Datei >impressPlzChDA.accdb<. Bitte installieren Sie impress neu.", "Schwerwiegender Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End
        End If

        dbOrt = dbEn.OpenDatabase(vdbOrtPath, Nothing, False)

        If rsSysTemp.Fields("LetzteDatenbankJaNein").Value = True Then  'z.Zt. noch nicht aktuell, value wird noch nicht updated
            'Hat rsSysTemp.Fields("LetzteDatenbank").Value beim Ausschalten noch keinen Wert ergibt value einen Fehlerwert und der Datentyp ist nicht >Variant<.
            If IsDBNull(rsSysTemp.Fields("LetzteDatenbank").Value) Then
                'außerdem ist Nothing oder '' nicht möglich. sie wird deshalb nicht als Wert sondern als DBNull erkannt
                vdbPath = ""
            Else
                ' A DBNull value leaves vdbPath empty, File.Exists returns False for it, and the
                ' missing-file message then shows an empty name.
                vdbPath = rsSysTemp.Fields("LetzteDatenbank").Value
            End If

            If System.IO.File.Exists(vdbPath) Then

                'vdbpath       = C:\DatenGenerell\eigene Dateien\visual studio\Impress\database\2016\Test Impress 2016.zzSystem.accdb
                'Integer zum Aufrennen bei "\", InStr ergibt die Nummer des Zeichens, in diesem Fall die Anzahl abzuschneidender Buchstaben
                Dim vDbArray() As String = Tokenizer(vdbPath, "\")
                ' Keeps all but the last 6 characters of the last element from Tokenizer, dropping
                ' ".accdb"; e.g. "Kunden.accdb" gives rDbName "Im_Kunden". coResSub uses rDbName
                ' as the rdbName key of the Optionen table.
                rDbName = "Im_" & Strings.Left(vDbArray(UBound(vDbArray)), Len(vDbArray(UBound(vDbArray))) - 6)
                ' The title shows the text after the last backslash, e.g. "C:\Daten\Kunden.accdb"
                ' gives "impress 2022 // Kunden.accdb".
                Me.Text = "impress 2022 // " & Mid(vdbPath, InStrRev(vdbPath, "\") + 1)
                OpenDB(vdbPath)
            Else
                MessageBox.Show("impress kann die zuletzt geöffnete Datei <" & vdbPath & "> nicht finden. Wählen Sie eine andere Datenbank aus.", "Fehlende Datei", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

        Me.PerformLayout()

        tabRes.BackColor = Color.WhiteSmoke
        tabBuch.BackColor = Color.WhiteSmoke

        FileListOpen(False)
        picResBox.AllowDrop = True
        liResDateiPfad.AllowDrop = True

        tabMain.BackColor = Color.Transparent
        tabMain.BackColor = Color.WhiteSmoke
        Me.Show()

    End Sub

    ''' <summary>
    ''' An Up or Down press stored by coRes_KeyDown swallows exactly one selection change and resets
    ''' vKeyCode, so browsing the list with arrows runs no search. "System.Data.DataRowView" is what
    ''' a bound DataRowView item shows as text before its display member applies.
    ''' </summary>
    Private Sub coRes_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles coRes.SelectedIndexChanged
        If vKeyCode = Keys.Up Or vKeyCode = Keys.Down Then
            vKeyCode = 0
        Else
            If coRes.SelectedIndex >= 0 And Not vCancelSub And (coRes.Text <> "Daten suchen" And coRes.Text <> "System.Data.DataRowView") Then coResSub()
        End If
    End Sub

    Private Sub coRes_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles coRes.KeyDown
        'halbqualifiziert wird hier nicht abgedeckt, da nur der aktuelle Wert gilt
        'und leer ohnehin nicht. wenn halbqualifiziert, erst alle Eintäge, dann ein Wert
        'bei Cursor auf irgendeine der beiden Tasten, Liste nach unten oder oben gehen
        If coRes.DropDownStyle = ComboBoxStyle.DropDown Then coRes.DroppedDown = False
        ' For Up and Down, KeyValue equals the numeric Keys value, so the comparison in
        ' SelectedIndexChanged matches.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then vKeyCode = e.KeyValue
        If e.KeyCode = Keys.Enter Then
            coResSub()
            ' Enter runs the search directly; SuppressKeyPress stops the key from also reaching
            ' the combo.
            e.SuppressKeyPress = True
        End If
    End Sub


    Private Sub coRes_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles coRes.GotFocus
        ' Stores the text on entry so LostFocus can tell whether anything changed.
        vGotFocus = coRes.Text
    End Sub

    Private Sub coRes_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles coRes.LostFocus
        'wird getriggered, auch wenn maus in die Combo geht und wieder rausgeht ohne etwas zu ändern
        If vGotFocus = coRes.Text Then Exit Sub
        If Not vCancelSub And coRes.Text <> "Daten suchen" And coRes.Text <> "System.Data.DataRowView" Then coResSub()
    End Sub

    ''' <summary>
    ''' Every call disables teRes and clears sqlFilter first; each case sets the From/Where/Order
    ''' strings for the grids it refills, and vStwId and vKeyCode are reset after every case.
    ''' </summary>
    Private Sub coResSub()
        teRes.Enabled = False
        sqlFilter = ""
        Select Case coRes.Text
            Case "Volltextsuche", "volltextsuche"
                teRes.Enabled = True
                teRes.Focus()
                teRes.SelectAll()

            Case "Neuste Einträge"
                ' Quotes in rDbName are doubled so the Jet literal stays valid, e.g. O'Neil
                ' becomes O''Neil.
                dbSysDao.Execute("UPDATE Optionen SET grResNewDateJaNein = True, grBuchNewDateJaNein = True,  grPersNewDateJaNein = True WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
                dbSysDao.Close()
                dbSysDao = dbEn.OpenDatabase(vdbSysPath, Nothing, False)
                rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM Optionen WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
                sqlgrResFrom = "Ressourcen"
                ' With TageNeueEinträge = 14 this gives "NewDate > DATE()-14 AND Erledigt="
                ' followed by optResErledigt; only the resource filter carries the Erledigt
                ' condition.
                sqlgrResWhere = "NewDate > DATE()-" & rsSysTemp.Fields("TageNeueEinträge").Value & " AND Erledigt=" & optResErledigt
                sqlgrResOrder = "NewDate DESC"
                sqlgrBuchFrom = "Bücher"
                sqlgrBuchWhere = "NewDate > DATE()-" & rsSysTemp.Fields("TageNeueEinträge").Value
                sqlgrBuchOrder = "NewDate DESC"
                sqlgrPersFrom = "Personen"
                sqlgrPersWhere = "NewDate > DATE()-" & rsSysTemp.Fields("TageNeueEinträge").Value
                sqlgrPersOrder = "NewDate DESC"
                grFill_optTabMain()
                rsSysTemp.Close()

            Case "Zuletzt bearbeitet"
                dbSysDao.Execute("UPDATE Optionen SET grResWriteDateJaNein = True, grBuchWriteDateJaNein = True, grPersWriteDateJaNein = True WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
                dbSysDao.Close()
                dbSysDao = dbEn.OpenDatabase(vdbSysPath, Nothing, False)
                rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM Optionen WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")

                sqlgrResFrom = "Ressourcen"
                ' Same pattern as the newest-entries case, but on WriteDate with the day count
                ' from TageLetzteEinträge.
                sqlgrResWhere = "WriteDate > DATE()-" & rsSysTemp.Fields("TageLetzteEinträge").Value & " AND Erledigt=" & optResErledigt
                sqlgrResOrder = "WriteDate DESC"
                sqlgrBuchFrom = "Bücher"
                sqlgrBuchWhere = "WriteDate > DATE()-" & rsSysTemp.Fields("TageLetzteEinträge").Value
                sqlgrBuchOrder = "WriteDate DESC"
                sqlgrPersFrom = "Personen"
                sqlgrPersWhere = "WriteDate > DATE()-" & rsSysTemp.Fields("TageLetzteEinträge").Value
                sqlgrPersOrder = "WriteDate DESC"
                grFill_optTabMain()
                rsSysTemp.Close()

            Case "Alle anzeigen"
                ' No date filter here; the sort orders come from the settings stored for this
                ' database, and the book and person Where strings are left empty.
                rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM Optionen WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
                sqlgrResFrom = "Ressourcen"
                sqlgrResWhere = "Erledigt=" & optResErledigt
                sqlgrResOrder = rsSysTemp.Fields("sqlgrResOrder").Value
                sqlgrBuchFrom = "Bücher"
                sqlgrBuchWhere = ""
                sqlgrBuchOrder = rsSysTemp.Fields("sqlgrBuchOrder").Value
                sqlgrPersFrom = "Personen"
                sqlgrPersWhere = ""
                sqlgrPersOrder = rsSysTemp.Fields("sqlgrPersOrder").Value
                grFill_optTabMain()
                rsSysTemp.Close()

            Case "Ressourcen: Pendenzen"
                sqlgrResFrom = "Ressourcen"
                sqlgrResWhere = "Dringlichkeit <> 0 AND Erledigt=" & optResErledigt
                sqlgrResOrder = "Datum ASC, Dringlichkeit ASC"
                ' Only the resource grid is refilled, so the resource tab is brought forward first
                ' when it is not active.
                If optTabMain <> "Res" Then tabMain.SelectTab(0)
                grResFill(True)

            Case "Buch: Leseliste zeitlich"
                dbSysDao.Execute("UPDATE Optionen SET grBuchGelesenJaNein = True WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
                sqlgrBuchFrom = "Bücher"
                ' Keeps books whose Gelesen text is not empty; the resource and person grids are
                ' then emptied so only the reading list is shown.
                sqlgrBuchWhere = "Gelesen <>''"
                sqlgrBuchOrder = "Gelesen DESC"
                grBuchFill(True)
                grRes.DataSource = Nothing : grRes.Refresh()
                grPers.DataSource = Nothing : grPers.Refresh()

            Case "Weitere Filterbefehle..."
                ' The text is cleared before the dialog opens so the command text does not stay in
                ' the combo.
                coRes.Text = ""
                foFilter.ShowDialog()
            ' Any other text, such as typed search text, enables teRes with a prompt;
            ' "Volltextsuche" only matches in the two spellings listed above.
            Case Else
                teRes.Enabled = True
                teRes.Text = "Suchtext eingeben"
                teRes.Focus()
                teRes.SelectAll()
        End Select


        vStwId = 0
        vKeyCode = 0

    End Sub

    Private Sub mnDaÖffnen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnDaÖffnen.Click

        Try
            With OpenFileDialog
                ' The start folder comes from the stored setting, with My Documents as the
                ' fallback.
                V_DataBaseStandardOrdner = GetSetting("impress2017", "System", "DataBaseStandardOrdner", My.Computer.FileSystem.SpecialDirectories.MyDocuments)
                .InitialDirectory = V_DataBaseStandardOrdner
                .AddExtension = True
                .CheckFileExists = True
                .CheckPathExists = True
                .DereferenceLinks = True
                .ValidateNames = True
                .Title = "impress Datenbank öffnen"
                .Filter = "Datenbank-Datei (*.accdb)|*.accdb"
                .Multiselect = False
                .FileName = ""

                If .ShowDialog = DialogResult.OK Then
                    vdbPath = .FileName
                    ' A trailing backslash is added to the directory of the chosen file.
                    optLastDir = System.IO.Path.GetDirectoryName(OpenFileDialog.FileName) & "\"
                Else
                    ' Cancelled: vdbPath still names the last database, which must not be opened again.
                    Exit Sub
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message & zs & ex.Source, MsgBoxStyle.Exclamation, Me.Text)
        End Try
        If Len(vdbPath) = 0 Then Exit Sub
        ' Index 0 stands for a file chosen in the dialog; the recent-file menu entries below pass
        ' 1 to 8.
        DateiMenuZuordnung(0)

    End Sub


    Private Sub mnDaOpenFile1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnDaOpenFile1.Click
        DateiMenuZuordnung(1)
    End Sub

    Private Sub mnDaOpenFile2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnDaOpenFile2.Click
        DateiMenuZuordnung(2)
    End Sub

    Private Sub mnDaOpenFile3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnDaOpenFile3.Click
        DateiMenuZuordnung(3)
    End Sub

    Private Sub mnDaOpenFile4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnDaOpenFile4.Click
        DateiMenuZuordnung(4)
    End Sub

    Private Sub mnDaOpenFile5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnDaOpenFile5.Click
        DateiMenuZuordnung(5)
    End Sub

    Private Sub mnDaOpenFile6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnDaOpenFile6.Click
        DateiMenuZuordnung(6)
    End Sub

    Private Sub mnDaOpenFile7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnDaOpenFile7.Click
        DateiMenuZuordnung(7)
    End Sub

    Private Sub mnDaOpenFile8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnDaOpenFile8.Click
        DateiMenuZuordnung(8)
    End Sub

    Private Sub coStw_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles coStw.SelectedIndexChanged
        'vCancelSub: von Pers / Buch aus wird gesetzt

        Try
            'Nur wenn eine neue Auswahl getroffen wurde:
            If vKeyCode = Keys.Up Or vKeyCode = Keys.Down Or vKeyCode = Keys.Enter Then
                vKeyCode = 0

                Exit Sub
            End If
            ' Runs coStwSub only for a real user choice: not during vCancelSub, and not while the
            ' text or the selected value is still a placeholder or an unbound DataRowView.
            ' Exceptions from these checks or from coStwSub are caught and discarded without a
            ' message.
            If coStw.SelectedIndex >= 0 And Not vCancelSub And (coStw.Text <> "Stichwort wählen" And coStw.Text <> "System.Data.DataRowView" And coStw.SelectedValue.ToString <> "System.Data.DataRowView") Then coStwSub()
        Catch ex As Exception

        End Try


    End Sub

    ' einfügen neues Stichwort siehe datagridview Cell_Enter
    Private Sub btResNeu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btResNeu.Click
        'mit Absicht NICHT btResNeuPanel_Click gemacht, damit:
        'BESCHREIBEN VON: btResNeuPanel_Click
        '   Datensatz wird geschrieben und wieder zurückgelesen.
        '   Es wird ein Formular "neu anlegen" geladen.
        'Was kann man hier abklären, damit ein Leerer DS erstellt wurde, der nicht auf der Diskette erscheint?
        tabMain.SelectTab(0)
        ' optTabMain is set together with the tab so later code sees the resource tab as active;
        ' the panel handler gets Nothing for sender and e.
        optTabMain = "Res"

        'aus Designer: Me.btResNeu.Click, AddressOf Me.btResNeuPanel_Click 
        btResNeuPanel_Click(Nothing, Nothing)

    End Sub

    ' einfügen neues Stichwort siehe datagridview Cell_Enter
    Private Sub btBuchNeu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btBuchNeu.Click
        'mit Absicht NICHT btResNeuPanel_Click gemacht, damit:
        'BESCHREIBEN VON: btResNeuPanel_Click
        '   Datensatz wird geschrieben und wieder zurückgelesen.
        '   Es wird ein Formular "neu anlegen" geladen.
        'Was kann man hier abklären, damit ein Leerer DS erstellt wurde, der nicht auf der Diskette erscheint?
        tabMain.SelectTab(1)
        ' Same as for resources, with the book tab at index 1.
        optTabMain = "Buch"

        btBuchNeuPanel_Click(Nothing, Nothing)
    End Sub

    Private Sub EinstellungenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnExEinstellungen.Click
        foOption.ShowDialog()
        ' dbSysDao is opened again once the options dialog has closed, and later settings reads
        ' and updates go through this handle.
        dbSysDao = dbEn.OpenDatabase(vdbSysPath, Nothing, False)
    End Sub

End Class
