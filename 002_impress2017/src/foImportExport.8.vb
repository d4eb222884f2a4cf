' Imports group keywords for persons from the Export table of a second database into the
' Stichworte and PersStwVerw tables of the main database, and opens a help page. ImpObnerelGruppen
' walks a fixed table of codes, group names and source columns. For each row it finds or creates
' the group keyword and clears the keyword's existing person links, unless an earlier row already
' used the same name. It then links each Export record that matches a person through impPersId. It
' relies on the form-level dbDao, dbDaoImp, dbEn, vdbPath, rsTemp and rsImp, so both databases
' must be open before it runs, and it ends by reopening dbDao.
Partial Public Class foImportExport
    Inherits System.Windows.Forms.Form

    Private Sub ImpObnerelGruppen()
        ' Column j holds one rule: row 0 is the value to match, row 1 the keyword name to use, row
        ' 2 the Export column to test. Rows 10 and 28 repeat the same entry, and rows 25 and 29
        ' both feed 'Delegierte (gr)'; StwSchonImportiert makes such repeats add to the links
        ' instead of replacing them.
        Dim arr(2, 30) As String
        arr(0, 0) = "RNZH"
        arr(1, 0) = "Region Zürich (gr)"
        arr(2, 0) = "AdressGruppen"
        arr(0, 1) = "RNCH"
        arr(1, 1) = "Region Schweiz (gr)"
        arr(2, 1) = "AdressGruppen"
        arr(0, 2) = "RNOS"
        arr(1, 2) = "Region Ostschweiz (gr)"
        arr(2, 2) = "AdressGruppen"
        arr(0, 3) = "RNMIT"
        arr(1, 3) = "Region Mitte (gr)"
        arr(2, 3) = "AdressGruppen"
        arr(0, 4) = "RNNWSTI"
        arr(1, 4) = "Region Romandie-Basel-Ticino (gr)"
        arr(2, 4) = "AdressGruppen"
        arr(0, 5) = "Pastor HV"
        arr(1, 5) = "Pastor HV (gr)"
        arr(2, 5) = "Anstellungsart_Bezeichnung"
        arr(0, 6) = "Pastor MA"
        arr(1, 6) = "Pastor MA (gr)"
        arr(2, 6) = "Anstellungsart_Bezeichnung"
        arr(0, 7) = "Regionalleiter"
        arr(1, 7) = "Regionalleiter (gr)"
        arr(2, 7) = "Anstellungsart_Bezeichnung"
        arr(0, 8) = "Gemeinde MA"
        arr(1, 8) = "Gemeinde MA (gr)"
        arr(2, 8) = "Anstellungsart_Bezeichnung"
        arr(0, 9) = "Jugendpastor"
        arr(1, 9) = "Jugendpastor (gr)"
        arr(2, 9) = "Anstellungsart_Bezeichnung"
        arr(0, 10) = "MA Zentrale Dienste"
        arr(1, 10) = "MA Zentrale Dienste (gr)"
        arr(2, 10) = "Anstellungsart_Bezeichnung"
        ' Stored as the text "1" and placed unquoted in the query, giving Z_Partner_ist_MA = 1.
        arr(0, 11) = CStr(1)
        arr(1, 11) = "Partner von MA (gr)"
        arr(2, 11) = "Z_Partner_ist_MA"
        arr(0, 12) = "Mitarbeiter in Ausbildung"
        arr(1, 12) = "Mitarbeiter in Ausbildung (gr)"
        arr(2, 12) = "Anstellungsart_Bezeichnung"
        arr(0, 13) = "Finanzverantwortlicher"
        arr(1, 13) = "Finanzverantwortlicher (gr)"
        arr(2, 13) = "Anstellungsart_Bezeichnung"
        arr(0, 14) = "Gemeinde Admin"
        arr(1, 14) = "Gemeinde Admin (gr)"
        arr(2, 14) = "Anstellungsart_Bezeichnung"
        arr(0, 15) = "Gemeindeleitung"
        arr(1, 15) = "Gemeindeleitung (gr)"
        arr(2, 15) = "Anstellungsart_Bezeichnung"
        arr(0, 16) = "KIT"
        arr(1, 16) = "KIT (gr)"
        arr(2, 16) = "Anstellungsart_Bezeichnung"
        arr(0, 17) = "Leiter Jugendbereich"
        arr(1, 17) = "Leiter Jugendbereich (gr)"
        arr(2, 17) = "Anstellungsart_Bezeichnung"
        arr(0, 18) = "Leiter Kinderbereich"
        arr(1, 18) = "Leiter Kinderbereich (gr)"
        arr(2, 18) = "Anstellungsart_Bezeichnung"
        arr(0, 19) = "Liegenschaftenverantwortlicher"
        arr(1, 19) = "Liegenschaftenverantwortlicher (gr)"
        arr(2, 19) = "Anstellungsart_Bezeichnung"
        arr(0, 20) = "KP sexuelle Prävention"
        arr(1, 20) = "KP Sex Grenzverletzungen (gr)"
        arr(2, 20) = "Anstellungsart_Bezeichnung"
        arr(0, 21) = "MA Hauswart/Raumpflege"
        arr(1, 21) = "MA Hauswart/Raumpflege (gr)"
        arr(2, 21) = "Anstellungsart_Bezeichnung"
        arr(0, 22) = "Vorstand"
        arr(1, 22) = "Vorstand CH (gr)"
        arr(2, 22) = "Anstellungsart_Bezeichnung"
        arr(0, 23) = "Kassier"
        arr(1, 23) = "Kassiere (gr)"
        arr(2, 23) = "Anstellungsart_Bezeichnung"
        arr(0, 24) = "BESJ"
        arr(1, 24) = "BESJ (gr)"
        arr(2, 24) = "AdressGruppen"
        arr(0, 25) = "Delegierter"
        arr(1, 25) = "Delegierte (gr)"
        arr(2, 25) = "Anstellungsart_Bezeichnung"
        arr(0, 26) = "GMDE"
        arr(1, 26) = "Obnerel Gemeinde (gr)"
        arr(2, 26) = "AdressGruppen"
        arr(0, 27) = "IMPTEAM"
        arr(1, 27) = "Impuls-Konferenz, Team (gr)"
        arr(2, 27) = "AdressGruppen"
        arr(0, 28) = "MA Zentrale Dienste"
        arr(1, 28) = "MA Zentrale Dienste (gr)"
        arr(2, 28) = "Anstellungsart_Bezeichnung"
        arr(0, 29) = "Delegierter MA"
        arr(1, 29) = "Delegierte (gr)"
        arr(2, 29) = "Anstellungsart_Bezeichnung"
        arr(0, 30) = "MA in Ausbildung"
        arr(1, 30) = "MA in Ausbildung (gr)"
        arr(2, 30) = "Anstellungsart_Bezeichnung"
        Dim intStwId As Integer = 0
        Dim rsTempPersStwVerw As Microsoft.Office.Interop.Access.Dao.Recordset = Nothing
        Dim rsTempPers As Microsoft.Office.Interop.Access.Dao.Recordset = Nothing
        Dim intPersId As Integer = 0
        Dim intz As Integer = 0
        ' Both tables are opened as table-type recordsets so Seek can use the named indexes:
        ' Stichworte by name, Personen by impPersId.
        rsTemp = dbDao.OpenRecordset("Stichworte", Microsoft.Office.Interop.Access.Dao.RecordsetTypeEnum.dbOpenTable)
        rsTemp.Index = "Stichwort"
        rsTempPers = dbDao.OpenRecordset("Personen", Microsoft.Office.Interop.Access.Dao.RecordsetTypeEnum.dbOpenTable)
        rsTempPers.Index = "impPersId"
        ' Runs over indexes 0 to 30, matching the upper bound of the array's second dimension;
        ' adding rules means changing both.
        While intz <= 30
            If arr(0, intz) <> "" Then
                With rsTemp
                    ' Looks up the keyword by its display name; a missing one is created and
                    ' flagged as a group.
                    .Seek("=", arr(1, intz))
                    If .NoMatch Then
                        .AddNew()
                        .Fields("Stichwort").Value = arr(1, intz)
                        .Fields("Gruppe").Value = True
                        ' The StwId is read from the new record before Update commits it, and is
                        ' reused for the delete and the link rows below.
                        intStwId = .Fields("StwId").Value
                        .Update(, )
                    Else
                        intStwId = .Fields("StwId").Value
                    End If
                End With
                ' Clearing old links makes each import replace a group's membership. For row 29,
                ' StwSchonImportiert finds 'Delegierte (gr)' at row 25 and returns True, so the
                ' members added from row 25 are kept and row 29's are added to them.
                If Not StwSchonImportiert(arr, intz) Then dbDao.Execute("DELETE FROM PersStwVerw WHERE StwId =" & intStwId)
                ' Opened after the delete so the link recordset does not hold removed rows; it is
                ' reopened for every rule.
                rsTempPersStwVerw = dbDao.OpenRecordset("SELECT * FROM PersStwVerw ORDER BY StwId, PersId")
                ' There are three filter forms: text columns compare with a quoted value,
                ' Z_Partner_ist_MA compares with a bare number, and AdressGruppen is searched as a
                ' comma-separated list.
                If arr(2, intz) <> "AdressGruppen" Then
                    If arr(2, intz) <> "Z_Partner_ist_MA" Then
                        rsImp = dbDaoImp.OpenRecordset("SELECT * FROM Export WHERE " & arr(2, intz) & " = '" & arr(0, intz) & "' ORDER BY " & arr(2, intz))
                    Else
                        rsImp = dbDaoImp.OpenRecordset("SELECT * FROM Export WHERE " & arr(2, intz) & " = " & arr(0, intz) & " ORDER BY " & arr(2, intz))
                    End If
                Else
                    ' With the Jet * wildcard, code RNZH matches a value such as ',RNOS,RNZH,'
                    ' only because the code has a comma on both sides; a code at the start or end
                    ' of the list without a surrounding comma is not found.
                    rsImp = dbDaoImp.OpenRecordset("SELECT * FROM Export WHERE " & arr(2, intz) & " LIKE '*," & arr(0, intz) & ",*' ORDER BY " & arr(2, intz))
                End If
                ' EOF and BOF are both true only for an empty result, in which case no rows are
                ' walked.
                If Not (rsImp.EOF And rsImp.BOF) Then
                    With rsTempPersStwVerw
                        rsImp.MoveFirst()
                        While Not rsImp.EOF
                            ' Val turns the export address number into a number for the impPersId
                            ' index; export rows with no matching person are skipped.
                            rsTempPers.Seek("=", Val(rsImp.Fields("AdressNrADR").Value))
                            If Not rsTempPers.NoMatch Then
                                intPersId = rsTempPers.Fields("PersId").Value   ' AdressNrADR aus Export = impPersId in Personen
                                ' Adds a link only if this keyword/person pair is not already
                                ' present, so repeated rules and reruns do not create duplicates.
                                .FindFirst("StwId=" & intStwId & " AND PersId=" & intPersId)
                                If .NoMatch Then .AddNew() : .Fields("StwId").Value = intStwId : .Fields("PersId").Value = intPersId : .Update(, )
                            End If
                            rsImp.MoveNext()
                        End While
                    End With
                End If
                rsImp.Close()
                rsTempPersStwVerw.Close()
            End If
            intz = intz + 1
        End While
        rsTemp.Close()
        rsTempPers.Close()
        ' Closes and reopens the main database from vdbPath, so callers must not keep recordsets
        ' from the old dbDao.
        dbDao.Close() : dbDao = dbEn.OpenDatabase(vdbPath, Nothing, False)
    End Sub

    ''' <summary>
    ''' Returns True when any earlier rule, with an index below intz, uses the same keyword name;
    ''' for intz = 0 the loop is empty and the result is False.
    ''' </summary>
    Private Function StwSchonImportiert(arr(,) As String, intz As Integer) As Boolean
        For j As Integer = 0 To intz - 1
            If arr(1, j) = arr(1, intz) Then Return True
        Next
        Return False
    End Function

    Private Sub btHilfeImport_Click(sender As Object, e As EventArgs) Handles btHilfeImport.Click
        ' Opens the help page about persons through the shell, which hands the address to the
        ' default handler.
        System.Diagnostics.Process.Start("http://helpdesk.example/alles-ueber-personen/")
    End Sub

End Class
