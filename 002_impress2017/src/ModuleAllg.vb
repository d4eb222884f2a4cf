' Holds the shared state and helpers of the main form foStart. Option variables are loaded by
' OptVarSet from the Optionen row of the system database whose rdbName matches rDbName, and
' OptVarSave writes them back; ResetMain calls OptVarSave when a database is closed. Reset
' routines clear the resource, book and person panels, while ExportExcel and SendMail turn the
' current grid query into an Excel sheet or a mailto list. Two upgrade chains, dbVersionsUpdateSys
' and dbVersionsUpdateImpDBs, run numbered schema steps through DAO and record each step reached.
' Every step copies the file with BackupDatabase and closes the connection that holds it before it
' changes any table. Smaller helpers build a Bible sort key, search and back up files, and test
' URLs, registry keys and file locks.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports Microsoft.Office.Interop.Access.Dao
Imports Microsoft.Office.Interop.Access.Dao.DataTypeEnum
Imports Microsoft.Office.Interop.Access.Dao.FieldAttributeEnum
Imports Microsoft.Office.Interop.Access.Dao.RecordsetTypeEnum
Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Imports System.Net

Module ModuleAllg


    Public V_DataBaseStandardOrdner As String
    Public vResImage As String
    Public vPersImage As String

    ''' <summary>
    ''' Bit flags for Everything_SetRequestFlags. Each is a distinct power of two, so they are
    ''' combined with Or: EVERYTHING_REQUEST_FULL_PATH_AND_FILE_NAME Or EVERYTHING_REQUEST_SIZE
    ''' gives 4 + 16 = 20 and asks for both the full path and the size of each result.
    ''' </summary>
    Public Const EVERYTHING_REQUEST_FILE_NAME As Integer = 1
    Public Const EVERYTHING_REQUEST_PATH As Integer = 2
    Public Const EVERYTHING_REQUEST_FULL_PATH_AND_FILE_NAME As Integer = 4
    Public Const EVERYTHING_REQUEST_EXTENSION As Integer = 8
    Public Const EVERYTHING_REQUEST_SIZE As Integer = 16
    Public Const EVERYTHING_REQUEST_DATE_CREATED As Integer = 32
    Public Const EVERYTHING_REQUEST_DATE_MODIFIED As Integer = 64
    Public Const EVERYTHING_REQUEST_DATE_ACCESSED As Integer = 128
    Public Const EVERYTHING_REQUEST_ATTRIBUTES As Integer = 256
    Public Const EVERYTHING_REQUEST_FILE_LIST_FILE_NAME As Integer = 512
    Public Const EVERYTHING_REQUEST_RUN_COUNT As Integer = 1024
    Public Const EVERYTHING_REQUEST_DATE_RUN As Integer = 2048
    Public Const EVERYTHING_REQUEST_DATE_RECENTLY_CHANGED As Integer = 4096
    Public Const EVERYTHING_REQUEST_HIGHLIGHTED_FILE_NAME As Integer = 8192
    Public Const EVERYTHING_REQUEST_HIGHLIGHTED_PATH As Integer = 16384
    Public Const EVERYTHING_REQUEST_HIGHLIGHTED_FULL_PATH_AND_FILE_NAME As Integer = 32768

    ''' <summary>
    ''' Entry points of Everything32.dll. A search is set with Everything_SetSearchW and the request
    ''' flags, run with Everything_QueryW, and its results are then read by index from 0 to
    ''' Everything_GetNumResults minus 1. Size and modified date come back through the ByRef
    ''' argument; the date is a FILETIME value in a UInt64, which DateTime.FromFileTime turns into a
    ''' Date.
    ''' </summary>
    Public Declare Function Everything_GetNumResults Lib "Everything32.dll" () As UInt32
    Public Declare Function Everything_GetLastError Lib "Everything32.dll" () As UInt32
    Public Declare Function Everything_GetResultSize Lib "Everything32.dll" (ByVal index As UInt32, ByRef size As UInt64) As Integer
    Public Declare Function Everything_GetResultDateModified Lib "Everything32.dll" (ByVal index As UInt32, ByRef ft As UInt64) As Integer
    ''' <summary>
    ''' Declare Unicode passes buf as a UTF-16 buffer. size must not exceed the capacity of the
    ''' StringBuilder, since the DLL writes up to that many characters into it.
    ''' </summary>
    Public Declare Unicode Function Everything_GetResultFullPathNameW Lib "Everything32.dll" (ByVal index As UInt32, ByVal buf As StringBuilder, ByVal size As UInt32) As UInt32
    Public Declare Unicode Function Everything_SetSearchW Lib "Everything32.dll" (ByVal search As String) As UInt32
    Public Declare Unicode Function Everything_SetRequestFlags Lib "Everything32.dll" (ByVal dwRequestFlags As UInt32) As UInt32
    ''' <summary>
    ''' bWait is an Integer flag: a nonzero value makes the call wait until the query has finished,
    ''' before the result functions are read.
    ''' </summary>
    Public Declare Unicode Function Everything_QueryW Lib "Everything32.dll" (ByVal bWait As Integer) As Integer

    ''' <summary>
    ''' Result of the date dialog. DatumsWahl returns whatever this holds when foDatum closes, so it
    ''' starts as Today and keeps the last chosen date between calls.
    ''' </summary>
    Public vDatumsWahl As Date = Today
    ''' <summary>
    ''' When False, LöschWarnung returns True without asking, so a delete guarded by it goes ahead
    ''' with no confirmation box.
    ''' </summary>
    Public vLöschWarnung As Boolean = True
    ''' <summary>
    ''' Screen position for foDatum. DatumsWahl sets it immediately before the dialog is shown.
    ''' </summary>
    Public vfoDatumLeft As Integer = 0
    Public vfoDatumTop As Integer = 0
    Public vFirstStartfoOption As Boolean = False

    Public vSearchDatei As String = ""
    Public vColumnHeader As String = ""
    Public vResSetCombo As Boolean = False
    Public vBuchSetCombo As Boolean = False
    Public vPersSetCombo As Boolean = False

    ''' <summary>
    ''' Names of the last upgrade step recorded: for the resource database the values "update0001"
    ''' to "update0008", for the system database "updateSys0002" to "updateSys0006", or empty before
    ''' the first system step.
    ''' </summary>
    Public dbVersion As String = Nothing
    Public dbSysVersion As String = Nothing
    ' Set by an upgrade step of the open database that shows an error; its version is then not saved.
    Private vUpdateFehler As Boolean = False
    Public vZoomTextBox As TextBox = Nothing

    ''' <summary>
    ''' "AnzeigeName2" checks the menu item mnExOptAnzNVO in OptVarSet; any other value checks
    ''' mnExOptAnzVNO instead.
    ''' </summary>
    Public optImpAnzeigeName As String = "AnzeigeName2"
    ''' <summary>
    ''' Person status filter: "A", "P", or "AP" for both. It goes into the WHERE clause of the
    ''' person export and sets the status bar in SetPersStatus; an unknown value leaves the status
    ''' bar and the two address menu items unchanged.
    ''' </summary>
    Public optPersStatus As String = "A"
    Public optAutoGrImport As Boolean = True
    Public optMailBeruf As Boolean = True
    Public optMailPersönlich As String = ""
    Public optTabMain As String = ""
    Public optObnerelCH As Boolean = False
    Public optAutoImportGruppe As Boolean = False
    ''' <summary>
    ''' Stays Nothing until OptVarSet runs; a Null in the options row then becomes "C:\".
    ''' </summary>
    Public optLastDir As String = Nothing
    Public optResErledigt As Boolean = False
    ''' <summary>
    ''' Stored in the reserve field optResText1 of Optionen. OptVarSave writes it back only when it
    ''' is not empty, so clearing it here does not clear the stored value.
    ''' </summary>
    Public optCopyDbFile As String = ""
    Public optCopyDbStandard As Boolean = False
    Public optLand As String = ""
    ''' <summary>
    ''' Splitter positions of the resource and person panels. 300 is used until OptVarSet reads a
    ''' non-Null value from the options row.
    ''' </summary>
    Public optResSplitterDistance As Integer = 300
    Public optPersSplitterDistance As Integer = 300
    Public optPersSortSave As Boolean = False
    Public optPersGrTransfer As Boolean = False
    ''' <summary>
    ''' Either "WriteDate" or "NewDate". The options row stores it as a Boolean, True for
    ''' "WriteDate" and False for "NewDate", and OptVarSet and OptVarSave translate in both
    ''' directions; any other string is not saved.
    ''' </summary>
    Public optWriteNewDate As String = "WriteDate"
    ''' <summary>
    ''' Stored in the options row as the number 1 or 0 rather than a Boolean. OptVarSet treats every
    ''' value other than 1 as False.
    ''' </summary>
    Public optAlleAnzeigen As Boolean = False
    Public optResVersion As Boolean = True

    ''' <summary>
    ''' Opens foDatum modally at the given position and returns the date left in vDatumsWahl; with
    ''' no As clause the return type is Object. ShowDialog blocks, so the position must be set
    ''' before it and the result read only after it returns.
    ''' </summary>
    Public Function DatumsWahl(xPos As Integer, yPos As Integer)
        Dim foDatum As foDatum = My.Forms.foDatum

        vfoDatumLeft = xPos
        vfoDatumTop = yPos

        foDatum.ShowDialog()
        DatumsWahl = vDatumsWahl
        foDatum = Nothing
    End Function

    ''' <summary>
    ''' Puts the main form into the state of no open database. Tab titles go back to zero counts,
    ''' grids are unbound, and every menu item set here is disabled except mnDaNeu. It then saves
    ''' the options, clears the filter and combo flags, and closes both the OleDb connection and the
    ''' DAO database.
    ''' </summary>
    Public Sub ResetMain()
        Dim foStart As foStart = My.Forms.foStart
        foStart.Text = "impress 2022"
        foStart.tabMain.TabPages(0).Text = "Ressourcen (0)"
        foStart.tabMain.TabPages(1).Text = "Bücher (0)"
        foStart.tabMain.TabPages(2).Text = "Personen (0)"
        foStart.tabMain.Text = ""
        foStart.teRes.Text = ""
        foStart.panelRes.Enabled = False
        foStart.PanelBuch.Enabled = False
        foStart.grRes.DataSource = Nothing
        foStart.grRes.Refresh()
        foStart.grBuch.DataSource = Nothing
        foStart.grBuch.Refresh()
        foStart.grPers.DataSource = Nothing
        foStart.grPers.Refresh()
        foStart.syListe.Enabled = False
        foStart.coStw.Enabled = False
        foStart.coBib.Enabled = False
        foStart.coFilter.Enabled = False
        foStart.statBearbeitet.Text = ""
        foStart.statBuch.Text = ""
        foStart.statErfasst.Text = ""
        foStart.statRes.Text = ""
        foStart.statPers.Text = ""
        foStart.mnBeaFilter.Enabled = False
        foStart.mnBeaReplace.Enabled = False
        foStart.mnDaLetzteDB.Enabled = False
        foStart.mnBeaPers.Enabled = False
        foStart.mnBeaCopyDB.Enabled = False
        foStart.mnDaNeu.Enabled = True
        foStart.mnDaSchliessen.Enabled = False
        foStart.mnExEinstellungen.Enabled = False
        foStart.mnExExcelTabelleKomplett.Enabled = False
        foStart.mnExExport.Enabled = False
        foStart.mnNeuBuch.Enabled = False
        foStart.mnNeuRes.Enabled = False
        foStart.mnNeuPerson.Enabled = False
        foStart.mnNeuBild.Enabled = False
        foStart.mnNeuOutlookAtt.Enabled = False
        foStart.mnNeuWordDokument.Enabled = False

        ' Options are written while dbSysDao is still open and before the data connections close.
        ' OptVarSave reads foStart.btGrBibChange, so the form must still exist at this point.
        OptVarSave()

        ' A filter applied in this database is not carried into the next one opened.
        sqlFilter = ""
        vPersSetCombo = False
        vResSetCombo = False
        vBuchSetCombo = False
        vPersSetCombo = False

        foStart.tabMain.Enabled = False

        If dbConn.State = ConnectionState.Open Then
            dbConn.Close()
        End If

        foStart = Nothing

        ' Any error from closing dbDao is swallowed, so ResetMain still completes when that close
        ' fails.
        Try
            dbDao.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Empties every field, list and preview of the resource panel and disables both resource
    ''' panels. It only resets the display and writes nothing to the database.
    ''' </summary>
    Public Sub ResetResFelder()
        Dim foStart As foStart = My.Forms.foStart

        foStart.panelRes.Enabled = False
        foStart.panelRes2.Enabled = False
        foStart.coResArt.Text = ""
        foStart.coResAutor.Text = ""
        foStart.coResBib.Text = ""
        foStart.coResBuchTitel.Text = ""
        foStart.coResOrt.Text = ""
        foStart.coResStw.Text = "Stichwort wählen / eingeben"
        ' The placeholder follows btGrBibChange: checked gives the person hint, unchecked the
        ' Bible reference hint. The empty text set a few lines above is overwritten here in both
        ' cases.
        If foStart.btGrBibChange.Checked Then
            foStart.coResBib.Text = "Personen wählen / eingeben"
        Else
            foStart.coResBib.Text = "Bibelstellen wählen / eingeben"
        End If

        foStart.teResAblage.Text = ""
        foStart.teResAblageNr.Text = ""
        foStart.teResBuchNr.Text = ""
        foStart.teResBuchSeite.Text = ""
        foStart.teResDatum.Text = ""
        foStart.teResNotizen.Text = ""
        foStart.teResTitel.Text = ""
        foStart.teResWert.Text = ""
        foStart.teResLink.Text = ""
        foStart.teResMail.Text = ""
        foStart.teDringlichkeit.Text = ""
        foStart.chErledigt.Checked = False

        foStart.liResDateiPfad.Items.Clear()
        For Each i As ListViewItem In foStart.liResLinks.SelectedItems
            i.Remove()
        Next
        foStart.liResLinks.Items.Clear()
        For Each i As ListViewItem In foStart.liResVersionen.SelectedItems
            i.Remove()
        Next
        foStart.liResStw.Items.Clear()
        For Each i As ListViewItem In foStart.liResStw.SelectedItems
            i.Remove()
        Next

        foStart.mnBeaCopyDB.Enabled = False
        foStart.liResVersionen.Items.Clear()
        foStart.liResStw.Items.Clear()
        foStart.liResBib.Items.Clear()
        ' The image and the web preview (sent to about:blank) are cleared so nothing of the
        ' previous resource stays visible, and liResBib is also unbound from its DataSource.
        foStart.picResBox.Image = Nothing
        foStart.ResWebBrowser.Navigate("About:Blank")
        foStart.ResWebBrowser.Refresh()
        foStart.liResBib.DataSource = Nothing
        foStart = Nothing
    End Sub

    ''' <summary>
    ''' Empties the book panel and disables both book panels. vFachId is reset to 0 so the subject
    ''' id of the previous book does not carry over to the next entry.
    ''' </summary>
    Public Sub ResetBuchFelder()
        Dim foStart As foStart = My.Forms.foStart

        foStart.PanelBuch.Enabled = False
        foStart.panelBuch2.Enabled = False

        foStart.teBuchAuflage.Text = ""
        foStart.teBuchGeliehen.Text = ""
        foStart.teBuchISBN.Text = ""
        foStart.teBuchJahr.Text = ""
        foStart.teBuchNotizen.Text = ""
        foStart.teBuchNr1.Text = ""
        foStart.teBuchNr2.Text = ""
        foStart.teBuchNr3.Text = ""
        foStart.teBuchSpezial.Text = ""
        foStart.teBuchWebLink.Text = ""
        foStart.teBuchTitel.Text = ""
        foStart.teBuchWertung.Text = ""
        foStart.teBuchUnterTitel.Text = ""
        foStart.coBuchStw.Text = "Stichwort wählen / eingeben"
        foStart.coBuchBib.Text = "Bibelstelle wählen / eingeben"
        foStart.coBuchAutor.Text = ""
        foStart.coBuchFachgebiet.Text = ""
        foStart.coBuchGelesen.Text = ""
        foStart.coBuchGeliehen.Text = ""
        foStart.coBuchHauptGebiet.Text = ""
        foStart.coBuchVerlag.Text = ""
        ' vCancelSub keeps the check box's handler from writing the book shown before.
        Dim vCancelAlt As Boolean = vCancelSub
        vCancelSub = True
        foStart.chBuchGeliehen.Checked = False
        vCancelSub = vCancelAlt
        vFachId = 0

        For Each i As ListViewItem In foStart.liBuchBib.SelectedItems
            i.Remove()
        Next
        foStart.liBuchBib.Items.Clear()
        For Each i As ListViewItem In foStart.liBuchStw.SelectedItems
            i.Remove()
        Next
        foStart.liBuchStw.Items.Clear()
        foStart.mnBeaCopyDB.Enabled = False
        foStart = Nothing
    End Sub

    ''' <summary>
    ''' Empties every text field of the person panel, the photo, the status text and the group list,
    ''' and disables the person panel and its splitter. Nothing is written to the database.
    ''' </summary>
    Public Sub ResetPersFelder()
        Dim foStart As foStart = My.Forms.foStart

        foStart.teName.Text = ""
        foStart.teVorname1.Text = ""
        foStart.teVorname2.Text = ""
        foStart.teAnzeigeName.Text = ""
        foStart.tePartnerNachname.Text = ""
        foStart.teGebDate.Text = ""
        foStart.teJahrgang.Text = ""
        foStart.teStrasse.Text = ""
        foStart.teAdrZusatz.Text = ""
        foStart.tePlz.Text = ""
        foStart.teOrt.Text = ""
        foStart.teLand.Text = ""
        foStart.teTelefon.Text = ""
        foStart.teHandy.Text = ""
        foStart.teZivilstand.Text = ""
        foStart.teMail1.Text = ""
        foStart.teMail2.Text = ""
        foStart.teWebseite.Text = ""
        foStart.teSocialMedia1.Text = ""
        foStart.teSocialMedia2.Text = ""
        foStart.teAnrede1.Text = ""
        foStart.teAnrede2.Text = ""
        foStart.tePartnerVorname.Text = ""
        foStart.tePartnerAnrede.Text = ""
        foStart.teNationalität.Text = ""
        foStart.teKircheFirma.Text = ""
        foStart.teTätigkeit.Text = ""
        foStart.teAusbildung1.Text = ""
        foStart.teBerufStrasse.Text = ""
        foStart.teBerufPlz.Text = ""
        foStart.teBerufOrt.Text = ""
        foStart.teBerufLand.Text = ""
        foStart.teBerufTelefon.Text = ""
        foStart.teBerufHandy.Text = ""
        foStart.teBerufMail1.Text = ""
        foStart.teBerufWebseite1.Text = ""
        foStart.teBerufSocialMedia.Text = ""
        foStart.teBerufAnrede.Text = ""
        foStart.teWeiterbildung1.Text = ""
        foStart.teWeiterbildung2.Text = ""
        foStart.teWeiterbildung3.Text = ""
        foStart.teWeiterbildung4.Text = ""
        foStart.teAusbildung2.Text = ""
        foStart.tePersNotizen.Text = ""
        foStart.teArbeitJetztDatum.Text = ""
        foStart.teArbeitJetztProzent.Text = ""
        foStart.teArbeitVorher.Text = ""
        foStart.PanelPers.Enabled = False
        foStart.SplitPers.Enabled = False
        foStart.statPersonStatus.Text = ""
        foStart.picPersBox.Image = Nothing
        foStart.picPersBox.ImageLocation = Nothing
        foStart.teArbeitJetztDatum.Text = ""
        foStart.teArbeitJetztProzent.Text = ""
        foStart.teArbeitVorher.Text = ""
        foStart.teGeschlecht.Text = ""
        foStart.liPersGruppe.Items.Clear()
        foStart.mnBeaCopyDB.Enabled = False
        For Each i As ListViewItem In foStart.liPersGruppe.SelectedItems
            i.Remove()
        Next
        foStart = Nothing
    End Sub

    ''' <summary>
    ''' Exports to a new Excel workbook. With vExport "Tabelle", the grid of the selected tab is
    ''' queried again through ADO, using its current SELECT/FROM/WHERE/ORDER parts or the active
    ''' filter. The sheet then gets a header row of column names, the rows from A2, a classic auto
    ''' format and top alignment. "BuchNrNew" and "BuchNrChange" write a fixed book list without a
    ''' header and return early. vSpalten "Aktuell" exports only the visible grid columns; any other
    ''' value exports the full select list.
    ''' </summary>
    Public Sub ExportExcel(vExport As String, Optional vSpalten As String = "Alle")
        Dim vExcelTitel As String
        Dim oExcel As Excel.Application
        Dim oBook As Excel.Workbook
        Dim oSheet As Excel.Worksheet
        Dim omissing = System.Reflection.Missing.Value
        Dim Zählvariable As Object = 0
        Dim Zellenvariable As String = ""
        Dim rs As ADODB.Recordset = Nothing ' hier Typ ADODB.Recordset

        Dim sqlSpalten As String = ""

        Dim dgvTemp As DataGridView = Nothing

        foStart.Cursor = Cursors.AppStarting

        ' Attaches to a running Excel instance if there is one. GetActiveObject throws when none
        ' is registered, and a new instance is started instead. The instance is left open and made
        ' visible for the user at the end.
        Try
            oExcel = Marshal.GetActiveObject("Excel.Application")
        Catch
            oExcel = New Excel.Application
        End Try

        ' State 1 is the ADO open state. The connection is reopened on vdbPath, so the export
        ' reads the database currently open in the application even if an earlier export left the
        ' connection open.
        If dbAdoConn.State = 1 Then
            dbAdoConn.Close()
        End If

        dbAdoConn.ConnectionString = "PROVIDER=Microsoft.ACE.OLEDB.12.0; Data Source=" & vdbPath
        dbAdoConn.Open()

        oBook = oExcel.Workbooks.Add(omissing)
        ' The sheet is looked up by the name Tabelle1, the first sheet of a new workbook in a
        ' German-language Excel.
        oSheet = oBook.Sheets("Tabelle1")

        Select Case vExport
            Case "Tabelle"
                ' The branch is chosen by the TabIndex property of the selected page. The pages
                ' Ressourcen, Bücher and Personen must therefore keep TabIndex 0, 1 and 2.
                Select Case foStart.tabMain.SelectedTab.TabIndex
                    Case 0 'Grid Ressourcen
                        dgvTemp = foStart.grRes
                        ' Visible column names are joined as ", A, B", and Mid from position 3
                        ' drops the leading comma and space, giving "A, B". A column's Name must
                        ' equal its field name in the query for the statement to be valid.
                        If vSpalten = "Aktuell" Then
                            For Each col As DataGridViewColumn In foStart.grRes.Columns
                                If col.Visible Then
                                    sqlSpalten &= ", " & col.Name
                                End If
                            Next
                            sqlSpalten = Mid(sqlSpalten, 3)
                        Else
                            sqlSpalten = sqlgrResSelect
                        End If

                        If sqlFilter = "" Then
                            If sqlgrResWhere = "" Then
                                rs = dbAdoConn.Execute("SELECT " & sqlSpalten & " FROM " & sqlgrResFrom & " ORDER BY " & sqlgrResOrder)
                            Else
                                rs = dbAdoConn.Execute("SELECT " & sqlSpalten & " FROM " & sqlgrResFrom & " WHERE " & sqlgrResWhere & " ORDER BY " & sqlgrResOrder)
                            End If
                        Else
                            ' With an active filter, the statement is rebuilt from the filter
                            ' text. Everything from its tenth character on is appended after
                            ' SELECT DISTINCT and the column list, so the first nine characters of
                            ' sqlFilter are replaced by this column list.
                            rs = dbAdoConn.Execute("SELECT DISTINCT " & sqlSpalten & " " & Mid(sqlFilter, 10))
                        End If

                    Case 1 ' Grid Bücher
                        dgvTemp = foStart.grBuch
                        If vSpalten = "Aktuell" Then
                            For Each col As DataGridViewColumn In foStart.grBuch.Columns
                                If col.Visible Then
                                    sqlSpalten &= ", " & col.Name
                                End If
                            Next
                            sqlSpalten = Mid(sqlSpalten, 3)
                        Else
                            sqlSpalten = sqlgrBuchSelect
                        End If

                        If sqlFilter = "" Then
                            If sqlgrBuchWhere = "" Then
                                rs = dbAdoConn.Execute("SELECT " & sqlSpalten & " FROM " & sqlgrBuchFrom & " ORDER BY " & sqlgrBuchOrder)
                            Else
                                rs = dbAdoConn.Execute("SELECT " & sqlSpalten & " FROM " & sqlgrBuchFrom & " WHERE " & sqlgrBuchWhere & " ORDER BY " & sqlgrBuchOrder)
                            End If
                        Else
                            rs = dbAdoConn.Execute("SELECT DISTINCT " & sqlSpalten & " " & Mid(sqlFilter, 10))
                        End If
                    Case 2 'Grid Personen
                        dgvTemp = foStart.grPers
                        If vSpalten = "Aktuell" Then
                            For Each col As DataGridViewColumn In foStart.grPers.Columns
                                If col.Visible Then
                                    sqlSpalten &= ", " & col.Name
                                End If
                            Next
                            sqlSpalten = Mid(sqlSpalten, 3)
                        Else
                            sqlSpalten = sqlgrPersSelect
                        End If

                        ' The optional salutation columns are appended after the column list is
                        ' fixed, so they are exported and also get header cells.
                        sqlSpalten = AnredeErgänzen(sqlSpalten)
                        ' Jet rejects an ORDER BY field that is missing from a SELECT DISTINCT
                        ' list, so the filter's order fields are appended to the columns. The text
                        ' after "ORDER BY " starts 9 characters after the match: 8 letters plus
                        ' the space.
                        If sqlFilter <> "" AndAlso InStr(sqlFilter, "ORDER BY") > 0 Then
                            sqlSpalten = sqlDistinctOrder(sqlSpalten, Mid(sqlFilter, InStr(sqlFilter, "ORDER BY") + 9))
                        End If
                        ' Every person query below is limited to the status chosen in the options
                        ' ("A" or "P"; "AP" takes both, as in the grid), with any grid WHERE clause in
                        ' parentheses before it.
                        Dim sqlWhere As String = ""
                        If Len(sqlgrPersWhere) = 0 Then
                            sqlWhere = "Status = '" & optPersStatus & "'"
                        Else
                            sqlWhere = "(" & sqlgrPersWhere & ") AND " & "(Status = '" & optPersStatus & "')"
                        End If
                        ' Example: status "A" with the grid WHERE "Ort = 'X'" gives "(Ort = 'X')
                        ' AND (Status = 'A')". "AP" replaces this with the grid WHERE alone, or
                        ' "1=1" when there is none, so the statement always has a valid WHERE.
                        If optPersStatus = "AP" Then sqlWhere = If(Len(sqlgrPersWhere) = 0, "1=1", sqlgrPersWhere)
                        If sqlFilter = "" Then
                            rs = dbAdoConn.Execute("SELECT " & sqlSpalten & " FROM " & sqlgrPersFrom & " WHERE " & sqlWhere & " ORDER BY " & sqlgrPersOrder)
                            ' The same statement also rebuilds daPers on dbConn and stores a
                            ' four-column address query in sqlMail. SendMail reads sqlMail, so a
                            ' person export sets the recipients that SendMail uses.
                            daPers = New OleDb.OleDbDataAdapter("SELECT " & sqlSpalten & " FROM " & sqlgrPersFrom & " WHERE " & sqlWhere & " ORDER BY " & sqlgrPersOrder, dbConn)
                            sqlMail = "SELECT AnzeigeName, Mail1, Mail2, BerufMail1 FROM " & sqlgrPersFrom & " WHERE " & sqlWhere & " ORDER BY " & sqlgrPersOrder
                        Else
                            ' This text is the filter box placeholder rather than a statement. The
                            ' export stops here with no rows, and the new workbook stays empty and
                            ' Excel is not made visible.
                            If sqlFilter = "SQL-Befehl (kann auch manuell bearbeitet werden)" Then
                                Exit Sub
                            Else
                                rs = dbAdoConn.Execute("SELECT  DISTINCT " & sqlSpalten & " " & Mid(sqlFilter, 10))
                            End If
                        End If
                End Select
            Case "BuchNrNew"
                rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM Optionen WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
                ' Lists books whose NewDate lies within the last TageNeueEinträge days of the
                ' options row; with 30, the condition is NewDate > DATE()-30. The rows go to A1
                ' without a header row, and the method returns before the shared formatting below.
                rs = dbAdoConn.Execute("SELECT Titel, Hauptgebiet, Fachgebiet, BuchNr FROM Bücher WHERE NewDate > DATE()-" & rsSysTemp.Fields("TageNeueEinträge").Value & " ORDER BY BuchNr")
                oSheet.Range("A1").CopyFromRecordset(rs)
                oExcel.Visible = True
                foStart.Cursor = Cursors.Default
                Exit Sub
            Case "BuchNrChange"
                rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM Optionen WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
                ' Same as the branch above, but filtered on WriteDate with the option
                ' TageLetzteEinträge, so it lists books changed rather than created in that
                ' period.
                rs = dbAdoConn.Execute("SELECT Titel, Hauptgebiet, Fachgebiet, BuchNr FROM Bücher WHERE WriteDate > DATE()-" & rsSysTemp.Fields("TageLetzteEinträge").Value & " ORDER BY BuchNr")
                oSheet.Range("A1").CopyFromRecordset(rs)
                oExcel.Visible = True
                foStart.Cursor = Cursors.Default
                Exit Sub
        End Select

        ' MoveFirst runs only when the recordset has rows. On an empty one, where EOF and BOF are
        ' both True, it would raise an error.
        If Not rs.EOF Or Not rs.BOF Then rs.MoveFirst()
        Dim anzCol As Integer = 0
        ' One header cell per comma-separated part of sqlSpalten, left-trimmed. After the loop,
        ' Zählvariable equals the column count, e.g. 3 for "Titel, Autor, Ort".
        Dim arraySplit() As String = Tokenizer(sqlSpalten, ",")  ' Tokenizer: trennt beim Komma

        While Zählvariable <= UBound(arraySplit)
            oSheet.Cells(1, Zählvariable + 1) = LTrim(arraySplit(Zählvariable))
            Zählvariable += 1
        End While

        ' Range of the header plus one row per grid row: with 3 columns and 10 grid rows it is
        ' "A1:C11". The row count comes from the grid, not from the recordset.
        Zellenvariable = "A1:" & ColAnz(Zählvariable) & LTrim$(Str(dgvTemp.RowCount + 1))

        ' CopyFromRecordset writes from A2 down, one row per record and as many columns as the
        ' recordset has. Header and data line up because both come from the same sqlSpalten.
        oSheet.Range("A2").CopyFromRecordset(rs)
        oSheet.Range(Zellenvariable).AutoFormat(Excel.XlRangeAutoFormat.xlRangeAutoFormatClassic1)
        oSheet.Range(Zellenvariable).VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        oExcel.Visible = True

        dbAdoConn.Close()

        foStart.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Turns a 1-based column number into Excel letters, up to two letters. 1 gives "A" and 26
    ''' gives "Z" (Int(25/26) = 0); 27 gives "AA" (1 and 1) and 52 gives "AZ" (Int(51/26) = 1,
    ''' remainder 26). &amp;H40 is the code just before "A", so adding 1 to 26 yields A to Z.
    ''' </summary>
    Private Function ColAnz(sColumn As Integer)
        Dim numAlpha As Integer = Int((sColumn - 1) / 26)
        Dim remainAlpha As Integer = sColumn - (numAlpha * 26)
        If numAlpha > 0 Then
            ColAnz = Chr(numAlpha + &H40) & Chr(remainAlpha + &H40)
        Else
            ColAnz = Chr(remainAlpha + &H40)
        End If
    End Function


    ''' <summary>
    ''' Appends to vSelect each comma-separated order field that does not occur in it yet: with the
    ''' select "Name, Ort" and the order "Ort, Plz", only Plz is appended. The test is a substring
    ''' search on the text, so a field contained in a longer name already in the list counts as
    ''' present.
    ''' </summary>
    Public Function sqlDistinctOrder(vSelect As String, vOrder As String)
        Dim arraySplitTemp() As String = Tokenizer(vOrder, ",")  ' Tokenizer: trennt beim Komma
        Dim xy As Integer = 0
        While xy <= UBound(arraySplitTemp)
            If InStr(vSelect, arraySplitTemp(xy)) = 0 Then
                vSelect = vSelect & ", " & arraySplitTemp(xy)
            End If
            xy += 1
        End While
        Return vSelect
    End Function

    ''' <summary>
    ''' Adds Anrede1 and BerufAnrede to the person export when the matching Excel menu items are
    ''' checked. Both checks are read from foStart at export time.
    ''' </summary>
    Private Function AnredeErgänzen(ByVal vSql As String)
        If foStart.mnExExcelAnrede1.Checked Then vSql &= ", Anrede1"
        If foStart.mnExExcelAnredeBeruf.Checked Then vSql &= ", BerufAnrede"

        Return vSql
    End Function

    ''' <summary>
    ''' Releases one reference of a COM object and then forces a garbage collection. Any exception
    ''' from the release is swallowed.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' The Random is Static, so one generator is created on the first call and reused; calls in
    ''' quick succession therefore give different numbers rather than repeating a seed. Next(1000,
    ''' 9999) excludes the upper bound, so the result is a four-digit number from 1000 to 9998.
    ''' </summary>
    Public Function ZufallsZahl()
        Static zahl As Random = New Random
        Return zahl.Next(1000, 9999)
    End Function

    ''' <summary>
    ''' Returns True when the delete may go ahead: at once when warnings are switched off, otherwise
    ''' only when the user answers Yes. The default button is Yes (Button1), and the return type is
    ''' Object.
    ''' </summary>
    Public Function LöschWarnung(ByVal vObjekt As String)
        LöschWarnung = False
        If vLöschWarnung Then
            If MessageBox.Show("Wollen Sie " & vObjekt & " löschen? Die Löschung kann nicht rückgängig gemacht werden." & zs & "Diese Meldung kann unter >Einstellungen / Allgemein< ausgeschaltet werden.", "Vorsicht: Löschvorgang", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                LöschWarnung = True
            End If
        Else
            LöschWarnung = True
        End If
    End Function
    ' ***********************************
    '   Test: Ist eine Web-Url verfügbar
    ' ***********************************
    Public Function IsURLAvail(ByVal sURL As String) As Boolean
        ' Returns True only when a request to sURL gets a response. An HTTP error status, a name
        ' or connection failure, or a timeout all end in the Catch and give False. The system
        ' proxy and the current user's Windows credentials are used.
        Dim wrWebRequest As Net.HttpWebRequest
        Dim wrWebResponse As Net.WebResponse

        Try
            ' WebRequest.Create returns an HttpWebRequest only for http and https addresses. For
            ' any other scheme the assignment fails, and the function returns False.
            wrWebRequest = Net.WebRequest.Create(sURL)
            With wrWebRequest
                .Proxy = Net.WebRequest.DefaultWebProxy()
                .Credentials = CredentialCache.DefaultCredentials
            End With
            ' The response is closed at once so its connection is given back; only its arrival
            ' matters.
            wrWebResponse = wrWebRequest.GetResponse()
            wrWebResponse.Close()
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs when vNeuRB marks an unfinished new entry on the Bücher tab (TabIndex 1) or the
    ''' Ressourcen tab (TabIndex 0), and asks whether to go on. Retry puts the focus into the title
    ''' field. Cancel, the default button, calls the tab's handler btBuchKopie_Click or
    ''' btResWord_Click directly, with foStart as sender. Other tabs are left alone.
    ''' </summary>
    Public Sub SaveOpen()
        Dim foStart As foStart = My.Forms.foStart

        If vNeuRB And foStart.tabMain.SelectedTab.TabIndex = 1 Then
            If MessageBox.Show("Eine Buch-Neu-Angabe ist noch nicht abgeschlossen oder gespeichert. Wollen Sie die Neueingabe weiter bearbeiten oder abbrechen?", "Nicht gespeicherte Buch-Neu-Eingabe", MessageBoxButtons.RetryCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Retry Then
                foStart.teBuchTitel.Focus()
                foStart.teBuchTitel.SelectAll()
            Else
                foStart.btBuchKopie_Click(foStart, Nothing)
            End If
        ElseIf vNeuRB And foStart.tabMain.SelectedTab.TabIndex = 0 Then
            If MessageBox.Show("Eine Ressourcen-Neu-Angabe ist noch nicht abgeschlossen oder gespeichert. Wollen Sie die Neueingabe weiter bearbeiten oder abbrechen?", "Nicht gespeicherte Ressourcen-Neu-Eingabe", MessageBoxButtons.RetryCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Retry Then
                foStart.teResTitel.Focus()
                foStart.teResTitel.SelectAll()
            Else
                foStart.btResWord_Click(foStart, Nothing)
            End If
        End If

        foStart = Nothing
    End Sub

#Region "SetOnOffFunktionen"
    ''' <summary>
    ''' vPointer False, while a new person is captured, disables the grid, filters, start menu,
    ''' group list, photo and delete button. True turns them back on, so a call with False and a
    ''' later one with True bracket the capture.
    ''' </summary>
    Public Sub SetPersNewOnOff(ByVal vPointer As Boolean)
        'Wird eine neue Person erfasst werden buttons und Felder deaktiviert

        Dim foStart As foStart = My.Forms.foStart

        foStart.btPersDel.Enabled = vPointer
        foStart.coBib.Enabled = vPointer
        foStart.coStw.Enabled = vPointer
        foStart.coFilter.Enabled = vPointer
        foStart.grPers.Enabled = vPointer
        foStart.liPersGruppe.Enabled = vPointer
        foStart.mnStart.Enabled = vPointer
        foStart.picPersBox.Enabled = vPointer
        foStart.syListe.Enabled = vPointer
        foStart = Nothing
    End Sub
    ''' <summary>
    ''' Same pattern for a new resource. The delete button is hidden rather than disabled, and the
    ''' menu item mnNeuOutlookAtt is included.
    ''' </summary>
    Public Sub SetResNewOnOff(ByVal vPointer As Boolean)
        'Wird eine neue Ressource erfasst werden buttons und Felder deaktiviert
        Dim foStart As foStart = My.Forms.foStart

        foStart.btResDateiNeu.Enabled = vPointer
        foStart.btResDel.Visible = vPointer
        foStart.btResLinkNeu.Enabled = vPointer
        foStart.btResVersionNeu.Enabled = vPointer
        foStart.coBib.Enabled = vPointer
        foStart.coResBib.Enabled = vPointer
        foStart.coResStw.Enabled = vPointer
        foStart.coStw.Enabled = vPointer
        foStart.coFilter.Enabled = vPointer
        foStart.grRes.Enabled = vPointer
        foStart.liResBib.Enabled = vPointer
        foStart.liResDateiPfad.Enabled = vPointer
        foStart.liResLinks.Enabled = vPointer
        foStart.liResStw.Enabled = vPointer
        foStart.liResVersionen.Enabled = vPointer
        foStart.mnStart.Enabled = vPointer
        foStart.mnNeuOutlookAtt.Enabled = vPointer
        foStart.picResBox.Enabled = vPointer
        foStart.syListe.Enabled = vPointer
        foStart = Nothing
    End Sub
    ''' <summary>
    ''' Same pattern for a new book. It also sets the Visible property of the first tab page
    ''' (Ressourcen) to vPointer.
    ''' </summary>
    Public Sub SetBuchNewOnOff(ByVal vPointer As Boolean)
        'Wird ein neues Buch erfasst werden buttons und Felder deaktiviert
        Dim foStart As foStart = My.Forms.foStart


        foStart.coBib.Enabled = vPointer
        foStart.coBuchBib.Enabled = vPointer
        foStart.coBuchStw.Enabled = vPointer
        foStart.coStw.Enabled = vPointer
        foStart.coFilter.Enabled = vPointer
        foStart.grBuch.Enabled = vPointer
        foStart.liBuchBib.Enabled = vPointer
        foStart.liBuchStw.Enabled = vPointer
        foStart.mnStart.Enabled = vPointer
        foStart.syListe.Enabled = vPointer
        foStart.tabMain.TabPages(0).Visible = vPointer
        foStart = Nothing
    End Sub

#End Region

#Region "Sende Mail Personen"
    ''' <summary>
    ''' Builds one mailto link for the persons selected by sqlMail. The rows are read through a
    ''' separate DAO connection to vdbPath, and MailAdrDif picks one address per row. "to" puts all
    ''' addresses in the recipient field; "bcc" addresses the mail to optMailPersönlich and puts the
    ''' list in bcc. Any other value of vSendTo leaves the link Nothing.
    ''' </summary>
    Public Sub SendMail(ByVal vSendTo As String)
        Dim vMailAdressen As String = Nothing

        Dim dbMail As Database = dbEn.OpenDatabase(vdbPath)
        ' MailAdrDif reads the module variable rsTemp, not a parameter, so the recordset has to be
        ' assigned there. rs below is the same object under a local name.
        rsTemp = dbMail.OpenRecordset(sqlMail)

        Dim rs As Recordset = rsTemp

        While Not rs.EOF
            ' Each row adds ";" plus its address, and a row without a usable address adds ";"
            ' alone. Example: rows with a@x, none and b@y give ";a@x;;b@y", and the Mid below
            ' removes the first semicolon.
            vMailAdressen &= ";" & MailAdrDif()
            rs.MoveNext()
        End While

        rs.Close()
        rs = Nothing
        dbMail.Close()

        vMailAdressen = Mid(vMailAdressen, 2) ' entferne das erste ;

        ' When the own address has "@" after its first character, every occurrence of it is
        ' removed from the list so the sender is not mailed twice; the semicolons around it stay.
        If InStr(optMailPersönlich, "@") > 1 Then vMailAdressen = Replace(vMailAdressen, optMailPersönlich, "")

        Dim mailAnschrift As String = Nothing
        If vSendTo = "to" Then
            mailAnschrift = "mailto:" & vMailAdressen
        ElseIf vSendTo = "bcc" Then
            mailAnschrift = "mailto:" & optMailPersönlich & "?" & "bcc=" & vMailAdressen
        End If

        ' Process.Start hands the mailto link to the default mail program of Windows.
        Call Process.Start(mailAnschrift)
    End Sub

#End Region
#Region "Mailadresse nach Optionen Personen"
    ''' <summary>
    ''' Picks one address from the current row of rsTemp. With optMailBeruf the fields are tried in
    ''' the order BerufMail1, Mail1, Mail2; without it in the order Mail1, BerufMail1, and Mail2 is
    ''' not read. The first non-Null field decides, and it is used only when it has "@" after its
    ''' first character. Otherwise the result is Nothing, even if a later field holds an address.
    ''' </summary>
    Public Function MailAdrDif()
        Dim vMailAdr As String = Nothing

        With rsTemp
            If optMailBeruf Then
                If Not IsDBNull(rsTemp.Fields("BerufMail1").Value) Then
                    If InStr(rsTemp.Fields("BerufMail1").Value, "@") > 1 Then vMailAdr = rsTemp.Fields("BerufMail1").Value
                ElseIf Not IsDBNull(rsTemp.Fields("Mail1").Value) Then
                    If InStr(rsTemp.Fields("Mail1").Value, "@") > 1 Then vMailAdr = rsTemp.Fields("Mail1").Value
                ElseIf Not IsDBNull(rsTemp.Fields("Mail2").Value) Then
                    If InStr(rsTemp.Fields("Mail2").Value, "@") > 1 Then vMailAdr = rsTemp.Fields("Mail2").Value
                End If
            Else
                If Not IsDBNull(rsTemp.Fields("Mail1").Value) Then
                    If InStr(rsTemp.Fields("Mail1").Value, "@") > 1 Then vMailAdr = rsTemp.Fields("Mail1").Value
                ElseIf Not IsDBNull(rsTemp.Fields("BerufMail1").Value) Then
                    If InStr(rsTemp.Fields("BerufMail1").Value, "@") > 1 Then vMailAdr = rsTemp.Fields("BerufMail1").Value
                End If
            End If
        End With
        Return vMailAdr

    End Function
#End Region

#Region "Database/Version"
    ''' <summary>
    ''' Writes dbSysVersion into the first row of FileOpen, the row that dbVersionsUpdateSys reads
    ''' its starting point from.
    ''' </summary>
    Private Sub SaveDbSysVersion()

        rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM FileOpen")

        With rsSysTemp
            .MoveFirst()
            .Edit()
            .Fields("dbSysVersion").Value = dbSysVersion
            .Update()
        End With

    End Sub

    ''' <summary>
    ''' Brings the system database up to date: runs the system steps from the one stored in
    ''' FileOpen.dbSysVersion on and stores the next one after each; "updateSys0006" is current.
    ''' </summary>
    Public Sub dbVersionsUpdateSys()
        ' "& """ turns a Null version into an empty string, which starts at updateSys0002.
        ' "updateSys0006", or any value without a Case, ends the loop.
        rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM FileOpen")
        dbSysVersion = rsSysTemp.Fields("dbSysVersion").Value & ""

        Dim habDuAlles As Boolean = False
        While habDuAlles = False
            Select Case dbSysVersion
                ' The system steps catch and show their own errors and do not set vUpdateFehler.
                ' The next version is therefore stored after a failed system step as well.
                Case "", "updateSys0002"
                    updateSys0002()
                    dbSysVersion = "updateSys0003"
                    SaveDbSysVersion()
                Case "updateSys0003"
                    updateSys0003()
                    dbSysVersion = "updateSys0004"
                    SaveDbSysVersion()
                Case "updateSys0004"
                    updateSys0004()
                    dbSysVersion = "updateSys0005"
                    SaveDbSysVersion()
                Case "updateSys0005"
                    updateSys0005()
                    dbSysVersion = "updateSys0006"
                    SaveDbSysVersion()
                Case Else
                    habDuAlles = True
            End Select
        End While

    End Sub

    ''' <summary>
    ''' Reads dbVersion from the options row of the open database and runs the steps update0001 to
    ''' update0007 in order. Each step works on vdbPath through its own DBEngine, and some also
    ''' rewrite sqlgrResSelect or sqlgrBuchSelect in memory.
    ''' </summary>
    Public Sub dbVersionsUpdateImpDBs()
        rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM Optionen WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
        ' The field must hold one of the step names handled below; a Null cannot be assigned to
        ' the String variable.
        dbVersion = rsSysTemp.Fields("dbVersion").Value

        Dim habDuAlles As Boolean = False
        ' Cleared at the start so a failure in an earlier run during this session does not block
        ' the steps.
        vUpdateFehler = False
        ' Runs one schema step per pass until dbVersion is "update0008" or a step has failed.
        ' Each step stores the next version number at once, so a later start picks up at the
        ' step after the last stored one.
        While habDuAlles = False And vUpdateFehler = False

            Select Case dbVersion
                ' Each update step catches its own errors and returns normally. A step that has
                ' shown an error sets vUpdateFehler: its version is not saved and it runs again
                ' at the next start.
                Case Is = "update0001"
                    update0001()
                    dbVersion = "update0002"
                    SaveDbVersion()
                Case Is = "update0002"
                    update0002()
                    dbVersion = "update0003"
                    SaveDbVersion()
                Case Is = "update0003"
                    update0003()
                    dbVersion = "update0004"
                    SaveDbVersion()
                Case Is = "update0004"
                    update0004()
                    dbVersion = "update0005"
                    SaveDbVersion()
                Case Is = "update0005"
                    update0005()
                    dbVersion = "update0006"
                    SaveDbVersion()
                Case Is = "update0006"
                    update0006()
                    dbVersion = "update0007"
                    SaveDbVersion()
                Case Is = "update0007"
                    update0007()
                    dbVersion = "update0008"
                    SaveDbVersion()
                Case Is = "update0008"
                    habDuAlles = True
            End Select

        End While

    End Sub

    ''' <summary>
    ''' Only the first options row for rDbName is changed, and nothing after a failed step.
    ''' </summary>
    Private Sub SaveDbVersion()
        If vUpdateFehler Then Exit Sub
        rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM Optionen WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")

        With rsSysTemp
            .Edit()
            .Fields("dbVersion").Value = dbVersion
            .Update()
            .MoveFirst()
        End With

    End Sub

    ''' <summary>
    ''' Upgrade step 1 adds the person part of the schema. It creates the Personen table, with
    ''' PersId as AutoNumber primary key and 54 further fields, plus the field-mapping table
    ''' ImportFields, the link tables PersStwVerw and PersResVerw, and the fields Gruppe and
    ''' GruppeText in Stichworte. It then compacts the file. An existing PersId means the step has
    ''' run already: it ends without an error, and the version still advances.
    ''' </summary>
    Private Sub update0001()
        foStart.Cursor = Cursors.AppStarting
        Application.DoEvents()
        Dim db As Database = Nothing

        Try
            ' The OleDb connection holds the file open, so it is closed before the copy and the
            ' DAO schema changes. DatenbankKomprimieren later points its connection string at the
            ' compacted file.
            If dbConn.State = ConnectionState.Open Then
                dbConn.Close()
            End If
            BackupDatabase(vdbPath)

            Dim dbEn As New DBEngine
            db = dbEn.OpenDatabase(vdbPath)

            Dim tdfTemp As TableDef = Nothing
            Dim flds(54) As Field

            ' Tabelle Personen um Felder erweitern

            Try
                ' The first append tells three cases apart by the DAO message text. If PersId is
                ' present, the step is done and leaves. If the table is missing, it is created
                ' with PersId and read back from TableDefs. If the table exists without PersId,
                ' the step goes on with the tdfTemp fetched here.
                tdfTemp = db.TableDefs("Personen")
                flds(0) = tdfTemp.CreateField("PersId", dbLong)
                flds(0).Attributes = dbAutoIncrField
                tdfTemp.Fields.Append(flds(0))
            Catch ex As Exception
                If ex.Message = "Feld kann nur einmal definiert werden." Then
                    db.Close()
                    Exit Sub
                ElseIf ex.Message = "Item not found in this collection." Or ex.Message = "Element in dieser Auflistung nicht gefunden." Then
                    tdfTemp = db.CreateTableDef("Personen")
                    flds(0) = tdfTemp.CreateField("PersId", dbLong)
                    flds(0).Attributes = dbAutoIncrField
                    tdfTemp.Fields.Append(flds(0))
                    db.TableDefs.Append(tdfTemp)
                    tdfTemp = db.TableDefs("Personen")
                End If
            End Try

            flds(1) = tdfTemp.CreateField("ImpPersId", dbLong)
            flds(2) = tdfTemp.CreateField("Name", dbText, 255)
            flds(3) = tdfTemp.CreateField("Vorname", dbText, 255)
            flds(4) = tdfTemp.CreateField("Vorname2", dbText, 255)
            flds(5) = tdfTemp.CreateField("AnzeigeName", dbText, 255)
            flds(6) = tdfTemp.CreateField("PartnerNachname", dbText, 255)
            flds(7) = tdfTemp.CreateField("GebDate", dbDate)
            flds(8) = tdfTemp.CreateField("Jahrgang", dbInteger)
            flds(9) = tdfTemp.CreateField("Strasse", dbText, 255)
            flds(10) = tdfTemp.CreateField("AdrZusatz", dbText, 255)
            flds(11) = tdfTemp.CreateField("Plz", dbText, 255)
            flds(12) = tdfTemp.CreateField("Ort", dbText, 255)
            flds(13) = tdfTemp.CreateField("Land", dbText, 255)
            flds(14) = tdfTemp.CreateField("Telefon", dbText, 255)
            flds(15) = tdfTemp.CreateField("Handy", dbText, 255)
            flds(16) = tdfTemp.CreateField("Zivilstand", dbText, 255)
            flds(17) = tdfTemp.CreateField("Mail1", dbText, 255)
            flds(18) = tdfTemp.CreateField("Mail2", dbText, 255)
            flds(19) = tdfTemp.CreateField("Webseite1", dbText, 255)
            flds(20) = tdfTemp.CreateField("Webseite2", dbText, 255)
            flds(21) = tdfTemp.CreateField("SocialMedia1", dbText, 255)
            flds(22) = tdfTemp.CreateField("SocialMedia2", dbText, 255)
            flds(23) = tdfTemp.CreateField("Anrede1", dbText, 255)
            flds(24) = tdfTemp.CreateField("Anrede2", dbText, 255)
            flds(25) = tdfTemp.CreateField("PartnerVorname", dbText, 255)
            flds(26) = tdfTemp.CreateField("PartnerAnrede", dbText, 255)
            flds(27) = tdfTemp.CreateField("Nationalität", dbText, 255)
            flds(28) = tdfTemp.CreateField("KircheFirma", dbText, 255)
            flds(29) = tdfTemp.CreateField("Tätigkeit", dbText, 255)
            flds(30) = tdfTemp.CreateField("Ausbildung1", dbText, 255)
            flds(31) = tdfTemp.CreateField("BerufStrasse", dbText, 255)
            flds(32) = tdfTemp.CreateField("BerufAdrZusatz", dbText, 255)
            flds(33) = tdfTemp.CreateField("BerufPlz", dbText, 255)
            flds(34) = tdfTemp.CreateField("BerufOrt", dbText, 255)
            flds(35) = tdfTemp.CreateField("BerufLand", dbText, 255)
            flds(36) = tdfTemp.CreateField("BerufTelefon", dbText, 255)
            flds(37) = tdfTemp.CreateField("BerufHandy", dbText, 255)
            flds(38) = tdfTemp.CreateField("BerufMail1", dbText, 255)
            flds(39) = tdfTemp.CreateField("BerufMail2", dbText, 255)
            flds(40) = tdfTemp.CreateField("BerufWebseite1", dbText, 255)
            flds(41) = tdfTemp.CreateField("BerufWebseite2", dbText, 255)
            flds(42) = tdfTemp.CreateField("BerufSocialMedia", dbText, 255)
            flds(43) = tdfTemp.CreateField("BerufAnrede", dbText, 255)
            flds(44) = tdfTemp.CreateField("Weiterbildung1", dbText, 255)
            flds(45) = tdfTemp.CreateField("Weiterbildung2", dbText, 255)
            flds(46) = tdfTemp.CreateField("Weiterbildung3", dbText, 255)
            flds(47) = tdfTemp.CreateField("Weiterbildung4", dbText, 255)
            flds(48) = tdfTemp.CreateField("Ausbildung2", dbText, 255)
            flds(49) = tdfTemp.CreateField("Status", dbText, 1)
            flds(50) = tdfTemp.CreateField("Notizen", dbMemo)
            flds(51) = tdfTemp.CreateField("NewDate", dbDate)
            flds(52) = tdfTemp.CreateField("WriteDate", dbDate)
            flds(53) = tdfTemp.CreateField("Foto", dbText, 255)
            flds(54) = tdfTemp.CreateField("AnzeigeName2", dbText, 255)

            ' flds(0) was appended above, so the loop starts at 1 and appends flds(1) to flds(54).
            Dim y As Integer = 1
            While y <= 54
                tdfTemp.Fields.Append(flds(y))
                y += 1
            End While

            ' The index fields are named by CreateField without a type; they only refer to
            ' existing columns. PersId becomes the primary key, and ImpPersId a required index
            ' that is not unique.
            Dim idxTemp(10) As Index
            idxTemp(0) = tdfTemp.CreateIndex("PersId")
            With idxTemp(0)
                .Name = "PersId"
                .Fields.Append(tdfTemp.CreateField("PersId"))
                .Primary = True
                .Required = True
                .IgnoreNulls = False
            End With
            tdfTemp.Indexes.Append(idxTemp(0))

            idxTemp(1) = tdfTemp.CreateIndex("ImpPersId")
            With idxTemp(1)
                .Name = "ImpPersId"
                .Fields.Append(tdfTemp.CreateField("ImpPersId"))
                .Required = True
                .IgnoreNulls = False
            End With
            tdfTemp.Indexes.Append(idxTemp(1))

            ' Tabelle zum Austauschen der Feldnamen Anzeigeliste/Gruppenanbindung erstellen
            Dim flds1(5) As Field
            Dim tdfTemp1 As TableDef = db.CreateTableDef("ImportFields")
            flds1(0) = tdfTemp1.CreateField("FieldsId", dbLong)
            flds1(0).Attributes = dbAutoIncrField
            flds1(1) = tdfTemp1.CreateField("FieldName", dbText, 255)
            flds1(2) = tdfTemp1.CreateField("ExcelField", dbText, 255)
            flds1(3) = tdfTemp1.CreateField("ExcelGruppe", dbText, 255)
            flds1(4) = tdfTemp1.CreateField("ImpressGruppe", dbText, 255)
            flds1(5) = tdfTemp1.CreateField("Reserve", dbText, 255)
            Dim y1 As Integer = 0
            While y1 <= 5
                tdfTemp1.Fields.Append(flds1(y1))
                y1 += 1
            End While
            db.TableDefs.Append(tdfTemp1)

            Dim idxTemp1 As Index = tdfTemp1.CreateIndex("FieldsId")
            With idxTemp1
                .Name = "FieldsId"
                .Fields.Append(tdfTemp.CreateField("FieldsId"))
                .Primary = True
                .Required = True
                .IgnoreNulls = False
            End With
            tdfTemp1.Indexes.Append(idxTemp1)

            ' Tabelle Personen/Stichworte
            Dim flds2(1) As Field
            ' The two link tables hold only their two id columns, with no index and no key.
            Dim tdfTemp2 As TableDef = db.CreateTableDef("PersStwVerw")
            flds2(0) = tdfTemp.CreateField("PersId", dbLong)
            flds2(1) = tdfTemp.CreateField("StwId", dbLong)
            tdfTemp2.Fields.Append(flds2(0))
            tdfTemp2.Fields.Append(flds2(1))
            db.TableDefs.Append(tdfTemp2)

            ' Tabelle Personen/Ressourcen
            Dim flds3(1) As Field
            Dim tdfTemp3 As TableDef = db.CreateTableDef("PersResVerw")
            flds3(0) = tdfTemp.CreateField("PersId", dbLong)
            flds3(1) = tdfTemp.CreateField("ResId", dbLong)
            tdfTemp3.Fields.Append(flds3(0))
            tdfTemp3.Fields.Append(flds3(1))
            db.TableDefs.Append(tdfTemp3)

            Dim TdfStw As TableDef
            Dim flds4 As [Field]
            Dim flds5 As [Field]
            ' Stichworte must exist at this point. A missing table ends in the outer Catch, which
            ' shows the error and blocks the chain.
            TdfStw = db.TableDefs("Stichworte")
            flds4 = TdfStw.CreateField("Gruppe", dbBoolean)
            flds5 = TdfStw.CreateField("GruppeText", dbText)
            TdfStw.Fields.Append(flds4)
            TdfStw.Fields.Append(flds5)
            db.Close()

            ' DatenbankKomprimieren needs the file closed, which is why db.Close comes first.
            DatenbankKomprimieren()

            foStart.UseWaitCursor = False

        Catch ex As Exception
            ' A field defined twice anywhere in the step counts as done: the database is closed
            ' and the step ends without setting vUpdateFehler, so dbVersionsUpdateImpDBs still
            ' stores the next version. Any other error is shown and stops the chain.
            If ex.Message = "Cannot define field more than once." Or ex.Message = "Feld kann nur einmal definiert werden." Then
                db.Close()
                Exit Try
            Else
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Fehler beim Update der Datenbank. Wenden Sie sich an info@helpdesk.example")
                vUpdateFehler = True
            End If
        End Try
        foStart.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Compacts the closed database vdbPath: a copy in the temporary folder is compacted back onto
    ''' vdbPath, whose old file goes to the recycle bin.
    ''' </summary>
    Public Sub DatenbankKomprimieren()
        ' Datenbank kopieren damit die Laufzeit kleiner wird
        Dim imp2017TEMP As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\Imp2017Compact.accdb"
        ' The source is copied to a fixed name in the temporary folder, overwriting any leftover
        ' copy. The original goes to the recycle bin because CompactDatabase refuses a destination
        ' that already exists.
        File.Copy(vdbPath, imp2017TEMP, True)
        My.Computer.FileSystem.DeleteFile(vdbPath, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)

        Dim dbtemp As DBEngine = New DBEngine()
        dbtemp.CompactDatabase(imp2017TEMP, vdbPath)
        dbtemp = Nothing
        My.Computer.FileSystem.DeleteFile(imp2017TEMP, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)

        ' Points the OleDb connection string at the compacted file; the connection is not opened
        ' here.
        dbConn.ConnectionString = "PROVIDER=Microsoft.ACE.OLEDB.12.0; Data Source=" & vdbPath
    End Sub

    ''' <summary>
    ''' Upgrade step 2 sets AllowZeroLength on every text field of Personen, so an empty string can
    ''' be stored there instead of only Null. Fields of other types are left as they are.
    ''' </summary>
    Private Sub update0002()

        foStart.Cursor = Cursors.WaitCursor

        Try
            If dbConn.State = ConnectionState.Open Then
                dbConn.Close()
            End If
            BackupDatabase(vdbPath)

            Dim dbEn As New DBEngine
            Dim db As Database = dbEn.OpenDatabase(vdbPath)

            Dim tdfTemp As TableDef = db.TableDefs("Personen")

            For Each fld As Field In tdfTemp.Fields
                If fld.Type = dbText Then
                    tdfTemp.Fields(fld.Name).AllowZeroLength = True
                End If
            Next

            db.Close()

            dbConn.ConnectionString = "PROVIDER=Microsoft.ACE.OLEDB.12.0; Data Source=" & vdbPath

            foStart.UseWaitCursor = False

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Fehler beim Update der Datenbank. Wenden Sie sich an info@helpdesk.example")
            vUpdateFehler = True
        End Try

        foStart.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Upgrade step 3 adds the Ressourcen fields Mail, GrPersAnbinden and Bild, which the resource
    ''' grid and panel read and no other step adds. A field that exists already is skipped.
    ''' </summary>
    Private Sub update0003()
        foStart.Cursor = Cursors.WaitCursor

        Try
            If dbConn.State = ConnectionState.Open Then
                dbConn.Close()
            End If
            BackupDatabase(vdbPath)

            Dim dbEn As New DBEngine
            Dim db As Database = dbEn.OpenDatabase(vdbPath)
            Dim tdfTemp As TableDef = db.TableDefs("Ressourcen")

            Dim flds(2) As Field
            flds(0) = tdfTemp.CreateField("Mail", dbText, 255)
            flds(0).AllowZeroLength = True
            flds(1) = tdfTemp.CreateField("GrPersAnbinden", dbBoolean)
            flds(2) = tdfTemp.CreateField("Bild", dbText, 255)
            flds(2).AllowZeroLength = True

            ' Each field is appended on its own. A field that already exists (the duplicate-field
            ' message in German or English) is skipped while the others are still added; any other
            ' error is rethrown to the outer Catch.
            For i = 0 To 2
                Try
                    tdfTemp.Fields.Append(flds(i))
                Catch ex As Exception
                    If ex.Message <> "Feld kann nur einmal definiert werden." And ex.Message <> "Cannot define field more than once." Then Throw
                End Try
            Next

            db.Close()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Fehler beim Update der Datenbank. Wenden Sie sich an info@helpdesk.example")
            vUpdateFehler = True
        End Try

        foStart.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Upgrade step 4 adds Geschlecht, ArbeitVorher, ArbeitJetztDatum and ArbeitJetztProzent to
    ''' Personen, and Erledigt and Dringlichkeit to Ressourcen. It also puts the two new resource
    ''' fields into the in-memory sqlgrResSelect.
    ''' </summary>
    Private Sub update0004()
        foStart.Cursor = Cursors.AppStarting

        Try
            If dbConn.State = ConnectionState.Open Then
                dbConn.Close()
            End If

            BackupDatabase(vdbPath)

            Dim dbEn As New DBEngine
            Dim db As Database = dbEn.OpenDatabase(vdbPath)

            'Neue Felder Personen
            Dim tdfTemp1 As TableDef = db.TableDefs("Personen")

            Dim prsFlds(6) As Field

            prsFlds(0) = tdfTemp1.CreateField("Geschlecht", dbText, 1)
            prsFlds(1) = tdfTemp1.CreateField("ArbeitVorher", dbMemo)
            prsFlds(2) = tdfTemp1.CreateField("ArbeitJetztDatum", dbDate)
            prsFlds(3) = tdfTemp1.CreateField("ArbeitJetztProzent", dbText, 20)

            ' Text and memo fields get AllowZeroLength before they are appended. A duplicate field
            ' ends the whole step at once, so the Ressourcen fields are then not added. Any other
            ' error is only shown, and the loop goes on with the next field.
            For i = 0 To 3
                If prsFlds(i).Type = dbText Or prsFlds(i).Type = dbMemo Then
                    prsFlds(i).AllowZeroLength = True
                End If
                Try
                    tdfTemp1.Fields.Append(prsFlds(i))
                Catch ex As Exception
                    foStart.Cursor = Cursors.Default
                    If ex.Message = "Feld kann nur einmal definiert werden." Or ex.Message = "Cannot define field more than once." Then Exit Sub
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "impress korrigiert einen Fehler beim Update automatisch")
                End Try
            Next

            ' From now on Notizen of Personen also accepts empty strings.
            tdfTemp1.Fields("Notizen").AllowZeroLength = True

            'Neue Felder Ressourcen
            db.Close()
            db = dbEn.OpenDatabase(vdbPath)

            tdfTemp1 = db.TableDefs("Ressourcen")

            prsFlds(4) = tdfTemp1.CreateField("Erledigt", dbBoolean)
            prsFlds(5) = tdfTemp1.CreateField("Dringlichkeit", dbInteger)

            tdfTemp1.Fields.Append(prsFlds(4))
            tdfTemp1.Fields.Append(prsFlds(5))

            ' Keeps the resource grid's select list in step with the two new columns for this
            ' session.
            sqlgrResSelect = "Ressourcen.ResId, Art, Titel, Notizen, Autor, Ort, Datum, Ablage, Nr, DateiLinks, WriteDate, NewDate, Wertung, BuchTitel, BuchNr, BuchSeite, Bild, Mail, GrPersAnbinden, Erledigt, Dringlichkeit"

            db.Close()

        Catch ex As Exception
            If ex.Message = "Feld kann nur einmal definiert werden." Or ex.Message = "Cannot define field more than once." Then
                Exit Sub
            Else
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Fehler beim Update der Datenbank. Wenden Sie sich an info@helpdesk.example")
                vUpdateFehler = True
            End If
        End Try

        foStart.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Upgrade step 5 renames the Ressourcen fields Ablage to Kategorie, Nr to Wert and Wertung to
    ''' Punkte; Wert and Punkte become numbers, their texts are converted with Val.
    ''' </summary>
    Private Sub update0005()
        foStart.Cursor = Cursors.WaitCursor

        Try
            If dbConn.State = ConnectionState.Open Then
                dbConn.Close()
            End If
            BackupDatabase(vdbPath)

            Dim dbEn As New DBEngine
            Dim db As Database = dbEn.OpenDatabase(vdbPath)
            Dim tdfTemp As TableDef = db.TableDefs("Ressourcen")

            ' Order matters: the number fields are added first, values are copied row by row, and
            ' Nr and Wertung are deleted only after every row is converted. Val reads the leading
            ' number, so "12 Seiten" gives 12, "3,5" gives 3 and "abc" gives 0.
            tdfTemp.Fields.Append(tdfTemp.CreateField("Wert", dbDouble))
            tdfTemp.Fields.Append(tdfTemp.CreateField("Punkte", dbDouble))
            ' Renaming keeps the data of Ablage under the name Kategorie, so that field needs no
            ' copy.
            tdfTemp.Fields("Ablage").Name = "Kategorie"

            ' dbOpenTable reads the table itself, so every row is visited. Null source values are
            ' skipped and leave Wert or Punkte Null.
            Dim rsRes As Recordset = db.OpenRecordset("Ressourcen", dbOpenTable)
            With rsRes
                Do While Not .EOF
                    .Edit()
                    If Not IsDBNull(.Fields("Nr").Value) Then .Fields("Wert").Value = Val(.Fields("Nr").Value)
                    If Not IsDBNull(.Fields("Wertung").Value) Then .Fields("Punkte").Value = Val(.Fields("Wertung").Value)
                    .Update()
                    .MoveNext()
                Loop
                .Close()
            End With
            tdfTemp.Fields.Delete("Nr")
            tdfTemp.Fields.Delete("Wertung")

            ' Keeps the in-memory resource select list in step with the renamed columns.
            sqlgrResSelect = "Ressourcen.ResId, Art, Titel, Notizen, Autor, Ort, Datum, Punkte, Kategorie, Wert, DateiLinks, BuchTitel, BuchSeite, BuchNr, Dringlichkeit, Erledigt, Mail, Bild, GrPersAnbinden, WriteDate, NewDate"

            db.Close()

        Catch ex As Exception
            If ex.Message = "Feld kann nur einmal definiert werden." Or ex.Message = "Cannot define field more than once." Then
                Exit Try
            Else
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Fehler beim Update der Datenbank. Wenden Sie sich an info@helpdesk.example")
                vUpdateFehler = True
            End If
        End Try

        foStart.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Upgrade step 6 moves resource versions from the table ResVersionen into Ressourcen. Each
    ''' resource with versions gets a running VersionId; the resource itself becomes version 1 and
    ''' stays shown. Each older version becomes a new hidden row with VersionNr 2, 3 and so on in
    ''' date order: it copies the resource, then takes Ort, Datum, Kategorie, Wert and Punkte from
    ''' the version. Files, links, keywords and Bible references are copied to the new row, and
    ''' ResVersionen is dropped.
    ''' </summary>
    Private Sub update0006()
        foStart.Cursor = Cursors.AppStarting

        If dbConn.State = ConnectionState.Open Then
            dbConn.Close()
        End If

        BackupDatabase(vdbPath)

        Try
            Dim dbEn As New DBEngine
            Dim db As Database = dbEn.OpenDatabase(vdbPath)
            Dim tdfTemp1 As TableDef = db.TableDefs("Ressourcen")
            Dim resFlds(3) As Field

            resFlds(0) = tdfTemp1.CreateField("VersionId", dbInteger)
            resFlds(1) = tdfTemp1.CreateField("VersionNr", dbInteger)
            resFlds(2) = tdfTemp1.CreateField("Anzeigen", dbBoolean)

            For i = 0 To 2
                tdfTemp1.Fields.Append(resFlds(i))
            Next

            ' Every existing resource starts as shown, with VersionId and VersionNr 0. Only
            ' resources that have versions get other numbers below.
            db.Execute("UPDATE Ressourcen SET Anzeigen=True, VersionId=0, VersionNr=0")

            Dim nr As Integer = 0
            Dim resId As Integer = 0
            ' DISTINCT gives one pass per resource that has versions, however many versions it
            ' has.
            Dim rsVersEndTemp As Recordset = db.OpenRecordset("SELECT DISTINCT ResId FROM ResVersionen")

            ' Without any versions, the table is simply dropped and the step ends.
            If rsVersEndTemp.EOF And rsVersEndTemp.BOF Then
                rsVersEndTemp.Close()
                db.TableDefs.Delete("ResVersionen")
                db.Close()
                Exit Sub
            End If

            Dim rsId As Integer = 0

            While Not rsVersEndTemp.EOF
                resId = rsVersEndTemp.Fields("ResId").Value
                ' rsId counts the resources with versions: the first ResId read gets VersionId 1,
                ' the next 2, and so on, so VersionId groups a resource with all its versions.
                rsId += 1
                rsTemp = db.OpenRecordset("SELECT * FROM ResVersionen WHERE ResId=" & resId & " ORDER BY Datum")
                Dim rsResOld As Recordset = db.OpenRecordset("SELECT * FROM Ressourcen WHERE ResId=" & resId)

                ' The original row becomes version 1 of its group and stays shown. Requery reloads
                ' it, so the copies below read its updated values.
                With rsResOld
                    .Edit()
                    .Fields("VersionId").Value = rsId
                    .Fields("VersionNr").Value = 1
                    .Fields("Anzeigen").Value = True
                    .Update()
                    .Requery()
                End With
                nr = 2
                With rsTemp
                    While Not .EOF
                        Dim rsResNew As Recordset = db.OpenRecordset("SELECT * FROM Ressourcen")
                        rsResNew.AddNew()
                        ' Every field of the original row except the AutoNumber ResId is copied
                        ' first, so fields that ResVersionen lacks keep the resource's values.
                        For Each fld As Field In rsResOld.Fields
                            If fld.Name <> "ResId" Then rsResNew.Fields(fld.Name).Value = fld.Value
                        Next
                        'Keine NULL nicht berücksichtigt.
                        If Not IsDBNull(.Fields("Ort").Value) Then rsResNew.Fields("Ort").Value = .Fields("Ort").Value
                        If Not IsDBNull(.Fields("Datum").Value) Then rsResNew.Fields("Datum").Value = .Fields("Datum").Value
                        ' ResVersionen still has the old column names Ablage, Nr and Wertung. They
                        ' are mapped to the names step 5 gave Ressourcen, with Val turning the
                        ' text into numbers.
                        If Not IsDBNull(.Fields("Ablage").Value) Then rsResNew.Fields("Kategorie").Value = .Fields("Ablage").Value
                        If Not IsDBNull(.Fields("Nr").Value) Then rsResNew.Fields("Wert").Value = Val(.Fields("Nr").Value)
                        If Not IsDBNull(.Fields("Wertung").Value) Then rsResNew.Fields("Punkte").Value = Val(.Fields("Wertung").Value)
                        rsResNew.Fields("VersionId").Value = rsId
                        rsResNew.Fields("VersionNr").Value = nr
                        rsResNew.Fields("Anzeigen").Value = False
                        ' The AutoNumber is read before Update; for an Access table DAO assigns it
                        ' on AddNew, so the id of the new row is already known here.
                        Dim resIdNew As Integer = rsResNew.Fields("ResId").Value
                        rsResNew.Update()
                        rsResNew.Close()
                        ' Example: resource 17 with two versions dated D1 and D2 keeps its row as
                        ' version 1. The D1 version becomes a new row, say ResId 40, with
                        ' VersionNr 2 and copies of 17's files, links, keywords and Bible
                        ' references; then D2 becomes VersionNr 3.
                        SaveResStwBibFileWeb(resId, resIdNew, db)
                        .MoveNext()
                        nr += 1
                    End While
                    .Close()
                End With
                rsVersEndTemp.MoveNext()
            End While
            rsVersEndTemp.Close()
            db.TableDefs.Delete("ResVersionen")
            db.Close()
            ' The system database is closed and opened again on the same path through the local
            ' engine.
            dbSysDao.Close()
            dbSysDao = dbEn.OpenDatabase(vdbSysPath)
        Catch ex As Exception
            If ex.Message = "Feld kann nur einmal definiert werden." Or ex.Message = "Cannot define field more than once." Then
                Exit Sub
            Else
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Fehler beim Update der Datenbank. Wenden Sie sich an info@helpdesk.example")
                vUpdateFehler = True
            End If
        End Try
        foStart.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Upgrade step 7 writes a book select list that includes eBooks and Weblink into the options
    ''' row of this database. It creates the table FileBuch and adds the text fields eBooks and
    ''' Weblink to Bücher.
    ''' </summary>
    Private Sub update0007()
        foStart.Cursor = Cursors.AppStarting

        Try
            If dbConn.State = ConnectionState.Open Then
                dbConn.Close()
            End If

            BackupDatabase(vdbPath)

            ' The options row is changed before the schema, so this select list stays stored even
            ' when a later part of the step fails.
            sqlgrBuchSelect = "Bücher.BuchId, Titel, Untertitel, Notizen, Autor, Auflage, Jahr, ISBN, Gebiet, Fach, Nr, WriteDate, NewDate, BuchNr, Gelesen, Verlag, Spezial, AusgeliehenPerson, AusgeliehenDate, AusgeliehenCheck, Hauptgebiet, Fachgebiet, FachId, Wertung, eBooks, Weblink"
            dbSysDao.Execute("UPDATE Optionen SET sqlgrBuchSelect = '" & sqlgrBuchSelect & "' WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
            dbSysDao.Close()
            dbSysDao = ModuleDataBinding.dbEn.OpenDatabase(vdbSysPath)

            Dim dbEn As New DBEngine
            Dim db As Database = dbEn.OpenDatabase(vdbPath)

            Dim tdfTemp As TableDef
            Dim flds(5) As Field

            ' FileBuch gets eBookId as AutoNumber primary key, a required index on Datei, and
            ' BuchId as a plain long field without an index.
            tdfTemp = db.CreateTableDef("FileBuch")
            flds(0) = tdfTemp.CreateField("eBookId", dbLong)
            flds(0).Attributes = dbAutoIncrField
            flds(1) = tdfTemp.CreateField("Datei", dbText)
            flds(2) = tdfTemp.CreateField("Pfad", dbText)
            flds(3) = tdfTemp.CreateField("WriteDate", dbDate)
            flds(4) = tdfTemp.CreateField("BuchId", dbLong)

            For i = 0 To 4
                tdfTemp.Fields.Append(flds(i))
            Next

            db.TableDefs.Append(tdfTemp)

            Dim idx As Index = tdfTemp.CreateIndex("FileBuch")
            With idx
                .Name = "Datei"
                .Fields.Append(tdfTemp.CreateField("Datei"))
                .Required = True
                .IgnoreNulls = False
            End With
            tdfTemp.Indexes.Append(idx)

            idx = tdfTemp.CreateIndex("FileBuch")
            With idx
                .Name = "eBookId"
                .Fields.Append(tdfTemp.CreateField("eBookId"))
                .Primary = True
                .Required = True
                .IgnoreNulls = False
            End With
            tdfTemp.Indexes.Append(idx)

            db.Close()

            ' The second part reopens vdbPath through ModuleDataBinding.dbEn after the new table
            ' is closed, and adds the two Bücher fields with empty strings allowed.
            db = ModuleDataBinding.dbEn.OpenDatabase(vdbPath)
            tdfTemp = db.TableDefs("Bücher")
            flds(0) = tdfTemp.CreateField("eBooks", dbText)
            flds(0).AllowZeroLength = True
            tdfTemp.Fields.Append(flds(0))
            flds(1) = tdfTemp.CreateField("Weblink", dbText)
            flds(1).AllowZeroLength = True
            tdfTemp.Fields.Append(flds(1))

            db.Close()
            dbEn = Nothing
        Catch ex As Exception
            ' A duplicate field or an existing FileBuch table (German message) counts as a step
            ' already run; the step ends without setting vUpdateFehler.
            If ex.Message = "Feld kann nur einmal definiert werden." Or ex.Message = "Cannot define field more than once." Or ex.Message = "Tabelle 'FileBuch' ist bereits vorhanden." Then
                Exit Sub
            Else
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Fehler beim Update der Datenbank. Wenden Sie sich an info@helpdesk.example")
                vUpdateFehler = True
            End If
        End Try
        foStart.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the rows of File, Internet, StwResVerw and BibResVerw that belong to vResIdOld,
    ''' giving each copy vResIdNew; the originals stay. db must be open, and it remains open for the
    ''' caller to close.
    ''' </summary>
    Public Sub SaveResStwBibFileWeb(vResIdOld As Integer, vResIdNew As Integer, ByVal db As Database)
        ' Dateien einfügen
        Dim rsTemp As Recordset = db.OpenRecordset("SELECT * FROM File WHERE ResId=" & vResIdOld)
        Dim rsNewTemp As Recordset
        ' For a DAO dynaset, RecordCount is 0 only when there is no row, so this works as an
        ' emptiness test without moving to the last record.
        If rsTemp.RecordCount > 0 Then
            rsNewTemp = db.OpenRecordset("SELECT * FROM File")
            With rsTemp
                While Not .EOF
                    rsNewTemp.AddNew()
                    If Not IsDBNull(rsTemp.Fields("Datei").Value) Then rsNewTemp.Fields("Datei").Value = rsTemp.Fields("Datei").Value
                    If Not IsDBNull(rsTemp.Fields("Pfad").Value) Then rsNewTemp.Fields("Pfad").Value = rsTemp.Fields("Pfad").Value
                    If Not IsDBNull(rsTemp.Fields("WriteDate").Value) Then rsNewTemp.Fields("WriteDate").Value = rsTemp.Fields("WriteDate").Value
                    ' Only the listed columns are copied; any other column of File keeps its
                    ' default in the new row.
                    If Not IsDBNull(rsTemp.Fields("ResId").Value) Then rsNewTemp.Fields("ResId").Value = vResIdNew
                    rsNewTemp.Update()
                    rsTemp.MoveNext()
                End While
                rsNewTemp.Close()
            End With
        End If
        rsTemp.Close()
        ' Internet einfügen
        rsTemp = db.OpenRecordset("SELECT * FROM Internet WHERE ResId=" & vResIdOld)
        If rsTemp.RecordCount > 0 Then
            rsNewTemp = db.OpenRecordset("SELECT * FROM Internet")
            With rsTemp
                While Not .EOF
                    rsNewTemp.AddNew()
                    If Not IsDBNull(rsTemp.Fields("Internet").Value) Then rsNewTemp.Fields("Internet").Value = rsTemp.Fields("Internet").Value
                    If Not IsDBNull(rsTemp.Fields("Beschreibung").Value) Then rsNewTemp.Fields("Beschreibung").Value = rsTemp.Fields("Beschreibung").Value
                    If Not IsDBNull(rsTemp.Fields("WriteDate").Value) Then rsNewTemp.Fields("WriteDate").Value = rsTemp.Fields("WriteDate").Value
                    If Not IsDBNull(rsTemp.Fields("ResId").Value) Then rsNewTemp.Fields("ResId").Value = vResIdNew
                    rsNewTemp.Update()
                    rsTemp.MoveNext()
                End While
                rsNewTemp.Close()
            End With
        End If
        rsTemp.Close()
        ' Stichwörter einfügen
        rsTemp = db.OpenRecordset("SELECT * FROM StwResVerw WHERE ResId=" & vResIdOld)
        If rsTemp.RecordCount > 0 Then
            rsNewTemp = db.OpenRecordset("SELECT * FROM StwResVerw")
            With rsTemp
                While Not .EOF
                    rsNewTemp.AddNew()
                    If Not IsDBNull(rsTemp.Fields("StwID").Value) Then rsNewTemp.Fields("StwID").Value = rsTemp.Fields("StwID").Value
                    If Not IsDBNull(rsTemp.Fields("ResId").Value) Then rsNewTemp.Fields("ResId").Value = vResIdNew
                    rsNewTemp.Update()
                    rsTemp.MoveNext()
                End While
                rsNewTemp.Close()
            End With
        End If
        rsTemp.Close()
        ' Bibelstellen einfügen
        rsTemp = db.OpenRecordset("SELECT * FROM BibResVerw WHERE ResId=" & vResIdOld)
        If rsTemp.RecordCount > 0 Then
            rsNewTemp = db.OpenRecordset("SELECT * FROM BibResVerw")
            With rsTemp
                While Not .EOF
                    rsNewTemp.AddNew()
                    If Not IsDBNull(rsTemp.Fields("BibID").Value) Then rsNewTemp.Fields("BibID").Value = rsTemp.Fields("BibID").Value
                    If Not IsDBNull(rsTemp.Fields("ResId").Value) Then rsNewTemp.Fields("ResId").Value = vResIdNew
                    rsNewTemp.Update()
                    rsTemp.MoveNext()
                End While
                rsNewTemp.Close()
            End With
        End If
        rsTemp.Close()
    End Sub

    ''' <summary>
    ''' System step 2 adds 25 option fields and moves the values of reused generic fields into them.
    ''' It sets the person and resource select lists and column defaults, deletes eight old fields,
    ''' and compacts the system database. The UPDATE statements have no WHERE, so they change the
    ''' options rows of every database.
    ''' </summary>
    Private Sub updateSys0002()
        Try
            foStart.Cursor = Cursors.WaitCursor
            Application.DoEvents()

            BackupDatabase(vdbSysPath)

            ' The application's connection to the system database is closed for the schema
            ' changes. The Finally block reopens it whether or not the step succeeded.
            dbSysDao.Close()

            Dim db As Database = dbEn.OpenDatabase(vdbSysPath)

            'Neue Felder hinzufügen

            Dim tdfOptionen As TableDef = db.TableDefs("Optionen")
            Dim flds(24) As Field

            flds(0) = tdfOptionen.CreateField("optMailPersönlich", dbText)
            flds(1) = tdfOptionen.CreateField("optLastDir", dbText)
            flds(2) = tdfOptionen.CreateField("OutlKat1", dbText)
            flds(3) = tdfOptionen.CreateField("OutlKat2", dbText)
            flds(4) = tdfOptionen.CreateField("OutlKat3", dbText)
            flds(5) = tdfOptionen.CreateField("OutlKat4", dbText)
            flds(6) = tdfOptionen.CreateField("OutlKat5", dbText)
            flds(7) = tdfOptionen.CreateField("OutlKat6", dbText)
            flds(8) = tdfOptionen.CreateField("optComboVerhalten", dbText)
            flds(9) = tdfOptionen.CreateField("optLand", dbText)

            ' The first ten are text fields that may hold an empty string. Fields 10 to 24 are
            ' Booleans and Integers and are appended without that property.
            For i = 0 To 9
                flds(i).AllowZeroLength = True
                tdfOptionen.Fields.Append(flds(i))
            Next

            flds(10) = tdfOptionen.CreateField("optMailBeruf", dbBoolean)
            flds(11) = tdfOptionen.CreateField("grPersArbeitVorherSpalte", dbInteger)
            flds(12) = tdfOptionen.CreateField("grPersArbeitVorherJaNein", dbBoolean)
            flds(13) = tdfOptionen.CreateField("grPersArbeitJetztDatumSpalte", dbInteger)
            flds(14) = tdfOptionen.CreateField("grPersArbeitJetztDatumJaNein", dbBoolean)
            flds(15) = tdfOptionen.CreateField("grPersArbeitJetztProzentSpalte", dbInteger)
            flds(16) = tdfOptionen.CreateField("grPersArbeitJetztProzentJaNein", dbBoolean)
            flds(17) = tdfOptionen.CreateField("grPersGeschlechtSpalte", dbInteger)
            flds(18) = tdfOptionen.CreateField("grPersGeschlechtJaNein", dbBoolean)
            flds(19) = tdfOptionen.CreateField("optObnerelCH", dbBoolean)
            flds(20) = tdfOptionen.CreateField("optAutoImportGruppe", dbBoolean)
            flds(21) = tdfOptionen.CreateField("grResErledigtSpalte", dbInteger)
            flds(22) = tdfOptionen.CreateField("grResErledigtJaNein", dbBoolean)
            flds(23) = tdfOptionen.CreateField("grResDringlichkeitSpalte", dbInteger)
            flds(24) = tdfOptionen.CreateField("grResDringlichkeitJaNein", dbBoolean)

            For i = 10 To 24
                tdfOptionen.Fields.Append(flds(i))
            Next
            db.Close()

            ' SQL-Abfragen

            db = dbEn.OpenDatabase(vdbSysPath)

            ' SQL-Group Personen
            Dim vSelect As String = "Personen.PersId, ImpPersId, Name, Vorname, Vorname2, AnzeigeName, PartnerNachname, GebDate, Jahrgang, Strasse, AdrZusatz, Plz, Ort, Land, Telefon, Handy, Zivilstand, Mail1, Mail2, Webseite1, Webseite2, SocialMedia1, SocialMedia2, Anrede1, Anrede2, PartnerVorname, PartnerAnrede, Nationalität, KircheFirma, Tätigkeit, Ausbildung1, BerufStrasse, BerufAdrZusatz, BerufPlz, BerufOrt, BerufLand, BerufTelefon, BerufHandy, BerufMail1, BerufMail2, BerufWebseite1, BerufWebseite2, BerufSocialMedia, BerufAnrede, Weiterbildung1, Weiterbildung2, Weiterbildung3, Weiterbildung4, Ausbildung2, Status, Notizen, NewDate, WriteDate, Foto, AnzeigeName2, ArbeitVorher, ArbeitJetztDatum, ArbeitJetztProzent, Geschlecht"
            ' Values are copied from the old fields before those are deleted below, e.g. coBibText
            ' becomes optMailPersönlich and grResHandyJaNein becomes optObnerelCH. The next
            ' statement then clears the reserve fields whose values were just moved.
            db.Execute("UPDATE Optionen SET optMailPersönlich = coBibText, optLastDir=coStwText, OutlKat1=coResText, OutlKat2=teResText, OutlKat3=coBuchText, OutlKat4=teBuchText, optComboVerhalten=optResText1, optLand=optResText2, optMailBeruf=optRes1Boolean, optObnerelCH=grResHandyJaNein, optAutoImportGruppe=grResBildJaNein," & vbTab & "sqlgrPersSelect = '" & vSelect & "'")
            db.Execute("UPDATE Optionen SET optResText1='', optResText2='', optRes1Boolean=FALSE")

            ' Spaltennummern und Felder auf Boolean
            db.Execute("UPDATE Optionen SET grPersArbeitVorherSpalte=30, grPersArbeitVorherJaNein=FALSE, grPersArbeitJetztDatumSpalte=30, grPersArbeitJetztDatumJaNein=FALSE, grPersArbeitJetztProzentSpalte=30, grPersArbeitJetztProzentJaNein=FALSE, grPersGeschlechtSpalte=10, grPersGeschlechtJaNein=FALSE, grResErledigtSpalte=10, grResErledigtJaNein=FALSE, grResDringlichkeitSpalte=20, grResDringlichkeitJaNein=FALSE")

            ' SQL-Group Ressourcen
            vSelect = "Ressourcen.ResId, Art, Titel, Notizen, Autor, Ort, Datum, Ablage, Nr, DateiLinks, WriteDate, NewDate, Wertung, BuchTitel, BuchNr, BuchSeite, Bild, Mail, GrPersAnbinden, Erledigt, Dringlichkeit"
            db.Execute("UPDATE Optionen SET sqlgrResSelect = '" & vSelect & "'")

            ' The TableDef is fetched again from the reopened database before the old fields are
            ' deleted.
            tdfOptionen = db.TableDefs("Optionen")

            ' Alte Felder löschen.
            tdfOptionen.Fields.Delete("coBibText")
            tdfOptionen.Fields.Delete("coStwText")
            tdfOptionen.Fields.Delete("coResText")
            tdfOptionen.Fields.Delete("teResText")
            tdfOptionen.Fields.Delete("coBuchText")
            tdfOptionen.Fields.Delete("teBuchText")
            tdfOptionen.Fields.Delete("grResHandyJaNein")
            tdfOptionen.Fields.Delete("grResBildJaNein")

            db.Close()

            ' Compacts the system file in the same way that DatenbankKomprimieren compacts
            ' vdbPath, through the same temporary file name.
            Dim imp2017TEMP As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\Imp2017Compact.accdb"
            File.Copy(vdbSysPath, imp2017TEMP, True)
            My.Computer.FileSystem.DeleteFile(vdbSysPath, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)

            Dim dbtemp As DBEngine = New DBEngine()
            dbtemp.CompactDatabase(imp2017TEMP, vdbSysPath)
            dbtemp = Nothing
            My.Computer.FileSystem.DeleteFile(imp2017TEMP, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Fehler beim Update der Systemdatenbank")
        Finally
            dbSysDao = dbEn.OpenDatabase(vdbSysPath)
        End Try

        foStart.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' System step 3 drops the stored WHERE/FROM parts of the grids, widens optPersStatus, and adds
    ''' splitter and reserve option fields. It renames the resource column options to the names from
    ''' resource step 5 and stores the matching resource select list in every row.
    ''' </summary>
    Private Sub updateSys0003()
        Try
            foStart.Cursor = Cursors.WaitCursor
            Application.DoEvents()

            BackupDatabase(vdbSysPath)

            dbSysDao.Close()

            Dim db As Database = dbEn.OpenDatabase(vdbSysPath)

            Dim tdfOptionen As TableDef = db.TableDefs("Optionen")
            Dim flds(6) As Field

            ' An error ends this block at the delete that failed and is ignored; the deletes after
            ' it are not tried.
            Try

                tdfOptionen.Fields.Delete("sqlgrreswhere")
                tdfOptionen.Fields.Delete("sqlgrresfrom")
                tdfOptionen.Fields.Delete("sqlgrbuchwhere")
                tdfOptionen.Fields.Delete("sqlgrbuchfrom")
                tdfOptionen.Fields.Delete("sqlgrperswhere")
                tdfOptionen.Fields.Delete("sqlgrpersfrom")

            Catch
            End Try

            ' optPersStatus is renamed to Temp and created again as a two-character text so "AP"
            ' fits. The UPDATE below fills it from Temp, and Temp is then deleted.
            tdfOptionen.Fields("optPersStatus").Name = "Temp"

            flds(0) = tdfOptionen.CreateField("optResSplitterDistance", dbInteger)
            flds(1) = tdfOptionen.CreateField("optPersSplitterDistance", dbInteger)
            flds(2) = tdfOptionen.CreateField("optResZahl1", dbInteger)
            flds(3) = tdfOptionen.CreateField("optResZahl2", dbInteger)
            flds(4) = tdfOptionen.CreateField("optResText3", dbText)
            flds(4).AllowZeroLength = True
            flds(5) = tdfOptionen.CreateField("optResBoolean3", dbBoolean)
            flds(6) = tdfOptionen.CreateField("optPersStatus", dbText, 2)

            ' Each append is tried on its own and an error is ignored, so a field that already
            ' exists does not stop the others.
            For i = 0 To 6
                Try
                    tdfOptionen.Fields.Append(flds(i))
                Catch
                End Try
            Next

            Try
                ' The renames follow the resource field renames Ablage to Kategorie, Nr to Wert
                ' and Wertung to Punkte. An error skips the remaining renames of this block.
                tdfOptionen.Fields("grResAblageJaNein").Name = "grResKategorieJaNein"
                tdfOptionen.Fields("grResAblageSpalte").Name = "grResKategorieSpalte"
                tdfOptionen.Fields("grResNrJaNein").Name = "grResWertJaNein"
                tdfOptionen.Fields("grResNrSpalte").Name = "grResWertSpalte"
                tdfOptionen.Fields("grResWertungJaNein").Name = "grResPunkteJaNein"
                tdfOptionen.Fields("grResWertungSpalte").Name = "grResPunkteSpalte"
            Catch
            End Try

            db.Execute("UPDATE Optionen SET optPersStatus= Temp")
            tdfOptionen.Fields.Delete("Temp")

            db.Execute("UPDATE Optionen SET sqlgrResSelect= 'Ressourcen.ResId, Art, Titel, Notizen, Autor, Ort, Datum, Punkte, Kategorie, Wert, DateiLinks, BuchTitel, BuchSeite, BuchNr, Dringlichkeit, Erledigt, Mail, Bild, GrPersAnbinden, WriteDate, NewDate'")

            db.Close()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Fehler beim Update der Systemdatenbank")
        Finally
            dbSysDao = dbEn.OpenDatabase(vdbSysPath)
        End Try

        foStart.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' System step 4 renames two reserve fields before it creates optReserveZahl1 again, since a
    ''' field of that name cannot be appended while the old one exists. optResVersion starts False
    ''' in every row.
    ''' </summary>
    Private Sub updateSys0004()
        Try
            foStart.Cursor = Cursors.WaitCursor
            Application.DoEvents()

            BackupDatabase(vdbSysPath)

            dbSysDao.Close()

            Dim db As Database = dbEn.OpenDatabase(vdbSysPath)

            Dim tdfOptionen As TableDef = db.TableDefs("Optionen")

            tdfOptionen.Fields("optReserveZahl1").Name = "optgrBuch"
            tdfOptionen.Fields("optResBoolean3").Name = "optWriteNewDate"

            Dim flds(4) As Field
            flds(0) = tdfOptionen.CreateField("optResVersion", dbBoolean)
            flds(1) = tdfOptionen.CreateField("optReserveZahl1", dbInteger)
            flds(2) = tdfOptionen.CreateField("optReserveBoolean1", dbBoolean)
            flds(3) = tdfOptionen.CreateField("optReserveBoolean2", dbBoolean)

            For i = 0 To 3
                tdfOptionen.Fields.Append(flds(i))
            Next

            db.Execute("UPDATE Optionen SET optResVersion= False")

            db.Close()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Fehler beim Update der Systemdatenbank")
        Finally
            dbSysDao = dbEn.OpenDatabase(vdbSysPath)
        End Try

        foStart.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' System step 5 renames two reserve fields to grBucheBooksSpalte and grBucheBooksJaNein, and
    ''' sets them to 30 and False in every row.
    ''' </summary>
    Private Sub updateSys0005()
        Try
            foStart.Cursor = Cursors.WaitCursor
            Application.DoEvents()
            BackupDatabase(vdbSysPath)
            dbSysDao.Close()

            Dim db As Database = dbEn.OpenDatabase(vdbSysPath)
            Dim tdfOptionen As TableDef = db.TableDefs("Optionen")

            tdfOptionen.Fields("optResZahl2").Name = "grBucheBooksSpalte"
            tdfOptionen.Fields("optReserveBoolean1").Name = "grBucheBooksJaNein"

            db.Execute("UPDATE Optionen SET grBucheBooksJaNein= False")
            db.Execute("UPDATE Optionen SET grBucheBooksSpalte= 30")
            db.Close()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Fehler beim Update der Systemdatenbank")
        Finally
            dbSysDao = dbEn.OpenDatabase(vdbSysPath)
        End Try

        foStart.Cursor = Cursors.Default
    End Sub
#End Region
    ''' <summary>
    ''' Loads the options row of the open database into the module variables and applies them to
    ''' foStart. This covers menu checks, splitter positions, the tool tip of coBib, the status bar,
    ''' the version button and the Ivory marking of person fields. Fields read without an IsDBNull
    ''' test must be filled, since a Null cannot be assigned to a String or Boolean. The reserve
    ''' fields optResText1, optRes1Boolean and optRes2Boolean carry optCopyDbFile, optCopyDbStandard
    ''' and optPersSortSave, matching OptVarSave.
    ''' </summary>
    Public Sub OptVarSet()
        'lese Optionen

        rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM Optionen WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")

        With rsSysTemp

            optImpAnzeigeName = .Fields("optImpAnzeigeName").Value
            optObnerelCH = .Fields("optObnerelCH").Value
            optAutoGrImport = .Fields("optAutoGrImport").Value
            optPersStatus = .Fields("optPersStatus").Value
            optResVersion = .Fields("optResVersion").Value
            foStart.chResVersionen.Checked = optResVersion
            foStart.btResVersionNeu.Enabled = optResVersion
            optMailBeruf = .Fields("optMailBeruf").Value
            If Not IsDBNull(.Fields("optMailPersönlich").Value) Then optMailPersönlich = .Fields("optMailPersönlich").Value
            If Not IsDBNull(.Fields("optLastDir").Value) Then
                optLastDir = .Fields("optLastDir").Value
            Else
                optLastDir = "C:\"
            End If
            If Not IsDBNull(.Fields("optResText1").Value) Then optCopyDbFile = .Fields("optResText1").Value
            If Not IsDBNull(.Fields("optResSplitterDistance").Value) Then optResSplitterDistance = .Fields("optResSplitterDistance").Value
            If Not IsDBNull(.Fields("optPersSplitterDistance").Value) Then optPersSplitterDistance = .Fields("optPersSplitterDistance").Value
            If Not IsDBNull(.Fields("optRes1Boolean").Value) Then optCopyDbStandard = .Fields("optRes1Boolean").Value
            If Not IsDBNull(.Fields("optRes2Boolean").Value) Then optPersSortSave = .Fields("optRes2Boolean").Value
            If Not IsDBNull(.Fields("optAlleAnzeigen").Value) Then
                ' Stored as a number: only 1 means True, and any other non-Null value gives False.
                If .Fields("optAlleAnzeigen").Value = 1 Then
                    optAlleAnzeigen = True
                Else
                    optAlleAnzeigen = False
                End If
            End If
            ' True selects WriteDate and False selects NewDate; the Select compares the stored
            ' Boolean with True and False.
            If Not IsDBNull(.Fields("optWriteNewDate").Value) Then
                Dim newDate = .Fields("optWriteNewDate").Value
                Select Case newDate
                    Case True
                        optWriteNewDate = "WriteDate"
                    Case False
                        optWriteNewDate = "NewDate"
                End Select
            End If
            optAutoImportGruppe = .Fields("optAutoImportGruppe").Value

            sqlgrResOrder = .Fields("sqlgrResOrder").Value

            sqlgrPersOrder = .Fields("sqlgrPersOrder").Value
            sqlgrPersSelect = .Fields("sqlgrPersSelect").Value

            sqlgrBuchOrder = .Fields("sqlgrBuchOrder").Value

            ' Unless the country is "Sonstige (ohne Postleitzahlen)", its name is used as a table
            ' name in the postcode database dbOrt, opened as a table and searched through the
            ' index Plz. The stored country must therefore name such a table there.
            If Not IsDBNull(.Fields("optLand").Value) Then
                optLand = .Fields("optLand").Value
                If optLand = "Sonstige (ohne Postleitzahlen)" Then
                    rsOrt = Nothing
                Else
                    ' PLZ-Datenbank
                    rsOrt = dbOrt.OpenRecordset(optLand, dbOpenTable)
                    rsOrt.Index = "Plz"
                End If

            Else
                ' Without a country, the user is sent to the options dialog, and dbSysDao is
                ' opened again afterwards.
                MessageBox.Show("Bitte geben Sie bei Einstellungen / Personen das Standard-Land an, mit welchem Sie Adressen bearbeiten. Ohne diese Angabe kommt es in impress zu Fehlern.", "Fehlende Länderangabe", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                foOption.ShowDialog()
                dbSysDao = dbEn.OpenDatabase(vdbSysPath)
            End If

            ' coStartAktiv is the field that OptVarSave fills from optTabMain.
            coStartAktiv = .Fields("coStartAktiv").Value

            ' optBtGrBibChange sets btGrBibChange and also enables or disables btResMail and
            ' chResGruppe.
            foStart.btGrBibChange.Checked = .Fields("optBtGrBibChange").Value
            foStart.btResMail.Enabled = .Fields("optBtGrBibChange").Value ' nun oder später änderbar
            foStart.chResGruppe.Enabled = .Fields("optBtGrBibChange").Value

            foStart.mnExImObnerel.Enabled = optObnerelCH

        End With

        With foStart

            SetPersStatus()

            ' Both address menu items are checked for "AP", and one each for "A" and "P".
            Select Case optPersStatus
                Case "AP"
                    .mnExOptAktAdr.Checked = True
                    .mnExOptPassAdr.Checked = True
                Case "A"
                    .mnExOptAktAdr.Checked = True
                    .mnExOptPassAdr.Checked = False
                Case "P"
                    .mnExOptPassAdr.Checked = True
                    .mnExOptAktAdr.Checked = False
            End Select

            .SplitRes.SplitterDistance = optResSplitterDistance
            .SplitPers.SplitterDistance = optPersSplitterDistance

            If .btGrBibChange.Checked Then
                .ToolTip.SetToolTip(.coBib, "Eine Person suchen (F12)" & zs & "Mit CTRL-Enter Volltextsuche In dieser Liste)")
            Else
                .ToolTip.SetToolTip(.coBib, "Eine Bibelstelle suchen (F12)" & zs & "Mit CTRL-Enter Volltextsuche In dieser Liste)")
            End If

            If optImpAnzeigeName = "AnzeigeName2" Then
                .mnExOptAnzNVO.Checked = True
                .mnExOptAnzVNO.Checked = False
            Else
                .mnExOptAnzNVO.Checked = False
                .mnExOptAnzVNO.Checked = True
            End If

            ' With optObnerelCH, the same twenty person fields are tinted Ivory; otherwise they
            ' get the normal window colour, so switching the option off restores them.
            If optObnerelCH Then
                .teName.BackColor = Color.Ivory
                .teVorname1.BackColor = Color.Ivory
                .teStrasse.BackColor = Color.Ivory
                .tePlz.BackColor = Color.Ivory
                .teOrt.BackColor = Color.Ivory
                .teAdrZusatz.BackColor = Color.Ivory
                .teTelefon.BackColor = Color.Ivory
                .teZivilstand.BackColor = Color.Ivory
                .teHandy.BackColor = Color.Ivory
                .teAnrede1.BackColor = Color.Ivory
                .teGebDate.BackColor = Color.Ivory
                .teJahrgang.BackColor = Color.Ivory
                .teKircheFirma.BackColor = Color.Ivory
                .teBerufStrasse.BackColor = Color.Ivory
                .teBerufPlz.BackColor = Color.Ivory
                .teBerufOrt.BackColor = Color.Ivory
                .teBerufTelefon.BackColor = Color.Ivory
                .teBerufAnrede.BackColor = Color.Ivory
                .teBerufMail1.BackColor = Color.Ivory
                .teGeschlecht.BackColor = Color.Ivory
            Else
                .teName.BackColor = SystemColors.Window
                .teVorname1.BackColor = SystemColors.Window
                .teStrasse.BackColor = SystemColors.Window
                .tePlz.BackColor = SystemColors.Window
                .teOrt.BackColor = SystemColors.Window
                .teAdrZusatz.BackColor = SystemColors.Window
                .teTelefon.BackColor = SystemColors.Window
                .teZivilstand.BackColor = SystemColors.Window
                .teHandy.BackColor = SystemColors.Window
                .teAnrede1.BackColor = SystemColors.Window
                .teGebDate.BackColor = SystemColors.Window
                .teJahrgang.BackColor = SystemColors.Window
                .teKircheFirma.BackColor = SystemColors.Window
                .teBerufStrasse.BackColor = SystemColors.Window
                .teBerufPlz.BackColor = SystemColors.Window
                .teBerufOrt.BackColor = SystemColors.Window
                .teBerufTelefon.BackColor = SystemColors.Window
                .teBerufAnrede.BackColor = SystemColors.Window
                .teBerufMail1.BackColor = SystemColors.Window
                .teGeschlecht.BackColor = SystemColors.Window
            End If
        End With

    End Sub
    ''' <summary>
    ''' Writes the module option variables back into the options row of rDbName, the reverse of
    ''' OptVarSet, and closes the recordset; without a row, nothing is written. optPersGrTransfer
    ''' goes to the Windows registry through SaveSetting instead of the database.
    ''' </summary>
    Public Sub OptVarSave()
        rsSysTemp = dbSysDao.OpenRecordset("Select * FROM Optionen WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
        With rsSysTemp
            If Not (.EOF And .BOF) Then
                .Edit()
                .Fields("optObnerelCH").Value = optObnerelCH
                .Fields("optAutoImportGruppe").Value = optAutoImportGruppe
                .Fields("optAutoGrImport").Value = optAutoGrImport
                .Fields("optMailBeruf").Value = optMailBeruf
                .Fields("optMailPersönlich").Value = optMailPersönlich
                .Fields("optLastDir").Value = optLastDir
                ' An empty optCopyDbFile leaves the stored value unchanged.
                If Len(optCopyDbFile) > 0 Then .Fields("optResText1").Value = optCopyDbFile
                If optCopyDbStandard Or Not optCopyDbStandard Then .Fields("optRes1Boolean").Value = optCopyDbStandard ' Damit immer gespeichert wird
                .Fields("sqlgrResOrder").Value = sqlgrResOrder
                .Fields("sqlgrPersOrder").Value = sqlgrPersOrder
                .Fields("sqlgrPersSelect").Value = sqlgrPersSelect
                .Fields("sqlgrBuchOrder").Value = sqlgrBuchOrder

                ' optTabMain is stored in coStartAktiv, which OptVarSet reads back into the
                ' variable coStartAktiv, not into optTabMain.
                .Fields("coStartAktiv").Value = optTabMain
                .Fields("optBtGrBibChange").Value = foStart.btGrBibChange.Checked
                .Fields("optImpAnzeigeName").Value = optImpAnzeigeName
                .Fields("optPersStatus").Value = optPersStatus
                .Fields("optLand").Value = optLand

                .Fields("optResSplitterDistance").Value = optResSplitterDistance
                .Fields("optPersSplitterDistance").Value = optPersSplitterDistance

                .Fields("optRes2Boolean").Value = optPersSortSave
                .Fields("optResVersion").Value = optResVersion
                SaveSetting("impress2017", "System", "optPersGrTransfer", optPersGrTransfer)

                ' Only "WriteDate" and "NewDate" are stored; any other value leaves the field as
                ' it was.
                Select Case optWriteNewDate
                    Case "WriteDate"
                        .Fields("optWriteNewDate").Value = True
                    Case "NewDate"
                        .Fields("optWriteNewDate").Value = False
                End Select
                If optAlleAnzeigen Then
                    .Fields("optAlleAnzeigen").Value = 1
                Else
                    .Fields("optAlleAnzeigen").Value = 0
                End If

                .Update()
            End If
            .Close()
        End With
    End Sub

    ''' <summary>
    ''' Searches the file name vDatei under the search folder of the options (optOrdnerSuche;
    ''' "alle Laufwerke": under every fixed drive) and returns its full path: the only hit, or the
    ''' one the user picks in foSearch; "" when nothing is found or the choice is cancelled.
    ''' </summary>
    Public Function DateiSuchen(ByVal vDatei As String) As String
        ' The search folder is read by a parameterized query on its own connection to the system
        ' database. An empty value, or a folder that does not exist, leaves the stack empty and
        ' gives the result "".
        Dim vOrdner As String = SqlMitWerten(New OleDb.OleDbConnection("PROVIDER=Microsoft.ACE.OLEDB.12.0; Data Source=" & vdbSysPath), "SELECT optOrdnerSuche FROM Optionen WHERE rdbName = ?", rDbName) & ""
        Dim vTreffer As New List(Of String)
        Dim vOrdnerListe As New Stack(Of String)
        ' "alle Laufwerke" pushes the root of every fixed drive; removable, network and optical
        ' drives are left out.
        If vOrdner = "alle Laufwerke" Then
            For Each nLaufwerk As DriveInfo In DriveInfo.GetDrives()
                If nLaufwerk.DriveType = DriveType.Fixed Then vOrdnerListe.Push(nLaufwerk.RootDirectory.FullName)
            Next
        ElseIf vOrdner <> "" AndAlso Directory.Exists(vOrdner) Then
            vOrdnerListe.Push(vOrdner)
        End If
        ' A stack instead of recursion keeps deep folder trees from growing the call stack;
        ' folders are searched depth first.
        Do While vOrdnerListe.Count > 0
            Dim vAktOrdner As String = vOrdnerListe.Pop()
            Try
                ' vDatei is used as the search pattern, so wildcards such as * and ? in it can
                ' match several names.
                vTreffer.AddRange(Directory.GetFiles(vAktOrdner, vDatei))
                For Each vUnterOrdner As String In Directory.GetDirectories(vAktOrdner)
                    ' Reparse points such as junctions and symbolic links are not entered, so a
                    ' link pointing back up the tree cannot make the search loop.
                    If (File.GetAttributes(vUnterOrdner) And FileAttributes.ReparsePoint) = 0 Then vOrdnerListe.Push(vUnterOrdner)
                Next
            Catch ex As Exception
                ' Folders that cannot be read are left out of the search.
            End Try
        Loop

        ' No hit gives "", and a single hit is returned at once without a dialog.
        If vTreffer.Count <= 1 Then Return If(vTreffer.Count = 1, vTreffer(0), "")
        foSearch.liSearchDateien.Items.Clear()
        For Each vPfad As String In vTreffer
            foSearch.liSearchDateien.Items.Add(vPfad)
        Next
        ' The function returns whatever vSearchDatei holds after foSearch closes. Clearing it
        ' first keeps an earlier search's value from being returned unless it is set again.
        vSearchDatei = ""
        foSearch.ShowDialog()
        Return vSearchDatei
    End Function

    ''' <summary>
    ''' Sort key of a Bible reference such as "Röm 8,28" or "1Kor 13": book in Bible order, then
    ''' chapter, then verse (book * 1000000 + chapter * 1000 + verse). Unknown books sort last.
    ''' </summary>
    Public Function BibelSort(ByVal vBibStelle As String) As Long
        ' The 66 abbreviations are in the order of this list, so position plus 1 is the book
        ' number: 1mo is 1, röm is 45 and offb is 66.
        Dim vBuecher() As String = Split("1mo 2mo 3mo 4mo 5mo jos ri rut 1sam 2sam 1kön 2kön 1chr 2chr esr neh est hiob ps spr pred hld jes jer klgl hes dan hos joel am obd jona mi nah hab zef hag sach mal " &
                                          "mt mk lk joh apg röm 1kor 2kor gal eph phil kol 1thess 2thess 1tim 2tim tit phlm 1petr 2petr 1joh 2joh 3joh hebr jak jud offb")
        ' The pattern reads an optional leading digit and dot, the letters of the book name, then
        ' chapter and verse separated by a comma or colon. Spaces are allowed between the parts,
        ' and the text is lower-cased first.
        Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(LCase(vBibStelle), "^\s*(\d?)\.?\s*([a-zäöü]+)\.?\s*(\d*)\s*[,:]?\s*(\d*)")
        Dim vBuch As Integer = 99
        For i As Integer = 0 To UBound(vBuecher)
            ' The digit and the name are joined and tested with StartsWith against the list, and
            ' the first match wins: "1. Kor 13" gives "1kor" and book 46.
            If (m.Groups(1).Value & m.Groups(2).Value).StartsWith(vBuecher(i)) Then vBuch = i + 1 : Exit For
        Next
        ' Example: "Röm 8,28" gives 45 * 1000000 + 8 * 1000 + 28 = 45008028. A missing chapter or
        ' verse counts as 0, so "1Kor 13" gives 46013000. Chapters and verses must stay below 1000
        ' to keep the order.
        Return vBuch * 1000000L + Val(m.Groups(3).Value) * 1000 + Val(m.Groups(4).Value)
    End Function

    ''' <summary>
    ''' Copies vDB into a DbBackup folder next to it. The copy is named after the file without its
    ''' extension, plus the current day and a four-digit random number.
    ''' </summary>
    Public Sub BackupDatabase(ByVal vDB As String)
        ' A path with "/" (as file dialogs give it outside Windows) is cut at "\" like any other.
        vDB = Replace(vDB, "/", "\")
        ' InStrRev, searching from the second-last character, finds the last backslash before the
        ' file name, so Left keeps the folder with its trailing backslash: "D:\Db\impress.accdb"
        ' gives "D:\Db\" and the folder "D:\Db\DbBackup".
        If Not Directory.Exists(Left(vDB, InStrRev(vDB, "\", Len(vDB) - 1)) & "DbBackup") Then
            Directory.CreateDirectory(Left(vDB, InStrRev(vDB, "\", Len(vDB) - 1)) & "DbBackup")
        End If
        Dim vDbTemp As String
        ' A number that an earlier backup of the same day already has is drawn again, so File.Copy
        ' (without overwrite) never meets an existing backup.
        Do
            ' Len(Mid(vDB, InStrRev(vDB, "\"))) counts the backslash and the name, so subtracting
            ' 7 removes that backslash and the six characters ".accdb": "\impress.accdb" (14)
            ' leaves 7, i.e. "impress". The result has the form impress-dd-MM-yyyy-NNNN.accdb, and
            ' the cut assumes a six-character extension such as ".accdb".
            vDbTemp = Left(vDB, InStrRev(vDB, "\", Len(vDB) - 1)) & "DbBackup\" & Mid(vDB, InStrRev(vDB, "\") + 1, Len(Mid(vDB, InStrRev(vDB, "\"))) - 7) & "-" & Strings.Format(Now(), "dd-MM-yyyy") & "-" & ZufallsZahl & ".accdb"
        Loop While File.Exists(vDbTemp)
        File.Copy(vDB, vDbTemp)
    End Sub

    ' Office-Test: Excel vorhanden?
    Public Sub OfficeTest()
        ' Shows two message boxes, each saying True or False: whether the class Excel.Application
        ' is registered, and whether the current user has an Office key under Software\Microsoft.
        Dim sK As String = "Excel.Application"
        MessageBox.Show(sK & ": " & CheckMSOApplication(sK))
        sK = "Office"
        Dim skf As String = "SOFTWARE\\Microsoft\\"
        MessageBox.Show(sK & ": " & CheckMSO(sK, skf))
    End Sub

    ''' <summary>
    ''' True when HKEY_CLASSES_ROOT has a subkey named SubKey, such as the ProgID Excel.Application
    ''' that Excel registers. The subkey is only tested for existence.
    ''' </summary>
    Private Function CheckMSOApplication(ByVal SubKey As String) As Boolean    'Office/Excel
        CheckMSOApplication = False
        Dim regKey As Microsoft.Win32.RegistryKey
        Dim rk As Microsoft.Win32.RegistryKey
        Dim subk As Microsoft.Win32.RegistryKey
        regKey = Registry.ClassesRoot
        rk = regKey
        subk = rk.OpenSubKey(SubKey)
        If Not IsNothing(subk) Then
            'Childkey vorhanden
            CheckMSOApplication = True
        End If
        rk.Close()
        rk = Nothing
    End Function

    ''' <summary>
    ''' Opens skf under HKEY_CURRENT_USER and returns True when it has a child key named sk.
    ''' </summary>
    Private Function CheckMSO(ByVal sk As String, ByVal skf As String) As Boolean ' OfficeVersion
        CheckMSO = False
        Dim regKey As Microsoft.Win32.RegistryKey
        Dim rk As Microsoft.Win32.RegistryKey
        Dim subk As Microsoft.Win32.RegistryKey
        regKey = Registry.CurrentUser
        regKey = regKey.OpenSubKey(skf)
        rk = regKey
        subk = rk.OpenSubKey(sk)
        If Not IsNothing(subk) Then
            'Childkey vorhanden
            CheckMSO = True
        End If
        rk.Close()
        rk = Nothing
    End Function

    ''' <summary>
    ''' Shows the person status filter in the status bar, with its own colour for "AP", "A" and "P".
    ''' Any other value leaves text and colour unchanged.
    ''' </summary>
    Public Sub SetPersStatus()
        Select Case optPersStatus
            Case "AP"
                foStart.statStatus.Text = "Status alle Personen: aktive und passive"
                foStart.statStatus.BackColor = Color.WhiteSmoke
            Case "A"
                foStart.statStatus.Text = "Status alle Personen: aktive"
                foStart.statStatus.BackColor = Color.Azure
            Case "P"
                foStart.statStatus.Text = "Status alle Personen: passive"
                foStart.statStatus.BackColor = Color.MistyRose
        End Select

    End Sub
    ''' <summary>
    ''' Percent-encodes text for a URL. "%" is replaced first so the percent signs inserted
    ''' afterwards are not encoded again; umlauts and ß become their UTF-8 bytes, and space, &amp;
    ''' and ? are escaped. Example: "Zürich Ost" gives "Z%C3%BCrich%20Ost". Other characters pass
    ''' unchanged.
    ''' </summary>
    Public Function UmlauteGoogleMaps(vte As String)
        Dim vteNeu As String = vte.Replace("%", "%25").Replace(" ", "%20").Replace("Ä", "%C3%84").Replace("Ö", "%C3%96").Replace("Ü", "%C3%9C") _
                            .Replace("ä", "%C3%A4").Replace("ö", "%C3%B6").Replace("ü", "%C3%BC").Replace("ß", "%C3%9F").Replace("&", "%26") _
                            .Replace("?", "%3F")

        Return vteNeu
    End Function
    ''' <summary>
    ''' Compares the Name property of every open form without regard to case; the form's title text
    ''' is not used.
    ''' </summary>
    Public Function IsFormLoaded(sName As String) As Boolean

        IsFormLoaded = False

        For Each _Form As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms

            If _Form.Name.ToLower = sName.ToLower Then

                IsFormLoaded = True

                Exit For

            End If

        Next

    End Function

    Public Function CheckWebUrl(vLink As String)

        Return vLink

    End Function

    ''' <summary>
    ''' Tries to open the file for read and write with a lock that shares nothing, and if that fails
    ''' the file counts as in use. A missing file gives False. Any other reason for the open to
    ''' fail, such as missing rights or a read-only file, also gives True.
    ''' </summary>
    Public Function Check_File_InUse(sub_filename) As Boolean        'Datei geöffnet?

        Dim mfilenumber As Integer

        mfilenumber = FreeFile()

        If System.IO.File.Exists(sub_filename) Then

            Try

                FileOpen(mfilenumber, sub_filename, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)

                Check_File_InUse = False ' File closed

            Catch

                Check_File_InUse = True ' File open

            Finally

                FileClose(mfilenumber)

            End Try

        Else

            Check_File_InUse = False

        End If

    End Function

End Module
