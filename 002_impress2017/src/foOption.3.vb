' Edits the program's options, which come from three stores: registry keys under "impress2017",
' the single FileOpen row with Id=1, and the Optionen row whose rdbName matches the open database.
' Load centres the form over foStart, opens dbSysDao and fills the controls; dbSysDao is opened
' before any checkbox is set, because setting Checked already raises the change handlers that
' write back. Most controls save at once through an UPDATE built with doubled single quotes. Some
' only set shared variables, which the Closing handler passes to OptVarSave and then OptVarSet.
Imports System.Windows.Forms
Imports System.IO
Imports System.ComponentModel
Imports Microsoft.Office.Interop

Partial Public Class foOption
    Inherits System.Windows.Forms.Form

    'Rotines in Start-Modul
    Private Sub foOption_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Centres the form on foStart. For example, foStart Left 100 and Width 1000 with this form
        ' 400 wide gives (1000-400)/2+100 = 400; a half-pixel result such as 300.5 is rounded when
        ' the Double is assigned to the Integer property.
        Me.Left = (foStart.Width - Me.Width) / 2 + foStart.Left
        Me.Top = (foStart.Height - Me.Height) / 2 + foStart.Top

        ' If the key has never been saved, the user's Documents folder is shown instead.
        V_DataBaseStandardOrdner = GetSetting(appName:="impress2017", section:="System", key:="DataBaseStandardOrdner", _
        [Default]:=My.Computer.FileSystem.SpecialDirectories.MyDocuments)

        ' GetSetting returns a string, so the default False arrives as "False"; the box shows it.
        optPersGrTransfer = GetSetting(appName:="impress2017", section:="System", key:="optPersGrTransfer", _
        [Default]:=False)
        chPersGrTransfer.Checked = optPersGrTransfer

        TeDatabase.Text = V_DataBaseStandardOrdner

        ' Must come before any control is set, since the CheckedChanged and CheckStateChanged
        ' handlers run UPDATEs on dbSysDao as soon as Load assigns Checked.
        dbSysDao = dbEn.OpenDatabase(vdbSysPath) 'System-Datenbank auf sich öffnen
        ' FileOpen is read from one fixed row, Id=1, while its UPDATEs further down have no WHERE
        ' clause and change every row.
        rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM FileOpen WHERE Id=1") 'aktuellen Stand anzeigen
        With rsSysTemp
            chLetzteDB.Checked = .Fields("LetzteDatenbankJaNein").Value
            chLöschWarnung.Checked = .Fields("LöschWarnung").Value
        End With
        rsSysTemp.Close()
        ' Optionen holds one row per database, keyed by rdbName. A missing row leaves the
        ' recordset at EOF, and reading its fields then raises an error.
        rsSysTemp = dbSysDao.OpenRecordset("SELECT * FROM Optionen WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
        With rsSysTemp
            ' Unlike the fields below, these two day counts are read without a DBNull check.
            teAllgNeu.Text = .Fields("TageNeueEinträge").Value
            teAllgZuletzt.Text = .Fields("TageLetzteEinträge").Value

            ' A DBNull field leaves the control at its designer default rather than clearing it.
            If Not IsDBNull(.Fields("teAblageNrAuto").Value) Then chResAblageNr.Checked = .Fields("teAblageNrAuto").Value
            If Not IsDBNull(.Fields("optOrdnerWord").Value) Then teOptOrdnerWord.Text = .Fields("optOrdnerWord").Value
            If Not IsDBNull(.Fields("optDateiWordVorlage").Value) Then teOptDateiWordVorlage.Text = .Fields("optDateiWordVorlage").Value
            If Not IsDBNull(.Fields("optDateiWordVorlageCheck").Value) Then chOptDateiWordVorlage.Checked = .Fields("optDateiWordVorlageCheck").Value
            grBoxAutoVerknüpfung.Enabled = chOptDateiWordVorlage.Checked
            If Not IsDBNull(.Fields("optOrdnerSuche").Value) Then coSearchDrive.Text = .Fields("optOrdnerSuche").Value
            If Not IsDBNull(.Fields("optAutoDaten").Value) Then chAutoDaten.Checked = .Fields("optAutoDaten").Value

            If Not IsDBNull(.Fields("optWordFileNr").Value) Then teWordFileNr.Text = .Fields("optWordFileNr").Value
            If Not IsDBNull(.Fields("optAufgabenOutlookJaNein").Value) Then chAufgabenOutlookJaNein.Checked = .Fields("optAufgabenOutlookJaNein").Value
            If Not IsDBNull(.Fields("optErinnernOutlookJaNein").Value) Then chErinnernOutlook.Checked = .Fields("optErinnernOutlookJaNein").Value
            If Not IsDBNull(.Fields("optAufgabenOutlookMail").Value) Then teAufgabenOutlookMail.Text = .Fields("optAufgabenOutlookMail").Value
            If Not IsDBNull(.Fields("optAufgabenOutlookText").Value) Then teAufgabenOutlookText.Text = .Fields("optAufgabenOutlookText").Value

            If Not IsDBNull(.Fields("optOrdnerBilder").Value) Then teOptOrdnerBilder.Text = .Fields("optOrdnerBilder").Value
            'Form2 Allgemeines
            If Not IsDBNull(.Fields("optLand").Value) Then
                ' If this text matches a list item, coLand_SelectedIndexChanged can run and fill
                ' coPlz itself; the Items.Count check below then prevents a second fill.
                coLand.Text = .Fields("optLand").Value
                ' The test uses the shared optLand, not the value just read into coLand.
                If coPlz.Items.Count = 0 And optLand <> "Sonstige (ohne Postleitzahlen)" Then
                    coPlz.Enabled = True
                    ' Brackets are removed from the country name before it is used as the table
                    ' name inside [ ]. Rows come sorted by postcode and then place, each shown as
                    ' "Plz, Ort".
                    rsPlzOrt = dbOrt.OpenRecordset("SELECT * FROM [" & Replace(coLand.Text, "]", "") & "] ORDER BY Plz, Ort")
                    With rsPlzOrt
                        Do While Not .EOF
                            coPlz.Items.Add(.Fields("Plz").Value & ", " & .Fields("Ort").Value)
                            .MoveNext()
                        Loop
                    End With
                End If
                ' Placeholder text until the user picks an entry.
                coPlz.Text = "Plz und Ort wählen"
            End If
            If Not IsDBNull(.Fields("optObnerelCH").Value) Then chOptObnerelCH.Checked = .Fields("optObnerelCH").Value
            If Not IsDBNull(.Fields("optMailPersönlich").Value) Then
                ' InStr must be greater than 1, so an "@" is needed after at least one character:
                ' "a@b" gives 2 and is shown, "@b" gives 1 and no "@" gives 0, and both are
                ' ignored.
                If InStr(.Fields("optMailPersönlich").Value, "@") > 1 Then
                    teMailPersönlich.Text = .Fields("optMailPersönlich").Value
                End If
            End If

            ' Unlike the fields above, a DBNull here resets the control explicitly to an empty
            ' text or unchecked.
            If Not IsDBNull(.Fields("optResText1").Value) Then
                teCopyDB.Text = .Fields("optResText1").Value
            Else
                teCopyDB.Text = ""
            End If
            If Not IsDBNull(.Fields("optRes1Boolean").Value) Then
                chCopyDB.Checked = .Fields("optRes1Boolean").Value
            Else
                chCopyDB.Checked = False
            End If
            'alte Einstellung beim Export der Seriendruckdaten
            If Not IsDBNull(.Fields("optres2Boolean").Value) Then
                chPersSortSave.Checked = .Fields("optres2Boolean").Value
            Else
                chPersSortSave.Checked = False
            End If

            ' True selects the WriteDate option and False the NewDate option; the shared
            ' optWriteNewDate gets the matching keyword.
            If Not IsDBNull(.Fields("optWriteNewDate").Value) Then
                If .Fields("optWriteNewDate").Value = True Then
                    optWriteNewDate = "WriteDate"
                    opWriteDate.Checked = True
                Else
                    optWriteNewDate = "NewDate"
                    opNewDate.Checked = True
                End If
            End If

            'AlleAnzeigen
            If Not IsDBNull(.Fields("optAlleAnzeigen").Value) Then
                ' Stored as a number: 0 means unchecked and any other value means checked.
                If .Fields("optAlleAnzeigen").Value = 0 Then
                    chAlleAnzeigen.Checked = False
                Else
                    chAlleAnzeigen.Checked = True
                End If
            End If
            'MailBerufPrivat
            If Not IsDBNull(.Fields("optMailBeruf").Value) Then opMailBeruf.Checked = .Fields("optMailBeruf").Value
            If Not IsDBNull(.Fields("optResText2").Value) Then
                teOptAbsender.Text = .Fields("optResText2").Value
            End If
            ' Taken from the shared optImpAnzeigeName rather than from the Optionen row.
            If optImpAnzeigeName = "AnzeigeName" Then
                opVornameName.Checked = True
            Else
                opNameVorname.Checked = True
            End If

            grErinnernOutlook.Enabled = chAufgabenOutlookJaNein.Checked
            'DriveSelect SearchDrive

            With coSearchDrive
                ' The drive list is rebuilt on every load, starting with the "alle Laufwerke"
                ' entry.
                .Items.Clear()
                .Items.Add("alle Laufwerke")
                For Each nLaufwerke As IO.DriveInfo In IO.DriveInfo.GetDrives()
                    ' Only fixed and network drives are listed, each as name plus volume label,
                    ' for example "C:\ [Daten]".
                    If nLaufwerke.DriveType = IO.DriveType.Fixed _
                    Or nLaufwerke.DriveType = IO.DriveType.Network _
                    Then
                        'V:\ als Laufwerk und nicht als Verzweigungspunkt
                        Try
                            ' Exit Try leaves the Try block, so V:\ is never added.
                            If nLaufwerke.Name = "V:\" Then Exit Try
                            ' Reading VolumeLabel can throw for a drive that is not ready; the
                            ' empty Catch then skips that drive.
                            .Items.Add(nLaufwerke.Name & " " & "[" & nLaufwerke.VolumeLabel & "]")
                        Catch
                        End Try

                    End If
                Next
            End With
        End With
        ' Records that the options form has been loaded at least once.
        If vFirstStartfoOption = False Then vFirstStartfoOption = True
    End Sub

    Private Sub teAllgNeu_LostFocus(sender As Object, e As EventArgs) Handles teAllgNeu.LostFocus
        ' Val keeps the leading number: "12abc" stores 12 and an empty box stores 0.
        dbSysDao.Execute("UPDATE Optionen SET TageNeueEinträge = " & Val(teAllgNeu.Text) & " WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
    End Sub

    Private Sub teAllgZuletzt_LostFocus(sender As Object, e As EventArgs) Handles teAllgZuletzt.LostFocus
        dbSysDao.Execute("UPDATE Optionen SET TageLetzteEinträge = " & Val(teAllgZuletzt.Text) & " WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
    End Sub

    Private Sub chResAblageNr_CheckedChanged(sender As Object, e As EventArgs) Handles chResAblageNr.CheckedChanged
        ' The Boolean is written into the SQL as the text True or False.
        dbSysDao.Execute("UPDATE Optionen SET teAblageNrAuto = " & chResAblageNr.Checked & " WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
    End Sub

    Private Sub chLetzteDB_CheckStateChanged(sender As Object, e As EventArgs) Handles chLetzteDB.CheckStateChanged
        ' No WHERE clause: every FileOpen row gets the new value.
        dbSysDao.Execute("UPDATE FileOpen SET LetzteDatenbankJaNein = " & chLetzteDB.Checked)
        ' Keeps the matching menu item on foStart in step with this box.
        foStart.mnDaLetzteDB.Checked = chLetzteDB.Checked
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles btOptOrdnerWord.Click
        Dim fdlg As New FolderBrowserDialog
        With fdlg
            .Description = "In diesem Ordner werden die verknüpften Word-Dateien abgelegt"
            .ShowNewFolderButton = True
            ' The dialog always opens in Documents, not at the folder currently stored.
            .SelectedPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            If .ShowDialog() = DialogResult.OK Then
                ' Stored without a trailing backslash, unlike the file-dialog handlers, which
                ' append one.
                optLastDir = fdlg.SelectedPath
                teOptOrdnerWord.Text = fdlg.SelectedPath
                dbSysDao.Execute("UPDATE Optionen SET optOrdnerWord = '" & Replace(fdlg.SelectedPath, "'", "''") & "' WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
            End If
        End With
    End Sub

    Private Sub btOptDateiWordVorlage_Click(sender As Object, e As EventArgs) Handles btOptDateiWordVorlage.Click
        ' Borrows foStart's OpenFileDialog, so the properties set here stay on that dialog for its
        ' later uses.
        With foStart.OpenFileDialog
            .InitialDirectory = optLastDir
            .AddExtension = True
            .CheckFileExists = True
            .CheckPathExists = True
            .Title = "Word-Vorlage für die direkte Word-Datei-Verknüpung auslesen"
            .Filter = "Microsoft Word (*.dot;*.dotm;*.dotx)|*.dot;*.dotm;*.dotx|Alle Dateien (*.*)|*.*"
            .InitialDirectory = optLastDir
            .FileName = ""

            If .ShowDialog() = DialogResult.OK Then
                teOptDateiWordVorlage.Text = .FileName
                ' A trailing backslash is appended so optLastDir names a folder.
                optLastDir = Path.GetDirectoryName(.FileName) & "\"
                dbSysDao.Execute("UPDATE Optionen SET optDateiWordVorlage= '" & Replace(.FileName, "'", "''") & "' WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
            End If
        End With
    End Sub

    Private Sub chOptDateiWordVorlage_CheckedChanged(sender As Object, e As EventArgs) Handles chOptDateiWordVorlage.CheckedChanged
        dbSysDao.Execute("UPDATE Optionen SET optDateiWordVorlageCheck = " & chOptDateiWordVorlage.Checked & " WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
        ' The group of automatic-link options is usable only while this box is checked, as in
        ' Load.
        grBoxAutoVerknüpfung.Enabled = chOptDateiWordVorlage.Checked
    End Sub

    Private Sub chAutoDaten_CheckedChanged(sender As Object, e As EventArgs) Handles chAutoDaten.CheckedChanged
        dbSysDao.Execute("UPDATE Optionen SET optAutoDaten = " & chAutoDaten.Checked & " WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
    End Sub

    Private Sub teWordFileNr_LostFocus(sender As Object, e As EventArgs) Handles teWordFileNr.LostFocus
        ' vGotFocus holds the text from GotFocus; if nothing changed, neither the write nor the
        ' reformatting happens.
        If vGotFocus = teWordFileNr.Text Then Exit Sub
        ' The column gets the plain number, because "00042" in SQL is read as 42. Only the box
        ' shows the zero padding: "42" becomes "00042", and "123456" stays as it is.
        dbSysDao.Execute("UPDATE Optionen SET optWordFileNr = " & Format(Val(teWordFileNr.Text), "00000") & " WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
        teWordFileNr.Text = Format(Val(teWordFileNr.Text), "00000")
    End Sub

    Private Sub teWordFileNr_GotFocus(sender As Object, e As EventArgs) Handles teWordFileNr.GotFocus
        vGotFocus = teWordFileNr.Text
        teWordFileNr.SelectAll()
    End Sub

    ''' <summary>
    ''' OptVarSave runs before OptVarSet. Any exception is swallowed, so closing the form is never
    ''' blocked.
    ''' </summary>
    Private Sub foOption_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        Try
            OptVarSave() 'Variabeln für den nächsten Start abspeichern
            OptVarSet() 'erneut Variabeln setzen
        Catch ex As Exception
        End Try
    End Sub

    Private Sub chAufgabenOutlookJaNein_CheckStateChanged(sender As Object, e As EventArgs) Handles chAufgabenOutlookJaNein.CheckStateChanged
        dbSysDao.Execute("UPDATE Optionen SET optAufgabenOutlookJaNein = " & chAufgabenOutlookJaNein.Checked & " WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
        grErinnernOutlook.Enabled = chAufgabenOutlookJaNein.Checked
        ' Checking enables the address box and moves focus to it for input.
        If chAufgabenOutlookJaNein.Checked Then
            teAufgabenOutlookMail.Enabled = True
            teAufgabenOutlookMail.Focus()
        Else
            ' Focus goes into the cleared box and then on to btEnd. This raises the box's
            ' LostFocus handler, which stores the empty address, and it leaves focus elsewhere
            ' before the box is disabled.
            teAufgabenOutlookMail.Text = ""
            teAufgabenOutlookMail.Focus()
            btEnd.Focus()
            teAufgabenOutlookMail.Enabled = False
        End If
    End Sub

    Private Sub chErinnernOutlook_CheckStateChanged(sender As Object, e As EventArgs) Handles chErinnernOutlook.CheckStateChanged
        dbSysDao.Execute("UPDATE Optionen SET optErinnernOutlookJaNein = " & chErinnernOutlook.Checked & " WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
    End Sub

    Private Sub teAufgabenOutlookMail_LostFocus(sender As Object, e As EventArgs) Handles teAufgabenOutlookMail.LostFocus
        'testen, ob überhaupt eine Mailadresse eingegeben worden ist
        If chAufgabenOutlookJaNein.Checked = True And Len(teAufgabenOutlookMail.Text) = 0 Then
            MessageBox.Show("Die Eingabe einer Mailadresse ist zwingend nötig. Sonst kann impress die Aufgabe nicht nach outlook senden.", "Fehlende Mailangabe", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            ' Set through CheckState: Mono raises CheckStateChanged (which stores the value) only then.
            chAufgabenOutlookJaNein.CheckState = CheckState.Unchecked
        End If
        ' The address is stored in every case, including empty text after the warning.
        dbSysDao.Execute("UPDATE Optionen SET optAufgabenOutlookMail = '" & Replace(teAufgabenOutlookMail.Text, "'", "''") & "' WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
    End Sub

    Private Sub btOrdnerBilder_Click(sender As Object, e As EventArgs) Handles btOrdnerBilder.Click
        Dim fdlg As New FolderBrowserDialog
        With fdlg
            .Description = "In diesem Ordner werden die verknüpften Bilder-Dateien abgelegt"
            .ShowNewFolderButton = True
            .SelectedPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            If .ShowDialog() = DialogResult.OK Then
                teOptOrdnerBilder.Text = fdlg.SelectedPath
                ' Also becomes the starting folder for the next file dialog.
                optLastDir = fdlg.SelectedPath
                dbSysDao.Execute("UPDATE Optionen SET optOrdnerBilder = '" & Replace(fdlg.SelectedPath, "'", "''") & "' WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
            End If
        End With
    End Sub

    Private Sub tabRes_Click(sender As Object, e As EventArgs) Handles tabRes.Click

    End Sub

    Private Sub teAufgabenOutlookText_LostFocus(sender As Object, e As EventArgs) Handles teAufgabenOutlookText.LostFocus
        ' Stored on each focus loss, even when the text did not change.
        dbSysDao.Execute("UPDATE Optionen SET optAufgabenOutlookText = '" & Replace(teAufgabenOutlookText.Text, "'", "''") & "' WHERE rdbName = '" & Replace(rDbName, "'", "''") & "'")
    End Sub


    Private Sub chAufgabenOutlookJaNein_CheckedChanged(sender As Object, e As EventArgs) Handles chAufgabenOutlookJaNein.CheckedChanged

    End Sub

    Private Sub chLöschWarnung_CheckStateChanged(sender As Object, e As EventArgs) Handles chLöschWarnung.CheckStateChanged
        ' No WHERE clause. The value is also copied to vLöschWarnung so the rest of the program
        ' sees it without reading the table.
        dbSysDao.Execute("UPDATE FileOpen SET LöschWarnung = " & chLöschWarnung.Checked)
        vLöschWarnung = chLöschWarnung.Checked
    End Sub

    Private Sub foOption_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub laLizenzInfo_Click(sender As Object, e As EventArgs)
        Process.Start("http://www.vendor.example/personen-integrieren/")
    End Sub

    Private Sub opNameVorname_Click(sender As Object, e As EventArgs) Handles opNameVorname.Click
        If opNameVorname.Checked Then
            ' The name order changes only when the button ends up checked. The three combo
            ' refreshes below run either way, in this order.
            optImpAnzeigeName = "AnzeigeName2"
        End If
        SetComboMain(False, True)
        SetComboPers(True, False)
        SetComboRes(False, False, True, False, False, False, False)    'Combos setzen alle Links
    End Sub

    Private Sub opVornameName_Click(sender As Object, e As EventArgs) Handles opVornameName.Click
        If opVornameName.Checked Then
            ' Same sequence as opNameVorname_Click, with the other display-name keyword.
            optImpAnzeigeName = "AnzeigeName"
        End If
        SetComboMain(False, True)
        SetComboPers(True, False)
        SetComboRes(False, False, True, False, False, False, False)
    End Sub

    Private Sub coLand_SelectedIndexChanged(sender As Object, e As EventArgs) Handles coLand.SelectedIndexChanged
        ' The postcode list is always emptied first and filled again only for a country that has
        ' postcodes.
        coPlz.Items.Clear()
        ' optLand follows the selection at once; it is not written to Optionen here.
        optLand = coLand.Text
        If coLand.Text = "Sonstige (ohne Postleitzahlen)" Then
            coPlz.Text = ""
            ResetPlzOrt()
            coPlz.Enabled = False
        Else
            Cursor = Cursors.AppStarting
            coPlz.Enabled = True
            ' A recordset left open by Load or an earlier change is closed before it is replaced.
            If rsPlzOrt IsNot Nothing Then rsPlzOrt.Close()
            ' Same query as in Load: brackets are removed from the name, and rows are sorted by
            ' postcode and then place.
            rsPlzOrt = dbOrt.OpenRecordset("SELECT * FROM [" & Replace(coLand.Text, "]", "") & "] ORDER BY Plz, Ort")
            With rsPlzOrt
                Do While Not .EOF
                    coPlz.Items.Add(.Fields("Plz").Value & ", " & .Fields("Ort").Value)
                    .MoveNext()
                Loop
            End With
            ' ResetPlzOrt runs after the list has been rebuilt, in both branches.
            ResetPlzOrt()
            coPlz.Text = "Plz und Ort wählen"
            Cursor = Cursors.Default
        End If
    End Sub

    Private Sub opVornameName_CheckedChanged(sender As Object, e As EventArgs) Handles opVornameName.CheckedChanged

    End Sub

    Private Sub opMailBeruf_Click(sender As Object, e As EventArgs) Handles opMailBeruf.Click
        ' Only the shared variable changes here; no UPDATE is run.
        If opMailBeruf.Checked Then optMailBeruf = True
    End Sub

    Private Sub opMailPrivat_Click(sender As Object, e As EventArgs) Handles opMailPrivat.Click
        If opMailPrivat.Checked Then optMailBeruf = False
    End Sub

    Private Sub teMailPersönlich_LostFocus(sender As Object, e As EventArgs) Handles teMailPersönlich.LostFocus
        ' An emptied box keeps the previous address in optMailPersönlich.
        If teMailPersönlich.Text <> "" Then optMailPersönlich = teMailPersönlich.Text
    End Sub

    Private Sub chOptObnerelCH_CheckedChanged(sender As Object, e As EventArgs) Handles chOptObnerelCH.CheckedChanged
        ' Copies the checkbox into the shared variable; the database is not touched here.
        If chOptObnerelCH.Checked Then optObnerelCH = True Else optObnerelCH = False
    End Sub

    Private Sub btCopyDB_Click(sender As Object, e As EventArgs) Handles btCopyDB.Click
        Try
            ' Uses this form's own OpenFileDialog, not foStart's, and accepts only one .accdb
            ' file.
            With OpenFileDialog
                .InitialDirectory = optLastDir
                .AddExtension = True
                .CheckFileExists = True
                .CheckPathExists = True
                .DereferenceLinks = True
                .ValidateNames = True
                .Title = "impress 2017 Datenbank öffnen"
                .Filter = "Datenbank-Datei (*.accdb)|*.accdb"
                .Multiselect = False
                .FileName = ""
                If .ShowDialog() = DialogResult.OK Then
                    optCopyDbFile = OpenFileDialog.FileName
                    optLastDir = Path.GetDirectoryName(OpenFileDialog.FileName) & "\"
                End If
            End With
        Catch ex As Exception
            ' Shows the exception text and source but does not stop the code below.
            MsgBox(ex.Message & zs & ex.Source, MsgBoxStyle.Exclamation, Me.Text)
        End Try
        ' Any non-zero length counts as True. After a cancelled dialog, an earlier optCopyDbFile
        ' is still shown again.
        If Len(optCopyDbFile) Then
            teCopyDB.Text = optCopyDbFile
        End If
    End Sub

    Private Sub chCopyDB_CheckStateChanged(sender As Object, e As EventArgs) Handles chCopyDB.CheckStateChanged
        ' Only the shared variable is set.
        optCopyDbStandard = chCopyDB.Checked
    End Sub

End Class
