' Stand-in for ADODB (ActiveX Data Objects) over the SQLite files of AccessSqlite.vb; a connection
' string that names an Excel workbook reads it through ExcelDataReader, one table per sheet ("Name$").
Imports ExcelDataReader
Imports Mono.Data.Sqlite
Imports JetSqlite

Namespace Global.ADODB

    Public Enum CursorTypeEnum
        adOpenUnspecified = -1
        adOpenForwardOnly = 0
        adOpenKeyset = 1
        adOpenDynamic = 2
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockReadOnly = 1
        adLockPessimistic = 2
        adLockOptimistic = 3
        adLockBatchOptimistic = 4
    End Enum

    Public Enum CommandTypeEnum
        adCmdUnspecified = -1
        adCmdText = 1
        adCmdTable = 2
        adCmdStoredProc = 4
        adCmdUnknown = 8
    End Enum

    Public Class Connection
        Public Property ConnectionString As String = ""
        Friend Inner As SqliteConnection

        ''' <summary>0 closed, 1 open.</summary>
        Public ReadOnly Property State As Integer
            Get
                Return If(Inner Is Nothing, 0, 1)
            End Get
        End Property

        Public Sub Open(Optional ConnectionString As String = "", Optional UserID As String = "", Optional Password As String = "", Optional Options As Integer = -1)
            ' As in ADO, an open connection is not opened a second time.
            If Inner IsNot Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
            If ConnectionString <> "" Then Me.ConnectionString = ConnectionString
            Dim file As String = Jet.DataSource(Me.ConnectionString)
            ' Excel is named in the Extended Properties; a database path may hold the word too.
            If Me.ConnectionString.Replace(file, "").IndexOf("Excel", StringComparison.OrdinalIgnoreCase) >= 0 Then
                Inner = New SqliteConnection("Data Source=:memory:;Version=3")
                Inner.Open()
                LoadWorkbook(Jet.FilePath(file))
            Else
                Inner = Jet.Connect(file)
            End If
        End Sub

        ''' <summary>Each sheet becomes a table named like the sheet with "$"; the first row names the columns.</summary>
        Private Sub LoadWorkbook(file As String)
            Using stream As IO.Stream = IO.File.Open(file, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                Using reader As IExcelDataReader = ExcelReaderFactory.CreateReader(stream)
                    Do
                        Dim columns As New List(Of String)
                        Dim insert As String = Nothing
                        While reader.Read()
                            If insert Is Nothing Then
                                For i As Integer = 0 To reader.FieldCount - 1
                                    Dim name As String = If(reader.GetValue(i), "F" & (i + 1)).ToString()
                                    columns.Add(Jet.Quote(name))
                                Next
                                Jet.NonQuery(Inner, "CREATE TABLE " & Jet.Quote(reader.Name & "$") & " (" & String.Join(", ", columns.Select(Function(c) c & " COLLATE NOCASE")) & ")")
                                insert = "INSERT INTO " & Jet.Quote(reader.Name & "$") & " VALUES (" & String.Join(", ", columns.Select(Function(c) "?")) & ")"
                            Else
                                Dim values(columns.Count - 1) As Object
                                For i As Integer = 0 To columns.Count - 1
                                    Dim v As Object = If(i < reader.FieldCount, reader.GetValue(i), Nothing)
                                    values(i) = If(TypeOf v Is Date, CType(v, Date).ToString("d"), v)
                                Next
                                Jet.NonQuery(Inner, insert, values)
                            End If
                        End While
                    Loop While reader.NextResult()
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' RecordsAffected is never assigned and Options is ignored. In ADO, Execute sets
        ''' RecordsAffected to the number of rows the statement changed.
        ''' </summary>
        Public Function Execute(CommandText As String, Optional ByRef RecordsAffected As Object = Nothing, Optional Options As Integer = -1) As Recordset
            Dim rs As New Recordset()
            rs.Open(CommandText, Me)
            Return rs
        End Function

        Public Sub Close()
            If Inner IsNot Nothing Then
                Inner.Close()
                Inner.Dispose()
                Inner = Nothing
            End If
        End Sub
    End Class

    Public Class Field
        Private ReadOnly rs As Recordset
        Private ReadOnly ordinal As Integer

        Friend Sub New(r As Recordset, i As Integer)
            rs = r
            ordinal = i
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return rs.Table.Columns(ordinal).Caption
            End Get
        End Property

        ''' <summary>
        ''' Read-only here. In ADO, Value can also be assigned on an updatable recordset.
        ''' </summary>
        Public ReadOnly Property Value As Object
            Get
                Return rs.Current(ordinal)
            End Get
        End Property
    End Class

    Public Class Fields
        Implements IEnumerable
        Private ReadOnly items As List(Of Field)

        Friend Sub New(list As List(Of Field))
            items = list
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                If TypeOf Index Is String Then
                    Dim f As Field = items.FirstOrDefault(Function(x) String.Equals(x.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                    If f Is Nothing Then Throw New Exception("Das Element wurde in der Auflistung, die dem angeforderten Namen oder Ordinalwert entspricht, nicht gefunden.")
                    Return f
                End If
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

    ''' <summary>The rows of a query, read at once.</summary>
    Public Class Recordset
        Friend Table As DataTable
        Private pos As Integer
        Private fieldList As Fields

        ''' <summary>
        ''' CursorType, LockType and Options are ignored. Every recordset is read whole at once and
        ''' cannot be changed, whatever cursor or lock type ADO would have honoured.
        ''' </summary>
        Public Sub Open(Optional Source As Object = Nothing, Optional ActiveConnection As Object = Nothing, Optional CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified, Optional LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified, Optional Options As Integer = -1)
            Dim conn As Connection = CType(ActiveConnection, Connection)
            Using cmd As New SqliteCommand(Jet.Translate(CStr(Source)), conn.Inner)
                Table = Jet.Fill(cmd)
            End Using
            fieldList = New Fields(Enumerable.Range(0, Table.Columns.Count).Select(Function(i) New Field(Me, i)).ToList())
            pos = 0
        End Sub

        Friend ReadOnly Property Current As Object()
            Get
                If EOF Then Throw New Exception("Entweder BOF oder EOF ist True, oder der aktuelle Datensatz wurde gelöscht.")
                Return Table.Rows(pos).ItemArray
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                Return fieldList
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return Table Is Nothing OrElse pos >= Table.Rows.Count
            End Get
        End Property

        Public ReadOnly Property BOF As Boolean
            Get
                Return Table Is Nothing OrElse Table.Rows.Count = 0 OrElse pos < 0
            End Get
        End Property

        ''' <summary>
        ''' This is the full row count for any cursor. ADO returns -1 where the cursor cannot count
        ''' rows, as with a forward-only cursor.
        ''' </summary>
        Public ReadOnly Property RecordCount As Integer
            Get
                Return If(Table Is Nothing, 0, Table.Rows.Count)
            End Get
        End Property

        Public Sub MoveFirst()
            pos = 0
        End Sub

        ''' <summary>
        ''' Past the end this only moves further on. ADO raises an error when MoveNext is called
        ''' while EOF is already True.
        ''' </summary>
        Public Sub MoveNext()
            pos += 1
        End Sub

        Public Sub Close()
            Table = Nothing
        End Sub
    End Class

End Namespace
