' Converts a database file the user picks into a new .accdb file beside it, using DAO through
' Access interop. Button1 picks and confirms the source, then reveals Button2. Button2 derives the
' target path and calls AdvancedCompactDatabase, which creates an empty target and passes each
' qualifying table to CopyTable. CopyTable either appends shared columns into an existing target
' table, or builds a new one with SELECT INTO and then CopyIndex and CreateIndex. The form fields
' vFileSource, vFileDest and Anzahl carry paths and progress between these steps, so Button1 must
' run before Button2.
Imports System.IO
Imports System.Runtime.InteropServices

Imports Microsoft.Office.Interop

Public Class foKonvert

    ''' <summary>
    ''' vFileSource is set by Button1 and read by Button2, which derives vFileDest from it.
    ''' </summary>
    Public vFileSource, vFileDest As String
    ''' <summary>
    ''' Progress value: reset to 0 for each conversion, raised by 5 per copied table and written to
    ''' the progress bar.
    ''' </summary>
    Public Anzahl As Integer

    Public Sub New()
        InitializeComponent()
        ' Button2's handler has no Handles clause, so it is wired here; without this line the
        ' convert button does nothing.
        AddHandler Button2.Click, AddressOf Button2_Click
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' OpenFileCmd returns the dialog's FileName, which is empty when nothing was chosen, so
        ' the length test ends the handler.
        vFileSource = OpenFileCmd("Datenbank-Datei (*.imp)|*.imp|Alle Dateien (*.*)|*.*")
        If Len(vFileSource) = 0 Then Exit Sub
        ' The default button is the second one (No), so pressing Enter declines; the convert
        ' button appears only after an explicit Yes.
        If MessageBox.Show("Die Datenbank " & vFileSource & " ist bereit zur Konvertierung und kann anschliessend nicht mehr in impress 2008 geöffnet werden. Wir raten Ihnen dringend, eine Sicherheitskopie zu erstellen, bevor Sie die Konvertierung durchführen!",
                            "Wollen Sie die Konvertierung starten?",
                            MessageBoxButtons.YesNo,
                            MessageBoxIcon.Question,
                            MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub

        Label3.Text = vFileSource
        Button2.Visible = True

    End Sub

    ''' <summary>
    ''' Converts the picked file into a new .accdb file of the same name in the same folder.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Same folder and base name with the extension swapped, e.g. C:\data\kunden.imp becomes
        ' C:\data\kunden.accdb.
        vFileDest = Path.ChangeExtension(vFileSource, ".accdb")
        ' An existing target is never overwritten; the user must move or delete it first.
        If File.Exists(vFileDest) Then
            MessageBox.Show("Die Datei " & vFileDest & " ist bereits vorhanden. Die Konvertierung wird nicht gestartet.", "Datenbank-Konvertierung", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Anzahl = 0
        ToolStripProgressBar1.Value = 0
        Label4.Visible = True
        ' The conversion runs on the UI thread, so DoEvents lets Label4 paint before the form
        ' blocks.
        Application.DoEvents()
        AdvancedCompactDatabase(vFileSource, vFileDest, "")
        Label4.Visible = False
        MessageBox.Show("Die konvertierte Datenbank wurde unter " & vFileDest & " gespeichert.", "Datenbank-Konvertierung", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        System.Windows.Forms.Application.Exit()

    End Sub

    Sub AdvancedCompactDatabase(oldDatabase As String, newDatabase As String, ByVal StatusMeldung As String)

        Dim dbEngine As New Microsoft.Office.Interop.Access.Dao.DBEngine
        Dim wSpace As Microsoft.Office.Interop.Access.Dao.Workspace
        Dim db1, db2 As Microsoft.Office.Interop.Access.Dao.Database
        Dim tableDef As Microsoft.Office.Interop.Access.Dao.TableDef

        ' Both databases are opened and created through the engine's default workspace.
        wSpace = dbEngine.Workspaces(0)

        db1 = wSpace.OpenDatabase(oldDatabase)
        Try

        ' The connect string sets the locale and code page of the new file, which starts empty and
        ' receives tables only through CopyTable.
        db2 = wSpace.CreateDatabase(newDatabase, ";LANGID=0x0409;CP=1252;COUNTRY=0")

        For Each tableDef In db1.TableDefs
            ' A table is copied only if none of the bits in this mask are set in its Attributes;
            ' the rest are skipped.
            If (tableDef.Attributes And &H80000002) = 0 Then
                ' this is our copy routine magic
                CopyTable(db1, tableDef.Name, db2, tableDef.Name, StatusMeldung)
            End If
        Next
        StatusMeldung = "Done!"

        Finally
            ' Closes both databases even when a copy throws; db2 is tested because CreateDatabase
            ' may have failed before assigning it.
            If db2 IsNot Nothing Then db2.Close()
            db1.Close()
        End Try
    End Sub

    Sub CopyTable(ByVal SourceDB As Microsoft.Office.Interop.Access.Dao.Database, ByVal Source As String, _
                  ByVal DestDb As Microsoft.Office.Interop.Access.Dao.Database, ByVal Dest As String, ByVal StatusMeldung As String)

        Dim fdx As Microsoft.Office.Interop.Access.Dao.Field
        Dim tbd, tbs As Microsoft.Office.Interop.Access.Dao.TableDef
        Dim FieldList As String = ""


        'We will assume that the master replicate has been broken in the conventional manner.

        tbs = SourceDB.TableDefs(Source)

        StatusMeldung = "Copy " & Source & " to " & Dest

        ' An existing target table keeps its schema and only receives rows; a missing one is
        ' created from the source.
        If TableExists(DestDb, Dest) Then
            'need to compile a list of field names as sql statement does not like
            'oledbclient type extensions with ! referencing.
            tbd = DestDb.TableDefs(Dest)
            ' Builds a comma list of column names found in both tables, e.g. ID, Name, [Post
            ' Code]; only names containing a space are bracketed.
            For Each fdx In tbd.Fields
                'if field name is not in the master table we have to not include it in the
                'update of this sub.
                If FieldExists(tbs, fdx.Name) And FieldExists(tbd, fdx.Name) Then
                    If FieldList > "" Then FieldList = FieldList & ", "
                    If InStr(fdx.Name, " ") > 0 Then
                        FieldList = FieldList & "[" & fdx.Name & "]"
                    Else
                        FieldList = FieldList & fdx.Name
                    End If
                End If
            Next fdx

            ' then append to child field list..
            DestDb.Execute("INSERT INTO [" & Dest & "] SELECT " & FieldList & " FROM [" & Source & "] IN '" & Replace(SourceDB.Name, "'", "''") & "'") '('IMPRESS-Datei aufgrund der Pfeile im Namen
            Anzahl = Anzahl + 5
            ToolStripProgressBar1.Value = Anzahl

        Else

            'new entity so should take every thing..
            DestDb.Execute("SELECT * INTO [" & Dest & "] FROM [" & Source & "] IN '" & Replace(SourceDB.Name, "'", "''") & "'")
            CopyIndex(SourceDB, Source, DestDb, Dest)
            Anzahl = Anzahl + 5
            ToolStripProgressBar1.Value = Anzahl

        End If
        ' Refreshes so that later lookups see the table just created by SQL.
        DestDb.TableDefs.Refresh()
    End Sub

    ''' <summary>
    ''' Returns -1 when found and 0 otherwise, so callers can test it like a Boolean; the name
    ''' comparison ignores case.
    ''' </summary>
    Function TableExists(ByVal Datenbank As Microsoft.Office.Interop.Access.Dao.Database, ByVal TbName As String) As Integer

        TableExists = 0
        ' Refreshes first so tables made by earlier SQL statements are in the collection.
        Datenbank.TableDefs.Refresh()
        Dim tbd As Microsoft.Office.Interop.Access.Dao.TableDef
        For Each tbd In Datenbank.TableDefs
            If UCase(tbd.Name) = UCase(TbName) Then
                TableExists = -1
                Exit Function
            End If
        Next

    End Function

    ''' <summary>
    ''' Case-insensitive field name lookup; a table with no fields gives False.
    ''' </summary>
    Function FieldExists(ByVal tb As Microsoft.Office.Interop.Access.Dao.TableDef, ByVal fname As String) As Boolean

        Dim fld As Microsoft.Office.Interop.Access.Dao.Field
        FieldExists = False
        For Each fld In tb.Fields
            If UCase(fld.Name) = UCase(fname) Then
                FieldExists = True
                Exit Function
            End If
        Next

    End Function

    ''' <summary>
    ''' Same case-insensitive lookup as FieldExists, but over indexes.
    ''' </summary>
    Function IndexExists(ByVal tb As Microsoft.Office.Interop.Access.Dao.TableDef, ByVal IndName As String) As Boolean

        Dim Ind As Microsoft.Office.Interop.Access.Dao.Index
        IndexExists = False
        For Each Ind In tb.Indexes
            If UCase(Ind.Name) = UCase(IndName) Then
                IndexExists = True
                Exit Function
            End If
        Next

    End Function

    Sub CopyIndex(ByVal SourceDB As Microsoft.Office.Interop.Access.Dao.Database, ByVal Source As String, ByVal DestDb As Microsoft.Office.Interop.Access.Dao.Database, ByVal Dest As String)

        SourceDB.TableDefs.Refresh()
        DestDb.TableDefs.Refresh()

        Dim Ind As Microsoft.Office.Interop.Access.Dao.Index

        For Each Ind In SourceDB.TableDefs(Source).Indexes
            ' Indexes whose names begin with "Reference" are skipped; every other one is rebuilt
            ' on the target with the same fields, uniqueness and primary flag.
            If Strings.Left(Ind.Name, 9) <> "Reference" Then

                ' The Boolean flags become -1 or 0 here and turn back into True or False when
                ' assigned in CreateIndex.
                CreateIndex(DestDb.TableDefs(Dest), Ind.Name, Ind.Fields, CType(Ind.Unique, Integer), CType(Ind.Primary, Integer))
            End If
        Next
    End Sub

    Sub CreateIndex(ByVal DBName As Microsoft.Office.Interop.Access.Dao.TableDef, ByVal IndexName As String, ByVal FieldName As Object, ByVal Uni As Integer, ByVal Prim As Integer)

        Dim ind As New Microsoft.Office.Interop.Access.Dao.Index
        Dim TI As Microsoft.Office.Interop.Access.Dao.Index
        ' Any index with the same name, ignoring case, is deleted first so that Append does not
        ' collide with it.
        For Each TI In DBName.Indexes
            ' Der Index wird anscheinend nicht gelöscht
            If UCase(TI.Name) = UCase(IndexName) Then DBName.Indexes.Delete(IndexName)
        Next
        ind.Name = IndexName
        ' The source index's Fields object is assigned as is, so the new index covers the same
        ' columns.
        ind.Fields = FieldName
        ind.Unique = Uni
        ind.Primary = Prim
        DBName.Indexes.Append(ind)
    End Sub

    Private Sub foKonvert_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Replaces sOld in Expression from position Start, up to Count times. The default of -1 never
    ''' equals the counter, so every occurrence is replaced. An empty sOld returns Expression
    ''' unchanged.
    ''' </summary>
    Function ReplaceStr(ByVal Expression As String, ByVal sOld As String, ByVal sNew As String, _
          Optional ByVal Start As Long = 1, _
          Optional ByVal Count As Long = -1, _
          Optional ByVal Compare As CompareMethod = CompareMethod.Binary) As String
        Dim j As Long, iCountMax As Long
        Dim lOldLen As Long, lNewLen As Long
        ReplaceStr = Expression
        lOldLen = Len(sOld)
        If lOldLen Then
            iCountMax = Count
            lNewLen = Len(sNew)
            ' Positions below 1 are raised to 1, since InStr needs a start of at least 1.
            If Start < 1 Then Start = 1
            Do Until j = iCountMax
                Start = InStr(Start, ReplaceStr, sOld, Compare)
                If Start Then
                    ReplaceStr = Strings.Left(ReplaceStr, Start - 1) & sNew & Mid$(ReplaceStr, Start + lOldLen)
                    j = j + 1
                    ' Skipping past the inserted text keeps it from matching again: replacing "a"
                    ' with "aa" in "aXa" gives "aaXa", resumes at 3 and ends as "aaXaa".
                    Start = Start + lNewLen
                Else
                    Exit Do
                End If
            Loop
        End If
    End Function
End Class

Module Module1

    ''' <summary>
    ''' Carriage return character (code 13), shared across the module.
    ''' </summary>
    Public zs = Convert.ToChar(13)

    Public Function OpenFileCmd(ByVal vFilter As String)
        Dim myStream As Stream = Nothing
        Dim openFileDialog1 As New OpenFileDialog()

        ' Browsing starts at the drive root; RestoreDirectory puts the process's current directory
        ' back after the dialog closes.
        openFileDialog1.InitialDirectory = "c:\"
        openFileDialog1.Filter = vFilter
        openFileDialog1.FilterIndex = 1
        openFileDialog1.RestoreDirectory = True
        openFileDialog1.ShowDialog()

        ' Only the chosen name is returned; after a cancel it is empty, which Button1 treats as no
        ' selection.
        Return openFileDialog1.FileName
    End Function

End Module
