' This form moves person data into the program's Jet database through DAO and assigns persons to
' keywords flagged as groups. SaveAdcase copies the current rsAdc record into rsTemp, then turns
' the groups that record has in the source database into "(gr)" keywords and links the person to
' them. The Excel side reads the sheet "Export PROFFIX$" through connExFile and rsEx2. A column
' and one of its values pick rows, and btPersGr links every matching person to the group typed in
' teImpImpress. All links go through PersStwVerwZufügen, which adds no duplicate person–keyword
' pair.
Imports Microsoft.Office.Interop
Imports VB = Microsoft.VisualBasic

Partial Public Class foImportExport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs rsAdc on the source record and rsTemp open on the person table. With vNew a row is
    ''' added; otherwise the current rsTemp row is overwritten. dbAdc is the source database whose
    ''' GrDef and GrVerw tables hold that person's groups.
    ''' </summary>
    Private Sub SaveAdcase(ByVal vNew As Boolean, ByVal dbAdc As Access.Dao.Database)
        Dim rsGrVerw As Access.Dao.Recordset = Nothing
        Dim rsGrDef As Access.Dao.Recordset = Nothing
        Dim rsStw As Access.Dao.Recordset = Nothing
        Dim rsPSV As Access.Dao.Recordset = Nothing
        Dim newPersId As Integer = 0
        Dim adcGrId As Integer = 0
        Dim adcStwId As Integer = 0
        With rsTemp
            If vNew Then
                .AddNew()
                .Fields!ImpPersId.Value = Val(rsAdc.Fields("Id").Value)
            Else
                .Edit()
            End If
            ' Read before Update: Jet assigns the AutoNumber at AddNew, so the new person's PersId
            ' is already known here and is used for the links below.
            newPersId = .Fields!PersId.Value
            ' The source record's Id selects its rows in GrVerw below; it is not a group number.
            adcGrId = Val(rsAdc.Fields("Id").Value)
            .Fields!Name.Value = rsAdc.Fields("Name").Value
            .Fields!Vorname.Value = rsAdc.Fields("Vorname").Value
            ' Two display forms, for example "Anna Muster, Bern" and "Muster Anna, Bern".
            .Fields!AnzeigeName.Value = rsAdc.Fields("Vorname").Value & " " & rsAdc.Fields("Name").Value & ", " & rsAdc.Fields("Ort").Value
            .Fields!AnzeigeName2.Value = rsAdc.Fields("Name").Value & " " & rsAdc.Fields("Vorname").Value & ", " & rsAdc.Fields("Ort").Value
            ' Without a valid date, both GebDate and Jahrgang keep their old values, or stay empty
            ' on a new row.
            If IsDate(rsAdc.Fields("GebDate").Value) Then
                .Fields!GebDate.Value = rsAdc.Fields("GebDate").Value
                .Fields!Jahrgang.Value = Year(rsAdc.Fields("GebDate").Value)
            End If
            .Fields!Strasse.Value = rsAdc.Fields("Strasse").Value
            .Fields!Plz.Value = rsAdc.Fields("Plz").Value
            .Fields!Ort.Value = rsAdc.Fields("Ort").Value
            .Fields!Anrede1.Value = rsAdc.Fields("Anrede1").Value
            .Fields!Anrede2.Value = rsAdc.Fields("Anrede2").Value
            .Fields!Zivilstand.Value = rsAdc.Fields("Zivilstand").Value
            .Fields!KircheFirma.Value = rsAdc.Fields("Arbeitgeber").Value
            .Fields!BerufStrasse.Value = rsAdc.Fields("StrasseG").Value
            .Fields!BerufPlz.Value = rsAdc.Fields("PlzG").Value
            .Fields!BerufOrt.Value = rsAdc.Fields("OrtG").Value
            .Fields!Telefon.Value = rsAdc.Fields("Telefon1").Value
            .Fields!Handy.Value = rsAdc.Fields("Handy").Value
            .Fields!BerufTelefon.Value = rsAdc.Fields("TelefonG1").Value
            .Fields!BerufMail1.Value = rsAdc.Fields("MailG").Value
            .Fields!BerufAnrede.Value = rsAdc.Fields("Anrede2").Value
            .Fields!PartnerNachname.Value = rsAdc.Fields("FrauNachname").Value
            .Fields!Notizen.Value = rsAdc.Fields("Bemerkung").Value
            .Fields!Land.Value = rsAdc.Fields("Land").Value
            .Fields!AdrZusatz.Value = rsAdc.Fields("AdrZusatz").Value
            .Fields!Anrede2.Value = rsAdc.Fields("Anrede2").Value
            .Fields!PartnerVorname.Value = rsAdc.Fields("PartnerVorname").Value
            .Fields!Nationalität.Value = rsAdc.Fields("Nationalität").Value
            .Fields!Mail1.Value = rsAdc.Fields("Mail1").Value
            .Fields!Mail2.Value = rsAdc.Fields("Mail2").Value
            .Fields!Webseite1.Value = rsAdc.Fields("Website").Value
            .Fields!Foto.Value = rsAdc.Fields("Foto").Value
            .Fields!BerufWebseite1.Value = rsAdc.Fields("WebsiteG").Value
            .Fields!Ausbildung1.Value = rsAdc.Fields("Ausbildung").Value
            .Fields!Tätigkeit.Value = rsAdc.Fields("Beruf").Value
            .Fields!Status.Value = rsAdc.Fields("Status").Value
            .Fields!NewDate.Value = rsAdc.Fields("NewDate").Value
            .Fields!WriteDate.Value = rsAdc.Fields("WriteDate").Value
            .Update()
        End With
        'Gruppen
        rsGrDef = dbAdc.OpenRecordset("GrDef", Access.Dao.RecordsetTypeEnum.dbOpenTable)
        ' Seek needs a table-type recordset with an index set; GrDef is looked up by group number.
        rsGrDef.Index = "GrNr"

        ' Keywords live in the target database, so a group name from the source becomes a keyword
        ' there.
        rsStw = dbDao.OpenRecordset("Stichworte", Access.Dao.RecordsetTypeEnum.dbOpenTable)
        rsStw.Index = "Stichwort"

        ' A dynaset is opened, because PersStwVerwZufügen searches it with FindFirst.
        rsPSV = dbDao.OpenRecordset("SELECT * FROM PersStwVerw")
        rsGrVerw = dbAdc.OpenRecordset("SELECT * FROM GrVerw WHERE Id=" & adcGrId)
        With rsGrVerw
            Do While Not .EOF
                ' GrVerw rows whose GrNr has no GrDef entry are skipped and give no keyword.
                rsGrDef.Seek("=", .Fields!GrNr.Value)
                If Not rsGrDef.NoMatch Then
                    With rsStw
                        ' The " (gr)" suffix sets group keywords apart from plain ones with the
                        ' same text, for example group "Chor" becomes "Chor (gr)".
                        .Seek("=", rsGrDef.Fields("Gruppe").Value & " (gr)")
                        ' An existing keyword is reused and marked as a group, so importing many
                        ' persons of one group creates it once.
                        If .NoMatch Then .AddNew() Else .Edit()
                        .Fields!Stichwort.Value = rsGrDef.Fields("Gruppe").Value & " (gr)"
                        .Fields!Gruppe.Value = True
                        ' Taken before Update, while the new or edited row is still current, so
                        ' StwId is the AutoNumber of this keyword.
                        adcStwId = .Fields!StwId.Value
                        .Update()
                    End With
                    ' Re-importing a person whose links are already there adds nothing.
                    PersStwVerwZufügen(rsPSV, newPersId, adcStwId)
                End If
                .MoveNext()
            Loop
            .Close()
        End With
        rsGrDef.Close()
        rsStw.Close()
        rsPSV.Close()
    End Sub

    ''' <summary>
    ''' Adds the link of person and keyword to rs, a recordset on PersStwVerw, unless it is there
    ''' already. True when the link was added.
    ''' </summary>
    Private Function PersStwVerwZufügen(ByVal rs As Access.Dao.Recordset, ByVal persId As Integer, ByVal stwId As Integer) As Boolean
        With rs
            ' FindFirst searches the whole recordset from its start, so rs must be a dynaset or
            ' snapshot.
            .FindFirst("StwId=" & stwId & " AND PersId=" & persId)
            If Not .NoMatch Then Return False
            .AddNew()
            .Fields!StwId.Value = stwId
            .Fields!PersId.Value = persId
            .Update()
        End With
        Return True
    End Function

    ''' <summary>
    ''' Walks the fields of rsEx and compares names with =. The result is False when no field
    ''' matches, including when rsEx has no fields.
    ''' </summary>
    Private Function FieldExist(ByVal fldName As String) As Boolean
        Dim fldFound As Boolean = False
        Dim fldElement As ADODB.Field = Nothing
        For Each fldElement In rsEx.Fields
            If fldElement.Name = fldName Then
                fldFound = True
                Exit For
            End If
        Next fldElement
        Return fldFound
    End Function

    ''' <summary>
    ''' Fills the value list for the chosen Excel column, so the user can pick the value that
    ''' btPersGr matches on.
    ''' </summary>
    Private Sub coImpExcel_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles coImpExcel.SelectedIndexChanged
        coImpExFeldInhalt.Items.Clear()
        ' Plain columns are listed with DISTINCT, and empty cells are left out. Adressgruppen
        ' cells hold comma lists, so their single codes are collected instead.
        If coImpExcel.Text <> "Adressgruppen" Then
            rsEx2.Open("SELECT DISTINCT [" & coImpExcel.Text & "] FROM [Export PROFFIX$] ORDER BY [" & coImpExcel.Text & "]", connExFile, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
            Do While Not rsEx2.EOF
                If Not IsDBNull(rsEx2.Fields(coImpExcel.Text).Value) Then coImpExFeldInhalt.Items.Add(rsEx2.Fields(coImpExcel.Text).Value)
                rsEx2.MoveNext()
            Loop
        Else
            'Adressgruppen
            Dim fldVal As String = Nothing
            Dim Tok() As String = Nothing
            Dim TokNew() As String = Nothing
            Dim fldValmax, i As Integer
            Dim Tokmax As Integer

            rsEx2.Open("SELECT DISTINCT [" & coImpExcel.Text & "] FROM [Export PROFFIX$] ORDER BY Adressgruppen", connExFile, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
            Do While Not rsEx2.EOF
                ' Each cell is split on commas, and the codes are gathered in the order first
                ' seen.
                Tok = Tokenizer(rsEx2.Fields("Adressgruppen").Value, ",")
                fldValmax = UBound(Tok)
                For i = 0 To fldValmax
                    ' Both sides are wrapped in commas so only whole codes match. For example,
                    ' with fldVal ",RNOS" the code "RN" searches ",RN," in ",RNOS," and finds
                    ' nothing, so "RN" is still added.
                    If VB.InStr(fldVal & ",", "," & Tok(i) & ",") = 0 Then
                        fldVal = fldVal & "," & Tok(i)
                    End If
                Next i
                rsEx2.MoveNext()
            Loop
            ' fldVal starts with a comma, since Nothing & "," & code gives ",code".
            TokNew = Tokenizer(fldVal, ",")
            Tokmax = UBound(TokNew)
            For i = 0 To Tokmax
                coImpExFeldInhalt.Items.Add(TokNew(i))
            Next i
        End If
        ' rsEx2 is shared with btPersGr, so it must be closed before the next Open.
        rsEx2.Close()
    End Sub

    ''' <summary>
    ''' vAutoGr suppresses the result message and skips reopening dbDao.
    ''' </summary>
    Private Sub btPersGr_Click(sender As System.Object, e As System.EventArgs, Optional ByVal vAutoGr As Boolean = False) Handles btPersGr.Click
        ' grId becomes the StwId of the group keyword, and anz counts only links that did not
        ' exist before.
        Dim grId As Integer = 0
        Dim rsPSV As Access.Dao.Recordset = Nothing
        Dim persId As Integer = 0
        Dim anz As Integer = 0
        Me.Cursor = Cursors.WaitCursor
        ' The import and every opening of the database leave dbDao closed; a click opens it.
        If Not vAutoGr Then dbDao = dbEn.OpenDatabase(vdbPath, Nothing, False)
        If coImpExcel.Text <> "Adressgruppen" Then
            rsEx2.Open("SELECT * FROM [Export PROFFIX$] WHERE [" & coImpExcel.Text & "] = '" & Replace(coImpExFeldInhalt.Text, "'", "''") & "' ORDER BY [" & coImpExcel.Text & "]", connExFile, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        Else
            ' Adressgruppen cells hold lists such as ",RNOS,RNZH,", so rows are matched with LIKE on
            ' the code between commas; a code that is part of a longer one does not match it. Other
            ' columns need an exact match. Single quotes are doubled for the SQL literal.
            rsEx2.Open("SELECT * FROM [Export PROFFIX$] WHERE " & coImpExcel.Text & " LIKE '%," & Replace(coImpExFeldInhalt.Text, "'", "''") & ",%' ORDER BY " & coImpExcel.Text, connExFile, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        End If

        rsTemp = dbDao.OpenRecordset("SELECT * FROM Stichworte WHERE Gruppe=True ORDER BY Stichwort")
        ' Makes sure the name carries the group marker, for example "Chor" becomes "Chor (gr)",
        ' while "Chor (gr)" stays as it is.
        If VB.InStr(teImpImpress.Text, "(gr)") = 0 Then
            teImpImpress.Text = teImpImpress.Text & " (gr)"
        End If
        With rsTemp
            ' Only keywords with Gruppe=True are searched. A plain keyword with the same text is
            ' not found, and a group keyword is added next to it.
            .FindFirst("Stichwort = '" & Replace(teImpImpress.Text, "'", "''") & "'")
            If .NoMatch Then
                .AddNew()
                .Fields!Stichwort.Value = teImpImpress.Text
                .Fields!Gruppe.Value = True
                ' The AutoNumber exists at AddNew, so StwId is read before Update.
                grId = .Fields!StwId.Value
                .Update()
            Else
                grId = .Fields!StwId.Value
            End If
        End With
        rsTemp.Close()

        ' With chGrNeu the group's old members are removed first, so the group holds only the rows
        ' picked now instead of growing.
        If chGrNeu.Checked Then
            dbDao.Execute("DELETE FROM PersStwVerw WHERE StwId =" & grId)
        End If
        ' A dynaset, so PersStwVerwZufügen can check each link with FindFirst before adding it.
        rsTemp = dbDao.OpenRecordset("SELECT * FROM PersStwVerw ORDER BY StwId, PersId")
        rsPSV = dbDao.OpenRecordset("Personen", Access.Dao.RecordsetTypeEnum.dbOpenTable)
        ' rsPSV is reused here for the Personen table, looked up on its impPersId index.
        rsPSV.Index = "impPersId"

        anz = 0
        Do While Not rsEx2.EOF
            ' Val turns AdressNr into a number, and Excel rows with no matching person are skipped
            ' silently.
            rsPSV.Seek("=", Val(rsEx2.Fields("AdressNr").Value))
            If Not rsPSV.NoMatch Then
                persId = rsPSV.Fields("PersId").Value
                ' Links that already exist return False and are not counted, so the message
                ' reports new assignments only.
                If PersStwVerwZufügen(rsTemp, persId, grId) Then anz = anz + 1
            End If
            rsEx2.MoveNext()
        Loop
        If Not vAutoGr Then
            Me.Cursor = Cursors.Default
            MessageBox.Show(anz & " Personen wurden der Gruppe <" & teImpImpress.Text & "> zugeordnet.",
                           "Gruppen-Zuordnung von Personen",
                           MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        rsTemp.Close()
        rsEx2.Close()
        rsPSV.Close()

        ' Stores the group, column and value choice in ImportFields. The check covers the group
        ' and value only, so an existing pair is not stored again even when the column differs.
        If optAutoGrImport Then
            Dim rsImpFields As Access.Dao.Recordset = Nothing
            rsImpFields = dbDao.OpenRecordset("SELECT * FROM ImportFields ORDER BY ImpressGruppe")
            With rsImpFields
                .FindFirst("ImpressGruppe = '" & Replace(teImpImpress.Text, "'", "''") & "' AND ExcelField = '" & Replace(coImpExFeldInhalt.Text, "'", "''") & "'")
                If .NoMatch Then
                    .AddNew()
                    .Fields!ImpressGruppe.Value = teImpImpress.Text
                    .Fields!ExcelGruppe.Value = coImpExcel.Text
                    .Fields!ExcelField.Value = coImpExFeldInhalt.Text
                    .Update()
                End If
                .Close()
            End With
        End If

        ' For a click, dbDao is closed while the group list is refilled, then opened again.
        If Not vAutoGr Then
            dbDao.Close()
            liImportGruppen_Fill()
            dbDao = dbEn.OpenDatabase(vdbPath, Nothing, False)
        End If

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btEnd_Click(sender As System.Object, e As System.EventArgs) Handles btEnd.Click
        ' The notice appears only when leaving the first tab while teImpImpress is enabled.
        If tabImportExport.SelectedIndex = 0 And teImpImpress.Enabled Then
            MessageBox.Show("Die importierten Daten stehen erst zur Verfügung, wenn Sie die Datenbank schliessen und neu öffnen.",
                           "Daten-Import",
                           MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' Any of these objects may already be closed or never have been opened. Resume Next keeps
        ' such errors from stopping Me.Close.
        On Error Resume Next
        rsEx.Close()
        rsEx2.Close()
        connExFile.Close()
        Me.Close()
    End Sub

    Private Sub coImpImpress_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles coImpImpress.SelectedIndexChanged
        ' The chosen group name goes into the text box that btPersGr reads and may extend with "
        ' (gr)".
        teImpImpress.Text = coImpImpress.Text
    End Sub

    Private Sub foImportExport_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        liImportGruppen_Fill()
        chAutoImportGruppe.Checked = optAutoImportGruppe
    End Sub

    Private Sub foImportExport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Friend Sub tabImportExport_Click(sender As Object, e As System.EventArgs) Handles tabImportExport.Click
        Select Case tabImportExport.SelectedIndex
            Case 0
            Case 1
                ' Reads the Optionen row for the current database name, with single quotes doubled
                ' for the SQL literal.
                rsSysTemp = dbSysDao.OpenRecordset("Select * FROM Optionen WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
                ' Every click reads the slots again, so the list is emptied first.
                liCheckBoxKategorien.Items.Clear()
                With rsSysTemp
                    ' Each of the six slots is added only when it holds a value, so empty slots
                    ' leave no blank entries.
                    If Not IsDBNull(.Fields("OutlKat1").Value) Then liCheckBoxKategorien.Items.Add(.Fields("OutlKat1").Value)
                    If Not IsDBNull(.Fields("OutlKat2").Value) Then liCheckBoxKategorien.Items.Add(.Fields("OutlKat2").Value)
                    If Not IsDBNull(.Fields("OutlKat3").Value) Then liCheckBoxKategorien.Items.Add(.Fields("OutlKat3").Value)
                    If Not IsDBNull(.Fields("OutlKat4").Value) Then liCheckBoxKategorien.Items.Add(.Fields("OutlKat4").Value)
                    If Not IsDBNull(.Fields("OutlKat5").Value) Then liCheckBoxKategorien.Items.Add(.Fields("OutlKat5").Value)
                    If Not IsDBNull(.Fields("OutlKat6").Value) Then liCheckBoxKategorien.Items.Add(.Fields("OutlKat6").Value)
                End With
                ' Focus goes to teKategorie with its text selected, so typing replaces it.
                teKategorie.Select()
                teKategorie.SelectAll()
            Case 2

        End Select
    End Sub

End Class
