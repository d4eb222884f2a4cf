' Manages the list of recently opened database files, opens the chosen database, restores the
' start screen afterwards, and starts a Bible-passage search from its combo box. The recent list
' lives in the system database (dbSysDao), in record ID 1 of table FileOpen, columns FileOpen1 to
' FileOpen8. rFileList is the in-memory copy, with index 0 the newest entry. DateiMenuZuordnung
' reorders that list, saves it through SaveOpenFile, which rebuilds the menu through FileListOpen,
' makes sure the table Optionen has a row for the database, and then calls OpenDB. The methods
' share the recordset variable rsSysTemp and the path vdbPath, so each one closes or replaces the
' recordset that the previous one left open.
Imports Microsoft.Office.Interop
Imports VB = Microsoft.VisualBasic
Imports ACC = Microsoft.Office.Interop.Access
Imports DAO = Microsoft.Office.Interop.Access.Dao
Imports XL = Microsoft.Office.Interop.Excel
Imports System.IO
Imports System.Reflection

Partial Public Class foStart
    Inherits Form

#Region "Datei"
    ''' <summary>
    ''' Opens recent-list entry z, where 1 to 8 pick a menu item and 0 keeps the vdbPath a caller
    ''' has already set. The chosen path is moved to the front of the list, a missing file is
    ''' dropped from the list, a per-database Optionen row is created if needed, and the system
    ''' database is reopened before OpenDB runs.
    ''' </summary>
    Private Sub DateiMenuZuordnung(ByVal z As Integer)
        ' Keeps the list as it was stored before reordering. Only column 1 is used, and indexes 0
        ' to 7 mirror FileOpen1 to FileOpen8.
        Dim fdbTemp(0 To 9, 1) As String
        Dim dhFileDB As String = Nothing
        Dim rFileLastDB As String = Nothing
        Dim rFileCount As Integer = 0
        Dim y As Long

        ' Clears the state of the database that is currently open before another one is loaded.
        If vdbOpen Then
            ResetBuchFelder()
            ResetResFelder()
            ResetPersFelder()
            ResetMain()    ' setzte die Variablen der frmStart zurück.
            vdbOpen = False
        End If

        ' Ermitteln der letzten geöffneten Dateien aus der Access Datenbank 
        rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM FileOpen WHERE ID = 1", Missing.Value, Missing.Value, Missing.Value)

        With rsSysTemp
            For rFileCount = 1 To 8
                ' Null columns become empty strings, so the later comparisons with vdbPath and the
                ' Len tests always work on strings.
                If IsDBNull(.Fields("FileOpen1").Value) Then
                    rFileList(0, 1) = ""
                    fdbTemp(0, 1) = ""
                Else
                    rFileList(0, 1) = .Fields("FileOpen1").Value
                    fdbTemp(0, 1) = .Fields("FileOpen1").Value
                End If
                If IsDBNull(.Fields("FileOpen2").Value) Then
                    rFileList(1, 1) = ""
                    fdbTemp(1, 1) = ""
                Else
                    rFileList(1, 1) = .Fields("FileOpen2").Value
                    fdbTemp(1, 1) = .Fields("FileOpen2").Value
                End If
                If IsDBNull(.Fields("FileOpen3").Value) Then
                    rFileList(2, 1) = ""
                    fdbTemp(2, 1) = ""
                Else
                    rFileList(2, 1) = .Fields("FileOpen3").Value
                    fdbTemp(2, 1) = .Fields("FileOpen3").Value
                End If
                If IsDBNull(.Fields("FileOpen4").Value) Then
                    rFileList(3, 1) = ""
                    fdbTemp(3, 1) = ""
                Else
                    rFileList(3, 1) = .Fields("FileOpen4").Value
                    fdbTemp(3, 1) = .Fields("FileOpen4").Value
                End If
                If IsDBNull(.Fields("FileOpen5").Value) Then
                    rFileList(4, 1) = ""
                    fdbTemp(4, 1) = ""
                Else
                    rFileList(4, 1) = .Fields("FileOpen5").Value
                    fdbTemp(4, 1) = .Fields("FileOpen5").Value
                End If
                If IsDBNull(.Fields("FileOpen6").Value) Then
                    rFileList(5, 1) = ""
                    fdbTemp(5, 1) = ""
                Else
                    rFileList(5, 1) = .Fields("FileOpen6").Value
                    fdbTemp(5, 1) = .Fields("FileOpen6").Value
                End If
                If IsDBNull(.Fields("FileOpen7").Value) Then
                    rFileList(6, 1) = ""
                    fdbTemp(6, 1) = ""
                Else
                    rFileList(6, 1) = .Fields("FileOpen7").Value
                    fdbTemp(6, 1) = .Fields("FileOpen7").Value
                End If
                If IsDBNull(.Fields("FileOpen8").Value) Then
                    rFileList(7, 1) = ""
                    fdbTemp(7, 1) = ""
                Else
                    rFileList(7, 1) = .Fields("FileOpen8").Value
                    fdbTemp(7, 1) = .Fields("FileOpen8").Value
                End If
            Next
        End With
        rsSysTemp.Close()

        ' With no path set, z picks the entry, and z = 0 would then index -1. With a path already
        ' set, z = 0 keeps it, for example a file chosen outside the list.
        If IsNothing(vdbPath) Then
            vdbPath = rFileList(z - 1, 1)
        Else
            If z > 0 Then
                vdbPath = rFileList(z - 1, 1)
            End If
        End If
        ' The chosen path now heads the list. The old order is still held in fdbTemp for the shift
        ' below.
        rFileList(0, 1) = vdbPath

        ' Reorders only when the head changed. Example: the list is A,B,C,D,E,F,G,H and z = 3
        ' picks C. Slots 1 to 8 become A,B,C,D,E,F,G,H, C is found at 3, slots 3 to 7 shift up to
        ' D,E,F,G,H, and the saved list reads C,A,B,D,E,F,G,H. Picking z = 1 leaves the list and
        ' the database untouched.
        If Not fdbTemp(0, 1) = rFileList(0, 1) Then
            For rFileCount = 1 To 8
                rFileList(rFileCount, 1) = fdbTemp(rFileCount - 1, 1)
            Next
            ' fdbTemp(8, 1) is never filled above, so this holds the array's default value. It is
            ' written to slot 8 after the shift.
            dhFileDB = fdbTemp(8, 1)
            For rFileCount = 1 To 8
                ' Finds where the chosen path sat in the old order. With duplicates, the last
                ' match wins. The loop converts the index implicitly into the String variable.
                If rFileList(rFileCount, 1) = vdbPath Then
                    rFileLastDB = rFileCount
                End If
            Next
            ' Arrays are reference types, so fdbTemp now refers to the same array as rFileList.
            ' The upward shift below still works because each slot k + 1 is read before the loop
            ' reaches it.
            fdbTemp = rFileList
            ' A path that was not in the list (rFileLastDB still Nothing) needs no shift. The old
            ' entry at index 7 then only reaches slot 8, which SaveOpenFile doesn't store.
            If rFileLastDB > 0 Then
                For rFileCount = rFileLastDB To 7
                    rFileList(rFileCount, 1) = fdbTemp(rFileCount + 1, 1)
                Next
                rFileList(8, 1) = dhFileDB
            End If
            ' Writes slots 0 to 7 back to FileOpen1 to FileOpen8 and refreshes the menu from
            ' memory.
            SaveOpenFile()
        End If

        If Len(vdbPath) Then
            ' A file that no longer exists is removed from the stored list, and nothing gets
            ' opened.
            If Not File.Exists(vdbPath) Then
                MessageBox.Show("Die Datei <" & vdbPath & "> kann nicht gefunden werden und wird aus der Dateiliste gelöscht.", "Fehlende Datei", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Dim dbTemp(8) As String
                rFileCount = 0

                rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM FileOpen WHERE ID = 1", Missing.Value, Missing.Value, Missing.Value)
                For Each Feld As DAO.Field In rsSysTemp.Fields
                    With Feld
                        Select Case .Name
                            ' These columns of the FileOpen record are not list entries and are
                            ' left out of the compaction.
                            Case "ID", "LetzteDatenbank", "LetzteDatenbankJaNein", "LöschWarnung", "dbSysVersion"
                            Case Else
                                ' Columns that hold the missing path are blanked in the table.
                                ' Every other list column, empty ones included, is collected in
                                ' order starting at dbTemp(1).
                                If Not IsDBNull(.Value) AndAlso CStr(.Value) = vdbPath Then
                                    dbSysDao.Execute("UPDATE FileOpen SET " & .Name & " = '' WHERE Id = 1")
                                Else
                                    rFileCount += 1
                                    dbTemp(rFileCount) = If(IsDBNull(.Value), "", CStr(.Value))
                                End If
                        End Select
                    End With
                Next
                rsSysTemp.Close()


                ' Rewrites the eight columns from the collected values, so the entries after the
                ' removed one move up a place. Single quotes are doubled so that paths containing
                ' apostrophes keep the SQL literal intact.
                dbSysDao.Execute("UPDATE FileOpen SET FileOpen1 = '" & Replace(dbTemp(1), "'", "''") & "', " &
                                                " FileOpen2 = '" & Replace(dbTemp(2), "'", "''") & "', " &
                                                " FileOpen3 = '" & Replace(dbTemp(3), "'", "''") & "', " &
                                                " FileOpen4 = '" & Replace(dbTemp(4), "'", "''") & "', " &
                                                " FileOpen5 = '" & Replace(dbTemp(5), "'", "''") & "', " &
                                                " FileOpen6 = '" & Replace(dbTemp(6), "'", "''") & "', " &
                                                " FileOpen7 = '" & Replace(dbTemp(7), "'", "''") & "', " &
                                                " FileOpen8 = '" & Replace(dbTemp(8), "'", "''") & "'  WHERE Id = 1")
                ' Clears the path and reloads the menu from the table, because rFileList still
                ' holds the removed entry.
                vdbPath = ""
                FileListOpen(False)
                Exit Sub
            End If
        End If

        Dim y1() As String = Tokenizer(vdbPath, "\")
        ' Takes the last path segment, drops its last six characters and adds the prefix "Im_".
        ' This name is the key of the database's row in Optionen.
        rDbName = "Im_" & VB.Left(y1(UBound(y1)), Len(y1(UBound(y1))) - 6)

        rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM Optionen", Missing.Value, Missing.Value, Missing.Value)

        rsSysTemp.FindFirst("rdbName = '" & Replace(rDbName, "'", "''") & "'")
        ' With no Optionen row for this database, a new row is created as a copy of the
        ' 'StandardDB' template row.
        If rsSysTemp.NoMatch Then
            Dim rsSysTempRst As DAO.Recordset
            rsSysTempRst = dbSysDao.OpenRecordset("Optionen", DAO.RecordsetTypeEnum.dbOpenDynaset, Missing.Value, Missing.Value)
            y = 0
            rsSysTemp.Close()
            ' The search recordset is closed and replaced by the template. rsSysTempRst was opened
            ' beforehand as a dynaset so that AddNew can run on it.
            rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM Optionen WHERE rDbName = 'StandardDB'", DAO.RecordsetTypeEnum.dbOpenSnapshot, Missing.Value, Missing.Value)
            With rsSysTempRst
                .AddNew()
                For Each Feld As DAO.Field In rsSysTemp.Fields
                    With Feld
                        ' ID and rDbName are skipped: ID belongs to the new row, and rDbName is
                        ' set to this database's name right after the loop.
                        If Not (.Name = "ID") And Not (.Name = "rDbName") Then
                            rsSysTempRst.Fields(.Name).Value = .Value
                        End If
                    End With
                Next
                .Fields("rDbName").Value = rDbName
                ' The example database gets its own start tab, folders under the user's
                ' application-data folder, and Outlook category names, in place of the template
                ' values.
                If rDbName = "Im_Beispiel-Datenbank" Then
                    .Fields("coStartAktiv").Value = "Res"
                    .Fields("optOrdnerWord").Value = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\impress2017\BeispielDB"
                    .Fields("optOrdnerSuche").Value = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\impress2017\BeispielDB"
                    .Fields("optOrdnerBilder").Value = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\impress2017\BeispielDB"
                    .Fields("optLastDir").Value = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\impress2017\BeispielDB"
                    .Fields("OutlKat1").Value = "impressGebDate"
                    .Fields("OutlKat2").Value = "impressRundeGeb"
                End If
                .Update()
                .Close()
            End With
        End If
        ' Closes whichever recordset is current: the template snapshot if a row was added,
        ' otherwise the recordset searched with FindFirst.
        rsSysTemp.Close()

        ' Saves the path as the last opened database. Quotes are doubled as in the other SQL
        ' strings here.
        dbSysDao.Execute("UPDATE FileOpen SET LetzteDatenbank = '" & Replace(vdbPath, "'", "''") & "' WHERE Id = 1")
        ' The window title shows only the file name, the text after the last backslash.
        Text = "impress 2022 // " & Mid(vdbPath, InStrRev(vdbPath, "\", -1, vbBinaryCompare) + 1)
        dbSysDao.Close()

        ' The system database is closed and reopened from vdbSysPath before OpenDB runs, so OpenDB
        ' starts with a fresh connection.
        dbSysDao = dbEn.OpenDatabase(vdbSysPath, Nothing, False, Missing.Value)

        OpenDB(vdbPath)
    End Sub

    ' Speicherung der Datei beim öffnen einer neuen Datei des Kontext Menüs Datei
    Private Sub SaveOpenFile()
        ' Stores rFileList slots 0 to 7 into FileOpen1 to FileOpen8 of record ID 1. Slot 8 is
        ' never saved.
        rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM FileOpen WHERE ID = 1", Missing.Value, Missing.Value, Missing.Value)
        With rsSysTemp
            .Edit()
            .Fields("FileOpen1").Value = rFileList(0, 1)
            .Fields("FileOpen2").Value = rFileList(1, 1)
            .Fields("FileOpen3").Value = rFileList(2, 1)
            .Fields("FileOpen4").Value = rFileList(3, 1)
            .Fields("FileOpen5").Value = rFileList(4, 1)
            .Fields("FileOpen6").Value = rFileList(5, 1)
            .Fields("FileOpen7").Value = rFileList(6, 1)
            .Fields("FileOpen8").Value = rFileList(7, 1)
            .Update()
        End With
        rsSysTemp.Close()
        ' Passes True so the menu is built from the in-memory list without reading the table
        ' again.
        FileListOpen(True)
    End Sub

    ''' <summary>
    ''' Sets the eight recent-file menu items from rFileList. With rFileListOk False it first
    ''' reloads the list from FileOpen, with null columns becoming empty strings.
    ''' </summary>
    Private Sub FileListOpen(ByVal rFileListOk As Boolean)
        Dim rFileCount As Integer
        If Not rFileListOk Then
            rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM FileOpen WHERE ID = 1", Missing.Value, Missing.Value, Missing.Value)
            With rsSysTemp
                If IsDBNull(.Fields("FileOpen1").Value) Then
                    rFileList(0, 1) = ""
                Else
                    rFileList(0, 1) = .Fields("FileOpen1").Value
                End If
                If IsDBNull(.Fields("FileOpen2").Value) Then
                    rFileList(1, 1) = ""
                Else
                    rFileList(1, 1) = .Fields("FileOpen2").Value
                End If
                If IsDBNull(.Fields("FileOpen3").Value) Then
                    rFileList(2, 1) = ""
                Else
                    rFileList(2, 1) = .Fields("FileOpen3").Value
                End If
                If IsDBNull(.Fields("FileOpen4").Value) Then
                    rFileList(3, 1) = ""
                Else
                    rFileList(3, 1) = .Fields("FileOpen4").Value
                End If
                If IsDBNull(.Fields("FileOpen5").Value) Then
                    rFileList(4, 1) = ""
                Else
                    rFileList(4, 1) = .Fields("FileOpen5").Value
                End If
                If IsDBNull(.Fields("FileOpen6").Value) Then
                    rFileList(5, 1) = ""
                Else
                    rFileList(5, 1) = .Fields("FileOpen6").Value
                End If
                If IsDBNull(.Fields("FileOpen7").Value) Then
                    rFileList(6, 1) = ""
                Else
                    rFileList(6, 1) = .Fields("FileOpen7").Value
                End If
                If IsDBNull(.Fields("FileOpen8").Value) Then
                    rFileList(7, 1) = ""
                Else
                    rFileList(7, 1) = .Fields("FileOpen8").Value
                End If
            End With
            rsSysTemp.Close()
        End If

        rFileCount = 0

        ' When the first entry is empty the menu items are not touched, so they keep their
        ' previous text and visibility.
        If Len(rFileList(0, 1)) Then
            For rFileCount = 0 To 7
                Select Case rFileCount
                    Case 0
                        If Len(rFileList(rFileCount, 1)) Then
                            ' "&1" makes 1 the access key. Mid from InStrRev + 1 keeps only the
                            ' file name, and a path with no backslash gives InStrRev 0, so the
                            ' whole string is shown.
                            mnDaOpenFile1.Text = "&1 " & Mid(rFileList(rFileCount, 1), InStrRev(rFileList(rFileCount, 1), "\") + 1)
                            mnDaOpenFile1.Visible = True
                        Else
                            mnDaOpenFile1.Visible = False
                        End If
                    Case 1
                        If Len(rFileList(rFileCount, 1)) Then
                            mnDaOpenFile2.Text = "&2 " & Mid(rFileList(rFileCount, 1), InStrRev(rFileList(rFileCount, 1), "\") + 1)
                            mnDaOpenFile2.Visible = True
                        Else
                            mnDaOpenFile2.Visible = False
                        End If
                    Case 2
                        If Len(rFileList(rFileCount, 1)) Then
                            mnDaOpenFile3.Text = "&3 " & Mid(rFileList(rFileCount, 1), InStrRev(rFileList(rFileCount, 1), "\") + 1)
                            mnDaOpenFile3.Visible = True
                        Else
                            mnDaOpenFile3.Visible = False
                        End If
                    Case 3
                        If Len(rFileList(rFileCount, 1)) Then
                            mnDaOpenFile4.Text = "&4 " & Mid(rFileList(rFileCount, 1), InStrRev(rFileList(rFileCount, 1), "\") + 1)
                            mnDaOpenFile4.Visible = True
                        Else
                            mnDaOpenFile4.Visible = False
                        End If
                    Case 4
                        If Len(rFileList(rFileCount, 1)) Then
                            mnDaOpenFile5.Text = "&5 " & Mid(rFileList(rFileCount, 1), InStrRev(rFileList(rFileCount, 1), "\") + 1)
                            mnDaOpenFile5.Visible = True
                        Else
                            mnDaOpenFile5.Visible = False
                        End If
                    Case 5
                        If Len(rFileList(rFileCount, 1)) Then
                            mnDaOpenFile6.Text = "&6 " & Mid(rFileList(rFileCount, 1), InStrRev(rFileList(rFileCount, 1), "\") + 1)
                            mnDaOpenFile6.Visible = True
                        Else
                            mnDaOpenFile6.Visible = False
                        End If
                    Case 6
                        If Len(rFileList(rFileCount, 1)) Then
                            mnDaOpenFile7.Text = "&7 " & Mid(rFileList(rFileCount, 1), InStrRev(rFileList(rFileCount, 1), "\") + 1)
                            mnDaOpenFile7.Visible = True
                        Else
                            mnDaOpenFile7.Visible = False
                        End If
                    Case 7
                        If Len(rFileList(rFileCount, 1)) Then
                            mnDaOpenFile8.Text = "&8 " & Mid(rFileList(rFileCount, 1), InStrRev(rFileList(rFileCount, 1), "\") + 1)
                            mnDaOpenFile8.Visible = True
                        Else
                            mnDaOpenFile8.Visible = False
                        End If
                End Select
            Next rFileCount
        End If

    End Sub

#End Region

#Region "Letzte Einstellungen"

    ''' <summary>
    ''' Enables the search controls and the menus that need an open database, then restores the
    ''' saved start tab and the list order. It reads rsSysTemp without opening it, so rsSysTemp must
    ''' already be positioned on a record with the columns conResBtSk and coStartAktiv.
    ''' </summary>
    Private Sub LetzteEinstellungen_DB()
        syListe.Enabled = True
        coStw.Enabled = True
        coBib.Enabled = True
        coFilter.Enabled = True

        'Enabeln der DAtentypen + Neuanlage Menüs
        mnDaSchliessen.Enabled = True
        mnNeuBuch.Enabled = True
        mnNeuRes.Enabled = True
        mnNeuPerson.Enabled = True
        mnNeuBild.Enabled = True
        mnNeuOutlookAtt.Enabled = True
        mnNeuWordDokument.Enabled = True

        'Enabeln des Datei Menus (Letzte Datenbank)
        mnDaLetzteDB.Enabled = True

        'Enablen des Bearbeitungsmenüs
        mnBeaFilter.Enabled = True
        mnBeaReplace.Enabled = True
        mnBeaCopyDB.Enabled = True
        mnBeaPers.Enabled = True

        'Enablen des Export Menüs
        mnExEinstellungen.Enabled = True
        mnExExcelTabelleKomplett.Enabled = True
        mnExExport.Enabled = True
        mnExImport.Enabled = True
        mnExOption.Enabled = True

        ' Runs before the stored settings are read, so the steps below see the updated database
        ' and options.
        dbVersionsUpdateImpDBs()
        OptVarSet()

        ' Exactly one of the three order options is checked to match the stored name. A null value
        ' leaves all three as they were.
        If Not IsDBNull(rsSysTemp.Fields("conResBtSk").Value) Then
            conResBtSkNewDate.Checked = False
            conResBtSkWriteDate.Checked = False
            conResBtSkAlle.Checked = False
            Select Case rsSysTemp.Fields("conResBtSk").Value
                Case "conResBtSkNewDate"
                    conResBtSkNewDate.Checked = True
                Case "conResBtSkWriteDate"
                    conResBtSkWriteDate.Checked = True
                Case "conResBtSkAlle"
                    conResBtSkAlle.Checked = True
            End Select
        End If

        teRes.Enabled = False

        ' Picks the start tab. A value other than the three handled here leaves optTabMain
        ' unchanged. Each combo box is filled only if its flag shows it hasn't been filled yet.
        Select Case rsSysTemp.Fields("coStartAktiv").Value
            Case "Res"
                optTabMain = "Res"
                If Not vResSetCombo Then SetComboRes(True, False, False, False, False, False, False)
                tabMain.SelectTab(0)
                ' The panel is placed directly below its group panel, whose height sets the
                ' offset.
                panelRes.Top = PanelResGr.Height
            Case "Buch"
                optTabMain = "Buch"
                tabMain.SelectTab(1)
                If Not vBuchSetCombo Then SetComboBuch(False, True, True, True, True, True, True, False, True)
                PanelBuch.Top = PanelBuchGr.Height
            Case "Pers"
                ' The person tab is shown only while btGrBibChange is checked. Otherwise the Res
                ' tab opens, but the person combo and panel are still prepared.
                If Not btGrBibChange.Checked Then
                    optTabMain = "Res"
                    tabMain.SelectTab(0)
                    If Not vResSetCombo Then SetComboRes(True, False, False, False, False, False, False)
                Else
                    tabMain.SelectTab(2)
                    optTabMain = "Pers"
                    coBib.Text = "Person wählen"
                End If
                If Not vPersSetCombo Then SetComboPers(True, True)
                PanelPers.Top = PanelPersGr.Height
        End Select
        ' The filter list is limited to filters whose FilterArt matches the active tab.
        SetComboFilter(coFilter, "SELECT * FROM Filter WHERE FilterArt = '" & optTabMain & "'  ORDER BY FilterName")

        Select Case optWriteNewDate
            Case "WriteDate"
                ' The text put into coRes depends on optWriteNewDate. Any other value leaves the
                ' current text.
                coRes.Text = "Zuletzt bearbeitet"
            Case "NewDate"
                coRes.Text = "Neuste Einträge"
        End Select
        coRes.Focus()
        coRes.SelectAll()
        ' With coRes focused and its text selected, this simulates pressing Enter, so coRes's own
        ' Enter handling runs with that text.
        SendKeys.Send("{ENTER}")
    End Sub

#End Region

#Region "frmStart Controls - coResBib.Index_Change(Index As Integer)"
    'Combobox für die Bibel Suche (Bibelstelle...

    Private Sub coResBib_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles coResBib.SelectedIndexChanged
        'Nach Index Änderung sollen die Events von coRes.KeyUp bzw.
        'coRes.Click aufgerufen werden, so dass die Suche nicht umsonst durchgeführt wird.
        'mitteline "vkeyCode". Die Variable vSubCalled wird in den Sub coRes_Keyup bzw. Click hochgesetzt
        '(=true) und die Keypress Tasten werden damit abgefangen.

        ' ========================================================================================================
        'Wurden verschiedene Tasten gedrückt, soll die Suche nicht als Trefferliste ausgeführt werden
        ' ========================================================================================================
        If vKeyCode = Keys.Up Or vKeyCode = Keys.Down Or
           vKeyCode = Keys.PageDown Or vKeyCode = Keys.PageUp Then
            ' Arrow and page keys only scroll through the list, so no search runs. vKeyCode is
            ' reset so that the next index change, such as a mouse click, does search.
            vKeyCode = 0
            Exit Sub
        End If

        ' ========================================================================================================
        ' Es wurde eine Taste oder die Mouse zur Selektierung des Events ListIndexChanged benötigt, Suche darf
        '    noch nicht ausgeführt werden
        ' ========================================================================================================
        If coResBib.SelectedIndex >= 0 And vCancelSub = False Then
            ' Skips the placeholder prompt and the "System.Data.DataRowView" text, which a
            ' data-bound combo box shows when no display value is available yet. Only a real
            ' passage starts coResBibSub.
            If Not coResBib.Text = "Bibelstelle wählen / eingeben" And Not coResBib.Text = "System.Data.DataRowView" And Not coResBib.SelectedValue.ToString = "System.Data.DataRowView" Then
                coResBibSub()
            End If
        End If
    End Sub

#End Region

End Class
