' Copies the record shown on the form's active tab (a resource, a book or a person) from the
' program's own Access database into a second Access database the user picks, together with its
' keyword and Bible-reference links and, for resources, its file and web entries. A single menu
' click handler does all the work. It resolves the target file, opens the target (dbX) and the
' source (dbDao) through DAO, and stops when a matching record already exists in the target;
' otherwise it inserts the main row and then its child rows. Lookup rows are matched by their
' text, so links get the target's own IDs rather than the source's. Both databases are closed in
' nested Finally blocks, including on the duplicate exit.
Imports Microsoft.Office.Interop.Access


Partial Public Class foStart
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Depends on form state set elsewhere: optTabMain picks the branch, vResGridId, vBuchGridId and
  ''' vPersGridId identify the source row, and the form's list controls hold the link texts to copy.
  ''' </summary>
  Private Sub mnBeaCopyDB_Click(sender As System.Object, e As System.EventArgs) Handles mnBeaCopyDB.Click
    ' The dialog opens when the stored path is unusable (fewer than 3 characters, as with an empty
    ' string, or a file that no longer exists) or when optCopyDbStandard is False, which forces a
    ' choice on every click; otherwise the stored file is reused silently.
    If Len(optCopyDbFile) < 3 Or Not System.IO.File.Exists(optCopyDbFile) Or optCopyDbStandard = False Then
      Try
        With OpenFileDialog
          .InitialDirectory = optLastDir
          .AddExtension = True
          .CheckFileExists = True
          .CheckPathExists = True
          .DereferenceLinks = True
          .ValidateNames = True
          .Title = "impress Datenbank öffnen, in die kopiert werden soll"
          .Filter = "Datenbank-Datei (*.accdb)|*.accdb"
          .Multiselect = False
          .FileName = ""
          ' Cancelling leaves optCopyDbFile and optLastDir unchanged and leaves before any
          ' database is opened.
          If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            optCopyDbFile = .FileName
            ' The directory is kept with a trailing backslash so the next dialog starts in the
            ' same folder.
            optLastDir = System.IO.Path.GetDirectoryName(OpenFileDialog.FileName) & "\" 'über das Pfad-Objekt den Pfad der Datei auslesen
          Else
            Exit Sub
          End If
        End With
      Catch ex As Exception
        ' A dialog error only shows a message; execution then goes on to OpenDatabase with
        ' whatever optCopyDbFile holds.
        MsgBox(ex.Message & zs & ex.Source, vbExclamation, Text)
      End Try
    End If

    'hier erfogt der Schreibvorgang in die neue DB
    Dim dbX As Dao.Database = dbEn.OpenDatabase(optCopyDbFile) 'wir kopieren in die zu öffnende Datenbank
    ' rs is reassigned within a branch; the single rs.Close at the end closes whichever recordset
    ' it points to last.
    Dim rs As Dao.Recordset = Nothing
    ' Receives the autonumber the target gives the new main row (ResId, BuchId or PersId); every
    ' child row written afterwards uses it as its foreign key.
    Dim ResNewId As Integer = 0
    ' Outer Try: its Finally closes dbX on every way out, including the Exit Sub for duplicates
    ' and any exception.
    Try

    ' dbDao and rsTemp are fields of the class, not locals; the inner Finally below closes dbDao.
    dbDao = dbEn.OpenDatabase(vdbPath) 'wir kopieren von aus der impress DB
    Try

    ' Only the values "Res", "Buch" and "Pers" lead to a copy.
    Select Case optTabMain
      Case "Res"

        ' An SQL OpenRecordset gives a dynaset, which FindFirst requires; this recordset exists to
        ' detect an earlier copy.
        rs = dbX.OpenRecordset("SELECT * FROM Ressourcen ORDER BY Art, Titel, Ort")
        With rs
          ' With Ort empty, any target resource with the same Art and Titel counts as a duplicate,
          ' whatever its Ort.
          If coResOrt.Text = "" Then
            ' Single quotes are doubled so that a title such as O'Neil becomes 'O''Neil' and does
            ' not end the string literal in the criteria.
            .FindFirst("Art='" & Replace(coResArt.Text, "'", "''") & "' AND Titel='" & Replace(teResTitel.Text, "'", "''") & "'")
          Else
            .FindFirst("Art='" & Replace(coResArt.Text, "'", "''") & "' AND Titel='" & Replace(teResTitel.Text, "'", "''") & "' AND Ort='" & Replace(coResOrt.Text, "'", "''") & "'")
          End If

          If .NoMatch Then
            'Ressourcen
            rsTemp = dbDao.OpenRecordset("SELECT * FROM Ressourcen WHERE ResId=" & vResGridId)
            ' Each source field is written into the same-named target field, skipping only the
            ' key, so the target's Ressourcen table needs every column the source has.
            .AddNew()
            For Each x As Dao.Field In rsTemp.Fields
              If x.Name <> "ResId" Then .Fields(x.Name).Value = x.Value
            Next
            ' In DAO on an Access table the autonumber is already set after AddNew, so it can be
            ' read here, before Update.
            ResNewId = .Fields("ResId").Value
            ' WriteDate is replaced by the copy time rather than keeping the source value.
            .Fields("WriteDate").Value = Now()
            .Update()

            rsTemp.Close()

            'Referenzen auf Ressource: Stichworte
            If Me.liResStw.Items.Count > 0 Then
              Dim StwId As Long = 0
              Dim rsRefStw As Dao.Recordset 'Referenzliste
              Dim rsStwNeu As Dao.Recordset 'Stichworte aus unserer Tabelle

              Dim z As Integer = 0

              ' Seek works only on table-type recordsets with an Index set, so both Stichworte
              ' tables are opened with dbOpenTable.
              rsTemp = dbDao.OpenRecordset("Stichworte", Dao.RecordsetTypeEnum.dbOpenTable) 'damit wir sehen, ob's Stichwort schon gibt
              rsRefStw = dbX.OpenRecordset("SELECT * FROM StwResVerw")
              rsStwNeu = dbX.OpenRecordset("Stichworte", Dao.RecordsetTypeEnum.dbOpenTable) 'damit wir bei leerer Tabelle eine ID bekommen

              While z < liResStw.Items.Count
                Dim Stw As String = CStr(Me.liResStw.Items(z))

                With rsTemp
                  .Index = "Stichwort"
                  ' A hit here sets StwId, but both branches below overwrite it with the target's
                  ' ID; the source row is what supplies the Gruppe flag read at the AddNew.
                  .Seek("=", Stw)
                  If Not .NoMatch Then
                    StwId = .Fields("StwId").Value
                  End If
                End With

                With rsStwNeu
                  .Index = "Stichwort"
                  .Seek("=", Stw)
                  ' Example: keyword "Taufe" has StwId 12 in the source and 40 in the target, so
                  ' the link row gets 40; if the target lacks it, a new row is added with the
                  ' source's Gruppe flag and its new ID is used.
                  If .NoMatch Then
                    .AddNew()
                    .Fields("Stichwort").Value = Stw
                    If rsTemp.Fields("Gruppe").Value = True Then
                      .Fields("Gruppe").Value = True
                    Else
                      .Fields("Gruppe").Value = False
                    End If
                    ' As with the main row, the new ID is read before Update.
                    StwId = .Fields("StwId").Value
                    .Update()
                  Else
                    StwId = .Fields("StwId").Value
                  End If
                End With

                With rsRefStw 'sichern nach row referencing
                  ' One link row per keyword, joining the new resource ID with the target's
                  ' keyword ID; Requery after each insert refreshes the link recordset.
                  .AddNew()
                  .Fields("ResId").Value = ResNewId
                  .Fields("StwId").Value = Val(StwId)
                  .Update()
                  .Requery()
                End With
                z = z + 1
              End While
              ' rsTemp is closed here because the Bible block reopens it on another table.
              rsTemp.Close()
              rsRefStw.Close()
              rsStwNeu.Close()
            End If

            'Referenzen auf Ressource: Bibelstellen
            If Me.liResBib.Items.Count > 0 Then
              Dim BibelId As Long = 0
              Dim rsRefBib As Dao.Recordset 'Referenzliste
              Dim rsBibNeu As Dao.Recordset 'Bibelstellen aus unserer Tabelle

              Dim z As Integer = 0

              ' Same pattern as the keywords, but Bibelstellen has no Gruppe flag to carry over.
              rsTemp = dbDao.OpenRecordset("Bibelstellen", Dao.RecordsetTypeEnum.dbOpenTable) 'damit wir sehen, ob's die Bibelstelle schon gibt
              rsRefBib = dbX.OpenRecordset("SELECT * FROM BibResVerw")
              rsBibNeu = dbX.OpenRecordset("Bibelstellen", Dao.RecordsetTypeEnum.dbOpenTable) 'damit wir bei leerer Tabelle eine ID bekommen

              While z < liResBib.Items.Count
                Dim BibelStelle As String = CStr(Me.liResBib.Items(z))

                With rsTemp
                  .Index = "Bibelstelle"
                  .Seek("=", BibelStelle)
                  If Not .NoMatch Then
                    BibelId = .Fields("BibId").Value 'wenns den Eintrag bei uns schon gibt, sichern wir deren ID unserer Liste
                  End If
                End With

                With rsBibNeu
                  .Index = "Bibelstelle"
                  .Seek("=", BibelStelle)
                  If .NoMatch Then 'wenns den Eintrag noch nicht gibt, erstellen wir ihn auch noch
                    .AddNew()
                    .Fields("Bibelstelle").Value = BibelStelle
                    BibelId = .Fields("BibId").Value
                    .Update()
                  Else
                    BibelId = .Fields("BibId").Value
                  End If
                End With

                With rsRefBib 'und neben den Referenzfeldern
                  .AddNew()
                  .Fields("ResId").Value = ResNewId
                  .Fields("BibId").Value = Val(BibelId)
                  .Update()
                  .Requery()
                End With
                z = z + 1
              End While
              rsTemp.Close()
              rsRefBib.Close()
              rsBibNeu.Close()
            End If

            ' One File row per list item: the item text goes to Datei and the second column
            ' (SubItems(1)) to Pfad.
            If Me.liResDateiPfad.Items.Count > 0 Then
              Dim lvi As ListViewItem

              rs = dbX.OpenRecordset("SELECT * FROM File")
              With rs
                For Each lvi In Me.liResDateiPfad.Items
                  .AddNew()
                  .Fields("Pfad").Value = lvi.SubItems.Item(1).Text
                  .Fields("Datei").Value = lvi.Text
                  .Fields("ResId").Value = ResNewId
                  .Update()
                Next
              End With
            End If

            ' Same scheme for web entries: the item text goes to Internet and the second column to
            ' Beschreibung.
            If Me.liResLinks.Items.Count > 0 Then
              Dim lvi As ListViewItem
              rs = dbX.OpenRecordset("SELECT * FROM Internet")
              With rs
                For Each lvi In Me.liResLinks.Items
                  .AddNew()
                  .Fields("Beschreibung").Value = lvi.SubItems.Item(1).Text
                  .Fields("Internet").Value = lvi.Text
                  .Fields("ResId").Value = ResNewId
                  .Update()
                Next
              End With
            End If

            ' The source database is closed at the end of the sub, after the copy or after an error.


          Else
            ' After this Exit Sub, rs.Close and the success message are skipped, but both Finally
            ' blocks still close the databases.
            MessageBox.Show("Eine Ressource mit gleichen Daten: Art, Titel und Ort wurde in der Datenbank <" & optCopyDbFile & "> schon einmal erfasst", "Doppelte Kopie", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
          End If
        End With

      Case "Buch"
        ' Books count as duplicates by Titel and, only when it is filled, also Untertitel.
        rs = dbX.OpenRecordset("SELECT * FROM Bücher ORDER BY Titel, Untertitel")
        With rs
          If teBuchUnterTitel.Text = "" Then
            .FindFirst("Titel='" & Replace(teBuchTitel.Text, "'", "''") & "'")
          Else
            .FindFirst("Titel='" & Replace(teBuchTitel.Text, "'", "''") & "' AND Untertitel='" & Replace(teBuchUnterTitel.Text, "'", "''") & "'")
          End If

          If .NoMatch Then
            'Bücher
            rsTemp = dbDao.OpenRecordset("SELECT * FROM Bücher WHERE BuchId=" & vBuchGridId)
            .AddNew()
            For Each x As Dao.Field In rsTemp.Fields
              If x.Name <> "BuchId" Then .Fields(x.Name).Value = x.Value
            Next
            ' ResNewId now holds the new BuchId, and the link tables below store it in their
            ' BuchId column.
            ResNewId = .Fields("BuchId").Value
            .Fields("WriteDate").Value = Now()
            .Update()

            rsTemp.Close()

            'Referenzen auf Buch: Stichworte
            If Me.liBuchStw.Items.Count > 0 Then
              Dim StwId As Long = 0
              Dim rsRefStw As Dao.Recordset 'Referenzliste
              Dim rsStwNeu As Dao.Recordset 'Stichworte aus unserer Tabelle

              Dim z As Integer = 0

              rsTemp = dbDao.OpenRecordset("Stichworte", Dao.RecordsetTypeEnum.dbOpenTable) 'damit wir sehen, ob's Stichwort schon gibt
              rsRefStw = dbX.OpenRecordset("SELECT * FROM StwBuchVerw")
              rsStwNeu = dbX.OpenRecordset("Stichworte", Dao.RecordsetTypeEnum.dbOpenTable) 'damit wir bei leerer Tabelle eine ID bekommen

              While z < liBuchStw.Items.Count
                ' Items are read through .Text here, whereas the resource branch converts list
                ' items with CStr.
                Dim Stw As String = Me.liBuchStw.Items(z).Text

                With rsTemp
                  .Index = "Stichwort"
                  .Seek("=", Stw)
                  If Not .NoMatch Then
                    StwId = .Fields("StwId").Value
                  End If
                End With

                With rsStwNeu
                  .Index = "Stichwort"
                  .Seek("=", Stw)
                  If .NoMatch Then
                    .AddNew()
                    .Fields("Stichwort").Value = Stw
                    If rsTemp.Fields("Gruppe").Value = True Then
                      .Fields("Gruppe").Value = True
                    Else
                      .Fields("Gruppe").Value = False
                    End If
                    StwId = .Fields("StwId").Value
                    .Update()
                  Else
                    StwId = .Fields("StwId").Value
                  End If
                End With

                With rsRefStw 'sichern nach row referencing
                  .AddNew()
                  ' Same keyword matching as for resources, but the links go to StwBuchVerw.
                  .Fields("BuchId").Value = ResNewId
                  .Fields("StwId").Value = Val(StwId)
                  .Update()
                  .Requery()
                End With
                z = z + 1
              End While
              rsTemp.Close()
              rsRefStw.Close()
              rsStwNeu.Close()
            End If

            'Referenzen auf Buch: Bibelstellen
            If Me.liBuchBib.Items.Count > 0 Then
              Dim BibelId As Long = 0
              Dim rsRefBib As Dao.Recordset 'Referenzliste
              Dim rsBibNeu As Dao.Recordset 'Bibelstellen aus unserer Tabelle

              Dim z As Integer = 0

              rsTemp = dbDao.OpenRecordset("Bibelstellen", Dao.RecordsetTypeEnum.dbOpenTable) 'damit wir sehen, ob's die Bibelstelle schon gibt
              rsRefBib = dbX.OpenRecordset("SELECT * FROM BibBuchVerw")
              rsBibNeu = dbX.OpenRecordset("Bibelstellen", Dao.RecordsetTypeEnum.dbOpenTable) 'damit wir bei leerer Tabelle eine ID bekommen

              While z < liBuchBib.Items.Count
                Dim BibelStelle As String = Me.liBuchBib.Items(z).Text

                With rsTemp
                  .Index = "Bibelstelle"
                  .Seek("=", BibelStelle)
                  If Not .NoMatch Then
                    BibelId = .Fields("BibId").Value 'wenns den Eintrag bei uns schon gibt, sichern wir deren ID unserer Liste
                  End If
                End With

                With rsBibNeu
                  .Index = "Bibelstelle"
                  .Seek("=", BibelStelle)
                  If .NoMatch Then 'wenns den Eintrag noch nicht gibt, erstellen wir ihn auch noch
                    .AddNew()
                    .Fields("Bibelstelle").Value = BibelStelle
                    BibelId = .Fields("BibId").Value
                    .Update()
                  Else
                    BibelId = .Fields("BibId").Value
                  End If
                End With

                With rsRefBib 'und neben den Referenzfeldern
                  .AddNew()
                  ' Bible links for books go to BibBuchVerw, keyed by the new BuchId.
                  .Fields("BuchId").Value = ResNewId
                  .Fields("BibId").Value = Val(BibelId)
                  .Update()
                  .Requery()
                End With
                z = z + 1
              End While
              rsTemp.Close()
              rsRefBib.Close()
              rsBibNeu.Close()
            End If

          Else
            MessageBox.Show("Ein Buch mit gleichen Daten: Titel und Untertitel wurde in der Datenbank <" & optCopyDbFile & "> schon einmal erfasst", "Doppelte Kopie", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
          End If
        End With

      Case "Pers"
        rs = dbX.OpenRecordset("SELECT * FROM Personen ORDER BY AnzeigeName")
        With rs
          ' Any setting other than "AnzeigeName" checks the AnzeigeName2 column, always against
          ' the text of teAnzeigeName.
          If optImpAnzeigeName = "AnzeigeName" Then
            .FindFirst("AnzeigeName='" & Replace(teAnzeigeName.Text, "'", "''") & "'") 'damit prüfen wir, ob man den Eintrag schon kopiert hat
          Else
            .FindFirst("AnzeigeName2='" & Replace(teAnzeigeName.Text, "'", "''") & "'") 'damit prüfen wir, ob man den Eintrag schon kopiert hat
          End If

          If .NoMatch Then
            rsTemp = dbDao.OpenRecordset("SELECT * FROM Personen WHERE PersId=" & vPersGridId)
            .AddNew()

            ' The whole person row is copied except PersId, so the target's Personen table needs
            ' every source column.
            For Each x As Dao.Field In rsTemp.Fields
              If x.Name <> "PersId" Then
                .Fields(x.Name).Value = x.Value
              End If
            Next
            ResNewId = .Fields("PersId").Value
            .Fields("WriteDate").Value = Now()

            .Update()
            rsTemp.Close()

            ' Read from the registry on each copy (key impress2017, section System); with no
            ' stored value the default False applies and no group links are written.
            optPersGrTransfer = GetSetting("impress2017", "System", "optPersGrTransfer", False)
            If optPersGrTransfer Then
              If Me.liPersGruppe.Items.Count > 0 Then
                Dim PersGrId As String
                Dim StwId As Long = 0
                Dim z As Integer = 0

                rsTemp = dbDao.OpenRecordset("Stichworte", Dao.RecordsetTypeEnum.dbOpenTable) 'damit wir sehen, ob's Stichwort schon gibt
                Dim rsPersStwVerw As Dao.Recordset = dbX.OpenRecordset("SELECT * FROM PersStwVerw")
                Dim rsVerw As Dao.Recordset = dbX.OpenRecordset("Stichworte", Dao.RecordsetTypeEnum.dbOpenTable)

                With rsTemp
                  While z < liPersGruppe.Items.Count
                    ' Group names are stored as keyword texts, so they are matched in Stichworte
                    ' exactly like keywords.
                    PersGrId = CStr(liPersGruppe.Items(z))
                    .Index = "Stichwort"
                    .Seek("=", PersGrId)

                    If Not .NoMatch Then
                      StwId = .Fields("StwId").Value
                    End If

                    With rsVerw
                      .Index = "Stichwort"
                      .Seek("=", PersGrId)
                      If .NoMatch Then
                        .AddNew()
                        .Fields("Stichwort").Value = PersGrId
                        ' The ID is read before Gruppe is set; the order does not matter because
                        ' the ID already exists after AddNew.
                        StwId = .Fields("StwId").Value
                        If rsTemp.Fields("Gruppe").Value = True Then
                          .Fields("Gruppe").Value = True
                        Else
                          .Fields("Gruppe").Value = False
                        End If
                        .Update()
                      Else
                        StwId = .Fields("StwId").Value
                      End If
                    End With

                    With rsPersStwVerw
                      .AddNew()
                      ' Links go to PersStwVerw, joining the new PersId with the target's keyword
                      ' ID.
                      .Fields("PersId").Value = ResNewId
                      .Fields("StwId").Value = Val(StwId)
                      .Update()
                      .Requery()
                    End With

                    z = z + 1
                  End While
                End With
                rsTemp.Close()
                rsPersStwVerw.Close()
                rsVerw.Close()
              End If
              ' The source database is closed at the end of the sub, also when group transfer is off.
            End If
          Else
            ' Shown when a row with the same display name exists in the checked column; as with
            ' the other branches, the Finally blocks still run.
            MessageBox.Show("Eine Person mit gleichen Daten: Name, Vorname und Ort wurde in der Datenbank <" & optCopyDbFile & "> schon einmal erfasst", "Doppelte Kopie", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
          End If
        End With
    End Select

    ' Reached only after a copy without errors.
    rs.Close()
    Finally
      ' Runs on any exit from the branch code, including exceptions, which then propagate past the
      ' success message.
      dbDao.Close()
    End Try
    Finally
      ' Closed after the source database, matching the nesting of the two Try blocks.
      dbX.Close()
    End Try
    ' Appears only when the copy finished without an exception and without the duplicate exit.
    MessageBox.Show("Der Datensatz wurde in folgende Datei kopiert:" & zs & optCopyDbFile, "Erfolgreiche Kopie", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
  End Sub


End Class
