' Loads the three main grids of foStart (Ressourcen, Bücher, Personen), their detail list views
' and the combo boxes from an Access database. Grids, lists and combos go through the OleDb
' connection dbConn, while option rows, counts, searches and keyword edits go through DAO via
' dbEn. Each grid fill reads its column setup from the Optionen row matching rDbName and builds
' its SELECT from the sqlgr* pieces or from sqlFilter. It then fills a fresh DataTable, binds it
' through a DataView and a BindingSource, and shows, hides and sizes the columns from that row.
' The list fills read vResGridId or vBuchGridId, which must hold the selected record's id
' beforehand, and GridClick produces that selection by a real mouse click. All shared state lives
' in public module fields, and the SetCombo* methods raise vCancelSub while they rebind.
Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.Office.Interop.Access.Dao

Module ModuleDataBinding

    ''' <summary>
    ''' Win32 call used by GridClick to inject a mouse button event. With dx and dy of 0 the pointer
    ''' stays where Cursor.Position put it, so the button event happens at that spot.
    ''' </summary>
    Public Declare Sub mouse_event Lib "user32" (ByVal dwFlags As Integer, ByVal dx As Integer, _
ByVal dy As Integer, ByVal cButtons As Integer, ByVal dwExtraInfo As Integer)

    ''' <summary>
    ''' Win32 flag values for pressing and releasing the left button; GridClick sends them in that
    ''' order to make one complete click.
    ''' </summary>
    Public Const MOUSEEVENTF_LEFTDOWN As Integer = &H2
    Public Const MOUSEEVENTF_LEFTUP As Integer = &H4


    ''' <summary>
    ''' Shared OleDb connection for all grid, list and combo queries. Methods open it when it is
    ''' closed and close it after filling. Readers opened with CommandBehavior.CloseConnection close
    ''' it when the reader is closed, so it is normally closed between calls.
    ''' </summary>
    Public dbConn As New System.Data.OleDb.OleDbConnection
    Public dbAdoConn As New ADODB.Connection
    ''' <summary>
    ''' Ressourcen grid state. grResFill replaces daRes, dtRes and dvRes with new objects on every
    ''' call, so a reference kept to an older table or view no longer matches the grid after a
    ''' refill.
    ''' </summary>
    Public daRes As New System.Data.OleDb.OleDbDataAdapter
    Public dvRes As New DataView
    Public dtRes As New DataTable
    Public dsRes As New DataSet()
    Public bsRes As New BindingSource()
    Public drvRes As DataRowView = Nothing

    ''' <summary>
    ''' Bücher grid state; grBuchFill replaces adapter, table and view on every call in the same way
    ''' as for the resource grid.
    ''' </summary>
    Public daBuch As New System.Data.OleDb.OleDbDataAdapter
    Public dvBuch As New DataView
    Public dtBuch As New DataTable
    Public dsBuch As New DataSet()
    Public bsBuch As New BindingSource()
    Public drvBuch As DataRowView = Nothing

    ''' <summary>
    ''' Personen grid state; grPersFill replaces adapter, table and view on every call, just like
    ''' the other two grid fills.
    ''' </summary>
    Public daPers As New System.Data.OleDb.OleDbDataAdapter
    Public dvPers As New DataView
    Public dtPers As New DataTable
    Public dsPers As New DataSet()
    Public bsPers As New BindingSource()
    Public drvPers As DataRowView = Nothing

    ''' <summary>
    ''' Pieces that the grid fill methods join as SELECT &lt;Select&gt; FROM &lt;From&gt; WHERE
    ''' &lt;Where&gt; ORDER BY &lt;Order&gt;. The Select parts are reloaded from the Optionen row at
    ''' the start of each fill. From, Where and Order are used as they stand, and a Where that is
    ''' Nothing or empty leaves out the WHERE clause.
    ''' </summary>
    Public sqlgrResFrom As String = Nothing
    Public sqlgrResWhere As String = Nothing
    Public sqlgrResOrder As String = Nothing
    Public sqlgrResSelect As String = Nothing
    Public sqlgrBuchFrom As String = Nothing
    Public sqlgrBuchWhere As String = Nothing
    Public sqlgrBuchOrder As String = Nothing
    Public sqlgrBuchSelect As String = Nothing
    Public sqlgrPersFrom As String = Nothing
    Public sqlgrPersWhere As String = Nothing
    Public sqlgrPersOrder As String = Nothing
    Public sqlgrPersSelect As String = Nothing
    ''' <summary>
    ''' When not empty, it replaces the built query in all three grid fills. Its first nine
    ''' characters are cut off and SELECT DISTINCT plus the grid's column list goes in front, so it
    ''' must begin with a nine-character select head such as 'SELECT * ' followed by FROM.
    ''' </summary>
    Public sqlFilter As String = Nothing
    ''' <summary>
    ''' Set by grPersFill to a query over the same rows as the person grid. It returns the display
    ''' name and mail columns, or the grid's own columns for a plain sqlFilter.
    ''' </summary>
    Public sqlMail As String = Nothing

    Public coStartAktiv As String = ""
    ''' <summary>
    ''' Integer fields initialised with Nothing start at 0. vStwId, vBibId and vResInternetId are
    ''' set from the first row by LiBuchStw_fill, LiBuchBib_fill and LiResLinks_fill. vResGridId and
    ''' vBuchGridId must hold the selected record's id before the list fills run.
    ''' </summary>
    Public vStwId As Integer = Nothing
    Public vBibId As Integer = Nothing
    Public vPersId As Integer = Nothing
    Public vStwGrId As Integer = Nothing
    Public vResGridId As Integer = Nothing
    Public vBuchGridId As Integer = Nothing
    Public vPersGridId As Integer = Nothing
    Public vResInternetId As Integer = Nothing
    Public vFachId As Integer
    Public vGotFocus As String = Nothing
    ''' <summary>
    ''' Array with four slots, indexes 0 to 3.
    ''' </summary>
    Public vGotFocus2(3) As String
    Public vNeuRB As Boolean = False
    ''' <summary>
    ''' Raised by the SetCombo* methods and by SetComboFilter while they rebind combo boxes, and
    ''' lowered at their end. If a fill throws in between, it stays True.
    ''' </summary>
    Public vCancelSub As Boolean = False
    ''' <summary>
    ''' Assigning Nothing to a Boolean gives False.
    ''' </summary>
    Public vGrPersFirstStart As Boolean = Nothing
    Public vdbPath As String = Nothing
    Public dbDao As Database = Nothing
    Public dbOrt As Database = Nothing
    ''' <summary>
    ''' DAO engine. Each method that uses DAO opens vdbPath through it into dbDao, so dbDao is
    ''' replaced on each such call.
    ''' </summary>
    Public dbEn As New DBEngine
    Public vdbSysPath As String = Nothing
    Public vdbOrtPath As String = Nothing
    Public dbSysDao As Database = Nothing
    ''' <summary>
    ''' Reused DAO recordsets. rsSysTemp holds the Optionen row for the grid fills and is also
    ''' overwritten by DataCount. rsTemp carries search and keyword results, and passes them from
    ''' coVollTextFilter to coVollTextFilterSub.
    ''' </summary>
    Public rsSysTemp As Recordset = Nothing
    Public rsTemp As Recordset = Nothing
    Public rsOrt As Recordset = Nothing
    Public rsAdoBuchStw As ADODB.Recordset = Nothing
    Public rDbName As String = Nothing
    ''' <summary>
    ''' Carriage return character, typed Object.
    ''' </summary>
    Public zs As Object = ControlChars.Cr
    Public vKeyCode As Integer = Nothing
    Public vMausStatus As Boolean = False
    Public vNewFachgebiet As Boolean = False
    Public vCoVollTextFilter As String = Nothing
    Public vComboBox As System.Windows.Forms.ComboBox = Nothing


    ''' <summary>
    ''' Shows an open-file dialog that starts in optLastDir with the given filter, and returns the
    ''' chosen file name, or an empty string when the user cancels. The return type is not declared,
    ''' so the value comes back as Object. On success the chosen file's folder, with a trailing
    ''' backslash, is stored back into optLastDir so the next dialog opens there.
    ''' </summary>
    Public Function OpenFileCmd(ByVal vFilter As String)

        Dim FSOpenFile As New OpenFileDialog()

        FSOpenFile.InitialDirectory = optLastDir
        FSOpenFile.Filter = vFilter
        FSOpenFile.FilterIndex = 1
        ' Restores the process's current directory after the dialog closes. Relative paths, such
        ' as the icon files loaded with Image.FromFile in this module, keep resolving against the
        ' same folder.
        FSOpenFile.RestoreDirectory = True
        ' The dialog result is not checked. On cancel FileName keeps its empty default, and the
        ' Len test below relies on that.
        FSOpenFile.ShowDialog()
        OpenFileCmd = FSOpenFile.FileName

        If Len(OpenFileCmd) > 0 Then
            optLastDir = Path.GetDirectoryName(FSOpenFile.FileName) + "\"
        End If

    End Function

    ''' <summary>
    ''' Rebuilds the Ressourcen grid; vMouseClick True finishes with GridClick. On a SQL error a
    ''' message is shown and the method returns before rebinding, so the grid keeps showing its old
    ''' rows.
    ''' </summary>
    Public Sub grResFill(ByVal vMouseClick As Boolean)
        vMausStatus = False

        ' Loads this database's Optionen row, matched on the rDbName column. Doubling single
        ' quotes keeps a name like Bib's inside the SQL string as 'Bib''s'. This row supplies the
        ' select list here and every column flag and width below.
        rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM " & "Optionen" & " WHERE " & "rDbName" & " = '" & Replace(rDbName, "'", "''") & "'")
        sqlgrResSelect = rsSysTemp.Fields("sqlgrResSelect").Value

        ' Fill uses the connection as it finds it. Opened here, the connection stays open until
        ' the explicit Close after the fill.
        If dbConn.State = ConnectionState.Closed Then dbConn.Open()

        ' VB compares Nothing as equal to an empty string, so an unset sqlFilter also takes this
        ' branch; the same holds for the Len test on sqlgrResWhere.
        If sqlFilter = "" Then
            'Ressourcen übersicht
            If Len(sqlgrResWhere) = 0 Then
                ' With optResVersion on, only rows with Anzeigen=True are listed. Example with no
                ' Where, optResErledigt False and optResVersion True: SELECT <cols> FROM <from>
                ' WHERE Erledigt=False AND Anzeigen=True ORDER BY <order>. A Boolean joined with &
                ' becomes the text True or False, which Access SQL reads as literals.
                If optResVersion = True Then
                    daRes = New System.Data.OleDb.OleDbDataAdapter("SELECT " & sqlgrResSelect & " FROM " & sqlgrResFrom _
                    & " WHERE Erledigt=" & optResErledigt & " AND Anzeigen=True ORDER BY " & sqlgrResOrder, dbConn)
                Else
                    daRes = New System.Data.OleDb.OleDbDataAdapter("SELECT " & sqlgrResSelect & " FROM " & sqlgrResFrom _
                    & " WHERE Erledigt=" & optResErledigt & " ORDER BY " & sqlgrResOrder, dbConn)
                End If

            Else
                ' A custom Where replaces the Erledigt test entirely. Only the Anzeigen condition
                ' is added when versions are on.
                If optResVersion = True Then
                    daRes = New System.Data.OleDb.OleDbDataAdapter("SELECT " & sqlgrResSelect & " FROM " & sqlgrResFrom _
                    & " WHERE " & sqlgrResWhere & " AND Anzeigen=True ORDER BY " & sqlgrResOrder, dbConn)
                Else
                    daRes = New System.Data.OleDb.OleDbDataAdapter("SELECT " & sqlgrResSelect & " FROM " & sqlgrResFrom _
                    & " WHERE " & sqlgrResWhere & " ORDER BY " & sqlgrResOrder, dbConn)
                End If
            End If
        Else
            ' Example: sqlFilter SELECT * FROM Ressourcen WHERE Art='X' becomes SELECT DISTINCT
            ' <cols> FROM Ressourcen WHERE Art='X'. DISTINCT drops the duplicate rows that joins
            ' inside a filter can produce.
            daRes = New System.Data.OleDb.OleDbDataAdapter("SELECT DISTINCT " & sqlgrResSelect & " " _
                & Mid(sqlFilter, 10), dbConn)
        End If

        ' Derives insert, update and delete commands for daRes from its SELECT, so changes to the
        ' table can be written back through the adapter. Update and delete need a key column in
        ' the result.
        Dim dbCCResbBased As New OleDbCommandBuilder(daRes)

        ' A new table on each call. The previous dtRes is dropped rather than cleared, so its rows
        ' never mix with the new result.
        dtRes = New DataTable("Ressourcen")

        If dbConn.State = ConnectionState.Closed Then dbConn.Open()

        Try
            'Datenadapter füllt die Datatable
            daRes.Fill(dtRes)
        Catch ex As Exception
            MessageBox.Show("Folgender Fehler ist aufgetreten:  " & ex.Message, _
            "Fehler in SQL-Befehl, Tabelle kann nicht dargestellt werden", _
             MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try

        ' Closed again so the connection is not held open between user actions.
        If dbConn.State = ConnectionState.Open Then dbConn.Close()

        ' This local BindingSource hides the module field bsRes inside this method. The grid and
        ' the tab count use the local one; the field keeps its own separate instance.
        Dim bsRes As New BindingSource()

        dvRes = New DataView(dtRes)
        bsRes.DataSource = dvRes

        ' The tab caption shows the row count: 42 rows give 'Ressourcen (42)'.
        foStart.tabMain.TabPages(0).Text = "Ressourcen" & " (" & bsRes.Count.ToString & ")"

        With foStart.grRes
            .AutoGenerateColumns = True
            .DataSource = Nothing
            .DataSource = bsRes
            ' The first column of sqlgrResSelect is always hidden. Every column named from here on
            ' must be in that select list. A missing name gives Nothing and the property access
            ' throws, and this method has no handler around the column setup.
            .Columns(0).Visible = False
            .Columns("GrPersAnbinden").Visible = False
            ' Art and Titel are always shown, and only their widths come from the options row.
            ' Each optional column below follows one pattern: a ...JaNein flag in Optionen decides
            ' visibility, and the matching ...Spalte field gives the width in pixels.
            .Columns("Art").Width = rsSysTemp.Fields("grResArtSpalte").Value
            .Columns("Bild").Visible = False
            .Columns("Titel").Width = rsSysTemp.Fields("grResTitelSpalte").Value
            If rsSysTemp.Fields("grResAutorJaNein").Value = True Then
                .Columns("Autor").Visible = True
                .Columns("Autor").Width = rsSysTemp.Fields("grResAutorSpalte").Value
            Else
                .Columns("Autor").Visible = False
            End If
            If rsSysTemp.Fields("grResOrtJaNein").Value = True Then
                .Columns("Ort").Visible = True
                .Columns("Ort").Width = rsSysTemp.Fields("grResOrtSpalte").Value
            Else
                .Columns("Ort").Visible = False
            End If
            If rsSysTemp.Fields("grResDatumJaNein").Value = True Then
                .Columns("Datum").Visible = True
                .Columns("Datum").Width = rsSysTemp.Fields("grResDatumSpalte").Value
            Else
                .Columns("Datum").Visible = False
            End If
            If rsSysTemp.Fields("grResNotizenJaNein").Value = True Then
                .Columns("Notizen").Visible = True
                .Columns("Notizen").Width = rsSysTemp.Fields("grResNotizenSpalte").Value
            Else
                .Columns("Notizen").Visible = False
            End If
            If rsSysTemp.Fields("grResKategorieJaNein").Value = True Then
                .Columns("Kategorie").Visible = True
                .Columns("Kategorie").Width = rsSysTemp.Fields("grResKategorieSpalte").Value
            Else
                .Columns("Kategorie").Visible = False
            End If
            If rsSysTemp.Fields("grResWertJaNein").Value = True Then
                .Columns("Wert").Visible = True
                .Columns("Wert").Width = rsSysTemp.Fields("grResWertSpalte").Value
            Else
                .Columns("Wert").Visible = False
            End If
            If rsSysTemp.Fields("grResBuchTitelJaNein").Value = True Then
                .Columns("BuchTitel").Visible = True
                .Columns("BuchTitel").Width = rsSysTemp.Fields("grResBuchTitelSpalte").Value
            Else
                .Columns("BuchTitel").Visible = False
            End If
            If rsSysTemp.Fields("grResPunkteJaNein").Value = True Then
                .Columns("Punkte").Visible = True
                .Columns("Punkte").Width = rsSysTemp.Fields("grResPunkteSpalte").Value
            Else
                .Columns("Punkte").Visible = False
            End If
            If rsSysTemp.Fields("grResWriteDateJaNein").Value = True Then
                .Columns("WriteDate").Visible = True
                .Columns("WriteDate").Width = rsSysTemp.Fields("grResWriteDateSpalte").Value
            Else
                .Columns("WriteDate").Visible = False
            End If
            If rsSysTemp.Fields("grResNewDateJaNein").Value = True Then
                .Columns("NewDate").Visible = True
                .Columns("NewDate").Width = rsSysTemp.Fields("grResNewDateSpalte").Value
            Else
                .Columns("NewDate").Visible = False
            End If
            If rsSysTemp.Fields("grResBuchNrJaNein").Value = True Then
                .Columns("BuchNr").Visible = True
                .Columns("BuchNr").Width = rsSysTemp.Fields("grResBuchNrSpalte").Value
            Else
                .Columns("BuchNr").Visible = False
            End If
            If rsSysTemp.Fields("grResBuchSeiteJaNein").Value = True Then
                .Columns("BuchSeite").Visible = True
                .Columns("BuchSeite").Width = rsSysTemp.Fields("grResBuchSeiteSpalte").Value
            Else
                .Columns("BuchSeite").Visible = False
            End If

            If rsSysTemp.Fields("grResDateiLinksJaNein").Value = True Then
                .Columns("DateiLinks").Visible = True
                .Columns("DateiLinks").Width = rsSysTemp.Fields("grResDateiLinksSpalte").Value
            Else
                .Columns("DateiLinks").Visible = False
            End If
            If rsSysTemp.Fields("grResMailJaNein").Value = True Then
                .Columns("Mail").Visible = True
                .Columns("Mail").Width = rsSysTemp.Fields("grResMailSpalte").Value
            Else
                .Columns("Mail").Visible = False
            End If
            If rsSysTemp.Fields("grResErledigtJaNein").Value = True Then
                .Columns("Erledigt").Visible = True
                .Columns("Erledigt").Width = rsSysTemp.Fields("grResErledigtSpalte").Value
            Else
                .Columns("Erledigt").Visible = False
            End If
            If rsSysTemp.Fields("grResDringlichkeitJaNein").Value = True Then
                .Columns("Dringlichkeit").Visible = True
                .Columns("Dringlichkeit").Width = rsSysTemp.Fields("grResDringlichkeitSpalte").Value
            Else
                .Columns("Dringlichkeit").Visible = False
            End If

            .Refresh()
        End With
        ResetResFelder()


        ' With vMouseClick False the grid is filled without a click. grFill_optTabMain uses that
        ' for the two grids that are not on the active tab.
        If vMouseClick = True Then
            GridClick()         'Grid muss angeklickt werden, damit Click Id übertragen wird 
        End If

    End Sub


    ''' <summary>
    ''' Rebuilds the Bücher grid the same way as grResFill: options row, query from the sqlgrBuch*
    ''' pieces or sqlFilter, then a fresh table, view and local BindingSource. Column setup and an
    ''' optional GridClick follow. Unlike the resource grid there is no Erledigt or Anzeigen
    ''' condition, and the order falls back to Titel when sqlgrBuchOrder is Nothing.
    ''' </summary>
    Public Sub grBuchFill(ByVal vMouseClick As Boolean)

        rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM " & "Optionen" & " WHERE " & "rDbName" & " = '" & Replace(rDbName, "'", "''") & "'")
        sqlgrBuchSelect = rsSysTemp.Fields("sqlgrBuchSelect").Value

        If dbConn.State = ConnectionState.Closed Then dbConn.Open()
        'IsNothing prüft ob Variable an dieser Stelle existiert bzw. mit nothing wirklich eInhach nothing ist.
        If IsNothing(sqlgrBuchOrder) Then sqlgrBuchOrder = "Titel"
        If sqlFilter = "" Then
            'Bücher übersicht
            If sqlgrBuchWhere = "" Then
                ' A sqlgrBuchWhere of Nothing or empty both count as no condition, because VB's =
                ' compares Nothing as equal to an empty string.
                daBuch = New System.Data.OleDb.OleDbDataAdapter("SELECT " & sqlgrBuchSelect & " FROM " & sqlgrBuchFrom _
                & " ORDER BY " & sqlgrBuchOrder, dbConn)
            Else
                daBuch = New System.Data.OleDb.OleDbDataAdapter("SELECT " & sqlgrBuchSelect & " FROM " & sqlgrBuchFrom _
                & " WHERE " & sqlgrBuchWhere & " ORDER BY " & sqlgrBuchOrder, dbConn)
            End If

        Else
            ' The same nine-character cut as in grResFill: sqlFilter without its first nine
            ' characters, with SELECT DISTINCT and the book columns in front.
            daBuch = New System.Data.OleDb.OleDbDataAdapter("SELECT DISTINCT " & sqlgrBuchSelect & " " _
                & Mid(sqlFilter, 10), dbConn)
        End If

        ' Builds the write-back commands for daBuch from its SELECT, as in grResFill.
        Dim dbCCBuchbBased As New OleDbCommandBuilder(daBuch)

        dtBuch = New DataTable("Bücher")

        Try
            'Datenadapter füllt die Datatable
            daBuch.Fill(dtBuch)
        Catch ex As Exception
            MessageBox.Show("Folgender Fehler ist aufgetreten: " & ex.Message, _
            "Fehler in SQL-Befehl, Tabelle kann nicht dargestellt werden", _
             MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try

        If dbConn.State = ConnectionState.Open Then dbConn.Close()

        ' Local BindingSource that hides the module field bsBuch; the grid and the tab caption use
        ' this one.
        Dim bsBuch As New BindingSource()

        dvBuch = New DataView(dtBuch)
        bsBuch.DataSource = dvBuch

        foStart.tabMain.TabPages(1).Text = "Bücher" & " (" & bsBuch.Count.ToString & ")"

        With foStart.grBuch
            .AutoGenerateColumns = True
            .DataSource = Nothing
            .DataSource = bsBuch
            ' Id and classification columns are hidden whatever the options row says. They must
            ' still be returned by sqlgrBuchSelect, or the lookup by name throws, with no handler
            ' around the column setup.
            .Columns("BuchId").Visible = False
            .Columns("FachId").Visible = False
            .Columns("Gebiet").Visible = False
            .Columns("Fach").Visible = False
            .Columns("Nr").Visible = False
            .Columns("Auflage").Visible = False
            .Columns("AusgeliehenCheck").Visible = False

            ' Titel is always visible; only its width is configured.
            .Columns("Titel").Width = rsSysTemp.Fields("grBuchTitelSpalte").Value
            If rsSysTemp.Fields("grBuchAutorJaNein").Value = True Then
                .Columns("Autor").Visible = True
                .Columns("Autor").Width = rsSysTemp.Fields("grBuchAutorSpalte").Value
            Else
                .Columns("Autor").Visible = False
            End If
            If rsSysTemp.Fields("grBuchJahrJaNein").Value = True Then
                .Columns("Jahr").Visible = True
                .Columns("Jahr").Width = rsSysTemp.Fields("grBuchJahrSpalte").Value
            Else
                .Columns("Jahr").Visible = False
            End If
            If rsSysTemp.Fields("grBuchNotizenJaNein").Value = True Then
                .Columns("Notizen").Visible = True
                .Columns("Notizen").Width = rsSysTemp.Fields("grBuchNotizenSpalte").Value
            Else
                .Columns("Notizen").Visible = False
            End If
            If rsSysTemp.Fields("grBuchUntertitelJaNein").Value = True Then
                .Columns("Untertitel").Visible = True
                .Columns("Untertitel").Width = rsSysTemp.Fields("grBuchUntertitelSpalte").Value
            Else
                .Columns("Untertitel").Visible = False
            End If
            If rsSysTemp.Fields("grBuchISBNJaNein").Value = True Then
                .Columns("ISBN").Visible = True
                .Columns("ISBN").Width = rsSysTemp.Fields("grBuchISBNSpalte").Value
            Else
                .Columns("ISBN").Visible = False
            End If
            If rsSysTemp.Fields("grBuchWriteDateJaNein").Value = True Then
                .Columns("WriteDate").Visible = True
                .Columns("WriteDate").Width = rsSysTemp.Fields("grBuchWriteDateSpalte").Value
            Else
                .Columns("WriteDate").Visible = False
            End If
            If rsSysTemp.Fields("grBuchNewDateJaNein").Value = True Then
                .Columns("NewDate").Visible = True
                .Columns("NewDate").Width = rsSysTemp.Fields("grBuchNewDateSpalte").Value
            Else
                .Columns("NewDate").Visible = False
            End If
            If rsSysTemp.Fields("grBuchBuchNrJaNein").Value = True Then
                .Columns("BuchNr").Visible = True
                .Columns("BuchNr").Width = rsSysTemp.Fields("grBuchBuchNrSpalte").Value
            Else
                .Columns("BuchNr").Visible = False
            End If
            If rsSysTemp.Fields("grBuchGelesenJaNein").Value = True Then
                .Columns("Gelesen").Visible = True
                .Columns("Gelesen").Width = rsSysTemp.Fields("grBuchGelesenSpalte").Value
            Else
                .Columns("Gelesen").Visible = False
            End If
            If rsSysTemp.Fields("grBuchVerlagJaNein").Value = True Then
                .Columns("Verlag").Visible = True
                .Columns("Verlag").Width = rsSysTemp.Fields("grBuchVerlagSpalte").Value
            Else
                .Columns("Verlag").Visible = False
            End If
            If rsSysTemp.Fields("grBuchSpezialJaNein").Value = True Then
                .Columns("Spezial").Visible = True
                .Columns("Spezial").Width = rsSysTemp.Fields("grBuchSpezialSpalte").Value
            Else
                .Columns("Spezial").Visible = False
            End If
            If rsSysTemp.Fields("grBuchAusgeliehenPersonJaNein").Value = True Then
                .Columns("AusgeliehenPerson").Visible = True
                .Columns("AusgeliehenPerson").Width = rsSysTemp.Fields("grBuchAusgeliehenPersonSpalte").Value
            Else
                .Columns("AusgeliehenPerson").Visible = False
            End If
            If rsSysTemp.Fields("grBuchAusgeliehenDateJaNein").Value = True Then
                .Columns("AusgeliehenDate").Visible = True
                .Columns("AusgeliehenDate").Width = rsSysTemp.Fields("grBuchAusgeliehenDateSpalte").Value
            Else
                .Columns("AusgeliehenDate").Visible = False
            End If
            If rsSysTemp.Fields("grBuchHauptgebietJaNein").Value = True Then
                .Columns("Hauptgebiet").Visible = True
                .Columns("Hauptgebiet").Width = rsSysTemp.Fields("grBuchHauptgebietSpalte").Value
            Else
                .Columns("Hauptgebiet").Visible = False
            End If
            If rsSysTemp.Fields("grBuchFachgebietJaNein").Value = True Then
                .Columns("Fachgebiet").Visible = True
                .Columns("Fachgebiet").Width = rsSysTemp.Fields("grBuchFachgebietSpalte").Value
            Else
                .Columns("Fachgebiet").Visible = False
            End If
            If rsSysTemp.Fields("grBuchWertungJaNein").Value = True Then
                .Columns("Wertung").Visible = True
                ' Only the Wertung width is guarded against a Null in the options row. For every
                ' other optional column a Null width fails the Integer conversion of the
                ' assignment.
                If Not IsDBNull(rsSysTemp.Fields("grBuchWertungSpalte").Value) Then
                    .Columns("Wertung").Width = rsSysTemp.Fields("grBuchWertungSpalte").Value
                End If
            Else
                .Columns("Wertung").Visible = False
            End If

            .Refresh()
        End With
        ResetBuchFelder()

        If vMouseClick = True Then
            GridClick()         'Grid muss angeklickt werden, damit Click Id übertragen wird 
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the Personen grid and, alongside it, the mail query sqlMail over the same rows. The
    ''' cursor shows AppStarting while it works. The column setup sits in a Try, so a missing column
    ''' shows the SQL error message instead of throwing. An empty result with optAlleAnzeigen on
    ''' makes the method call itself once without the user's Where.
    ''' </summary>
    Public Sub grPersFill(ByVal vMouseClick As Boolean)

        vMausStatus = False
        foStart.Cursor = Cursors.AppStarting

        rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM " & "Optionen" & " WHERE " & "rDbName" & " = '" & Replace(rDbName, "'", "''") & "'")
        sqlgrPersSelect = rsSysTemp.Fields("sqlgrPersSelect").Value
        If sqlFilter = "" Then
            'Personen übersicht
            If dbConn.State = ConnectionState.Closed Then dbConn.Open()
            'Anpassung der Where-Filter
            Dim SeekWhere As String = ""

            ' optPersStatus 'AP' adds no status condition; any other value is added as Status =
            ' '<value>'. Example: sqlgrPersWhere Ort='X' with optPersStatus A gives (Ort='X') AND
            ' (Status = 'A'). The parentheses keep an OR inside the user's Where from binding to
            ' the status test.
            If Len(sqlgrPersWhere) = 0 And optPersStatus <> "AP" Then
                SeekWhere = "Status = '" & optPersStatus & "'"
            ElseIf Len(sqlgrPersWhere) > 0 And optPersStatus <> "AP" Then
                SeekWhere = "(" & sqlgrPersWhere & ") AND (Status = '" & optPersStatus & "')"
            End If

            ' SeekWhere is empty only when optPersStatus is AP. In that case the plain
            ' sqlgrPersWhere is used, or no WHERE at all.
            If SeekWhere = "" Then
                If sqlgrPersWhere = "" Then
                    daPers = New System.Data.OleDb.OleDbDataAdapter("SELECT " & sqlgrPersSelect & " FROM " & sqlgrPersFrom _
                    & " ORDER BY " & sqlgrPersOrder, dbConn)
                    ' sqlMail gets the same FROM, WHERE and ORDER BY as the grid, but returns only
                    ' the display name and the three mail columns.
                    sqlMail = "SELECT AnzeigeName, Mail1, Mail2, BerufMail1 FROM " & sqlgrPersFrom _
                    & " ORDER BY " & sqlgrPersOrder
                Else
                    daPers = New System.Data.OleDb.OleDbDataAdapter("SELECT " & sqlgrPersSelect & " FROM " & sqlgrPersFrom _
                    & " WHERE " & sqlgrPersWhere & " ORDER BY " & sqlgrPersOrder, dbConn)
                    sqlMail = "SELECT AnzeigeName, Mail1, Mail2, BerufMail1 FROM " & sqlgrPersFrom _
                    & " WHERE " & sqlgrPersWhere & " ORDER BY " & sqlgrPersOrder
                End If
            Else
                daPers = New System.Data.OleDb.OleDbDataAdapter("SELECT " & sqlgrPersSelect & " FROM " & sqlgrPersFrom _
                & " WHERE " & SeekWhere & " ORDER BY " & sqlgrPersOrder, dbConn)
                sqlMail = "SELECT AnzeigeName, Mail1, Mail2, BerufMail1 FROM " & sqlgrPersFrom _
                & " WHERE " & SeekWhere & " ORDER BY " & sqlgrPersOrder
            End If

        Else
            ' When sqlFilter equals this fixed text, the method returns at once and the grid keeps
            ' its current rows.
            If sqlFilter = "SQL-Befehl (kann auch manuell bearbeitet werden)" Then
                Exit Sub
            ElseIf InStr(sqlFilter, "Month(GebDate)") = 0 Then
                ' Ordinary filters get the nine-character cut with DISTINCT, and sqlMail is the
                ' same statement with the grid's full column list.
                daPers = New System.Data.OleDb.OleDbDataAdapter("SELECT DISTINCT " & sqlgrPersSelect & " " _
                    & Mid(sqlFilter, 10), dbConn)
                sqlMail = "SELECT DISTINCT " & sqlgrPersSelect & " " _
                    & Mid(sqlFilter, 10)
            Else
                ' Filters containing Month(GebDate) run without DISTINCT. Their mail query reuses
                ' the filter from the first FROM onward: in '... FROM Personen WHERE
                ' Month(GebDate)=5', InStr finds FROM and Mid keeps 'FROM Personen WHERE
                ' Month(GebDate)=5'.
                daPers = New System.Data.OleDb.OleDbDataAdapter("SELECT " & sqlgrPersSelect & " " _
                    & Mid(sqlFilter, 10), dbConn)
                sqlMail = "SELECT AnzeigeName, Mail1, Mail2, BerufMail1 " _
                    & Mid(sqlFilter, InStr(sqlFilter, "FROM"))
            End If
        End If

        ' Builds the write-back commands for daPers from its SELECT.
        Dim dbCCPersBased As New OleDbCommandBuilder(daPers)

        dtPers = New DataTable("Personen")

        ' A failed fill shows the message and returns before the grid is rebound.
        Try
            'Datenadapter füllt die Datatable
            daPers.Fill(dtPers)
            foStart.grPers.Refresh()    'grPers wird später nicht refreshed!!!

        Catch ex As Exception
            MessageBox.Show("Folgender Fehler ist aufgetreten: " & ex.Message, _
            "Fehler in SQL-Befehl, Tabelle kann nicht dargestellt werden", _
             MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try

        ' Closed after a successful fill. The binding below works on the in-memory table and needs
        ' no connection.
        If dbConn.State = ConnectionState.Open Then dbConn.Close()

        ' Local BindingSource that hides the module field bsPers; the grid and the tab caption use
        ' this one.
        Dim bsPers As New BindingSource()
        dvPers = New DataView(dtPers)
        bsPers.DataSource = dvPers

        foStart.tabMain.TabPages(2).Text = "Personen" & " (" & bsPers.Count.ToString & ")"

        Dim AutoCompleteStringCollectionPersName As New System.Windows.Forms.DataGridTextBoxColumn
        AutoCompleteStringCollectionPersName.TextBox.Text = "Suchtext eingeben"

        Try
            With foStart.grPers
                .AutoGenerateColumns = True
                .DataSource = Nothing
                .DataSource = bsPers
                ' The first two columns of sqlgrPersSelect, plus Foto and BerufWebseite2, are
                ' always hidden. Name is always shown with its configured width; every other
                ' column follows the JaNein/Spalte pattern.
                .Columns(0).Visible = False
                .Columns(1).Visible = False
                .Columns("Foto").Visible = False

                .Columns("BerufWebseite2").Visible = False
                .Columns("Name").Width = rsSysTemp.Fields("grPersNameSpalte").Value
                If rsSysTemp.Fields("grPersVornameJaNein").Value = True Then
                    .Columns("Vorname").Visible = True
                    .Columns("Vorname").Width = rsSysTemp.Fields("grPersVornameSpalte").Value
                Else
                    .Columns("Vorname").Visible = False
                End If
                If rsSysTemp.Fields("grPersVorname2JaNein").Value = True Then
                    .Columns("Vorname2").Visible = True
                    .Columns("Vorname2").Width = rsSysTemp.Fields("grPersVorname2Spalte").Value
                Else
                    .Columns("Vorname2").Visible = False
                End If
                If rsSysTemp.Fields("grPersAnzeigeNameJaNein").Value = True Then
                    .Columns("AnzeigeName").Visible = True
                    .Columns("AnzeigeName").Width = rsSysTemp.Fields("grPersAnzeigeNameSpalte").Value
                Else
                    .Columns("AnzeigeName").Visible = False
                End If
                If rsSysTemp.Fields("grPersAnzeigeName2JaNein").Value = True Then
                    .Columns("AnzeigeName2").Visible = True
                    .Columns("AnzeigeName2").Width = rsSysTemp.Fields("grPersAnzeigeName2Spalte").Value
                Else
                    .Columns("AnzeigeName2").Visible = False
                End If
                If rsSysTemp.Fields("grPersPartnerNachnameJaNein").Value = True Then
                    .Columns("PartnerNachname").Visible = True
                    .Columns("PartnerNachname").Width = rsSysTemp.Fields("grPersPartnerNachnameSpalte").Value
                Else
                    .Columns("PartnerNachname").Visible = False
                End If

                If rsSysTemp.Fields("grPersGebDateJaNein").Value = True Then
                    .Columns("GebDate").Visible = True
                    .Columns("GebDate").Width = rsSysTemp.Fields("grPersGebDateSpalte").Value
                Else
                    .Columns("GebDate").Visible = False
                End If
                If rsSysTemp.Fields("grPersJahrgangJaNein").Value = True Then
                    .Columns("Jahrgang").Visible = True
                    .Columns("Jahrgang").Width = rsSysTemp.Fields("grPersJahrgangSpalte").Value
                Else
                    .Columns("Jahrgang").Visible = False
                End If
                If rsSysTemp.Fields("grPersStrasseJaNein").Value = True Then
                    .Columns("Strasse").Visible = True
                    .Columns("Strasse").Width = rsSysTemp.Fields("grPersStrasseSpalte").Value
                Else
                    .Columns("Strasse").Visible = False
                End If
                If rsSysTemp.Fields("grPersAdrZusatzJaNein").Value = True Then
                    .Columns("AdrZusatz").Visible = True
                    .Columns("AdrZusatz").Width = rsSysTemp.Fields("grPersAdrZusatzSpalte").Value
                Else
                    .Columns("AdrZusatz").Visible = False
                End If
                If rsSysTemp.Fields("grPersPlzJaNein").Value = True Then
                    .Columns("Plz").Visible = True
                    .Columns("Plz").Width = rsSysTemp.Fields("grPersPlzSpalte").Value
                Else
                    .Columns("Plz").Visible = False
                End If
                If rsSysTemp.Fields("grPersOrtJaNein").Value = True Then
                    .Columns("Ort").Visible = True
                    .Columns("Ort").Width = rsSysTemp.Fields("grPersOrtSpalte").Value
                Else
                    .Columns("Ort").Visible = False
                End If
                If rsSysTemp.Fields("grPersLandJaNein").Value = True Then
                    .Columns("Land").Visible = True
                    .Columns("Land").Width = rsSysTemp.Fields("grPersLandSpalte").Value
                Else
                    .Columns("Land").Visible = False
                End If
                If rsSysTemp.Fields("grPersTelefonJaNein").Value = True Then
                    .Columns("Telefon").Visible = True
                    .Columns("Telefon").Width = rsSysTemp.Fields("grPersTelefonSpalte").Value
                Else
                    .Columns("Telefon").Visible = False
                End If
                If rsSysTemp.Fields("grPersHandyJaNein").Value = True Then
                    .Columns("Handy").Visible = True
                    .Columns("Handy").Width = rsSysTemp.Fields("grPersHandySpalte").Value
                Else
                    .Columns("Handy").Visible = False
                End If
                If rsSysTemp.Fields("grPersZivilstandJaNein").Value = True Then
                    .Columns("Zivilstand").Visible = True
                    .Columns("Zivilstand").Width = rsSysTemp.Fields("grPersZivilstandSpalte").Value
                Else
                    .Columns("Zivilstand").Visible = False
                End If
                If rsSysTemp.Fields("grPersMail1JaNein").Value = True Then
                    .Columns("Mail1").Visible = True
                    .Columns("Mail1").Width = rsSysTemp.Fields("grPersMail1Spalte").Value
                Else
                    .Columns("Mail1").Visible = False
                End If
                If rsSysTemp.Fields("grPersMail2JaNein").Value = True Then
                    .Columns("Mail2").Visible = True
                    .Columns("Mail2").Width = rsSysTemp.Fields("grPersMail2Spalte").Value
                Else
                    .Columns("Mail2").Visible = False
                End If
                If rsSysTemp.Fields("grPersWebseite1JaNein").Value = True Then
                    .Columns("Webseite1").Visible = True
                    .Columns("Webseite1").Width = rsSysTemp.Fields("grPersWebseite1Spalte").Value
                Else
                    .Columns("Webseite1").Visible = False
                End If

                If rsSysTemp.Fields("grPersWebseite2JaNein").Value = True Then
                    .Columns("Webseite2").Visible = True
                    .Columns("Webseite2").Width = rsSysTemp.Fields("grPersWebseite2Spalte").Value
                Else
                    .Columns("Webseite2").Visible = False
                End If

                'Social Media
                If rsSysTemp.Fields("grPersSocialMedia1JaNein").Value = True Then
                    .Columns("SocialMedia1").Visible = True
                    .Columns("SocialMedia1").Width = rsSysTemp.Fields("grPersSocialMedia1Spalte").Value
                Else
                    .Columns("SocialMedia1").Visible = False
                End If
                If rsSysTemp.Fields("grPersSocialMedia2JaNein").Value = True Then
                    .Columns("SocialMedia2").Visible = True
                    .Columns("SocialMedia2").Width = rsSysTemp.Fields("grPersSocialMedia2Spalte").Value
                Else
                    .Columns("SocialMedia2").Visible = False
                End If

                If rsSysTemp.Fields("grPersAnrede1JaNein").Value = True Then
                    .Columns("Anrede1").Visible = True
                    .Columns("Anrede1").Width = rsSysTemp.Fields("grPersAnrede1Spalte").Value
                Else
                    .Columns("Anrede1").Visible = False
                End If
                If rsSysTemp.Fields("grPersAnrede2JaNein").Value = True Then
                    .Columns("Anrede2").Visible = True
                    .Columns("Anrede2").Width = rsSysTemp.Fields("grPersAnrede2Spalte").Value
                Else
                    .Columns("Anrede2").Visible = False
                End If

                If rsSysTemp.Fields("grPersPartnerVornameJaNein").Value = True Then
                    .Columns("PartnerVorname").Visible = True
                    .Columns("PartnerVorname").Width = rsSysTemp.Fields("grPersPartnerVornameSpalte").Value
                Else
                    .Columns("PartnerVorname").Visible = False
                End If

                If rsSysTemp.Fields("grPersPartnerAnredeJaNein").Value = True Then
                    .Columns("PartnerAnrede").Visible = True
                    .Columns("PartnerAnrede").Width = rsSysTemp.Fields("grPersPartnerAnredeSpalte").Value
                Else
                    .Columns("PartnerAnrede").Visible = False
                End If

                If rsSysTemp.Fields("grPersNationalitätJaNein").Value = True Then
                    .Columns("Nationalität").Visible = True
                    .Columns("Nationalität").Width = rsSysTemp.Fields("grPersNationalitätSpalte").Value
                Else
                    .Columns("Nationalität").Visible = False
                End If
                If rsSysTemp.Fields("grPersKircheFirmaJaNein").Value = True Then
                    .Columns("KircheFirma").Visible = True
                    .Columns("KircheFirma").Width = rsSysTemp.Fields("grPersKircheFirmaSpalte").Value
                Else
                    .Columns("KircheFirma").Visible = False
                End If
                If rsSysTemp.Fields("grPersTätigkeitJaNein").Value = True Then
                    .Columns("Tätigkeit").Visible = True
                    .Columns("Tätigkeit").Width = rsSysTemp.Fields("grPersTätigkeitSpalte").Value
                Else
                    .Columns("Tätigkeit").Visible = False
                End If
                If rsSysTemp.Fields("grPersAusbildung1JaNein").Value = True Then
                    .Columns("Ausbildung1").Visible = True
                    .Columns("Ausbildung1").Width = rsSysTemp.Fields("grPersAusbildung1Spalte").Value
                Else
                    .Columns("Ausbildung1").Visible = False
                End If
                If rsSysTemp.Fields("grPersAusbildung2JaNein").Value = True Then
                    .Columns("Ausbildung2").Visible = True
                    .Columns("Ausbildung2").Width = rsSysTemp.Fields("grPersAusbildung2Spalte").Value
                Else
                    .Columns("Ausbildung2").Visible = False
                End If
                If rsSysTemp.Fields("grPersBerufStrasseJaNein").Value = True Then
                    .Columns("BerufStrasse").Visible = True
                    .Columns("BerufStrasse").Width = rsSysTemp.Fields("grPersBerufStrasseSpalte").Value
                Else
                    .Columns("BerufStrasse").Visible = False
                End If

                If rsSysTemp.Fields("grPersBerufAdrZusatzJaNein").Value = True Then
                    .Columns("BerufAdrZusatz").Visible = True
                    .Columns("BerufAdrZusatz").Width = rsSysTemp.Fields("grPersBerufAdrZusatzSpalte").Value
                Else
                    .Columns("BerufAdrZusatz").Visible = False
                End If

                If rsSysTemp.Fields("grPersBerufPlzJaNein").Value = True Then
                    .Columns("BerufPlz").Visible = True
                    .Columns("BerufPlz").Width = rsSysTemp.Fields("grPersBerufPlzSpalte").Value
                Else
                    .Columns("BerufPlz").Visible = False
                End If
                If rsSysTemp.Fields("grPersBerufOrtJaNein").Value = True Then
                    .Columns("BerufOrt").Visible = True
                    .Columns("BerufOrt").Width = rsSysTemp.Fields("grPersBerufOrtSpalte").Value
                Else
                    .Columns("BerufOrt").Visible = False
                End If
                If rsSysTemp.Fields("grPersBerufLandJaNein").Value = True Then
                    .Columns("BerufLand").Visible = True
                    .Columns("BerufLand").Width = rsSysTemp.Fields("grPersBerufLandSpalte").Value
                Else
                    .Columns("BerufLand").Visible = False
                End If
                If rsSysTemp.Fields("grPersBerufTelefonJaNein").Value = True Then
                    .Columns("BerufTelefon").Visible = True
                    .Columns("BerufTelefon").Width = rsSysTemp.Fields("grPersBerufTelefonSpalte").Value
                Else
                    .Columns("BerufTelefon").Visible = False
                End If
                If rsSysTemp.Fields("grPersBerufHandyJaNein").Value = True Then
                    .Columns("BerufHandy").Visible = True
                    .Columns("BerufHandy").Width = rsSysTemp.Fields("grPersBerufHandySpalte").Value
                Else
                    .Columns("BerufHandy").Visible = False
                End If
                If rsSysTemp.Fields("grPersBerufMail1JaNein").Value = True Then
                    .Columns("BerufMail1").Visible = True
                    .Columns("BerufMail1").Width = rsSysTemp.Fields("grPersBerufMail1Spalte").Value
                Else
                    .Columns("BerufMail1").Visible = False
                End If
                If rsSysTemp.Fields("grPersBerufMail2JaNein").Value = True Then
                    .Columns("BerufMail2").Visible = True
                    .Columns("BerufMail2").Width = rsSysTemp.Fields("grPersBerufMail2Spalte").Value
                Else
                    .Columns("BerufMail2").Visible = False
                End If

                If rsSysTemp.Fields("grPersBerufWebseite1JaNein").Value = True Then
                    .Columns("BerufWebseite1").Visible = True
                    .Columns("BerufWebseite1").Width = rsSysTemp.Fields("grPersBerufWebseite1Spalte").Value
                Else
                    .Columns("BerufWebseite1").Visible = False
                End If

                If rsSysTemp.Fields("grPersBerufSocialMediaJaNein").Value = True Then
                    .Columns("BerufSocialMedia").Visible = True
                    ' The width field name is spelled SozialMedia while the flag field is
                    ' SocialMedia. Both names must match the Optionen table exactly as written
                    ' here.
                    .Columns("BerufSocialMedia").Width = rsSysTemp.Fields("grPersBerufSozialMediaSpalte").Value
                Else
                    .Columns("BerufSocialMedia").Visible = False
                End If
                If rsSysTemp.Fields("grPersBerufAnredeJaNein").Value = True Then
                    .Columns("BerufAnrede").Visible = True
                    .Columns("BerufAnrede").Width = rsSysTemp.Fields("grPersBerufAnredeSpalte").Value
                Else
                    .Columns("BerufAnrede").Visible = False
                End If
                If rsSysTemp.Fields("grPersWeiterbildung1JaNein").Value = True Then
                    .Columns("Weiterbildung1").Visible = True
                    .Columns("Weiterbildung1").Width = rsSysTemp.Fields("grPersWeiterbildung1Spalte").Value
                Else
                    .Columns("Weiterbildung1").Visible = False
                End If

                If rsSysTemp.Fields("grPersWeiterbildung2JaNein").Value = True Then
                    .Columns("Weiterbildung2").Visible = True
                    .Columns("Weiterbildung2").Width = rsSysTemp.Fields("grPersWeiterbildung2Spalte").Value
                Else
                    .Columns("Weiterbildung2").Visible = False
                End If

                If rsSysTemp.Fields("grPersWeiterbildung3JaNein").Value = True Then
                    .Columns("Weiterbildung3").Visible = True
                    .Columns("Weiterbildung3").Width = rsSysTemp.Fields("grPersWeiterbildung3Spalte").Value
                Else
                    .Columns("Weiterbildung3").Visible = False
                End If

                If rsSysTemp.Fields("grPersWeiterbildung4JaNein").Value = True Then
                    .Columns("Weiterbildung4").Visible = True
                    .Columns("Weiterbildung4").Width = rsSysTemp.Fields("grPersWeiterbildung4Spalte").Value
                Else
                    .Columns("Weiterbildung4").Visible = False
                End If
                If rsSysTemp.Fields("grPersNotizenJaNein").Value = True Then
                    .Columns("Notizen").Visible = True
                    .Columns("Notizen").Width = rsSysTemp.Fields("grPersNotizenSpalte").Value
                Else
                    .Columns("Notizen").Visible = False
                End If
                If rsSysTemp.Fields("grPersNewDateJaNein").Value = True Then
                    .Columns("NewDate").Visible = True
                    .Columns("NewDate").Width = rsSysTemp.Fields("grPersNewDateSpalte").Value
                Else
                    .Columns("NewDate").Visible = False
                End If
                If rsSysTemp.Fields("grPersWriteDateJaNein").Value = True Then
                    .Columns("WriteDate").Visible = True
                    .Columns("WriteDate").Width = rsSysTemp.Fields("grPersWriteDateSpalte").Value
                Else
                    .Columns("WriteDate").Visible = False
                End If
                If rsSysTemp.Fields("grPersStatusJaNein").Value = True Then
                    .Columns("Status").Visible = True
                    .Columns("Status").Width = rsSysTemp.Fields("grPersStatusSpalte").Value
                Else
                    .Columns("Status").Visible = False
                End If
                If rsSysTemp.Fields("grPersArbeitVorherJaNein").Value = True Then
                    .Columns("ArbeitVorher").Visible = True
                    .Columns("ArbeitVorher").Width = rsSysTemp.Fields("grPersArbeitVorherSpalte").Value
                Else
                    .Columns("ArbeitVorher").Visible = False
                End If
                If rsSysTemp.Fields("grPersArbeitJetztDatumJaNein").Value = True Then
                    .Columns("ArbeitJetztDatum").Visible = True
                    .Columns("ArbeitJetztDatum").Width = rsSysTemp.Fields("grPersArbeitJetztDatumSpalte").Value
                Else
                    .Columns("ArbeitJetztDatum").Visible = False
                End If
                If rsSysTemp.Fields("grPersArbeitJetztProzentJaNein").Value = True Then
                    .Columns("ArbeitJetztProzent").Visible = True
                    .Columns("ArbeitJetztProzent").Width = rsSysTemp.Fields("grPersArbeitJetztProzentSpalte").Value
                Else
                    .Columns("ArbeitJetztProzent").Visible = False
                End If
                If rsSysTemp.Fields("grPersGeschlechtJaNein").Value = True Then
                    .Columns("Geschlecht").Visible = True
                    .Columns("Geschlecht").Width = rsSysTemp.Fields("grPersGeschlechtSpalte").Value
                Else
                    .Columns("Geschlecht").Visible = False
                End If
                .Refresh()
                ResetPersFelder()
                ' Fallback when the user's Where matches nothing and optAlleAnzeigen is on: the
                ' Where is cleared and the grid refilled with a click. The recursive call cannot
                ' repeat, because its sqlgrPersWhere is empty and the last part of the condition
                ' is False. sqlgrPersWhere stays cleared for later fills.
                If .Rows.Count = 0 And optAlleAnzeigen = True And sqlgrPersWhere <> "" Then
                    sqlgrPersWhere = ""
                    grPersFill(True)        'rekrusiv absolut notwendig
                End If

                ' GridClick runs only when rows exist, so an empty grid gets no click. After the
                ' fallback above, this test reads the refilled grid.
                If vMouseClick = True And .Rows.Count > 0 Then
                    GridClick()         'Grid muss angeklickt werden, damit Click Id übertragen wird 
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Folgender Fehler ist aufgetreten: " & ex.Message, _
            "Fehler in SQL-Befehl, Tabelle kann nicht dargestellt werden", _
             MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try
        foStart.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Splits txt into the runs of characters that contain none of the characters in trenner. Each
    ''' character of trenner is a separator on its own, and consecutive separators give no empty
    ''' entries: 'a,,b' with ',' gives {'a','b'}. A txt shorter than two characters comes back as a
    ''' one-element array unchanged, even when empty. A longer txt made only of separators returns
    ''' Nothing. The return type is Object.
    ''' </summary>
    Public Function Tokenizer(ByVal txt As String, ByVal trenner As String)

        Dim item() As String = Nothing
        Dim i As Long
        Dim zaehlstart As Long
        Dim zaehlende As Long

        i = 1
        If Len(txt) < 2 Then
            ReDim item(0)
            item(0) = txt
            Return item
        End If

        ' The outer loop steps over separators. At a non-separator the array grows by one, ReDim
        ' Preserve keeping the earlier entries, and the inner loop runs to the next separator.
        Do While i <= Len(txt)
            If InStr(trenner, Mid(txt, i, 1)) = 0 Then
                zaehlstart = i
                ReDim Preserve item(zaehlende)
                ' At the end of txt Mid returns an empty string, and InStr finds an empty string
                ' in trenner at position 1, which stops this loop; trenner therefore needs at
                ' least one character. Trace for 'a,b' at the second run: zaehlstart 3, i goes to
                ' 4, and Mid(txt,4,1) is empty.
                Do While InStr(trenner, Mid(txt, i, 1)) = 0
                    i = i + 1
                Loop
                ' The length is i - zaehlstart because i now points at the separator or one past
                ' the end: Mid('a,b',3,1) = 'b'.
                item(zaehlende) = Mid(txt, zaehlstart, i - zaehlstart)
                zaehlende = zaehlende + 1
            End If
            i = i + 1
        Loop
        Return item
    End Function


    ''' <summary>
    ''' Lists the files of book vBuchGridId from FileBuch in liBuchDateiPfad and decides whether the
    ''' PDF view and the PDF/text button are offered. Every file name is appended to vDateiLinks2 as
    ''' '; ' plus the name, and the result is both written back through the ByRef argument and
    ''' returned. Starting from Nothing, files a.pdf and b.txt give '; a.pdf; b.txt'. On an error
    ''' the return is empty, though vDateiLinks2 may hold part of the list.
    ''' </summary>
    Public Function LiBuchDateiPfad_fill(Optional ByRef vDateiLinks2 As String = Nothing)

        LiBuchDateiPfad_fill = ""

        Dim dbCmd = New OleDbCommand("Select Datei, Pfad, eBookId FROM FileBuch WHERE BuchId = " & vBuchGridId & " ORDER BY Datei", dbConn)
        Dim rsFileTemp As OleDbDataReader = Nothing

        With foStart.liBuchDateiPfad
            .Items.Clear()
            .View = View.Details
            .AllowColumnReorder = False
            .MultiSelect = False
            .FullRowSelect = True
            ' Columns are added only on the first call; later calls reuse them and clear just the
            ' items. The width-0 column keeps the id in each row without showing it.
            If .Columns.Count = 0 Then
                .Columns.Add("Datei", 290, HorizontalAlignment.Left)
                .Columns.Add("Pfad", 390, HorizontalAlignment.Left)
                .Columns.Add("eBookId", 0)
                .HeaderStyle = ColumnHeaderStyle.None
            End If
        End With

        'Print into Browser without Pdf-Reader Embedded
        foStart.BuchWebBrowser.Visible = False

        ' The browser is hidden and the button disabled for each book; both are turned on below
        ' only when a PDF file is found.
        foStart.BtBuchPdfTxt.Enabled = False

        Try
            If dbConn.State = ConnectionState.Closed Then dbConn.Open()

            ' CommandBehavior.CloseConnection means closing the reader in Finally also closes
            ' dbConn.
            rsFileTemp = dbCmd.ExecuteReader(CommandBehavior.CloseConnection)

            While rsFileTemp.Read()
                With foStart.liBuchDateiPfad
                    Dim lvItemBuchDatei As ListViewItem
                    lvItemBuchDatei = New ListViewItem(rsFileTemp.Item("Datei").ToString)
                    vDateiLinks2 = vDateiLinks2 & "; " & lvItemBuchDatei.Text
                    lvItemBuchDatei.SubItems.Add(rsFileTemp.Item("Pfad").ToString)
                    lvItemBuchDatei.SubItems.Add(rsFileTemp.Item("eBookId").ToString)
                    .Items.Add(lvItemBuchDatei)
                End With
                ' The extension is taken after upper-casing only the Datei part, so 'book.pdf' and
                ' 'Book.PDF' both give '.PDF'. With the button's Tag 'pdf', the first PDF opens in
                ' the browser and the Tag becomes 'txt'. Later PDFs in the same list then only
                ' enable the button. With any other Tag a PDF only enables the button.
                If Path.GetExtension(rsFileTemp.Item("Pfad").ToString & UCase(rsFileTemp.Item("Datei").ToString)) = ".PDF" And foStart.BtBuchPdfTxt.Tag = "pdf" Then
                    'Print into Browser with Pdf-Reader Embedded
                    With foStart
                        .BuchWebBrowser.Visible = True
                        ' The old button image is disposed after the new one is set, which
                        ' releases its GDI handle. Image.FromFile takes the icon path relative to
                        ' the current directory.
                        Dim vAltBild As Image = .BtBuchPdfTxt.Image
                        .BtBuchPdfTxt.Image = Image.FromFile("document-Text.png")
                        If vAltBild IsNot Nothing Then vAltBild.Dispose()
                        .BtBuchPdfTxt.Tag = "txt"
                        ' Pfad and Datei are joined directly, so Pfad must end with a path
                        ' separator. False keeps the page in this browser control instead of a new
                        ' window.
                        .BuchWebBrowser.Navigate(rsFileTemp.Item("Pfad").ToString & rsFileTemp.Item("Datei").ToString, False)
                        .BtBuchPdfTxt.Enabled = True
                    End With
                ElseIf Path.GetExtension(rsFileTemp.Item("Pfad").ToString & UCase(rsFileTemp.Item("Datei").ToString)) = ".PDF" Then
                    'Print into Browser without Pdf-Reader Embedded
                    foStart.BtBuchPdfTxt.Enabled = True
                End If
            End While
            LiBuchDateiPfad_fill = vDateiLinks2
        Catch ex As Exception
            MsgBox(ex.Message)
            ' Closing here covers a failure before the reader exists. Once the reader is open,
            ' Finally closes it and the connection with it.
            If dbConn.State = ConnectionState.Open Then dbConn.Close()
        Finally
            If rsFileTemp IsNot Nothing Then rsFileTemp.Close()
        End Try

    End Function

    ''' <summary>
    ''' Lists the files of resource vResGridId from the File table in liResDateiPfad and appends
    ''' their names to vDateiLinks2 as in LiBuchDateiPfad_fill. Each image row whose file exists is
    ''' loaded into picResBox in turn, so the last one stays shown. When an image row points to a
    ''' missing file, the method selects the first list row. If that row's file is missing too, it
    ''' calls foStart.FileOpenSeek("Res"). It then leaves with an empty result, and the remaining
    ''' rows are not listed.
    ''' </summary>
    Public Function LiResDateiPfad_fill(Optional ByRef vDateiLinks2 As String = Nothing)

        LiResDateiPfad_fill = ""

        'SQL Abfrage zum Anzeigen der Daten in der Listview
        Dim dbCmd = New OleDbCommand("Select Datei, Pfad, FileId FROM File WHERE ResId = " & vResGridId & " ORDER BY Datei", dbConn)
        'Daten Reader öffnen welcher die Daten vom Befehl ausliest
        Dim rsFileTemp As OleDbDataReader = Nothing

        'Listview Eigenschaft Definieren und Layoutieren
        With foStart.liResDateiPfad
            .Items.Clear()
            .View = View.Details
            .AllowColumnReorder = False
            .MultiSelect = False
            ' The list shows Datei and Pfad; the FileId column has width 0 and only carries the
            ' id.
            .FullRowSelect = True           'Was nach click in grid anzuzeigen ist Datei und Pfad.
            If .Columns.Count = 0 Then
                .Columns.Add("Datei", 290, HorizontalAlignment.Left)
                .Columns.Add("Pfad", 390, HorizontalAlignment.Left)
                .Columns.Add("FileId", 0)
                .HeaderStyle = ColumnHeaderStyle.None
            End If
        End With

        Try
            If dbConn.State = ConnectionState.Closed Then dbConn.Open()

            ' Closing this reader also closes dbConn, because of CloseConnection.
            rsFileTemp = dbCmd.ExecuteReader(CommandBehavior.CloseConnection)

            While rsFileTemp.Read()
                With foStart.liResDateiPfad
                    Dim lvItemResDatei As ListViewItem
                    lvItemResDatei = New ListViewItem(rsFileTemp.Item("Datei").ToString)
                    vDateiLinks2 = vDateiLinks2 & "; " & lvItemResDatei.Text
                    lvItemResDatei.SubItems.Add(rsFileTemp.Item("Pfad").ToString)
                    lvItemResDatei.SubItems.Add(rsFileTemp.Item("FileId").ToString)
                    .Items.Add(lvItemResDatei)
                End With
                ' The extension is compared in lower case, so ".JPG" counts as an image too.
                If LCase(Path.GetExtension(rsFileTemp.Item("Pfad").ToString & rsFileTemp.Item("Datei").ToString)) = ".jpg" Or _
                LCase(Path.GetExtension(rsFileTemp.Item("Pfad").ToString & rsFileTemp.Item("Datei").ToString)) = ".png" Or _
                LCase(Path.GetExtension(rsFileTemp.Item("Pfad").ToString & rsFileTemp.Item("Datei").ToString)) = ".gif" Or _
                LCase(Path.GetExtension(rsFileTemp.Item("Pfad").ToString & rsFileTemp.Item("Datei").ToString)) = ".jpeg" Or _
                LCase(Path.GetExtension(rsFileTemp.Item("Pfad").ToString & rsFileTemp.Item("Datei").ToString)) = ".bmp" Then
                    ' vResImage is set before the existence check, so it names the missing file as
                    ' well when the else branch runs.
                    vResImage = rsFileTemp.Item("Pfad").ToString & rsFileTemp.Item("Datei").ToString
                    If File.Exists(vResImage) Then
                        ' The file is read through a read-only FileStream, which the Using block
                        ' closes once the bitmap has been created.
                        Using fs As New FileStream(vResImage, FileMode.Open, FileAccess.Read)
                            foStart.picResBox.Image = New Bitmap(fs)
                        End Using
                        ' Mono's image loader takes no "\" in a path on Linux; on Windows nothing changes.
                        foStart.picPersBox.ImageLocation = Replace(vResImage, "\", Path.DirectorySeparatorChar)
                    Else
                        ' Only the rows added so far are in the list here, so the first row is not
                        ' necessarily the image that was missing.
                        If foStart.liResDateiPfad.Items.Count > 0 Then
                            foStart.liResDateiPfad.Items.Item(0).Selected = True
                            'Datei Pfad und Datei zusammen auslesen
                            Dim strFilePath As String = foStart.liResDateiPfad.SelectedItems(0).SubItems(1).Text & foStart.liResDateiPfad.SelectedItems(0).Text
                            If File.Exists(strFilePath) = False Then
                                foStart.FileOpenSeek("Res")
                            End If
                            ' Exit Function still passes through Finally, and the function returns
                            ' the empty string set at the start.
                            rsFileTemp.Close()
                            Exit Function
                        End If
                    End If
                Else
                    'Def von Reload neu setzen
                    If foStart.picPersBox.ImageLocation = "" Then
                        ' For a non-image row, vResImage is cleared only while picPersBox has no
                        ' image location set.
                        vResImage = ""
                    End If
                End If

            End While
            ' Reached only when every row was read without an early exit.
            LiResDateiPfad_fill = vDateiLinks2
        Catch ex As Exception
            MsgBox(ex.Message)
            If dbConn.State = ConnectionState.Open Then dbConn.Close()
        Finally
            If rsFileTemp IsNot Nothing Then rsFileTemp.Close()
        End Try

    End Function


    ''' <summary>
    ''' Lists the Internet rows of resource vResGridId in liResLinks, sorted by address. The first
    ''' row is copied into teResLink, teResLinkNotiz and vResInternetId. With no rows the list is
    ''' emptied, but those three keep their earlier values.
    ''' </summary>
    Public Sub LiResLinks_fill()

        Dim dbCmd = New OleDbCommand("Select * FROM Internet WHERE ResId = " & vResGridId & " ORDER BY Internet", dbConn)
        Dim ix As Integer = 0
        Dim rsLinksTemp As OleDbDataReader = Nothing

        With foStart.liResLinks
            .Items.Clear()
            .View = View.Details
            .AllowColumnReorder = False
            .MultiSelect = False
            .FullRowSelect = True           'Was nach click in grid anzuzeigen ist Datei und Pfad.
            If .Columns.Count = 0 Then
                .Columns.Add("Internet", 390, HorizontalAlignment.Left)
                .Columns.Add("Beschreibung", 300, HorizontalAlignment.Left)
                .Columns.Add("InternetId", 0)
                .HeaderStyle = ColumnHeaderStyle.None
            End If
        End With

        Try
            If dbConn.State = ConnectionState.Closed Then dbConn.Open()

            rsLinksTemp = dbCmd.ExecuteReader(CommandBehavior.CloseConnection)

            While rsLinksTemp.Read()
                'er setzt auf Anfang zurück um herauszufinden welches Internet angeklickt wird wenn die Auswahl über die Combo erfolgt.
                If ix = 0 Then
                    foStart.teResLink.Text = rsLinksTemp.Item("Internet").ToString
                    foStart.teResLinkNotiz.Text = rsLinksTemp.Item("Beschreibung").ToString
                    ' InternetId is read as text and converted to Integer on assignment; ix makes
                    ' this happen for the first row only.
                    vResInternetId = rsLinksTemp.Item("InternetId").ToString
                    ix += 1
                End If

                With foStart.liResLinks
                    Dim lvItemLinks As ListViewItem = New ListViewItem(rsLinksTemp.Item("Internet").ToString)
                    lvItemLinks.SubItems.Add(rsLinksTemp.Item("Beschreibung").ToString)
                    lvItemLinks.SubItems.Add(rsLinksTemp.Item("InternetId").ToString)
                    .Items.Add(lvItemLinks)
                End With
            End While

        Catch ex As Exception
            MsgBox(ex.Message)
            If dbConn.State = ConnectionState.Open Then dbConn.Close()
        Finally
            If rsLinksTemp IsNot Nothing Then rsLinksTemp.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Lists the keywords linked to resource vResGridId through StwResVerw, using DAO on a newly
    ''' opened dbDao. A keyword ending in '(gr)' is a group, and its StwId goes into vStwGrId. With
    ''' several groups the last in keyword order wins; with none, vStwGrId keeps its earlier value.
    ''' </summary>
    Public Sub LiResStw_fill()
        dbDao = dbEn.OpenDatabase(vdbPath)


        rsTemp = dbDao.OpenRecordset("Select Stichwort, Stichworte.StwId FROM Stichworte,StwResVerw " _
            & "WHERE Stichworte.StwId=StwResVerw.StwId And StwResVerw.ResId = " _
            & vResGridId & " ORDER BY Stichwort")

        With foStart.liResStw
            .Items.Clear()
            Do While Not rsTemp.EOF
                .Items.Add(rsTemp.Fields("Stichwort").Value)
                'Prüfung ob Stichwort eine Gruppe ist (verborgen)
                If Right(rsTemp.Fields("Stichwort").Value, 4) = "(gr)" Then
                    ' Right(...,4) tests the last four characters, so 'Team (gr)' matches and
                    ' '(gr) Team' does not.
                    vStwGrId = rsTemp.Fields("StwId").Value
                End If
                rsTemp.MoveNext()
            Loop
            .Refresh()
        End With
        ' Only the recordset is closed here. dbDao stays open until the next DAO method replaces
        ' it.
        rsTemp.Close()

    End Sub

    ''' <summary>
    ''' When optResVersion is on, lists in liResVersionen all resources that share the VersionId of
    ''' resource vResGridId, newest date first and then by VersionNr. The list holds Ort, the date
    ''' as dd.MM.yyyy, VersionNr and a zero-width ResId column. When the option is off, nothing
    ''' changes.
    ''' </summary>
    Public Sub LiResVersionen()

        If optResVersion Then
            Dim vVersionId As Integer = 0

            dbDao = dbEn.OpenDatabase(vdbPath)
            ' A table-type recordset is required, because DAO allows Index and Seek only on those.
            ' Seek on the ResId index finds the current resource directly.
            rsTemp = dbDao.OpenRecordset("Ressourcen", RecordsetTypeEnum.dbOpenTable)
            With rsTemp
                '-----Index als primary key
                .Index = "ResId"
                '-----Seek ResId
                .Seek("=", vResGridId)
                '-----Abbruch wenn kein Match
                If .NoMatch Then Exit Sub
            End With

            'The pk VersionId from Table Ressourcen gets searched for the vResGridId in Record and then set to vVersionId
            If rsTemp.Fields("VersionId").Value = 0 Then
                ' A Seek without a match has already returned and left the list as it was. A
                ' VersionId of 0 means the resource has no versions, so the list is cleared.
                foStart.liResVersionen.Items.Clear()
                Exit Sub
            Else
                vVersionId = rsTemp.Fields("VersionId").Value
            End If


            ' The current resource is included in the result, since it carries the same VersionId.
            Dim dbCmdVersParent As New OleDbCommand("SELECT Ort, Datum, VersionNr, VersionId, ResId FROM Ressourcen WHERE VersionId = " _
            & vVersionId & " ORDER BY Datum DESC, VersionNr", dbConn)

            ' Datenreader deklarieren
            Dim rsVersionTemp As OleDbDataReader = Nothing

            ' Listview Eigenschaft Definieren und Layoutieren
            With foStart.liResVersionen
                .Items.Clear()
                .View = View.Details
                .AllowColumnReorder = False
                .FullRowSelect = True
                .MultiSelect = False
                If .Columns.Count = 0 Then
                    .Columns.Add("Ort", 180, HorizontalAlignment.Left)
                    .Columns.Add("Datum", 70, HorizontalAlignment.Left)
                    .Columns.Add("VersionNr", 20, HorizontalAlignment.Right)
                    .Columns.Add("ResId", 0)
                    .HeaderStyle = ColumnHeaderStyle.None
                End If
            End With

            ' The reader below uses CloseConnection, so rsVersionTemp.Close also closes dbConn.
            If dbConn.State = ConnectionState.Closed Then dbConn.Open()
            ' Instanzierung des Datenreaders
            rsVersionTemp = dbCmdVersParent.ExecuteReader(CommandBehavior.CloseConnection)

            With foStart
                Do While rsVersionTemp.Read()
                    Dim lvItemVersions As New ListViewItem(rsVersionTemp.Item("Ort").ToString)
                    lvItemVersions.SubItems.Add(Format(rsVersionTemp.Item("Datum"), "dd.MM.yyyy"))
                    lvItemVersions.SubItems.Add(rsVersionTemp.Item("VersionNr"))
                    lvItemVersions.SubItems.Add(rsVersionTemp.Item("ResId"))
                    .liResVersionen.Items.Add(lvItemVersions)
                Loop
            End With
            rsVersionTemp.Close()
        End If


    End Sub

    ''' <summary>
    ''' Writes three status-bar texts with the total rows of Ressourcen, Bücher and Personen. Each
    ''' is followed in parentheses by how many rows have a NewDate in the last thirty days up to
    ''' tomorrow: 120 resources of which 3 are new give 'Anzahl Ressourcen: 120 (3)'. dbDao is
    ''' opened for these counts and closed at the end.
    ''' </summary>
    Public Sub DataCount()

        'Statusreihe

        With foStart
            dbDao = dbEn.OpenDatabase(vdbPath)
            'Ressource
            rsSysTemp = dbDao.OpenRecordset("Ressourcen", RecordsetTypeEnum.dbOpenTable)
            ' RecordCount of a table-type recordset is the full row count at once, so no MoveLast
            ' is needed.
            .statRes.Text = "Anzahl Ressourcen: " & rsSysTemp.RecordCount

            ' Format below drops the time. The range therefore runs from midnight thirty days back
            ' to midnight tomorrow, covers all of today, and BETWEEN includes both ends.
            Dim vdateNow As Date = DateAdd("d", -30, Now)
            Dim vdateNowp1 As Date = Now
            vdateNowp1 = vdateNowp1.AddDays(1)

            ' The backslashes make # and / literal characters, giving a Jet date literal in
            ' month/day/year order with slashes whatever the system date separator is. Jet reads
            ' such literals month first.
            rsSysTemp = dbDao.OpenRecordset("Select * FROM Ressourcen WHERE NewDate BETWEEN " _
                             & Format(vdateNow, "\#MM\/dd\/yyyy\#") _
                             & " AND " _
                             & Format(vdateNowp1, "\#MM\/dd\/yyyy\#"))

            ' EOF and BOF both True means no rows. Otherwise MoveLast is needed, because a
            ' dynaset's RecordCount counts only the rows visited so far.
            If Not (rsSysTemp.EOF And rsSysTemp.BOF) Then
                rsSysTemp.MoveLast()
                .statRes.Text = .statRes.Text & " (" & rsSysTemp.RecordCount & ")"
            Else
                .statRes.Text = .statRes.Text & " (" & "0" & ")"
            End If

            'Bücher
            rsSysTemp = dbDao.OpenRecordset("Bücher", RecordsetTypeEnum.dbOpenTable)
            .statBuch.Text = "Bücher: " & rsSysTemp.RecordCount

            rsSysTemp = dbDao.OpenRecordset("Select * FROM Bücher WHERE NewDate BETWEEN " _
                             & Format(vdateNow, "\#MM\/dd\/yyyy\#") _
                             & " AND " _
                             & Format(vdateNowp1, "\#MM\/dd\/yyyy\#"))

            If Not (rsSysTemp.EOF And rsSysTemp.BOF) Then
                rsSysTemp.MoveLast()
                .statBuch.Text = .statBuch.Text & " (" & rsSysTemp.RecordCount & ")"
            Else
                .statBuch.Text = .statBuch.Text & " (" & "0" & ")"
            End If

            'Personen
            rsSysTemp = dbDao.OpenRecordset("SELECT Name FROM Personen")
            ' A SELECT opens a dynaset, so the person total also needs MoveLast; on an empty
            ' result RecordCount is 0.
            If Not (rsSysTemp.EOF And rsSysTemp.BOF) Then rsSysTemp.MoveLast()
            .statPers.Text = "Personen: " & rsSysTemp.RecordCount

            rsSysTemp = dbDao.OpenRecordset("Select * FROM Personen WHERE NewDate BETWEEN " _
                             & Format(vdateNow, "\#MM\/dd\/yyyy\#") _
                             & " AND " _
                             & Format(vdateNowp1, "\#MM\/dd\/yyyy\#"))

            If Not (rsSysTemp.EOF And rsSysTemp.BOF) Then
                rsSysTemp.MoveLast()
                .statPers.Text = .statPers.Text & " (" & rsSysTemp.RecordCount & ")"
            Else
                .statPers.Text = .statPers.Text & " (" & "0" & ")"
            End If

            dbDao.Close()
        End With

    End Sub

    ''' <summary>
    ''' Rebinds the main keyword combo coStw and/or the combo coBib. coBib lists either the
    ''' Bibelstellen in their Sort order or, when btGrBibChange is checked, persons by the column
    ''' named in optImpAnzeigeName, filtered by optPersStatus. The button icon is swapped to match.
    ''' vCancelSub is True for the duration.
    ''' </summary>
    Public Sub SetComboMain(ByVal Stichwort As Boolean, ByVal Bibelstelle As Boolean)
        Dim adStrCoMain As OleDbDataAdapter
        Dim sqlCoStrMain As String

        vCancelSub = True

        With foStart
            If Stichwort = True Then
                sqlCoStrMain = "Select Stichwort, StwId FROM Stichworte ORDER BY Stichwort"
                adStrCoMain = New System.Data.OleDb.OleDbDataAdapter(sqlCoStrMain, dbConn)
                Dim ds As New DataSet()
                adStrCoMain.Fill(ds, "Stichwort")
                With .coStw
                    .DataSource = ds.Tables("Stichwort")
                    .DisplayMember = "Stichwort"
                    ' ValueMember StwID finds the StwId column, because DataTable column lookups
                    ' ignore case when no exact match exists.
                    .ValueMember = "StwID"
                    .Text = "Stichwort wählen"
                End With
            End If

            If Bibelstelle = True Then
                If .btGrBibChange.Checked = False Then  'wird bei Grid 1 aufgerufen (Manuelle Eingabe der Stellen aus dem Pool)
                    sqlCoStrMain = "Select Bibelstelle, BibId FROM Bibelstellen ORDER BY Sort"
                    adStrCoMain = New System.Data.OleDb.OleDbDataAdapter(sqlCoStrMain, dbConn)
                    Dim ds As New DataSet()
                    adStrCoMain.Fill(ds, "Bibelstelle")
                    With .coBib
                        .DataSource = ds.Tables("Bibelstelle")
                        .DisplayMember = "Bibelstelle"
                        .ValueMember = "BibID"
                        .Text = "Bibelstelle wählen"
                    End With
                    .btGrBibChange.Image = Image.FromFile("view-list.png")
                Else    'wird bei Grid 2 aufgerufen (Manuelle Eingabe der Mitarbeiter als Bibelstelle)
                    Dim dsComboMainBib As New DataSet()
                    With .coBib
                        ' A, P and AP are the only handled values. With any other optPersStatus
                        ' nothing is filled, Tables(...) returns Nothing, and the combo is left
                        ' without a data source.
                        Select Case optPersStatus
                            Case "A"
                                Dim adStrCoMainBib2 As OleDbDataAdapter
                                Dim sqlCoStrMainBib2 As String
                                ' optImpAnzeigeName serves as column in SELECT and ORDER BY, as
                                ' DataSet table name and as DisplayMember, so it must name an
                                ' existing column of Personen.
                                sqlCoStrMainBib2 = "Select " & optImpAnzeigeName & ", PersId, Status FROM Personen WHERE Status = 'A' ORDER BY " & optImpAnzeigeName
                                adStrCoMainBib2 = New System.Data.OleDb.OleDbDataAdapter(sqlCoStrMainBib2, dbConn)
                                adStrCoMainBib2.Fill(dsComboMainBib, optImpAnzeigeName)
                            Case "P"
                                Dim sqlCoStrMainBib3 As String
                                Dim adStrCoMainBib3 As OleDbDataAdapter
                                sqlCoStrMainBib3 = "Select " & optImpAnzeigeName & ", PersId, Status FROM Personen WHERE Status = 'P' ORDER BY " & optImpAnzeigeName
                                adStrCoMainBib3 = New System.Data.OleDb.OleDbDataAdapter(sqlCoStrMainBib3, dbConn)
                                adStrCoMainBib3.Fill(dsComboMainBib, optImpAnzeigeName)
                            Case "AP"
                                Dim sqlCoStrMainBib1 As String
                                Dim adStrCoMainBib1 As OleDbDataAdapter
                                sqlCoStrMainBib1 = "Select " & optImpAnzeigeName & ", PersId, Status FROM Personen ORDER BY " & optImpAnzeigeName
                                adStrCoMainBib1 = New System.Data.OleDb.OleDbDataAdapter(sqlCoStrMainBib1, dbConn)
                                adStrCoMainBib1.Fill(dsComboMainBib, optImpAnzeigeName)
                        End Select
                        .DataSource = dsComboMainBib.Tables(optImpAnzeigeName)
                        .DisplayMember = optImpAnzeigeName
                        .ValueMember = "PersId"
                        .Text = "Person wählen"
                    End With
                    .btGrBibChange.Image = Image.FromFile("users-woman-man.png")
                    .coStw.Text = "Stichworte / Gruppe wählen"
                End If
            End If
        End With
        vCancelSub = False
    End Sub

    ''' <summary>
    ''' Rebinds the combo boxes of the resource panel. Each flag selects one combo, and CoAlle True
    ''' selects all of them. Every combo gets its own DataSet, so rebinding one leaves the others
    ''' intact. vResSetCombo is set True at the end.
    ''' </summary>
    Public Sub SetComboRes(ByVal CoAlle As Boolean, Optional ByVal Stichwort As Boolean = False, _
    Optional ByVal Bibelstelle As Boolean = False, Optional ByVal Art As Boolean = False, _
     Optional ByVal Autor As Boolean = False, Optional ByVal Ort As Boolean = False, _
     Optional ByVal BuchTitel As Boolean = False)


        Dim sqlCoStrRes As String
        Dim adStrCoRes As OleDbDataAdapter
        Dim dsComboRes As DataSet
        vCancelSub = True

        With foStart
            If Stichwort = True Or CoAlle = True Then
                dsComboRes = New DataSet()
                sqlCoStrRes = "Select Stichwort, StwId FROM Stichworte ORDER BY Stichwort"
                adStrCoRes = New System.Data.OleDb.OleDbDataAdapter(sqlCoStrRes, dbConn)
                adStrCoRes.Fill(dsComboRes, "Stichwort")
                With .coResStw
                    .DataSource = dsComboRes.Tables("Stichwort")
                    .DisplayMember = "Stichwort"
                    .ValueMember = "StwID"
                    .Text = "Stichwort wählen / eingeben"
                End With
            End If

            If Bibelstelle = True Or CoAlle = True Then
                ' With btGrBibChange checked, the Bibelstelle combo lists all persons, without the
                ' status filter that SetComboMain applies.
                If .btGrBibChange.Checked = True Then
                    Dim dsComboResBib As New DataSet()
                    Dim adStrCoResBib1 As OleDbDataAdapter
                    Dim sqlCoStrResBib2 As String
                    With foStart
                        sqlCoStrResBib2 = "Select " & optImpAnzeigeName & ", PersId FROM Personen ORDER BY " & optImpAnzeigeName
                        adStrCoResBib1 = New System.Data.OleDb.OleDbDataAdapter(sqlCoStrResBib2, dbConn)
                        adStrCoResBib1.Fill(dsComboResBib, optImpAnzeigeName)
                        With .coResBib
                            .DataSource = dsComboResBib.Tables(optImpAnzeigeName)
                            .DisplayMember = optImpAnzeigeName
                            .ValueMember = "PersId"
                            .Text = "Person wählen / eingeben"
                        End With
                    End With
                Else
                    Dim adStrCoResBib2 As OleDbDataAdapter
                    Dim sqlCoStrResBib1 As String
                    Dim dsComboResBib As New DataSet()
                    sqlCoStrResBib1 = "Select Bibelstelle, BibId FROM Bibelstellen ORDER BY Sort"
                    adStrCoResBib2 = New System.Data.OleDb.OleDbDataAdapter(sqlCoStrResBib1, dbConn)
                    adStrCoResBib2.Fill(dsComboResBib, "Bibelstelle")
                    With .coResBib
                        .DataSource = dsComboResBib.Tables("Bibelstelle")
                        .DisplayMember = "Bibelstelle"
                        .ValueMember = "BibID"
                        .Text = "Bibelstelle wählen / eingeben"
                    End With
                End If
            End If

            If Art = True Or CoAlle = True Then
                Dim sqlCoStrResArt As String
                Dim adStrCoResArt As OleDbDataAdapter
                Dim dsComboResArt As New DataSet()
                ' Empty values are left out, and DISTINCT gives each Art once in alphabetical
                ' order. Art, Ort and Autor have no ValueMember, so their value is the displayed
                ' text.
                sqlCoStrResArt = "SELECT DISTINCT Art FROM Ressourcen WHERE Art <>'' ORDER BY Art"
                adStrCoResArt = New System.Data.OleDb.OleDbDataAdapter(sqlCoStrResArt, dbConn)
                adStrCoResArt.Fill(dsComboResArt, "Art")
                With .coResArt
                    .DataSource = dsComboResArt.Tables("Art")
                    .DisplayMember = "Art"
                    .Text = ""
                End With
            End If

            If Ort = True Or CoAlle = True Then
                Dim sqlCoStrResOrt As String
                Dim adStrCoResOrt As OleDbDataAdapter
                Dim dsComboResOrt As New DataSet()
                sqlCoStrResOrt = "SELECT DISTINCT Ort FROM Ressourcen WHERE Ort <>'' ORDER BY Ort"
                adStrCoResOrt = New System.Data.OleDb.OleDbDataAdapter(sqlCoStrResOrt, dbConn)
                adStrCoResOrt.Fill(dsComboResOrt, "Ort")
                With .coResOrt
                    .DataSource = dsComboResOrt.Tables("Ort")
                    .DisplayMember = "Ort"
                    .Text = ""
                End With
            End If

            If Autor = True Or CoAlle = True Then
                Dim sqlCoStrResAutor As String
                Dim adStrCoResAutor As OleDbDataAdapter
                Dim dsComboResAutor As New DataSet()
                sqlCoStrResAutor = "SELECT DISTINCT Autor FROM Ressourcen WHERE Autor <>'' ORDER BY Autor"
                adStrCoResAutor = New System.Data.OleDb.OleDbDataAdapter(sqlCoStrResAutor, dbConn)
                adStrCoResAutor.Fill(dsComboResAutor, "Autor")

                With .coResAutor
                    .DataSource = dsComboResAutor.Tables("Autor")
                    .DisplayMember = "Autor"
                    .Text = ""
                End With
            End If

            If BuchTitel = True Or CoAlle = True Then
                Dim sqlCoStrResBuchTitel As String
                Dim adStrCoResBuchTitel As OleDbDataAdapter
                Dim dsComboResBuchTitel As New DataSet()
                ' No DISTINCT here: each book is its own entry with BuchId as value, so two books
                ' with the same title appear twice.
                sqlCoStrResBuchTitel = "SELECT Titel, BuchNr, Autor, BuchId FROM Bücher WHERE Titel <>'' ORDER BY Titel"
                adStrCoResBuchTitel = New System.Data.OleDb.OleDbDataAdapter(sqlCoStrResBuchTitel, dbConn)
                adStrCoResBuchTitel.Fill(dsComboResBuchTitel, "Titel")
                With .coResBuchTitel
                    .DataSource = dsComboResBuchTitel.Tables("Titel")
                    .DisplayMember = "Titel"
                    .ValueMember = "BuchId"
                    .Text = ""
                End With
            End If
        End With
        vCancelSub = False
        vResSetCombo = True
    End Sub
    ''' <summary>
    ''' Rebinds the combo boxes of the book panel, flag by flag or all with CoAlle, and sets
    ''' vBuchSetCombo True at the end. The Fachgebiet list depends on the current text of
    ''' coBuchHauptGebiet.
    ''' </summary>
    Public Sub SetComboBuch(ByVal CoAlle As Boolean, Optional ByVal Stichwort As Boolean = False, _
    Optional ByVal Bibelstelle As Boolean = False, Optional ByVal Geliehen As Boolean = False, _
    Optional ByVal Autor As Boolean = False, Optional ByVal Verlag As Boolean = False, _
    Optional ByVal Hauptgebiet As Boolean = False, Optional ByVal Fachgebiet As Boolean = False, _
    Optional ByVal Gelesen As Boolean = False)

        Dim sqlCoStrBuch As String
        Dim adStrCoBuch As OleDbDataAdapter
        Dim dsComboBuch As DataSet
        vCancelSub = True

        With foStart

            If Stichwort = True Or CoAlle = True Then
                ' dsComboBuch and adStrCoBuch are created anew for each combo, so every combo
                ' keeps its own table.
                dsComboBuch = New DataSet()
                sqlCoStrBuch = "SELECT Stichwort, StwId FROM Stichworte ORDER BY Stichwort"
                adStrCoBuch = New System.Data.OleDb.OleDbDataAdapter(sqlCoStrBuch, dbConn)
                adStrCoBuch.Fill(dsComboBuch, "Stichwort")
                With .coBuchStw
                    'ersetzt durch Sort in der Query
                    .DataSource = dsComboBuch.Tables("Stichwort")
                    .DisplayMember = "Stichwort"
                    .ValueMember = "StwID"
                    .Text = "Stichwort wählen / eingeben"
                End With
            End If

            If Bibelstelle = True Or CoAlle = True Then
                dsComboBuch = New DataSet()
                sqlCoStrBuch = "SELECT Bibelstelle, BibId FROM Bibelstellen ORDER BY Sort"
                adStrCoBuch = New System.Data.OleDb.OleDbDataAdapter(sqlCoStrBuch, dbConn)
                adStrCoBuch.Fill(dsComboBuch, "Bibelstelle")

                With .coBuchBib
                    .DataSource = dsComboBuch.Tables("Bibelstelle")
                    .DisplayMember = "Bibelstelle"
                    .ValueMember = "BibID"
                    .Text = "Bibelstelle wählen / eingeben"
                End With
            End If

            If Autor = True Or CoAlle = True Then
                dsComboBuch = New DataSet()
                sqlCoStrBuch = "SELECT DISTINCT Autor FROM Bücher WHERE Autor <>'' ORDER BY Autor"
                adStrCoBuch = New System.Data.OleDb.OleDbDataAdapter(sqlCoStrBuch, dbConn)
                adStrCoBuch.Fill(dsComboBuch, "Autor")
                With .coBuchAutor
                    .DataSource = dsComboBuch.Tables("Autor")
                    .DisplayMember = "Autor"
                    .Refresh()
                End With
            End If


            If Verlag = True Or CoAlle = True Then
                dsComboBuch = New DataSet()
                sqlCoStrBuch = "SELECT DISTINCT Verlag FROM Bücher WHERE Verlag <>'' ORDER BY Verlag"
                adStrCoBuch = New System.Data.OleDb.OleDbDataAdapter(sqlCoStrBuch, dbConn)
                adStrCoBuch.Fill(dsComboBuch, "Verlag")
                With .coBuchVerlag
                    .DataSource = dsComboBuch.Tables("Verlag")
                    .DisplayMember = "Verlag"
                    .Text = ""
                End With
            End If

            If Hauptgebiet = True Or CoAlle = True Then
                dsComboBuch = New DataSet()
                sqlCoStrBuch = "SELECT DISTINCT Hauptgebiet FROM Bücher WHERE Hauptgebiet <>'' ORDER BY Hauptgebiet"
                adStrCoBuch = New System.Data.OleDb.OleDbDataAdapter(sqlCoStrBuch, dbConn)
                adStrCoBuch.Fill(dsComboBuch, "Hauptgebiet")
                With .coBuchHauptGebiet
                    .DataSource = dsComboBuch.Tables("Hauptgebiet")
                    .DisplayMember = "Hauptgebiet"
                    .Text = ""
                End With
            End If

            If Fachgebiet = True Or CoAlle = True Then
                Dim adStrCoBuchFachG As New OleDbDataAdapter()
                Dim dsComboBuchFachG As New DataSet()

                ' While the combo shows 'Hauptgebiet wählen / eingeben', all Fachgebiete are
                ' listed. Any other text, an empty one included, filters by that Hauptgebiet
                ' through the ? parameter, so quotes in the text need no escaping. With CoAlle or
                ' both flags set, the Hauptgebiet block above has just set that combo's Text to an
                ' empty string before this test reads it.
                If .coBuchHauptGebiet.Text = "Hauptgebiet wählen / eingeben" Then
                    adStrCoBuchFachG.SelectCommand = New OleDbCommand("SELECT DISTINCT Fachgebiet FROM Bücher WHERE Fachgebiet <>'' ORDER BY Fachgebiet", dbConn)
                Else
                    adStrCoBuchFachG.SelectCommand = New OleDbCommand("SELECT DISTINCT Fachgebiet FROM Bücher WHERE Hauptgebiet = ? ORDER BY Fachgebiet", dbConn)
                    adStrCoBuchFachG.SelectCommand.Parameters.AddWithValue("Hauptgebiet", .coBuchHauptGebiet.Text)
                End If

                'bindet die Fächer an die Combo Box Fach
                adStrCoBuchFachG.Fill(dsComboBuchFachG, "Fachgebiet")
                With .coBuchFachgebiet
                    .DataSource = dsComboBuchFachG.Tables("Fachgebiet")
                    .DisplayMember = "Fachgebiet"
                    .Text = ""
                    ' Enabled here whatever its previous state was.
                    .Enabled = True
                End With
            End If

            If Gelesen = True Or CoAlle = True Then
                Dim sqlCoStrBuchGe As String
                Dim dsComboBuchGe As New DataSet()
                Dim adStrCoBuchGe As OleDbDataAdapter
                ' Gelesen values are listed in descending order.
                sqlCoStrBuchGe = "SELECT DISTINCT Gelesen FROM Bücher WHERE Gelesen <>'' ORDER BY Gelesen DESC"
                adStrCoBuchGe = New System.Data.OleDb.OleDbDataAdapter(sqlCoStrBuchGe, dbConn)
                adStrCoBuchGe.Fill(dsComboBuchGe, "Gelesen")
                With .coBuchGelesen
                    .DataSource = dsComboBuchGe.Tables("Gelesen")
                    .DisplayMember = "Gelesen"
                    .Text = ""
                End With
            End If

            If Geliehen = True Or CoAlle = True Then
                Dim sqlCoStrBuchGe As String
                Dim dsComboBuchGe As New DataSet()
                Dim adStrCoBuchGe As OleDbDataAdapter
                sqlCoStrBuchGe = "SELECT DISTINCT AusgeliehenPerson FROM Bücher WHERE AusgeliehenPerson <>'' ORDER BY AusgeliehenPerson"
                adStrCoBuchGe = New System.Data.OleDb.OleDbDataAdapter(sqlCoStrBuchGe, dbConn)
                adStrCoBuchGe.Fill(dsComboBuchGe, "AusgeliehenPerson")
                With .coBuchGeliehen
                    .DataSource = dsComboBuchGe.Tables("AusgeliehenPerson")
                    .DisplayMember = "AusgeliehenPerson"
                    .Text = "AusgeliehenPerson wählen / eingeben"
                End With
            End If
        End With
        vBuchSetCombo = True
        vCancelSub = False
    End Sub

    ''' <summary>
    ''' Rebinds coName with all persons by the display column optImpAnzeigeName, and/or coPersGruppe
    ''' with the keywords flagged Gruppe = True. vPersSetCombo is set True at the end.
    ''' </summary>
    Public Sub SetComboPers(Optional ByVal AnzeigeName As Boolean = False, Optional ByVal Gruppe As Boolean = False)

        Dim sqlCoStrPersName As String
        Dim adStrCoPersName As OleDbDataAdapter
        vCancelSub = True


        With foStart

            If AnzeigeName = True Then
                Dim dsComboPersName As New DataSet()
                Dim vTempCombo = .coName
                sqlCoStrPersName = "Select " & optImpAnzeigeName & ", PersId FROM Personen ORDER BY " & optImpAnzeigeName
                adStrCoPersName = New System.Data.OleDb.OleDbDataAdapter(sqlCoStrPersName, dbConn)
                adStrCoPersName.Fill(dsComboPersName, optImpAnzeigeName)
                With vTempCombo
                    .DataSource = dsComboPersName.Tables(optImpAnzeigeName)
                    .DisplayMember = optImpAnzeigeName
                    .ValueMember = "PersId"
                End With


            End If

            If Gruppe = True Then
                Dim adStrCoPersGr As OleDbDataAdapter
                Dim sqlCoStrPersGr As String
                Dim dsComboPersGr As New DataSet()
                sqlCoStrPersGr = "SELECT Stichwort, StwId, Gruppe FROM Stichworte WHERE Gruppe = True ORDER BY Stichwort"
                adStrCoPersGr = New System.Data.OleDb.OleDbDataAdapter(sqlCoStrPersGr, dbConn)
                adStrCoPersGr.Fill(dsComboPersGr, "Stichwort")
                '.Sorted  kann sich nicht auf ein Constraint beziehen.
                With .coPersGruppe
                    .DataSource = dsComboPersGr.Tables("Stichwort")
                    .DisplayMember = "Stichwort"
                    .ValueMember = "StwId"
                    .Refresh()
                    .Text = "Gruppe wählen / eingeben"
                End With
            End If
        End With
        vPersSetCombo = True
        vCancelSub = False
    End Sub

    ''' <summary>
    ''' Lists the keywords linked to book vBuchGridId, with the page from StwBuchVerw and a
    ''' zero-width StwId column, and sets vStwId to the first row's StwId in keyword order. An error
    ''' only closes the connection, without a message, and leaves whatever rows were already added.
    ''' </summary>
    Public Sub LiBuchStw_fill()

        Dim dbCmd = New OleDbCommand("Select Stichwort, BuchSeite, Stichworte.StwId FROM Stichworte, StwBuchVerw WHERE Stichworte.StwId=StwBuchVerw.StwId And StwBuchVerw.BuchId = " & vBuchGridId & " ORDER BY Stichwort", dbConn)
        Dim ix As Integer = 0
        Dim rsStwTemp As OleDbDataReader = Nothing

        'Listview Eigenschaft Definieren und Layoutieren
        With foStart.liBuchStw
            .Items.Clear()
            .View = View.Details
            .AllowColumnReorder = False
            .MultiSelect = False
            .FullRowSelect = True
            If .Columns.Count = 0 Then
                .Columns.Add("Stichwort", 175, HorizontalAlignment.Left)
                .Columns.Add("BuchSeite", 80, HorizontalAlignment.Left)
                .Columns.Add("StwId", 0)
                .HeaderStyle = ColumnHeaderStyle.None
            End If
        End With

        Try
            If dbConn.State = ConnectionState.Closed Then dbConn.Open()

            rsStwTemp = dbCmd.ExecuteReader(CommandBehavior.CloseConnection)

            While rsStwTemp.Read()

                'er setzt auf Anfang zurück um herauszufinden welche Stichworte Id angeklickt wird wenn die Auswahl über die Combo erfolgt.
                If ix = 0 Then
                    ' StwId is read as text and converted to Integer on assignment; ix limits this
                    ' to the first row.
                    vStwId = rsStwTemp.Item("StwId").ToString
                    ix += 1
                End If
                With foStart.liBuchStw
                    Dim lviBuchStwIt As ListViewItem
                    lviBuchStwIt = New ListViewItem(rsStwTemp.Item("Stichwort").ToString)
                    lviBuchStwIt.SubItems.Add(rsStwTemp.Item("BuchSeite").ToString)
                    lviBuchStwIt.SubItems.Add(rsStwTemp.Item("StwId").ToString)
                    .Items.Add(lviBuchStwIt)
                End With
            End While
            ' Closing the reader also closes dbConn, because of CloseConnection.
            rsStwTemp.Close()
        Catch ex As Exception
            If dbConn.State = ConnectionState.Open Then dbConn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Same as LiBuchStw_fill for Bibelstellen through BibBuchVerw: vBibId is set from the first
    ''' row, and an error shows a message. Rows are sorted by the Bibelstelle text, not by the Sort
    ''' column that the combos use.
    ''' </summary>
    Public Sub LiBuchBib_fill()

        Dim ix As Integer = 0
        Dim rsBibTemp As OleDbDataReader = Nothing

        'Listview Eigenschaft Definieren und Layoutieren
        With foStart.liBuchBib
            .Items.Clear()
            .View = View.Details
            .AllowColumnReorder = False
            .MultiSelect = False
            .FullRowSelect = True
            If .Columns.Count = 0 Then
                .Columns.Add("Bibelstelle", 175, HorizontalAlignment.Left)
                .Columns.Add("BuchSeite", 80, HorizontalAlignment.Left)
                .Columns.Add("BibId", 0)
                .HeaderStyle = ColumnHeaderStyle.None
            End If
        End With

        Try
            If dbConn.State = ConnectionState.Closed Then dbConn.Open()
            'SQL Abfrage zum Anzeigen der Daten in der Listview
            Dim dbCmd = New OleDbCommand("Select Bibelstelle, BibBuchVerw.BuchSeite, Bibelstellen.BibId FROM Bibelstellen, BibBuchVerw WHERE Bibelstellen.BibId=BibBuchVerw.BibId And BibBuchVerw.BuchId = " & vBuchGridId & " ORDER BY Bibelstellen.Bibelstelle", dbConn)

            'Daten Reader öffnen welcher die Daten vom Befehl ausliest
            rsBibTemp = dbCmd.ExecuteReader(CommandBehavior.CloseConnection)

            While rsBibTemp.Read()

                'er setzt auf Anfang zurück um herauszufinden welche Bibelstellen Id angeklickt wird wenn die Auswahl über die Combo erfolgt.
                If ix = 0 Then
                    vBibId = rsBibTemp.Item("BibId").ToString
                    ix += 1
                End If

                With foStart.liBuchBib
                    Dim lvItemBuchBib As ListViewItem = New ListViewItem(rsBibTemp.Item("Bibelstelle").ToString)
                    lvItemBuchBib.SubItems.Add(rsBibTemp.Item("BuchSeite").ToString)
                    lvItemBuchBib.SubItems.Add(rsBibTemp.Item("BibId").ToString)
                    .Items.Add(lvItemBuchBib)
                End With
            End While
            rsBibTemp.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
            If dbConn.State = ConnectionState.Open Then dbConn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Searches the table behind the combo vSender for entries containing vSeekText and shows the
    ''' matches in liVollTextFilter, placed below or beside that combo. vSender is late-bound, and
    ''' its Name picks both the query and the position offsets. With matches the list is shown and
    ''' focused; without, a message names the search text.
    ''' </summary>
    Public Sub coVollTextFilter(ByVal vSender As Object, ByVal vSeekText As String)

        ' Doubling single quotes keeps the text inside the SQL string. Jet wildcards such as * or
        ' ? typed by the user still act as wildcards in Like.
        Dim vSeekSql As String = Replace(vSeekText, "'", "''")

        dbDao = dbEn.OpenDatabase(vdbPath)

        With foStart.liVollTextFilter
            .Width = vSender.width
            Select Case vSender.Name
                Case "coStw"
                    ' '*text*' matches the text anywhere in Stichwort, and Jet's text comparison
                    ' ignores case.
                    rsTemp = dbDao.OpenRecordset("Select Stichwort, StwId FROM Stichworte WHERE(Stichwort Like '*" & vSeekSql & "*') ORDER BY Stichwort")
                    .Top = vSender.top + vSender.height + 4
                    .Left = vSender.left
                    coVollTextFilterSub("Stichwort")
                Case "coBib", "coResBib", "coBuchBib"
                    ' coBib gets the list right below it; the panel combos are placed at fixed
                    ' offsets from panelRes, sized to cover their list view.
                    If vSender.Name = "coBib" Then
                        .Top = vSender.top + vSender.height + 4
                        .Left = vSender.left
                    Else
                        If vSender.Name = "coBuchBib" Then
                            .Top = foStart.panelRes.Top + 255
                            .Left = vSender.left + 9
                            .Height = foStart.liBuchBib.Height + 8
                        Else
                            .Top = foStart.panelRes.Top + 150
                            .Left = vSender.left + 6
                            .Height = foStart.liResBib.Height + 6
                        End If
                    End If
                    ' With btGrBibChange checked, the Bibelstelle combos search persons by the
                    ' display column instead of Bibelstellen.
                    If foStart.btGrBibChange.Checked = True Then
                        rsTemp = dbDao.OpenRecordset("SELECT " & optImpAnzeigeName & " , PersId FROM Personen WHERE(" & optImpAnzeigeName & " Like '*" & vSeekSql & "*') ORDER BY " & optImpAnzeigeName)
                        coVollTextFilterSub(optImpAnzeigeName)
                    Else
                        rsTemp = dbDao.OpenRecordset("SELECT Bibelstelle, BibId FROM Bibelstellen WHERE(Bibelstelle Like '*" & vSeekSql & "*') ORDER BY Bibelstelle")
                        coVollTextFilterSub("Bibelstelle")
                    End If
                Case "coResStw"
                    rsTemp = dbDao.OpenRecordset("SELECT Stichwort, StwId FROM Stichworte WHERE(Stichwort Like '*" & vSeekSql & "*') ORDER BY Stichwort")
                    .Top = foStart.panelRes.Top + 150
                    .Left = vSender.left + 6
                    .Height = foStart.liResStw.Height + 6
                    coVollTextFilterSub("Stichwort")

                Case "coBuchStw"
                    rsTemp = dbDao.OpenRecordset("SELECT Stichwort, StwId FROM Stichworte WHERE(Stichwort Like '*" & vSeekSql & "*') ORDER BY Stichwort")
                    .Top = foStart.panelRes.Top + 255
                    .Left = vSender.left + 10
                    .Height = foStart.liBuchStw.Height + 8
                    coVollTextFilterSub("Stichwort")
                Case "coPersGruppe"
                    ' Only group keywords, whose text contains '(gr)', are offered here.
                    rsTemp = dbDao.OpenRecordset("SELECT Stichwort, StwId FROM Stichworte WHERE(Stichwort Like '*" & vSeekSql & "*' AND Stichwort Like '*(gr)*') ORDER BY Stichwort")
                    .Top = foStart.PanelPers.Top + 212
                    .Height = foStart.liPersGruppe.Height + 4
                    .Left = vSender.left + 7
                    coVollTextFilterSub("Stichwort")

                Case "coResOrt", "coResArt", "coResAutor", "coResBuchTitel"
                    Dim AktField As String
                    ' The field name is the control name from its sixth character on: coResOrt
                    ' gives Ort and coResBuchTitel gives BuchTitel. These control names must
                    ' therefore match columns of Ressourcen.
                    AktField = Mid(vSender.name, 6)
                    rsTemp = dbDao.OpenRecordset("SELECT DISTINCT " & AktField _
                                              & " FROM Ressourcen WHERE( " & AktField _
                                              & "  Like '*" & vSeekSql _
                                              & "*') ORDER BY  " & AktField)
                    .Top = foStart.panelRes.Top + vSender.top + 110
                    .Left = vSender.left + 7
                    .Width = vSender.Width
                    coVollTextFilterSub(AktField)
            End Select
        End With

        ' coVollTextFilterSub has walked the recordset to EOF. BOF stays True only when there were
        ' no rows, so this test still tells an empty result from a non-empty one.
        If Not (rsTemp.EOF And rsTemp.BOF) Then
            rsTemp.Close()
            foStart.liVollTextFilter.Visible = True
            foStart.liVollTextFilter.Focus()
            foStart.liVollTextFilter.Select()
        Else
            MessageBox.Show("Der Begriff <" & vSeekText & "> kann nicht gefunden werden.", "Erfolglose Suche", _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub
    ''' <summary>
    ''' Appends the field vFields of every row of rsTemp to liVollTextFilter and leaves rsTemp at
    ''' EOF. Items are added to whatever the list already holds.
    ''' </summary>
    Public Sub coVollTextFilterSub(ByVal vFields As String)

        With rsTemp
            If Not (.EOF And .BOF) Then
                Do While Not .EOF
                    foStart.liVollTextFilter.Items.Add(.Fields(vFields).Value)
                    .MoveNext()
                Loop
            End If
        End With

    End Sub

    ''' <summary>
    ''' Offers to delete the keyword shown in coStw when all three grids are empty, that is, when
    ''' the keyword has no resource, book or person. The grids must already have been filled for
    ''' this keyword. While coStw shows 'Stichwort wählen', nothing is checked.
    ''' </summary>
    Sub CheckFehlendeStw()

        With foStart
            If .coStw.Text = "Stichwort wählen" Then
                Exit Sub
            End If

            If .grRes.RowCount = 0 And .grBuch.RowCount = 0 And .grPers.RowCount = 0 Then
                Dim vAnswer As Integer
                vAnswer = MessageBox.Show("Das Stichwort <" & .coStw.Text _
                        & "> ist keiner Ressource, Person und keinem Buch zugeordnet. Soll es gelöscht werden?", "Verlorenes Stichworte ohne Bezug", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                If vAnswer = DialogResult.Yes Then
                    ' Deletion goes by vStwId, which must hold the id of the keyword shown in
                    ' coStw.
                    DelStichwortAll(.coStw.Text)
                    .coStw.Text = "Stichwort wählen"
                    .coStw.Focus()
                    .coStw.SelectAll()
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' Deletes the keyword with id vStwId and its link rows to resources, books and persons, then
    ''' rebinds the keyword combos of all four places. The rows are chosen by vStwId alone.
    ''' </summary>
    Sub DelStichwortAll(ByVal vStichwort As String)

        dbDao = dbEn.OpenDatabase(vdbPath)

        dbDao.Execute("DELETE FROM Stichworte WHERE StwId = " & vStwId)
        dbDao.Execute("DELETE FROM StwResVerw WHERE StwId = " & vStwId)
        dbDao.Execute("DELETE FROM StwBuchVerw WHERE StwId = " & vStwId)
        dbDao.Execute("DELETE FROM PersStwVerw WHERE StwId = " & vStwId)

        dbDao.Close()

        ' Each combo is rebound with only its keyword flag set, so the other combos keep their
        ' lists.
        SetComboMain(True, False)
        SetComboRes(False, True, False, False, False, False, False)
        SetComboBuch(False, True)
        SetComboPers(False, True)
    End Sub

    ''' <summary>
    ''' Like CheckFehlendeStw for coBib, but only the resource and book grids are checked. The
    ''' Bibelstellen row is deleted by its text, with quotes doubled, and coBib is rebound.
    ''' </summary>
    Public Sub CheckFehlendeBib()
        With foStart
            If .coBib.Text = "Bibelstelle wählen" Then
                Exit Sub
            End If

            If .grRes.RowCount = 0 And .grBuch.RowCount = 0 Then
                Dim vAnswer As Integer
                vAnswer = MessageBox.Show("Die Bibelstelle <" & .coBib.Text _
                        & "> ist keiner Ressource und keinem Buch zugeordnet. Soll sie gelöscht werden?", "Verlorene Bibelstelle ohne Bezug", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                If vAnswer = DialogResult.Yes Then
                    dbDao = dbEn.OpenDatabase(vdbPath)
                    dbDao.Execute("DELETE FROM Bibelstellen WHERE Bibelstelle = '" & Replace(.coBib.Text, "'", "''") & "'")
                    dbDao.Close()
                    SetComboMain(False, True)
                    .coBib.Text = "Bibelstelle wählen"
                    .coBib.Focus()
                    .coBib.SelectAll()
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' Binds a combo to the rows of sqlBefehl. The query must return a Filtername column, which is
    ''' shown, and a FilterId column, which is the value. vCancelSub is raised during the rebinding.
    ''' </summary>
    Public Sub SetComboFilter(ByVal coFilterVar As System.Windows.Forms.ComboBox, ByVal sqlBefehl As String)
        vCancelSub = True

        Dim adStrCoFilter As OleDbDataAdapter = New System.Data.OleDb.OleDbDataAdapter(sqlBefehl, dbConn)
        Dim ds3 As New DataSet()
        adStrCoFilter.Fill(ds3, "Filtername")

        With coFilterVar
            .DataSource = ds3.Tables("Filtername")
            .DisplayMember = "Filtername"
            .ValueMember = "FilterId"
            .Text = "Filter wählen"
        End With

        vCancelSub = False
    End Sub

    ''' <summary>
    ''' Runs an SQL command on the connection cn (dbConn for the open database) with the values
    ''' bound to its "?" placeholders in order; returns the first value of a query, or for other
    ''' commands the number of rows changed.
    ''' </summary>
    Public Function SqlMitWerten(ByVal cn As OleDbConnection, ByVal sql As String, ByVal ParamArray werte() As Object) As Object
        Dim dbCmd As New OleDbCommand(sql, cn)
        For Each w In werte
            ' OleDb binds parameters by position and ignores their names, so empty names work and
            ' werte must follow the order of the ? marks. 'UPDATE T SET A=? WHERE B=?' with the
            ' values 5 and 7 sets A to 5 where B is 7.
            dbCmd.Parameters.AddWithValue("", w)
        Next
        ' Remembers whether the connection was closed. It is closed again only in that case, and a
        ' connection the caller had open stays open.
        Dim warZu As Boolean = cn.State = ConnectionState.Closed
        If warZu Then cn.Open()
        Try
            ' A statement counts as a query when, after leading spaces, it starts with SELECT in
            ' any case. ExecuteScalar returns the first column of the first row, or Nothing when
            ' there is none. Any other statement returns its affected row count.
            If sql.TrimStart().StartsWith("SELECT", StringComparison.OrdinalIgnoreCase) Then Return dbCmd.ExecuteScalar()
            Return dbCmd.ExecuteNonQuery()
        Finally
            If warZu Then cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Replaces vSuche by vErsatz in the field vFeld of every record of vTabelle (that meets the
    ''' condition vWhere, when one is given), comparing as vCompare says, and returns how many
    ''' records were changed.
    ''' </summary>
    Public Function ReplaceSql(ByVal vTabelle As String, ByVal vFeld As String, ByVal vSuche As String, ByVal vErsatz As String,
                               ByVal vWhere As String, ByVal vCompare As CompareMethod) As Long
        ReplaceSql = 0
        dbDao = dbEn.OpenDatabase(vdbPath)
        ' The table name is bracketed so that names with spaces or umlauts work; vWhere is
        ' inserted exactly as written.
        Dim rsReplace = dbDao.OpenRecordset("SELECT * FROM [" & vTabelle & "]" & If(vWhere <> "", " WHERE " & vWhere, ""))
        With rsReplace
            Do While Not .EOF
                ' Only text values are changed; Null fields are DBNull and fail the String test.
                ' 'Abc abc' with vSuche 'abc' and vErsatz 'x' becomes 'x x' under
                ' CompareMethod.Text and 'Abc x' under Binary. Either case counts once, because
                ' the result counts records, not replacements.
                If TypeOf .Fields(vFeld).Value Is String AndAlso InStr(1, .Fields(vFeld).Value, vSuche, vCompare) > 0 Then
                    .Edit()
                    ' Replace from position 1 with count -1 replaces every occurrence; Edit and
                    ' Update then write the record.
                    .Fields(vFeld).Value = Replace(.Fields(vFeld).Value, vSuche, vErsatz, 1, -1, vCompare)
                    .Update()
                    ReplaceSql += 1
                End If
                .MoveNext()
            Loop
            .Close()
        End With
        dbDao.Close()
    End Function

    ''' <summary>
    ''' Moves the pointer to 100 and 142 pixels from the form's top-left corner, then presses and
    ''' releases the left button, so whatever control lies under that spot gets a real click. The
    ''' offsets tie this to the form layout: if the grid moves, the click lands elsewhere.
    ''' </summary>
    Public Sub GridClick()
        Cursor.Position = New Point(foStart.Left + 100, foStart.Top + 142)
        mouse_event(MOUSEEVENTF_LEFTDOWN, 0, 0, 0, 0)
        mouse_event(MOUSEEVENTF_LEFTUP, 0, 0, 0, 0)
    End Sub

    ''' <summary>
    ''' Refills all three grids and passes True only for the one named by optTabMain (Res, Buch or
    ''' Pers), so only that grid gets the GridClick. Any other value refills none.
    ''' </summary>
    Public Sub grFill_optTabMain()

        Select Case optTabMain
            Case "Res"
                grResFill(True)
                grBuchFill(False)
                grPersFill(False)
            Case "Buch"
                grResFill(False)
                grBuchFill(True)
                grPersFill(False)
            Case "Pers"
                grResFill(False)
                grBuchFill(False)
                grPersFill(True)
        End Select

    End Sub

    ''' <summary>
    ''' Renames keyword or group vStw1 to a name the user types. When that name already belongs to
    ''' another keyword, the method offers to merge: links move to the existing keyword and vStw1 is
    ''' deleted. vArt 'Stw' picks the keyword texts, any other value the group texts. Cancel or an
    ''' empty name changes nothing.
    ''' </summary>
    Public Sub StwUmbenennen(ByVal vArt As String, ByVal vStw1 As String)
        Dim vStw2 As String
        Dim vStwHinw1 As String
        Dim vStwHinw2 As String
        Dim vStwHinw3 As String
        If vArt = "Stw" Then
            vStwHinw1 = "Dieses Stichwort wird in allen zugeordneten Ressourcen, Büchern und Personen umbenannt"
            vStwHinw2 = "Wollen Sie das schon vorhandene Stichwort den Ressourcen, Büchern und Personen zuordnen und das zur Umbenennung gewählte Stichwort löschen?"
            vStwHinw3 = "Wählen Sie dieses oder ein neues Stichwort in der Auswahlliste oben, damit die Tabelle neu aufgebaut wird."
        Else
            vStwHinw1 = "Diese Gruppe wird in allen zugeordneten Ressourcen und Personen umbenannt"
            vStwHinw2 = "Wollen Sie die schon vorhandene Gruppe den Ressourcen und Personen zuordnen und die zur Umbenennung gewählte Gruppe löschen?"
            vStwHinw3 = "Wählen Sie diese oder eine neue Gruppe in der Auswahlliste oben, damit die Tabelle neu aufgebaut wird."
        End If

        ' InputBox returns an empty string on cancel, and its position is given relative to the
        ' form.
        vStw2 = InputBox(vStwHinw1, "Umbenennen Stichwort oder Gruppe", vStw1, foStart.Left + 150, foStart.Top + 250)
        If Len(vStw2) > 0 Then
            dbDao = dbEn.OpenDatabase(vdbPath)

            rsTemp = dbDao.OpenRecordset("Stichworte", RecordsetTypeEnum.dbOpenTable)
            With rsTemp
                ' Seek on the Stichwort index checks whether the new name exists already. The seek
                ' ignores letter case, so a name that differs from the old one only in case finds
                ' the keyword itself, which is renamed and not merged into itself.
                .Index = "Stichwort"
                '-----Seek Stichwort 1 (gesuchtes Stichwort)
                .Seek("=", vStw2)
                '-----Abbruch wenn noMatch
                If .NoMatch Or LCase(vStw2) = LCase(vStw1) Then
                    ' A name with '(gr)' after its first character is stored as a group, any other
                    ' as a plain keyword. 'Team (gr)' gives InStr 6 and Gruppe True; '(gr)' alone
                    ' gives 1 and Gruppe False.
                    If InStr(vStw2, "(gr)") > 1 Then     'bei Stichwort Gruppe soll  Checkbox Gruppe angeklickt
                        dbDao.Execute("UPDATE Stichworte SET Stichwort = '" & Replace(vStw2, "'", "''") & "', Gruppe = True WHERE Stichwort = '" & Replace(vStw1, "'", "''") & "'")
                    Else
                        dbDao.Execute("UPDATE Stichworte SET Stichwort = '" & Replace(vStw2, "'", "''") & "', Gruppe = False WHERE Stichwort = '" & Replace(vStw1, "'", "''") & "'")
                    End If
                Else
                    Dim vAnswer As Integer
                    vAnswer = MessageBox.Show(vStwHinw2, _
                        "Dieses Stichwort / diese Gruppe ist in dieser Datenbank schon erfasst", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If vAnswer = DialogResult.Yes Then
                        Dim vStwIdNeu As Integer
                        ' The Seek for vStw2 left the existing keyword as the current record. Its
                        ' id is read before the second Seek moves to vStw1.
                        vStwIdNeu = .Fields("StwId").Value
                        .Seek("=", vStw1)
                        Dim vStwIdAlt As Integer = .Fields("StwId").Value
                        ' Links of resources, books and persons move to the surviving id before
                        ' the old keyword row is deleted.
                        dbDao.Execute("UPDATE StwResVerw SET StwId = " & vStwIdNeu & " WHERE StwId = " & vStwIdAlt)
                        dbDao.Execute("UPDATE StwBuchVerw SET StwId = " & vStwIdNeu & " WHERE StwId = " & vStwIdAlt)
                        dbDao.Execute("UPDATE PersStwVerw SET StwId = " & vStwIdNeu & " WHERE StwId = " & vStwIdAlt)
                        dbDao.Execute("DELETE FROM Stichworte WHERE StwId = " & vStwIdAlt)
                    Else
                        dbDao.Close()    'Open Transakt has to be closed
                        Exit Sub
                    End If
                End If
            End With

            dbDao.Close()    'Open Transakt has to be closed
            ' Rebinds the keyword combos of the main, resource and person panels so they show the
            ' new name.
            SetComboMain(True, False)
            SetComboRes(False, True)
            SetComboPers(False, True)
            MessageBox.Show(vStwHinw3, _
                    "Das Stichwort / die Gruppe wurde erfolgreich umbenannt", _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

End Module
