' Imports person records into the Personen table of the impress database, either from sheet
' Tabelle1 of an Excel workbook or from the Adressen table of an adcase Access database. Each
' source row is matched by a Seek on the impPersId index against the numeric source ID; the row is
' then written as a new record or over the matched one, by SaveImpExcel or SaveAdcase. The import
' and save routines share the recordsets rsTemp, rsEx and rsAdc and the DAO database dbDao, so a
' save routine only works right after the Seek in its caller. The Excel path also fills the
' group-mapping combo boxes and can hand off to AutoGruppenZuordnung; both paths reset the main
' views and close the form afterwards.
Imports Access = Microsoft.Office.Interop.Access.Dao

Partial Public Class foImportExport
    Inherits System.Windows.Forms.Form

    Private Sub ImportExcel(vImpExcelFile As String)
        Dim cn As ADODB.Connection
        Dim fld As ADODB.Field
        Dim i As Integer

        ' Nothing runs unless the user answers Yes; the main connection is closed and the backup
        ' is taken before anything is written.
        If MessageBox.Show("impress speichert eine Kopie der Datenbank im Ordner >DbBackup<. " & vdbPath & zs & _
                "Sie können die Datenbank wenn nötig wiederherstellen, in dem Sie sie in den Originalnamen umbegenennen und zurückkopieren." & zs & _
                "Soll der Import durchgeführt werden?", "Datenimport aus Ecxeltabelle", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Me.Cursor = Cursors.WaitCursor
            foStart.Cursor = Cursors.WaitCursor
            If dbConn.State = ConnectionState.Open Then dbConn.Close()
            BackupDatabase(vdbPath)
            cn = connExFile
            ' An earlier import leaves the workbook open for the group assignment; ADO takes no new
            ' ConnectionString on an open connection, so it is closed first (1 is the open state).
            If cn.State = 1 Then cn.Close()

            ' Only a .xlsx name uses the ACE 12 provider; every other extension, such as .xls,
            ' goes to Jet 4.0. HDR=YES makes the first sheet row the column names, which is why
            ' columns are read by header names such as PersId. IMEX=1 reads mixed-type columns as
            ' text.
            If vImpExcelFile.ToLower.EndsWith(".xlsx") Then
                cn.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0; Data Source=" & vImpExcelFile & "; Extended Properties=""Excel 12.0 Xml; HDR=YES; IMEX=1"";"
            Else
                cn.ConnectionString = "provider=Microsoft.Jet.OLEDB.4.0; data source=" & vImpExcelFile & "; Extended Properties=""Excel 8.0;HDR=Yes;"";"
            End If


            cn.Open()
            ' The sheet name Tabelle1 is fixed. The arguments 3, 3, 1 are adOpenStatic,
            ' adLockOptimistic and adCmdText. connExFile is the same object as cn, which was
            ' opened just above.
            rsEx.Open("Select * from [Tabelle1$]", connExFile, 3, 3, 1)
            '----- Felder in ComboBox laden ------------
            fld = Nothing
            ' The Excel column names fill coImpExcel, so a column can be picked later for group
            ' mapping.
            For Each fld In rsEx.Fields
                Me.coImpExcel.Items.Add(fld.Name)
            Next
            '----- Impress Gruppenbezeichnungen in die  Combobox laden -----------
            dbDao = dbEn.OpenDatabase(vdbPath, [ReadOnly]:=False)
            ' Only keywords flagged as groups are loaded, sorted by name.
            rsTemp = dbDao.OpenRecordset("SELECT Stichwort, Gruppe FROM Stichworte WHERE Gruppe=True ORDER BY Stichwort")
            With rsTemp
                Do While Not .EOF
                    Me.coImpImpress.Items.Add(.Fields("Stichwort").Value)
                    .MoveNext()
                Loop
                ' After the loop EOF is always true, so this test only checks BOF. Both are true
                ' only when no group keyword exists, and then the combo box is disabled.
                If .EOF And .BOF Then
                    Me.coImpImpress.Enabled = False
                Else
                    Me.coImpImpress.Enabled = True
                End If
            End With
            '------ Personendaten importieren -------------
            i = 0
            ' A table-type recordset is needed, because Index and Seek work only on one.
            rsTemp = dbDao.OpenRecordset("Personen", Access.RecordsetTypeEnum.dbOpenTable)
            With rsTemp
                .Index = "impPersId"
                Do While Not rsEx.EOF
                    ' Val turns the cell into a number, e.g. "0042" gives 42 and "12abc" gives 12.
                    ' That number is then looked up in impPersId.
                    .Seek("=", Val(rsEx.Fields("PersId").Value))
                    ' With no match a new record is added; with a match, Seek has already
                    ' positioned rsTemp on it and SaveImpExcel edits it in place.
                    If .NoMatch = True Then
                        SaveImpExcel(True)
                    Else
                        SaveImpExcel(False)
                    End If
                    rsEx.MoveNext()
                    ' i counts every sheet row, added or updated alike.
                    i = i + 1
                Loop
            End With
            rsTemp.Close()
            Me.Cursor = Cursors.Default
            foStart.Cursor = Cursors.Default
            '------- Automatische Gruppenzuweisung rufen -------------
            If chAutoImportGruppe.Checked = True Then
                If MessageBox.Show("Personen-Daten wurden aus der Excel-Tabelle in die impress-Datenbank übertragen." & zs &
                "Nun werden die unten auf der Listen abgebildeten Personengruppen nach impress übertragen." & zs &
                "Wollen Sie den Prozess durchführen?", "Erfolgreicher Daten-Import", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    AutoGruppenZuordnung()
                End If
            Else
                MessageBox.Show(i & " Personen wurden aus der Excel-Tabelle in die impress-Datenbank importiert." & zs &
                "impress schliesst die Datenbank. Sie können Sie im Menü >Datenbank/ Öffnen< wieder öffnen.", "Erfolgreicher Import", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            Me.coImpExcel.Enabled = True
            Me.teImpImpress.Enabled = True
            Me.coImpExFeldInhalt.Enabled = True
            Me.btPersGr.Enabled = True
            Me.liImportGruppen.Enabled = True

            cn = Nothing
            Call ResetPersFelder()
            Call ResetBuchFelder()
            Call ResetResFelder()
            Call ResetMain()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Replays stored group mappings. Each ImportFields row fills the same controls a user would
    ''' set by hand, then calls btPersGr_Click with True as its third argument. It relies on dbDao
    ''' still being open from ImportExcel.
    ''' </summary>
    Private Sub AutoGruppenZuordnung()
        '------ Automatische Gruppenzuweisung -------------
        Dim rsImport As Access.Recordset
        Me.Cursor = Cursors.AppStarting
        rsImport = dbDao.OpenRecordset("SELECT * FROM ImportFields ORDER BY ImpressGruppe")
        With rsImport
            Do While Not .EOF
                Me.teImpImpress.Text = .Fields("ImpressGruppe").Value
                Me.coImpImpress.Text = .Fields("ImpressGruppe").Value
                Me.coImpExcel.Text = .Fields("ExcelGruppe").Value
                Me.coImpExFeldInhalt.Text = .Fields("ExcelField").Value
                ' The refresh shows which mapping is being processed before the handler runs.
                Me.Refresh()
                Call btPersGr_Click(Nothing, Nothing, True)
                .MoveNext()
            Loop
        End With
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the current rsEx row into rsTemp. If vNew is True, a new record is started and
    ''' ImpPersId is set from Val of PersId. Otherwise the record Seek found is edited. The Excel
    ''' columns must carry exactly the header names used here.
    ''' </summary>
    Private Sub SaveImpExcel(ByVal vNew As Boolean)
        With rsTemp
            If vNew = True Then
                .AddNew()
                .Fields("ImpPersId").Value = Val(rsEx.Fields("PersId").Value)
            Else
                .Edit()
            End If
            .Fields("Name").Value = rsEx.Fields("Name").Value
            .Fields("Vorname").Value = rsEx.Fields("Vorname").Value
            ' With Vorname V, Name N and Ort O, AnzeigeName becomes "V N, O" and AnzeigeName2
            ' becomes "N V, O". ImportAdcase compares against this AnzeigeName format.
            .Fields("AnzeigeName").Value = rsEx.Fields("Vorname").Value & " " & rsEx.Fields("Name").Value & ", " & rsEx.Fields("Ort").Value
            .Fields("AnzeigeName2").Value = rsEx.Fields("Name").Value & " " & rsEx.Fields("Vorname").Value & ", " & rsEx.Fields("Ort").Value
            ' GebDate and Jahrgang are written only when the cell holds a date, e.g. 03.05.1980
            ' gives Jahrgang 1980. Otherwise an edited record keeps its old values.
            If IsDate(rsEx.Fields("GebDate").Value) = True Then
                .Fields("GebDate").Value = rsEx.Fields("GebDate").Value
                .Fields("Jahrgang").Value = Year(rsEx.Fields("GebDate").Value)
            End If
            .Fields("Strasse").Value = rsEx.Fields("Strasse").Value
            .Fields("Plz").Value = rsEx.Fields("Plz").Value
            .Fields("Ort").Value = rsEx.Fields("Ort").Value
            .Fields("Anrede1").Value = rsEx.Fields("Anrede1").Value
            .Fields("Anrede2").Value = rsEx.Fields("Anrede2").Value
            .Fields("Zivilstand").Value = rsEx.Fields("Zivilstand").Value
            .Fields("KircheFirma").Value = rsEx.Fields("KircheFirma").Value
            .Fields("BerufStrasse").Value = rsEx.Fields("BerufStrasse").Value
            .Fields("BerufPlz").Value = rsEx.Fields("BerufPlz").Value
            .Fields("BerufOrt").Value = rsEx.Fields("BerufOrt").Value
            .Fields("Telefon").Value = rsEx.Fields("Telefon").Value
            .Fields("Handy").Value = rsEx.Fields("Handy").Value
            .Fields("BerufTelefon").Value = rsEx.Fields("BerufTelefon").Value
            .Fields("BerufMail1").Value = rsEx.Fields("BerufMail1").Value
            .Fields("BerufAnrede").Value = rsEx.Fields("BerufAnrede").Value
            .Fields("PartnerNachname").Value = rsEx.Fields("PartnerNachname").Value
            .Fields("Notizen").Value = rsEx.Fields("Notizen").Value
            .Fields("Land").Value = rsEx.Fields("Land").Value
            .Fields("AdrZusatz").Value = rsEx.Fields("AdrZusatz").Value
            .Fields("Anrede2").Value = rsEx.Fields("Anrede2").Value
            .Fields("PartnerVorname").Value = rsEx.Fields("PartnerVorname").Value
            .Fields("PartnerAnrede").Value = rsEx.Fields("PartnerAnrede").Value
            .Fields("Nationalität").Value = rsEx.Fields("Nationalität").Value
            .Fields("Mail1").Value = rsEx.Fields("Mail1").Value
            .Fields("Mail2").Value = rsEx.Fields("Mail2").Value
            .Fields("Webseite1").Value = rsEx.Fields("Webseite1").Value
            .Fields("SocialMedia1").Value = rsEx.Fields("SocialMedia1").Value
            .Fields("SocialMedia2").Value = rsEx.Fields("SocialMedia2").Value
            .Fields("BerufMail2").Value = rsEx.Fields("BerufMail2").Value
            .Fields("BerufWebseite1").Value = rsEx.Fields("BerufWebseite1").Value
            .Fields("BerufWebseite2").Value = rsEx.Fields("BerufWebseite2").Value
            .Fields("BerufSocialMedia").Value = rsEx.Fields("BerufSocialMedia").Value
            .Fields("Weiterbildung1").Value = rsEx.Fields("Weiterbildung1").Value
            .Fields("Weiterbildung2").Value = rsEx.Fields("Weiterbildung2").Value
            .Fields("Weiterbildung3").Value = rsEx.Fields("Weiterbildung3").Value
            .Fields("Weiterbildung4").Value = rsEx.Fields("Weiterbildung4").Value
            .Fields("Ausbildung1").Value = rsEx.Fields("Ausbildung1").Value
            .Fields("Ausbildung2").Value = rsEx.Fields("Ausbildung2").Value
            .Fields("Tätigkeit").Value = rsEx.Fields("Tätigkeit").Value
            .Fields("Status").Value = rsEx.Fields("Status").Value
            .Fields("NewDate").Value = rsEx.Fields("NewDate").Value
            .Fields("WriteDate").Value = rsEx.Fields("WriteDate").Value
            ' Without Update, the pending AddNew or Edit is discarded when the recordset moves on.
            .Update()
        End With
    End Sub

    ''' <summary>
    ''' Imports addresses from an adcase database, with the row filter chosen by the active and
    ''' passive check boxes. It uses its own local DBEngine.
    ''' </summary>
    Private Sub ImportAdcase(vImpAdcFile As String)
        Me.Cursor = Cursors.WaitCursor
        foStart.Cursor = Cursors.WaitCursor
        Dim dbEn As Access.DBEngine
        Dim dbAdc As Access.Database
        Dim i As Integer

        dbEn = New Access.DBEngine
        i = 0
        dbAdc = dbEn.OpenDatabase(vImpAdcFile, [ReadOnly]:=False, Connect:="MS Access;PWD=YOUR_DATABASE_PASSWORD")
        dbDao = dbEn.OpenDatabase(vdbPath, [ReadOnly]:=False)
        ' Active only selects Status 'A', passive only selects 'P', and both select every address.
        ' With neither checked, the user is told, the adcase database is closed and the method
        ' exits.
        If chAdcAdrAkt.Checked = True And chAdvAdrPas.Checked = False Then
            rsAdc = dbAdc.OpenRecordset("SELECT * FROM Adressen WHERE Status = 'A' ORDER BY ID")
        ElseIf chAdcAdrAkt.Checked = True And chAdvAdrPas.Checked = True Then
            rsAdc = dbAdc.OpenRecordset("SELECT * FROM Adressen ORDER BY ID")
        ElseIf chAdcAdrAkt.Checked = False And chAdvAdrPas.Checked = True Then
            rsAdc = dbAdc.OpenRecordset("SELECT * FROM Adressen WHERE Status = 'P' ORDER BY ID")
        ElseIf chAdcAdrAkt.Checked = False And chAdvAdrPas.Checked = False Then
            MessageBox.Show("impress braucht eine Angabe, welche Daten importiert werden sollen." & zs & _
                            "Bitte wählen Sie den Status der zu importierenden Adressen aus (aktiv, passiv).", "Fehlende Importangaben", MessageBoxButtons.OK, MessageBoxIcon.Question)
            dbAdc.Close()
            Me.Cursor = Cursors.Default
            foStart.Cursor = Cursors.Default
            Exit Sub
        End If

        rsTemp = dbDao.OpenRecordset("Personen", Access.RecordsetTypeEnum.dbOpenTable)
        With rsTemp
            .Index = "impPersId"
            Do While Not rsAdc.EOF
                ' The adcase ID is matched against ImpPersId, the same key the Excel import sets.
                .Seek("=", Val(rsAdc.Fields("ID").Value))
                If .NoMatch = True Then
                    SaveAdcase(True, dbAdc)
                Else
                    ' For an existing ID, the row is skipped only when Vorname, Name and Ort are
                    ' all null. Otherwise the display name built from them decides what happens.
                    If (IsDBNull(rsAdc.Fields("Vorname").Value) And IsDBNull(rsAdc.Fields("Name").Value) And IsDBNull(rsAdc.Fields("Ort").Value)) = False Then
                        ' If the built name differs from the stored AnzeigeName, a new record is
                        ' added instead of an update. For example, a stored "V N, O" against an
                        ' incoming "V N, P" adds a record.
                        If rsAdc.Fields("Vorname").Value & " " & rsAdc.Fields("Name").Value & ", " & rsAdc.Fields("Ort").Value <> .Fields("AnzeigeName").Value Then
                            SaveAdcase(True, dbAdc)
                        Else
                            SaveAdcase(False, dbAdc)
                        End If
                    End If
                End If
                rsAdc.MoveNext()
                ' i also counts rows that were skipped above, so the message reports rows read,
                ' not records written.
                i = i + 1
            Loop
        End With
        rsAdc.Close()
        dbAdc.Close()
        Me.Cursor = Cursors.Default
        foStart.Cursor = Cursors.Default
        MessageBox.Show(i & " Personen wurden aus der adcase-Datenbank in die impress-Datenbank importiert." & zs & _
                        "impress schliesst die Datenbank. Sie können Sie im Menü >Datenbank/ Öffnen< wieder öffnen.", "Erfolgreicher Import", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Call ResetPersFelder()
        Call ResetBuchFelder()
        Call ResetResFelder()
        Call ResetMain()
        Me.Close()
    End Sub

End Class
