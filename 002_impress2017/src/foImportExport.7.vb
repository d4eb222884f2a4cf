' Imports person rows from a second DAO database's Export table into the Personen table of the
' database at vdbPath, then calls ImpObnerelGruppen and refreshes the form's combo boxes.
' ObnerelImport opens the shared recordsets rsImp, rsTemp and rsImpGdeAdr, loops over rsImp, and
' uses Seek on rsTemp to choose whether ImpObnerelPers adds a row or edits the current one.
' ImpObnerelPers reads the current rsImp row and relies on ObnerelImport having opened and
' positioned those recordsets first. rsImpGdeAdr stays open until ImpObnerelGruppen has returned.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Access.Dao
Imports System.Reflection

Partial Public Class foImportExport
    Inherits System.Windows.Forms.Form

#Region "ObnerelImport"

    Public Sub ObnerelImport(ByVal vdbPathCH As String)
        ' Choosing Cancel leaves before any database or recordset is opened.
        If MessageBox.Show("Import aus der Proffix-Datenbank <" & vdbPathCH & "<" & zs & "Die bestehenden Datensätze in impress werden ergänzt, neue hinzugefügt und alle Viva Kirchen-Gruppen neu geschrieben. Wollen Sie den Prozess starten?", "Viva Kirche-Import aus Proffix-Datenbank", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then Exit Sub

        foStart.Cursor = Cursors.AppStarting

        dbDaoImp = dbEn.OpenDatabase(vdbPathCH, Nothing, False, Missing.Value)
        ' A row qualifies if any group code occurs anywhere in Adressgruppen (the * wildcards of
        ' Access Like), or if the employment type equals one listed value, or if Z_Partner_ist_MA
        ' is true. Sorting by AdressNrADR processes people in ascending address number.
        rsImp = dbDaoImp.OpenRecordset("SELECT * FROM Export WHERE " & vbCrLf & _
            "Adressgruppen Like '*RNCH*' OR " & vbCrLf & _
            "Adressgruppen LIKE '*RNOS*' OR " & vbCrLf & _
            "Adressgruppen LIKE '*RNMIT*' OR " & vbCrLf & _
            "Adressgruppen LIKE '*RNNWSTI*' OR " & vbCrLf & _
            "Adressgruppen LIKE '*GMDE*' OR " & vbCrLf & _
            "Adressgruppen LIKE '*RNZH*' OR " & vbCrLf & _
            "Anstellungsart_Bezeichnung='Pastor HV' OR " & vbCrLf & _
            "Anstellungsart_Bezeichnung='Pastor MA' OR " & vbCrLf & _
            "Anstellungsart_Bezeichnung='Regionalleiter' OR " & vbCrLf & _
            "Anstellungsart_Bezeichnung='Gemeinde MA' OR " & vbCrLf & _
            "Anstellungsart_Bezeichnung='MA Zentrale Dienste' OR " & vbCrLf & _
            "Anstellungsart_Bezeichnung='MA Hauswart/Raumpflege' OR " & vbCrLf & _
            "Anstellungsart_Bezeichnung='Leiter Jugendbereich' OR " & vbCrLf & _
            "Anstellungsart_Bezeichnung='Leiter Kinderbereich' OR " & vbCrLf & _
            "Anstellungsart_Bezeichnung='KIT' OR " & vbCrLf & _
            "Anstellungsart_Bezeichnung='Liegenschaftenverantwortlicher' OR " & vbCrLf & _
            "Anstellungsart_Bezeichnung='KP sexuelle Prävention' OR" & vbCrLf & _
            "Anstellungsart_Bezeichnung='Vorstand' OR " & vbCrLf & _
            "Anstellungsart_Bezeichnung='Kassier' OR " & vbCrLf & _
            "Anstellungsart_Bezeichnung='MA in Ausbildung' OR " & vbCrLf & _
            "Anstellungsart_Bezeichnung='Gemeindeleitung' OR " & vbCrLf & _
            "Anstellungsart_Bezeichnung='Jugendpastor' OR " & vbCrLf & _
            "Z_Partner_ist_MA = True " & vbCrLf & _
            "ORDER BY AdressNrADR", Missing.Value, Missing.Value, Missing.Value)


        dbDao = dbEn.OpenDatabase(vdbPath, Nothing, False, Missing.Value)
        ' A table-type recordset is required, because Index and Seek below work only on that type.
        rsTemp = dbDao.OpenRecordset("Personen", RecordsetTypeEnum.dbOpenTable, Missing.Value, Missing.Value)

        ' This reads the whole Export table without the filter, so FindFirst in ImpObnerelPers can
        ' find a church address even when that row is not in rsImp.
        rsImpGdeAdr = dbDaoImp.OpenRecordset("SELECT * FROM Export ORDER BY Z_Gemeinde", Missing.Value, Missing.Value, Missing.Value)

        With rsTemp
            .Index = "impPersId" 'sonst geht die Suche nicht!
            Do While rsImp.EOF = False
                ' Val turns the address number into a number, e.g. "1234" gives 1234. On a match,
                ' Seek leaves rsTemp on that row, so ImpObnerelPers(False) edits it in place.
                .Seek("=", Val(rsImp.Fields("AdressNrADR").Value))
                If .NoMatch Then
                    ImpObnerelPers(True) 'neuer Pers-Satz anlegen
                Else
                    ImpObnerelPers(False) 'Pers-Satz anpassen
                End If

                rsImp.MoveNext()
            Loop

        End With

        ' rsTemp is closed before the group import, but dbDao is left open here.
        rsTemp.Close()

        ImpObnerelGruppen()

        rsImpGdeAdr.Close()

        dbDaoImp.Close()


        ' Refreshes the combo lists so the imported people become visible.
        SetComboMain(True, True)
        SetComboPers(True, True)
        SetComboRes(False, True, True, False, False, False, False)

        foStart.Cursor = Cursors.Default

        MessageBox.Show("Die Daten aus der gewählten proffix-Datenbank wurden importiert." & zs & "impress schliesst die Datenbank. Öffnen Sie sie bitte neu im Menü Datenbank.", "Erfolgreicher Import aus proffix", MessageBoxButtons.OK, MessageBoxIcon.Information)

        ResetBuchFelder()
        ResetResFelder()
        ResetPersFelder()
        ResetMain()

    End Sub

    ''' <summary>
    ''' Copies the current rsImp row into rsTemp. vNew is True for an AddNew and False for an Edit
    ''' of the row Seek found.
    ''' </summary>
    Private Sub ImpObnerelPers(ByVal vNew As Boolean)
        Dim rsT As Microsoft.Office.Interop.Access.Dao.Recordset

        ' The first test ignores case through ToUpper. The second needs an exact match. Either one
        ' skips the row with nothing written.
        If UCase(rsImp.Fields("Name").Value.toupper) = "KEIN DELEGIERTER" Or rsImp.Fields("Name").Value = "Kein Delegierter MA" Then Exit Sub 'nur Viva Gemeinden werden übertragen

        ' rsT refers to the same recordset object as rsTemp, so setting rsT to Nothing at the end
        ' does not close rsTemp.
        rsT = rsTemp
        If vNew = True Then
            rsT.AddNew()
            ' ImpPersId is written only for new rows. It is the key the Seek in ObnerelImport uses
            ' on later imports.
            rsT.Fields("ImpPersId").Value = Val(rsImp.Fields("AdressNrADR").Value)
        Else
            rsT.Edit()
        End If

        rsT.Fields("Name").Value = rsImp.Fields("Name").Value
        rsT.Fields("Vorname").Value = rsImp.Fields("Vorname").Value
        ' The display names come in two orders, e.g. "Anna Muster, Bern" and "Muster Anna, Bern".
        rsT.Fields("AnzeigeName").Value = rsImp.Fields("Vorname").Value & " " & rsImp.Fields("Name").Value & ", " & rsImp.Fields("Ort").Value
        'alternativen AnzNamen schreiben
        rsT.Fields("AnzeigeName2").Value = rsImp.Fields("Name").Value & " " & rsImp.Fields("Vorname").Value & ", " & rsImp.Fields("Ort").Value

        'Geburtstagsfelder
        If IsDate(rsImp.Fields("GeburtsDatum").Value) Then
            ' Only a valid date is written. Otherwise an edited row keeps its stored birth date
            ' and Jahrgang, e.g. 1975.
            rsT.Fields("GebDate").Value = rsImp.Fields("Geburtsdatum").Value
            rsT.Fields("Jahrgang").Value = Year(rsImp.Fields("Geburtsdatum").Value)
        End If

        rsT.Fields("Strasse").Value = rsImp.Fields("Strasse").Value
        rsT.Fields("Plz").Value = rsImp.Fields("Plz").Value
        rsT.Fields("Ort").Value = rsImp.Fields("Ort").Value

        ' Only Herr, Herrn and Frau set Geschlecht. Any other salutation leaves the stored value.
        If Not IsDBNull(rsImp.Fields("Anrede").Value) Then
            rsT.Fields("Anrede1").Value = rsImp.Fields("Anrede").Value

            'Geschlecht automatisch ergänzen
            If rsT.Fields("Anrede1").Value = "Herr" Or rsT.Fields("Anrede1").Value = "Herrn" Then
                rsT.Fields("Geschlecht").Value = "m"
            End If
            If rsT.Fields("Anrede1").Value = "Frau" Then
                rsT.Fields("Geschlecht").Value = "w"
            End If
        End If

        ' Cleared on every import, so only Z_Verheiratet = 1 gives a civil status. Any other value
        ' leaves it empty.
        rsT.Fields("Zivilstand").Value = ""
        If rsImp.Fields("Z_Verheiratet").Value = 1 Then
            rsT.Fields("Zivilstand").Value = "verheiratet"
        End If


        ' These work fields are cleared first, so a person with Z_Gemeinde = 0 loses the church
        ' and address they had before.
        rsT.Fields("KircheFirma").Value = ""
        rsT.Fields("BerufStrasse").Value = ""
        rsT.Fields("BerufPlz").Value = ""
        rsT.Fields("BerufOrt").Value = ""
        If rsImp.Fields("Z_Gemeinde").Value <> 0 Then
            ' The search uses the unfiltered copy of Export, since the church's own row may not
            ' match the filter on rsImp.
            rsImpGdeAdr.FindFirst("AdressNrADR = " & rsImp.Fields("Z_Gemeinde").Value)
            ' If the church Name contains the tested word, the town goes first, e.g. "Bern " plus
            ' the Name. Otherwise the Name is followed by the Vorname.
            If InStr(rsImpGdeAdr.Fields("Name").Value, "Viva") > 0 Then
                rsT.Fields("KircheFirma").Value = rsImpGdeAdr.Fields("Ort").Value & " " & rsImpGdeAdr.Fields("Name").Value
            Else
                rsT.Fields("KircheFirma").Value = rsImpGdeAdr.Fields("Name").Value & " " & rsImpGdeAdr.Fields("Vorname").Value
            End If
            rsT.Fields("BerufStrasse").Value = rsImpGdeAdr.Fields("Strasse").Value
            rsT.Fields("BerufPlz").Value = rsImpGdeAdr.Fields("Plz").Value
            rsT.Fields("BerufOrt").Value = rsImpGdeAdr.Fields("Ort").Value
        End If

        If Not IsDBNull(rsImp.Fields("Vorname").Value) Then
            ' A row whose Vorname marks it as a church itself overrides the KircheFirma set above
            ' with its own Name and Vorname.
            If rsImp.Fields("Vorname").Value = "Obnerel-Gemeinde" Or _
                InStr(rsImp.Fields("Vorname").Value, "Stadtmission") > 0 Or _
                InStr(rsImp.Fields("Vorname").Value, "Stami") > 0 Or _
                InStr(rsImp.Fields("Vorname").Value, "Eglise") > 0 Or _
                InStr(rsImp.Fields("Vorname").Value, "Freikirche") > 0 Or _
                InStr(rsImp.Fields("Vorname").Value, "Missione") > 0 Or _
                InStr(rsImp.Fields("Vorname").Value, "EFRA") > 0 Or _
                InStr(rsImp.Fields("Vorname").Value, "Kompass") > 0 Then
                rsT.Fields("KircheFirma").Value = rsImp.Fields("Name").Value & " " & rsImp.Fields("Vorname").Value
            End If
        Else
            'neu umgekehrte Rangfolge
            If InStr(rsImp.Fields("Name").Value, "Viva Kirche") > 0 Then
                ' The row is renamed so that Name becomes the town and Vorname the fixed church
                ' label, e.g. Name "Bern".
                If InStr(rsT.Fields("Name").Value, "Viva") > 0 Then
                    rsT.Fields("Name").Value = rsT.Fields("Ort").Value
                    rsT.Fields("Vorname").Value = "Viva Kirche"
                End If
                ' The imported Name, as rsT's Name may have become the town just above.
                rsT.Fields("KircheFirma").Value = rsT.Fields("Ort").Value & " " & rsImp.Fields("Name").Value
            End If
        End If

        'priv. Tel, Natel und Arbeits Tel, Natel
        rsT.Fields("Telefon").Value = rsImp.Fields("TelPrivat").Value
        ' The mobile is filled when empty. Otherwise only a non-empty, different Natel replaces
        ' it, so a blank import never erases a stored number.
        If IsDBNull(rsT.Fields("Handy").Value) Then
            rsT.Fields("Handy").Value = rsImp.Fields("Natel").Value
        Else
            If Not IsDBNull(rsImp.Fields("Natel").Value) Then
                If Len(rsImp.Fields("Natel").Value) <> 0 And rsT.Fields("Handy").Value <> rsImp.Fields("Natel").Value Then
                    rsT.Fields("Handy").Value = rsImp.Fields("Natel").Value
                End If
            End If
        End If
        If Not IsDBNull(rsImp.Fields("TelZentrale").Value) Then rsT.Fields("BerufHandy").Value = rsImp.Fields("TelZentrale").Value
        'Arbeitstelefon
        If Not IsDBNull(rsImp.Fields("TelDir").Value) Then
            rsT.Fields("BerufTelefon").Value = rsImp.Fields("TelDir").Value
        Else
            If Not IsDBNull(rsImp.Fields("TelZentrale").Value) Then
                rsT.Fields("BerufTelefon").Value = rsImp.Fields("TelZentrale").Value
            End If
        End If

        rsT.Fields("BerufMail1").Value = rsImp.Fields("EMail").Value
        rsT.Fields("BerufAnrede").Value = rsImp.Fields("Briefanrede").Value
        ' Each imported person is set to status "A", whatever their previous status was.
        rsT.Fields("Status").Value = "A"
        rsT.Fields("NewDate").Value = rsImp.Fields("ErstelltAm").Value
        rsT.Fields("WriteDate").Value = rsImp.Fields("GeaendertAm").Value

        ' Commits the AddNew or Edit begun above. Nothing is saved to the row until this call.
        rsT.Update(1, False)
        rsT = Nothing

    End Sub

#End Region

End Class
