' Stand-in for DAO, the Access database engine's object library
' (Microsoft.Office.Interop.Access.Dao): DBEngine, Workspace, Database, TableDef, Field, Index and
' Recordset over SQLite files (see AccessSqlite.vb), with the members that the programs call.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite
Imports JetSqlite

Namespace Global.Microsoft.Office.Interop.Access.Dao

    Public Enum DataTypeEnum
        dbBoolean = 1
        dbByte = 2
        dbInteger = 3
        dbLong = 4
        dbCurrency = 5
        dbSingle = 6
        dbDouble = 7
        dbDate = 8
        dbBinary = 9
        dbText = 10
        dbLongBinary = 11
        dbMemo = 12
        dbGUID = 15
        dbBigInt = 16
        dbVarBinary = 17
        dbChar = 18
        dbNumeric = 19
        dbDecimal = 20
        dbFloat = 21
        dbTime = 22
        dbTimeStamp = 23
    End Enum

    Public Enum RecordsetTypeEnum
        dbOpenTable = 1
        dbOpenDynaset = 2
        dbOpenSnapshot = 4
        dbOpenForwardOnly = 8
        dbOpenDynamic = 16
    End Enum

    Public Enum FieldAttributeEnum
        dbFixedField = 1
        dbVariableField = 2
        dbAutoIncrField = 16
        dbUpdatableField = 32
        dbSystemField = 8192
        dbHyperlinkField = 32768
        dbDescending = 1
    End Enum

    Public Class DBEngine
        Private ws As Workspaces

        Public ReadOnly Property Workspaces As Workspaces
            Get
                If ws Is Nothing Then ws = New Workspaces(Me)
                Return ws
            End Get
        End Property

        ''' <summary>
        ''' Options, ReadOnly and Connect are ignored, so a database opened read-only can still be
        ''' written, unlike in DAO.
        ''' </summary>
        Public Function OpenDatabase(Name As String, Optional Options As Object = Nothing, Optional [ReadOnly] As Object = Nothing, Optional Connect As Object = Nothing) As Database
            Return New Database(Name, Jet.Connect(Name))
        End Function

        Public Function CreateDatabase(Name As String, Optional Locale As Object = Nothing, Optional Options As Object = Nothing) As Database
            If IO.File.Exists(Jet.FilePath(Name)) Then Throw New Exception("Datenbank ist bereits vorhanden.")
            Return New Database(Name, Jet.Connect(Name, False))
        End Function

        ''' <summary>Copies a closed database into a new, compact file; the target must not exist.</summary>
        Public Sub CompactDatabase(SrcName As String, DstName As String, Optional DstLocale As Object = Nothing, Optional Options As Object = Nothing, Optional SrcLocale As Object = Nothing)
            If IO.File.Exists(Jet.FilePath(DstName)) Then Throw New Exception("Datenbank ist bereits vorhanden.")
            Using c As SqliteConnection = Jet.Connect(SrcName)
                ' DstLocale, Options and SrcLocale are ignored, so the compacted copy is never
                ' encrypted or converted as DAO's options would make it.
                Jet.NonQuery(c, "VACUUM INTO ?", Jet.FilePath(DstName))
            End Using
        End Sub
    End Class

    Public Class Workspaces
        Implements IEnumerable
        Private ReadOnly items As New List(Of Workspace)

        Friend Sub New(engine As DBEngine)
            items.Add(New Workspace(engine))
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As Workspace
            Get
                Return items(CInt(Index))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.GetEnumerator()
        End Function
    End Class

    Public Class Workspace
        Private ReadOnly engine As DBEngine

        Friend Sub New(e As DBEngine)
            engine = e
        End Sub

        Public Function OpenDatabase(Name As String, Optional Options As Object = Nothing, Optional [ReadOnly] As Object = Nothing, Optional Connect As Object = Nothing) As Database
            Return engine.OpenDatabase(Name, Options, [ReadOnly], Connect)
        End Function

        Public Function CreateDatabase(Name As String, Optional Locale As Object = Nothing, Optional Options As Object = Nothing) As Database
            Return engine.CreateDatabase(Name, Locale, Options)
        End Function

        ''' <summary>
        ''' Empty here. In DAO, closing a Workspace closes every Database still open in it.
        ''' </summary>
        Public Sub Close()
        End Sub
    End Class

    Public Class Database
        Friend Conn As SqliteConnection
        Private ReadOnly path As String
        Private tdfs As TableDefs

        Friend Sub New(name As String, c As SqliteConnection)
            path = name
            Conn = c
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return path
            End Get
        End Property

        Public ReadOnly Property TableDefs As TableDefs
            Get
                If tdfs Is Nothing Then tdfs = New TableDefs(Me)
                Return tdfs
            End Get
        End Property

        Public Property RecordsAffected As Integer

        ''' <summary>
        ''' Only the name is kept. Attributes, SourceTableName and Connect, which make a linked
        ''' table in DAO, are ignored, so the table is always created in this file.
        ''' </summary>
        Public Function CreateTableDef(Optional Name As Object = Nothing, Optional Attributes As Object = Nothing, Optional SourceTableName As Object = Nothing, Optional Connect As Object = Nothing) As TableDef
            Return New TableDef(CStr(If(Name, "")))
        End Function

        ''' <summary>Runs an action query; "FROM [t] IN 'file'" reads from another database file.</summary>
        Public Sub Execute(Query As String, Optional Options As Object = Nothing)
            Dim sql As String = Query
            Dim attached As Boolean = False
            Dim m As Match = Regex.Match(sql, "(\[[^\]]+\]|[\wäöüÄÖÜ]+)\s+IN\s+'((?:[^']|'')*)'", RegexOptions.IgnoreCase)
            If m.Success Then
                Jet.NonQuery(Conn, "ATTACH DATABASE ? AS src", Jet.FilePath(m.Groups(2).Value.Replace("''", "'")))
                attached = True
                sql = sql.Substring(0, m.Index) & "src." & m.Groups(1).Value & sql.Substring(m.Index + m.Length)
            End If
            Try
                Dim into As Match = Regex.Match(sql, "^\s*SELECT\s+(.+?)\s+INTO\s+(\[[^\]]+\]|[\wäöüÄÖÜ]+)\s+FROM\s+(.+)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                If into.Success Then
                    SelectInto(into.Groups(2).Value.Trim("["c, "]"c), into.Groups(1).Value, into.Groups(3).Value)
                Else
                    RecordsAffected = Jet.NonQuery(Conn, Jet.Translate(sql))
                End If
            Finally
                If attached Then Jet.NonQuery(Conn, "DETACH DATABASE src")
            End Try
            TableDefs.Refresh()
        End Sub

        ''' <summary>A make-table query: a plain copy keeps the source table's columns and types.</summary>
        Private Sub SelectInto(target As String, columns As String, source As String)
            Dim plain As Match = Regex.Match(source.Trim(), "^(?:(src)\.)?(\[[^\]]+\]|[\wäöüÄÖÜ]+)$", RegexOptions.IgnoreCase)
            If columns.Trim() = "*" AndAlso plain.Success Then
                Dim schema As String = If(plain.Groups(1).Success, "src", "main")
                Dim table As String = plain.Groups(2).Value.Trim("["c, "]"c)
                Dim create As String = CStr(Jet.Scalar(Conn, "SELECT sql FROM " & schema & ".sqlite_master WHERE type='table' AND name=? COLLATE NOCASE", table))
                Dim body As String = create.Substring(create.IndexOf("("c))
                Jet.NonQuery(Conn, "CREATE TABLE " & Jet.Quote(target) & " " & body)
                RecordsAffected = Jet.NonQuery(Conn, "INSERT INTO " & Jet.Quote(target) & " SELECT * FROM " & schema & "." & Jet.Quote(table))
            Else
                RecordsAffected = Jet.NonQuery(Conn, "CREATE TABLE " & Jet.Quote(target) & " AS SELECT " & Jet.Translate(columns) & " FROM " & Jet.Translate(source))
            End If
        End Sub

        Public Function OpenRecordset(Name As String, Optional Type As Object = Nothing, Optional Options As Object = Nothing, Optional LockEdit As Object = Nothing) As Recordset
            Return New Recordset(Me, Name, If(Type Is Nothing OrElse TypeOf Type Is Global.System.Reflection.Missing, 0, CInt(Type)))
        End Function

        Public Sub Close()
            If Conn IsNot Nothing Then
                Conn.Close()
                Conn.Dispose()
                Conn = Nothing
            End If
        End Sub

        Friend Function TableExists(table As String) As Boolean
            Return CLng(Jet.Scalar(Conn, "SELECT count(*) FROM sqlite_master WHERE type='table' AND name=? COLLATE NOCASE", table)) > 0
        End Function
    End Class

    ''' <summary>A DAO collection: its items by position or by name, in any case.</summary>
    Public MustInherit Class NamedCollection(Of T)
        Implements IEnumerable
        Friend Items As New List(Of T)

        Friend MustOverride Function ItemName(x As T) As String

        Default Public ReadOnly Property Item(Index As Object) As T
            Get
                If TypeOf Index Is String Then
                    For Each x As T In Items
                        If String.Equals(ItemName(x), CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return x
                    Next
                    ' Like every error in this stub, this is a plain Exception carrying only a
                    ' message. DAO raises a COMException through interop whose error code
                    ' identifies the error, so code that tests for a DAO error number finds none
                    ' here.
                    Throw New Exception("Element in dieser Auflistung nicht gefunden.")
                End If
                Return Items(CInt(Index))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.ToList().GetEnumerator()
        End Function
    End Class

    Public Class TableDefs
        Inherits NamedCollection(Of TableDef)
        Private ReadOnly db As Database

        Friend Sub New(d As Database)
            db = d
            Refresh()
        End Sub

        Public Sub Refresh()
            Dim names As New List(Of String)
            Using cmd As New SqliteCommand("SELECT name FROM sqlite_master WHERE type='table' AND name NOT LIKE 'sqlite_%' ORDER BY rowid", db.Conn)
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        names.Add(r.GetString(0))
                    End While
                End Using
            End Using
            Dim old As List(Of TableDef) = Items
            Items = New List(Of TableDef)
            For Each n As String In names
                Dim t As TableDef = If(old.FirstOrDefault(Function(x) String.Equals(x.Name, n, StringComparison.OrdinalIgnoreCase)), New TableDef(n))
                t.Attach(db)
                Items.Add(t)
            Next
        End Sub

        Friend Overrides Function ItemName(x As TableDef) As String
            Return x.Name
        End Function

        Public Sub Append([Object] As TableDef)
            If db.TableExists([Object].Name) Then Throw New Exception("Tabelle '" & [Object].Name & "' ist bereits vorhanden.")
            [Object].Create(db)
            Refresh()
        End Sub

        Public Sub Delete(Name As String)
            Jet.NonQuery(db.Conn, "DROP TABLE " & Jet.Quote(Item(Name).Name))
            Refresh()
        End Sub

    End Class

    Public Class TableDef
        Private tableName As String
        Friend Db As Database
        Private ReadOnly newFields As New Fields()
        Private ReadOnly newIndexes As New Indexes()

        Friend Sub New(name As String)
            tableName = name
            newFields.Owner = Me
            newIndexes.Owner = Me
        End Sub

        Friend Sub Attach(d As Database)
            Db = d
            newFields.Items.Clear()
            newIndexes.Items.Clear()
        End Sub

        Public Property Name As String
            Get
                Return tableName
            End Get
            Set(value As String)
                If Db IsNot Nothing Then Jet.NonQuery(Db.Conn, "ALTER TABLE " & Jet.Quote(tableName) & " RENAME TO " & Jet.Quote(value))
                tableName = value
            End Set
        End Property

        Public Property Attributes As Integer

        Public ReadOnly Property Fields As Fields
            Get
                If Db Is Nothing Then Return newFields
                Dim f As New Fields() With {.Owner = Me}
                Using cmd As New SqliteCommand("PRAGMA table_info(" & Jet.Quote(tableName) & ")", Db.Conn)
                    Using r As SqliteDataReader = cmd.ExecuteReader()
                        While r.Read()
                            f.Items.Add(Field.FromDeclared(CStr(r("name")), CStr(If(IsDBNull(r("type")), "", r("type"))), CLng(r("pk")) > 0 AndAlso IsAutoIncrement(), Me))
                        End While
                    End Using
                End Using
                Return f
            End Get
        End Property

        Public ReadOnly Property Indexes As Indexes
            Get
                If Db Is Nothing Then Return newIndexes
                Dim x As New Indexes() With {.Owner = Me}
                Dim pk As List(Of String) = PrimaryColumns()
                Using cmd As New SqliteCommand("SELECT name FROM sqlite_master WHERE type='index' AND tbl_name=? COLLATE NOCASE AND sql IS NOT NULL ORDER BY rowid", Db.Conn)
                    cmd.Parameters.Add(New SqliteParameter With {.Value = tableName})
                    Dim names As New List(Of String)
                    Using r As SqliteDataReader = cmd.ExecuteReader()
                        While r.Read()
                            names.Add(r.GetString(0))
                        End While
                    End Using
                    For Each n As String In names
                        Dim ind As New Index() With {.StoredName = n, .Name = Index.ShortName(n, tableName)}
                        Using c2 As New SqliteCommand("PRAGMA index_info(" & Jet.Quote(n) & ")", Db.Conn)
                            Using r As SqliteDataReader = c2.ExecuteReader()
                                While r.Read()
                                    ind.Fields.Items.Add(New Field() With {.Name = CStr(r("name"))})
                                End While
                            End Using
                        End Using
                        ind.Unique = CStr(Jet.Scalar(Db.Conn, "SELECT sql FROM sqlite_master WHERE name=?", n)).ToUpperInvariant().StartsWith("CREATE UNIQUE")
                        ind.Primary = ind.Unique AndAlso pk.Count > 0 AndAlso pk.Count = ind.Fields.Count AndAlso
                            pk.All(Function(c) ind.Fields.Items.Any(Function(fl) String.Equals(fl.Name, c, StringComparison.OrdinalIgnoreCase)))
                        If ind.Primary Then ind.Required = True
                        ind.Owner = Me
                        x.Items.Add(ind)
                    Next
                End Using
                Return x
            End Get
        End Property

        Friend Function PrimaryColumns() As List(Of String)
            Return Jet.PrimaryColumns(Db.Conn, tableName)
        End Function

        Private Function IsAutoIncrement() As Boolean
            Dim create As Object = Jet.Scalar(Db.Conn, "SELECT sql FROM sqlite_master WHERE type='table' AND name=? COLLATE NOCASE", tableName)
            Return create IsNot Nothing AndAlso CStr(create).ToUpperInvariant().Contains("AUTOINCREMENT")
        End Function

        Public Function CreateField(Optional Name As Object = Nothing, Optional Type As Object = Nothing, Optional Size As Object = Nothing) As Field
            Dim f As New Field() With {.Name = CStr(If(Name, ""))}
            If Type IsNot Nothing Then f.Type = CShort(Type)
            If Size IsNot Nothing Then f.Size = CInt(Size) Else If f.Type = DataTypeEnum.dbText Then f.Size = 255
            Return f
        End Function

        Public Function CreateIndex(Optional Name As Object = Nothing) As Index
            Return New Index() With {.Name = CStr(If(Name, ""))}
        End Function

        ''' <summary>CREATE TABLE from the fields and indexes appended before TableDefs.Append.</summary>
        Friend Sub Create(d As Database)
            Dim primary As Index = newIndexes.Items.FirstOrDefault(Function(i) i.Primary)
            Dim cols As New List(Of String)
            For Each f As Field In newFields.Items
                ' A one-field primary index makes its column INTEGER PRIMARY KEY whatever the
                ' field's Type. On a text field SQLite then rejects non-integer values, and the
                ' field reads back as dbLong, while DAO keeps the text type.
                Dim isPk As Boolean = f.IsAutoIncrement OrElse (primary IsNot Nothing AndAlso primary.Fields.Count = 1 AndAlso String.Equals(primary.Fields(0).Name, f.Name, StringComparison.OrdinalIgnoreCase))
                If isPk AndAlso Not cols.Any(Function(c) c.Contains("PRIMARY KEY")) Then
                    cols.Add(Jet.Quote(f.Name) & " INTEGER PRIMARY KEY" & If(f.IsAutoIncrement, " AUTOINCREMENT", ""))
                Else
                    cols.Add(f.ColumnDefinition())
                End If
            Next
            Jet.NonQuery(d.Conn, "CREATE TABLE " & Jet.Quote(tableName) & " (" & String.Join(", ", cols) & ")")
            Dim pending As List(Of Index) = newIndexes.Items.ToList()
            Db = d
            For Each ind As Index In pending
                ind.Create(Me)
            Next
        End Sub
    End Class

    Public Class Field
        Private fieldName As String
        Friend Owner As TableDef
        Friend Recordset As Recordset
        Friend Ordinal As Integer = -1
        Friend Declared As String

        Public Property Type As Short = DataTypeEnum.dbText
        Public Property Size As Integer
        Public Property Attributes As Integer
        ''' <summary>
        ''' Required, AllowZeroLength and DefaultValue never reach the table, because
        ''' ColumnDefinition does not read them, so the NOT NULL, empty-text and default rules DAO
        ''' would set up are missing. Type and Size also stay assignable after the field exists,
        ''' while DAO makes them read-only once the field is appended.
        ''' </summary>
        Public Property AllowZeroLength As Boolean
        Public Property Required As Boolean
        Public Property DefaultValue As Object

        Public Property Name As String
            Get
                Return fieldName
            End Get
            Set(value As String)
                If Owner IsNot Nothing AndAlso Owner.Db IsNot Nothing AndAlso fieldName IsNot Nothing AndAlso value <> fieldName Then
                    Jet.NonQuery(Owner.Db.Conn, "ALTER TABLE " & Jet.Quote(Owner.Name) & " RENAME COLUMN " & Jet.Quote(fieldName) & " TO " & Jet.Quote(value))
                End If
                fieldName = value
            End Set
        End Property

        Public Property Value As Object
            Get
                If Recordset Is Nothing Then Return Nothing
                Return Recordset.GetValue(Ordinal)
            End Get
            Set(v As Object)
                Recordset.SetValue(Ordinal, v)
            End Set
        End Property

        Friend ReadOnly Property IsAutoIncrement As Boolean
            Get
                Return (Attributes And FieldAttributeEnum.dbAutoIncrField) <> 0
            End Get
        End Property

        ''' <summary>
        ''' Several DAO types share one declared type, so FromDeclared reads them back as another.
        ''' dbSingle, dbFloat, dbNumeric and dbDecimal return as dbDouble; dbTime and dbTimeStamp as
        ''' dbDate; dbBigInt as dbLong; dbChar as dbText; dbBinary, dbVarBinary and dbGUID as
        ''' dbLongBinary. SQLite does not enforce the VARCHAR length, so text longer than Size is
        ''' stored, where Jet rejects it.
        ''' </summary>
        Friend Function ColumnDefinition() As String
            Dim t As String
            Select Case CType(Type, DataTypeEnum)
                Case DataTypeEnum.dbBoolean : Return Jet.Quote(fieldName) & " BOOLEAN NOT NULL DEFAULT 0"
                Case DataTypeEnum.dbByte : t = "TINYINT"
                Case DataTypeEnum.dbInteger : t = "SMALLINT"
                Case DataTypeEnum.dbLong, DataTypeEnum.dbBigInt : t = "INTEGER"
                Case DataTypeEnum.dbCurrency : t = "CURRENCY"
                Case DataTypeEnum.dbSingle, DataTypeEnum.dbDouble, DataTypeEnum.dbFloat, DataTypeEnum.dbNumeric, DataTypeEnum.dbDecimal : t = "DOUBLE"
                Case DataTypeEnum.dbDate, DataTypeEnum.dbTime, DataTypeEnum.dbTimeStamp : t = "DATETIME"
                Case DataTypeEnum.dbMemo : t = "LONGTEXT COLLATE NOCASE"
                Case DataTypeEnum.dbBinary, DataTypeEnum.dbLongBinary, DataTypeEnum.dbVarBinary, DataTypeEnum.dbGUID : t = "BLOB"
                Case Else : t = "VARCHAR(" & If(Size > 0, Size, 255) & ") COLLATE NOCASE"
            End Select
            Return Jet.Quote(fieldName) & " " & t
        End Function

        Friend Shared Function FromDeclared(name As String, declared As String, autoIncrement As Boolean, owner As TableDef) As Field
            Dim f As New Field() With {.fieldName = name, .Owner = owner, .Declared = declared}
            Dim d As String = UCase(declared)
            Dim size As Match = Regex.Match(d, "\((\d+)\)")
            If size.Success Then f.Size = CInt(size.Groups(1).Value)
            If d.StartsWith("BOOL") OrElse d = "BIT" OrElse d = "YESNO" Then
                f.Type = DataTypeEnum.dbBoolean
            ElseIf d = "TINYINT" Then
                f.Type = DataTypeEnum.dbByte
            ElseIf d = "SMALLINT" Then
                f.Type = DataTypeEnum.dbInteger
            ElseIf d.StartsWith("INT") OrElse d = "LONG" OrElse d = "COUNTER" Then
                f.Type = DataTypeEnum.dbLong
            ElseIf d = "CURRENCY" Then
                f.Type = DataTypeEnum.dbCurrency
            ElseIf d.StartsWith("DOUBLE") OrElse d = "REAL" OrElse d = "FLOAT" Then
                f.Type = DataTypeEnum.dbDouble
            ElseIf d.StartsWith("DATE") OrElse d.StartsWith("TIME") Then
                f.Type = DataTypeEnum.dbDate
            ElseIf d.StartsWith("LONGTEXT") OrElse d.StartsWith("MEMO") OrElse d.StartsWith("TEXT") Then
                f.Type = DataTypeEnum.dbMemo
            ElseIf d.StartsWith("BLOB") Then
                f.Type = DataTypeEnum.dbLongBinary
            Else
                f.Type = DataTypeEnum.dbText
                If f.Size = 0 Then f.Size = 255
            End If
            If autoIncrement Then f.Attributes = FieldAttributeEnum.dbAutoIncrField
            f.AllowZeroLength = True
            Return f
        End Function
    End Class

    Public Class Fields
        Inherits NamedCollection(Of Field)
        Friend Owner As Object

        Friend Overrides Function ItemName(x As Field) As String
            Return x.Name
        End Function

        ''' <summary>On a table that exists, the field is added to it at once.</summary>
        Public Sub Append([Object] As Object)
            Dim f As Field = CType([Object], Field)
            Dim tdf As TableDef = TryCast(Owner, TableDef)
            If Items.Any(Function(x) String.Equals(x.Name, f.Name, StringComparison.OrdinalIgnoreCase)) Then Throw New Exception("Feld kann nur einmal definiert werden.")
            If tdf IsNot Nothing AndAlso tdf.Db IsNot Nothing Then
                If tdf.Fields.Items.Any(Function(x) String.Equals(x.Name, f.Name, StringComparison.OrdinalIgnoreCase)) Then Throw New Exception("Feld kann nur einmal definiert werden.")
                Jet.NonQuery(tdf.Db.Conn, "ALTER TABLE " & Jet.Quote(tdf.Name) & " ADD COLUMN " & f.ColumnDefinition())
                f.Owner = tdf
                Return
            End If
            f.Owner = tdf
            Items.Add(f)
        End Sub

        Public Sub Delete(Name As String)
            Dim tdf As TableDef = TryCast(Owner, TableDef)
            If tdf IsNot Nothing AndAlso tdf.Db IsNot Nothing Then
                Jet.NonQuery(tdf.Db.Conn, "ALTER TABLE " & Jet.Quote(tdf.Name) & " DROP COLUMN " & Jet.Quote(tdf.Fields(Name).Name))
            Else
                Items.Remove(Item(Name))
            End If
        End Sub

        Public Sub Refresh()
        End Sub
    End Class

    Public Class Index
        Friend Owner As TableDef
        Friend StoredName As String
        Private fieldList As New Fields()

        Public Property Name As String
        Public Property Unique As Boolean
        Public Property Primary As Boolean
        Public Property Required As Boolean
        Public Property IgnoreNulls As Boolean
        Public Property Clustered As Boolean
        Public Property Foreign As Boolean

        Public Property Fields As Fields
            Get
                Return fieldList
            End Get
            Set(value As Fields)
                fieldList = New Fields()
                For Each f As Field In value
                    fieldList.Items.Add(New Field() With {.Name = f.Name})
                Next
            End Set
        End Property

        ''' <summary>Index names are kept per table, as "table.index" in the SQLite file.</summary>
        Friend Shared Function ShortName(stored As String, table As String) As String
            If stored.StartsWith(table & ".", StringComparison.OrdinalIgnoreCase) Then Return stored.Substring(table.Length + 1)
            Return stored
        End Function

        Friend Sub Create(tdf As TableDef)
            Owner = tdf
            StoredName = tdf.Name & "." & Name
            Dim cols As String = String.Join(", ", fieldList.Items.Select(Function(f) Jet.Quote(f.Name)))
            ' Here Primary only makes the index UNIQUE; TableDef.Create additionally turns a
            ' one-field primary index into INTEGER PRIMARY KEY. IgnoreNulls, Required, Clustered
            ' and the descending attribute of index fields are not used. A SQLite unique index
            ' also admits any number of Nulls, while a DAO primary index admits none.
            Jet.NonQuery(tdf.Db.Conn, "CREATE " & If(Unique OrElse Primary, "UNIQUE ", "") & "INDEX " & Jet.Quote(StoredName) & " ON " & Jet.Quote(tdf.Name) & " (" & cols & ")")
        End Sub
    End Class

    Public Class Indexes
        Inherits NamedCollection(Of Index)
        Friend Owner As TableDef

        Friend Overrides Function ItemName(x As Index) As String
            Return x.Name
        End Function

        Public Sub Append([Object] As Object)
            Dim ind As Index = CType([Object], Index)
            If Owner IsNot Nothing AndAlso Owner.Db IsNot Nothing Then
                If Owner.Indexes.Items.Any(Function(i) String.Equals(i.Name, ind.Name, StringComparison.OrdinalIgnoreCase)) Then Throw New Exception("Index ist bereits vorhanden.")
                ind.Create(Owner)
            Else
                Items.Add(ind)
            End If
        End Sub

        Public Sub Delete(Name As String)
            If Owner IsNot Nothing AndAlso Owner.Db IsNot Nothing Then
                Jet.NonQuery(Owner.Db.Conn, "DROP INDEX " & Jet.Quote(Owner.Indexes(Name).StoredName))
            Else
                Items.Remove(Item(Name))
            End If
        End Sub

        Public Sub Refresh()
        End Sub
    End Class

    ''' <summary>
    ''' A recordset holds its rows in memory. Single-table recordsets are updatable: each row keeps
    ''' its rowid, and Edit/AddNew/Update/Delete write through to the table at once.
    ''' </summary>
    Public Class Recordset
        Private ReadOnly db As Database
        Private ReadOnly source As String
        Private ReadOnly kind As Integer
        Private table As String = ""
        Private rows As New List(Of Object())
        Private columnNames As New List(Of String)
        Private declared As New List(Of String)
        Private rowidColumn As Integer = -1
        Private autoColumn As Integer = -1
        Private pos As Integer
        Private editRow As Object()
        Private mode As Integer   ' 0 none, 1 edit, 2 add
        Private changed As New HashSet(Of Integer)
        Private indexName As String
        Private fieldList As Fields

        Public Property NoMatch As Boolean
        ''' <summary>
        ''' Only stored: nothing in this stub applies it. DAO uses a recordset's Filter for the
        ''' recordsets opened from it with OpenRecordset.
        ''' </summary>
        Public Property Filter As String

        Friend Sub New(d As Database, name As String, type As Integer)
            db = d
            source = name
            kind = type
            Load()
        End Sub

        Private Sub Load()
            Dim sql As String
            ' TRANSFORM and PARAMETERS queries are passed on without translation. SQLite has no
            ' such statements, so they fail here.
            If Regex.IsMatch(source.Trim(), "^(SELECT|TRANSFORM|PARAMETERS)\s", RegexOptions.IgnoreCase) Then
                table = Jet.BaseTable(source)
                sql = Jet.Translate(source)
                If table <> "" AndAlso Not Regex.IsMatch(sql, "^\s*SELECT\s+DISTINCT", RegexOptions.IgnoreCase) AndAlso db.TableExists(table) Then
                    sql = Regex.Replace(sql, "^\s*SELECT\s", "SELECT " & Jet.Quote(table) & ".rowid AS __rowid, ", RegexOptions.IgnoreCase)
                Else
                    table = ""
                End If
            Else
                table = source.Trim("["c, "]"c)
                If Not db.TableExists(table) Then Throw New Exception("Das Microsoft Access-Datenbankmodul kann die Eingabetabelle oder Abfrage '" & table & "' nicht finden.")
                sql = "SELECT rowid AS __rowid, * FROM " & Jet.Quote(table) & " ORDER BY rowid"
            End If
            Dim types As Dictionary(Of String, String) = If(table <> "", Jet.ColumnTypes(db.Conn, table), Nothing)
            Dim dt As DataTable
            Using cmd As New SqliteCommand(sql, db.Conn)
                dt = Jet.Fill(cmd, types)
            End Using
            columnNames = New List(Of String)
            declared = New List(Of String)
            rowidColumn = -1
            autoColumn = -1
            For Each c As DataColumn In dt.Columns
                If c.Caption = "__rowid" Then rowidColumn = c.Ordinal
                columnNames.Add(c.Caption)
                declared.Add(CStr(c.ExtendedProperties("DeclaredType")))
            Next
            If table <> "" Then
                Dim pk As List(Of String) = Jet.PrimaryColumns(db.Conn, table)
                If pk.Count = 1 Then autoColumn = columnNames.FindIndex(Function(n) n <> "__rowid" AndAlso String.Equals(n, pk(0), StringComparison.OrdinalIgnoreCase))
            End If
            rows = dt.Rows.Cast(Of DataRow)().Select(Function(r) r.ItemArray).ToList()
            fieldList = New Fields()
            For i As Integer = 0 To columnNames.Count - 1
                If i = rowidColumn Then Continue For
                Dim f As Field = Field.FromDeclared(columnNames(i), declared(i), i = autoColumn, Nothing)
                f.Recordset = Me
                f.Ordinal = i
                fieldList.Items.Add(f)
            Next
            pos = 0
            If indexName IsNot Nothing Then SortByIndex()
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return If(table <> "", table, source)
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                Return fieldList
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return rows.Count = 0 OrElse pos >= rows.Count
            End Get
        End Property

        Public ReadOnly Property BOF As Boolean
            Get
                Return rows.Count = 0 OrElse pos < 0
            End Get
        End Property

        ''' <summary>
        ''' Always the number of rows read. For dynasets and snapshots, DAO counts only the rows
        ''' visited so far until MoveLast has been called.
        ''' </summary>
        Public ReadOnly Property RecordCount As Integer
            Get
                Return rows.Count
            End Get
        End Property

        Public ReadOnly Property Updatable As Boolean
            Get
                Return table <> "" AndAlso kind <> RecordsetTypeEnum.dbOpenSnapshot AndAlso kind <> RecordsetTypeEnum.dbOpenForwardOnly
            End Get
        End Property

        Public ReadOnly Property EditMode As Integer
            Get
                Return mode
            End Get
        End Property

        Public Property Index As String
            Get
                Return indexName
            End Get
            Set(value As String)
                indexName = value
                SortByIndex()
                pos = 0
            End Set
        End Property

        Private Function IndexColumns() As List(Of Integer)
            Dim tdf As New TableDef(table) With {.Db = db}
            Dim ind As Index = tdf.Indexes(indexName)
            Return ind.Fields.Items.Select(Function(f) columnNames.FindIndex(Function(n) String.Equals(n, f.Name, StringComparison.OrdinalIgnoreCase))).ToList()
        End Function

        Private Sub SortByIndex()
            Dim cols As List(Of Integer) = IndexColumns()
            rows.Sort(Function(a, b)
                          For Each c As Integer In cols
                              Dim r As Integer = CompareValues(a(c), b(c))
                              If r <> 0 Then Return r
                          Next
                          Return 0
                      End Function)
        End Sub

        Private Shared Function CompareValues(a As Object, b As Object) As Integer
            Dim an As Boolean = a Is Nothing OrElse IsDBNull(a)
            Dim bn As Boolean = b Is Nothing OrElse IsDBNull(b)
            If an OrElse bn Then Return If(an, 0, 1) - If(bn, 0, 1)
            If TypeOf a Is String OrElse TypeOf b Is String Then
                If IsNumeric(a) AndAlso IsNumeric(b) AndAlso Not (TypeOf a Is String AndAlso TypeOf b Is String) Then Return CDbl(a).CompareTo(CDbl(b))
                Return String.Compare(CStr(a), CStr(b), CultureInfo.CurrentCulture, CompareOptions.IgnoreCase)
            End If
            If TypeOf a Is Date Then Return CDate(a).CompareTo(CDate(b))
            If TypeOf a Is Boolean Then Return CBool(a).CompareTo(CBool(b))
            Return CDbl(a).CompareTo(CDbl(b))
        End Function

        Private Sub CheckCurrent()
            If mode = 0 AndAlso (pos < 0 OrElse pos >= rows.Count) Then Throw New Exception("Kein aktueller Datensatz.")
        End Sub

        Friend Function GetValue(ordinal As Integer) As Object
            If mode <> 0 Then Return editRow(ordinal)
            CheckCurrent()
            Return rows(pos)(ordinal)
        End Function

        Friend Sub SetValue(ordinal As Integer, v As Object)
            If mode = 0 Then Throw New Exception("Aktualisieren oder Abbrechen ohne Hinzufügen oder Bearbeiten.")
            If v Is Nothing Then v = DBNull.Value
            editRow(ordinal) = Jet.FromStored(Jet.ToStored(v, declared(ordinal)), declared(ordinal))
            changed.Add(ordinal)
        End Sub

        Public Sub MoveFirst()
            If rows.Count = 0 Then Throw New Exception("Kein aktueller Datensatz.")
            mode = 0
            pos = 0
        End Sub

        Public Sub MoveLast(Optional Options As Object = Nothing)
            If rows.Count = 0 Then Throw New Exception("Kein aktueller Datensatz.")
            mode = 0
            pos = rows.Count - 1
        End Sub

        Public Sub MoveNext()
            If EOF Then Throw New Exception("Kein aktueller Datensatz.")
            mode = 0
            pos += 1
        End Sub

        Public Sub MovePrevious()
            If BOF Then Throw New Exception("Kein aktueller Datensatz.")
            mode = 0
            pos -= 1
        End Sub

        Public Sub Edit()
            CheckCurrent()
            editRow = CType(rows(pos).Clone(), Object())
            changed.Clear()
            mode = 1
        End Sub

        ''' <summary>The autonumber of the new row can be read before Update, as in Access.</summary>
        Public Sub AddNew()
            ' The new row shows False for Yes/No fields and Null elsewhere, while DAO shows each
            ' field's DefaultValue. Columns left unset are omitted from the INSERT, so SQLite's
            ' column default reaches the table. The row kept in memory still holds Null until
            ' Requery.
            editRow = New Object(columnNames.Count - 1) {}
            For i As Integer = 0 To editRow.Length - 1
                editRow(i) = If(Jet.ClrType(declared(i)) Is GetType(Boolean), CObj(False), DBNull.Value)
            Next
            changed.Clear()
            mode = 2
            If autoColumn >= 0 Then
                Dim seq As Object = Jet.Scalar(db.Conn, "SELECT max(ifnull((SELECT seq FROM sqlite_sequence WHERE name=?),0), ifnull((SELECT max(rowid) FROM " & Jet.Quote(table) & "),0)) + 1", table)
                editRow(autoColumn) = CInt(seq)
                changed.Add(autoColumn)
            End If
        End Sub

        Public Sub CancelUpdate(Optional UpdateType As Object = Nothing)
            mode = 0
        End Sub

        Public Sub Update(Optional UpdateType As Object = Nothing, Optional Force As Object = Nothing)
            If mode = 0 Then Throw New Exception("Aktualisieren oder Abbrechen ohne Hinzufügen oder Bearbeiten.")
            If Not Updatable Then Throw New Exception("Datenbank oder Objekt ist schreibgeschützt.")
            Dim cols As List(Of Integer) = changed.Where(Function(c) c <> rowidColumn).ToList()
            Dim values As Object() = cols.Select(Function(c) Jet.ToStored(editRow(c), declared(c))).ToArray()
            If mode = 2 Then
                Dim sql As String = "INSERT INTO " & Jet.Quote(table) & If(cols.Count = 0, " DEFAULT VALUES",
                    " (" & String.Join(", ", cols.Select(Function(c) Jet.Quote(columnNames(c)))) & ") VALUES (" & String.Join(", ", cols.Select(Function(c) "?")) & ")")
                Jet.NonQuery(db.Conn, sql, values)
                If rowidColumn >= 0 Then editRow(rowidColumn) = CLng(Jet.Scalar(db.Conn, "SELECT last_insert_rowid()"))
                rows.Add(editRow)
                If pos >= rows.Count - 1 Then pos = rows.Count - 1
            ElseIf cols.Count > 0 Then
                Dim sql As String = "UPDATE " & Jet.Quote(table) & " SET " & String.Join(", ", cols.Select(Function(c) Jet.Quote(columnNames(c)) & " = ?")) & " WHERE rowid = ?"
                Jet.NonQuery(db.Conn, sql, values.Concat({rows(pos)(rowidColumn)}).ToArray())
                rows(pos) = editRow
            End If
            mode = 0
        End Sub

        Public Sub Delete(Optional Options As Object = Nothing)
            CheckCurrent()
            If Not Updatable Then Throw New Exception("Datenbank oder Objekt ist schreibgeschützt.")
            Jet.NonQuery(db.Conn, "DELETE FROM " & Jet.Quote(table) & " WHERE rowid = ?", rows(pos)(rowidColumn))
            rows.RemoveAt(pos)
            ' Afterwards the row before the deleted one is current and can be read at once; BOF is
            ' True if the first row was deleted. In DAO the deleted record stays current but
            ' cannot be read until the recordset moves.
            pos -= 1
        End Sub

        Public Sub Requery(Optional NewQueryDef As Object = Nothing)
            mode = 0
            Load()
        End Sub

        ''' <summary>
        ''' Comparison is ignored and every key is tested for equality, so '&gt;=' or '&lt;' find
        ''' only an exact match. DAO positions on the first key that satisfies the comparison.
        ''' </summary>
        Public Sub Seek(Comparison As String, Key1 As Object, ParamArray MoreKeys() As Object)
            Dim cols As List(Of Integer) = IndexColumns()
            Dim keys As Object() = {Key1}.Concat(MoreKeys.Select(Function(k) If(TypeOf k Is Global.System.Reflection.Missing, Nothing, k))).ToArray()
            mode = 0
            For i As Integer = 0 To rows.Count - 1
                Dim ok As Boolean = True
                For k As Integer = 0 To Math.Min(cols.Count, keys.Length) - 1
                    If k > 0 AndAlso keys(k) Is Nothing Then Exit For
                    If CompareValues(rows(i)(cols(k)), keys(k)) <> 0 Then ok = False : Exit For
                Next
                If ok Then
                    pos = i
                    NoMatch = False
                    Return
                End If
            Next
            NoMatch = True
        End Sub

        Private Function Matches(Criteria As String) As Func(Of Integer, Boolean)
            If table <> "" Then
                Dim ids As HashSet(Of Long) = Jet.MatchingRowIds(db.Conn, table, Criteria)
                Return Function(i) ids.Contains(CLng(rows(i)(rowidColumn)))
            End If
            ' Joins: the criteria are evaluated against each row's own values.
            Dim sel As String = String.Join(", ", columnNames.Select(Function(n, k) "? AS " & Jet.Quote(n)))
            Dim sql As String = "SELECT 1 FROM (SELECT " & sel & ") WHERE " & Jet.Translate(Criteria)
            Return Function(i)
                       Dim vals As Object() = rows(i).Select(Function(v, k) Jet.ToStored(v, declared(k))).ToArray()
                       Return Jet.Scalar(db.Conn, sql, vals) IsNot Nothing
                   End Function
        End Function

        Private Sub Find(Criteria As String, start As Integer, stepBy As Integer)
            Dim m As Func(Of Integer, Boolean) = Matches(Criteria)
            mode = 0
            Dim i As Integer = start
            While i >= 0 AndAlso i < rows.Count
                If m(i) Then
                    pos = i
                    NoMatch = False
                    Return
                End If
                i += stepBy
            End While
            NoMatch = True
        End Sub

        Public Sub FindFirst(Criteria As String)
            Find(Criteria, 0, 1)
        End Sub

        Public Sub FindLast(Criteria As String)
            Find(Criteria, rows.Count - 1, -1)
        End Sub

        Public Sub FindNext(Criteria As String)
            Find(Criteria, pos + 1, 1)
        End Sub

        Public Sub FindPrevious(Criteria As String)
            Find(Criteria, pos - 1, -1)
        End Sub

        ''' <summary>
        ''' Reading afterwards gives EOF rather than the error DAO raises on a closed object.
        ''' </summary>
        Public Sub Close()
            rows.Clear()
            mode = 0
        End Sub
    End Class

End Namespace
