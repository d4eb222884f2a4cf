' Stand-in for System.Data.OleDb with the Access (ACE) provider, over the SQLite files of AccessSqlite.vb.
Imports System.Data.Common
Imports Mono.Data.Sqlite
Imports JetSqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Inherits DbConnection
        Private connString As String = ""
        Friend Inner As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            connString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return connString
            End Get
            Set(value As String)
                connString = value
            End Set
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return Jet.DataSource(connString)
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                ' A fixed value, returned even while the connection is closed; System.Data.OleDb's
                ' connection reports the provider's version and throws InvalidOperationException
                ' when it is closed.
                Return "12.0"
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return If(Inner Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        Public Overrides Sub Open()
            If Inner IsNot Nothing Then Throw New InvalidOperationException("Die Verbindung wurde nicht geschlossen.")
            Inner = Jet.Connect(DataSource)
        End Sub

        Public Overrides Sub Close()
            If Inner IsNot Nothing Then
                Inner.Close()
                Inner.Dispose()
                Inner = Nothing
            End If
        End Sub

        Public Overrides Sub ChangeDatabase(databaseName As String)
        End Sub

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            ' Transactions fail here with NotSupportedException; System.Data.OleDb's connection
            ' supports BeginTransaction.
            Throw New NotSupportedException()
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function
    End Class

    Public Class OleDbParameterCollection
        Inherits List(Of Object)

        ''' <summary>Values are bound to the "?" placeholders in the order they were added.</summary>
        Public Function AddWithValue(parameterName As String, value As Object) As Object
            ' The parameter name is ignored and the value itself is returned, where
            ' System.Data.OleDb returns the new OleDbParameter; binding by position matches OleDb,
            ' which also fills "?" placeholders in the order the parameters were added.
            Add(value)
            Return value
        End Function
    End Class

    Public Class OleDbCommand
        Inherits DbCommand
        Private conn As OleDbConnection
        Private ReadOnly params As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            conn = connection
        End Sub

        Public Overrides Property CommandText As String
        Public Overrides Property CommandTimeout As Integer
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource

        Public Shadows Property Connection As OleDbConnection
            Get
                Return conn
            End Get
            Set(value As OleDbConnection)
                conn = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return conn
            End Get
            Set(value As DbConnection)
                conn = CType(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return params
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                ' Throws where System.Data.OleDb returns the command's parameter collection, so
                ' code that reaches the parameters through the DbCommand base type fails here; the
                ' shadowing Parameters property above works.
                Throw New NotSupportedException()
            End Get
        End Property

        Protected Overrides Property DbTransaction As DbTransaction

        Private Function Inner() As SqliteCommand
            If conn Is Nothing OrElse conn.Inner Is Nothing Then Throw New InvalidOperationException("ExecuteReader erfordert eine geöffnete und verfügbare Verbindung.")
            Return Jet.Command(conn.Inner, Jet.Translate(CommandText), params.ToArray())
        End Function

        Public Shadows Function ExecuteReader(Optional behavior As CommandBehavior = CommandBehavior.Default) As OleDbDataReader
            Return CType(ExecuteDbDataReader(behavior), OleDbDataReader)
        End Function

        ''' <summary>The rows are read at once, so the file is free again while the caller reads them.</summary>
        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Using cmd As SqliteCommand = Inner()
                ' Of the behavior flags only CloseConnection has an effect; SchemaOnly, SingleRow
                ' and the others are ignored, while the OleDb reader acts on them (with SchemaOnly
                ' it returns no rows).
                Return New OleDbDataReader(Jet.Fill(cmd), If((behavior And CommandBehavior.CloseConnection) <> 0, conn, Nothing))
            End Using
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = Inner()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using cmd As SqliteCommand = Inner()
                Dim dt As DataTable = Jet.Fill(cmd)
                Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0)(0))
            End Using
        End Function

        Public Overrides Sub Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            ' Gives a SqliteParameter, not the OleDbParameter that System.Data.OleDb creates.
            Return New SqliteParameter()
        End Function
    End Class

    Public Class OleDbDataReader
        Inherits DbDataReader
        Private ReadOnly r As DataTableReader
        Private ReadOnly closeWith As OleDbConnection

        Friend Sub New(dt As DataTable, connection As OleDbConnection)
            r = New DataTableReader(dt)
            closeWith = connection
        End Sub

        Public Overrides Sub Close()
            r.Close()
            If closeWith IsNot Nothing Then closeWith.Close()
        End Sub

        Public Overrides Function Read() As Boolean
            Return r.Read()
        End Function

        Public Overrides Function NextResult() As Boolean
            Return r.NextResult()
        End Function

        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return r(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return r(name)
            End Get
        End Property

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return r.FieldCount
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return r.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return r.IsClosed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return r.RecordsAffected
            End Get
        End Property

        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return r.GetBoolean(ordinal)
        End Function

        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return r.GetByte(ordinal)
        End Function

        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            Return r.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return r.GetChar(ordinal)
        End Function

        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Return r.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            Return r.GetDataTypeName(ordinal)
        End Function

        Public Overrides Function GetDateTime(ordinal As Integer) As Date
            Return r.GetDateTime(ordinal)
        End Function

        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return r.GetDecimal(ordinal)
        End Function

        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return r.GetDouble(ordinal)
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return r.GetEnumerator()
        End Function

        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Return r.GetFieldType(ordinal)
        End Function

        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return r.GetFloat(ordinal)
        End Function

        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Return r.GetGuid(ordinal)
        End Function

        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return r.GetInt16(ordinal)
        End Function

        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return r.GetInt32(ordinal)
        End Function

        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return r.GetInt64(ordinal)
        End Function

        Public Overrides Function GetName(ordinal As Integer) As String
            Return r.GetName(ordinal)
        End Function

        Public Overrides Function GetOrdinal(name As String) As Integer
            Return r.GetOrdinal(name)
        End Function

        Public Overrides Function GetSchemaTable() As DataTable
            Return r.GetSchemaTable()
        End Function

        Public Overrides Function GetString(ordinal As Integer) As String
            Return r.GetString(ordinal)
        End Function

        Public Overrides Function GetValue(ordinal As Integer) As Object
            Return r.GetValue(ordinal)
        End Function

        Public Overrides Function GetValues(values() As Object) As Integer
            Return r.GetValues(values)
        End Function

        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return r.IsDBNull(ordinal)
        End Function
    End Class

    ''' <summary>
    ''' Fills through its select command; Update writes the changed columns of each changed row
    ''' back into the first table of the select, found by that table's key.
    ''' </summary>
    Public Class OleDbDataAdapter
        Inherits DbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            MyBase.SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Sub New(selectCommand As OleDbCommand)
            MyBase.SelectCommand = selectCommand
        End Sub

        Public Shadows Property SelectCommand As OleDbCommand
            Get
                Return CType(MyBase.SelectCommand, OleDbCommand)
            End Get
            Set(value As OleDbCommand)
                MyBase.SelectCommand = value
            End Set
        End Property

        Protected Overrides Function Update(dataRows() As DataRow, tableMapping As DataTableMapping) As Integer
            Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(SelectCommand.CommandText, "\sFROM\s+(\[[^\]]+\]|[\wäöüÄÖÜ]+)", Text.RegularExpressions.RegexOptions.IgnoreCase)
            Dim table As String = m.Groups(1).Value.Trim("["c, "]"c)
            Dim conn As OleDbConnection = SelectCommand.Connection
            Dim wasClosed As Boolean = conn.State = ConnectionState.Closed
            If wasClosed Then conn.Open()
            Dim count As Integer = 0
            Try
                Dim types As Dictionary(Of String, String) = Jet.ColumnTypes(conn.Inner, table)
                Dim key As String = Jet.PrimaryColumns(conn.Inner, table).FirstOrDefault()
                For Each row As DataRow In dataRows
                    ' Only modified rows are written: added and deleted rows are accepted below
                    ' without any INSERT or DELETE, where the library's adapter with a command
                    ' builder would insert or delete them.
                    If row.RowState <> DataRowState.Modified Then Continue For
                    Dim sets As New List(Of String)
                    Dim values As New List(Of Object)
                    For Each col As DataColumn In row.Table.Columns
                        Dim name As String = col.Caption
                        If Not types.ContainsKey(name) OrElse String.Equals(name, key, StringComparison.OrdinalIgnoreCase) Then Continue For
                        If Equals(row(col, DataRowVersion.Original), row(col, DataRowVersion.Current)) Then Continue For
                        sets.Add(Jet.Quote(name) & " = ?")
                        values.Add(Jet.ToStored(row(col), types(name)))
                    Next
                    If sets.Count > 0 Then
                        values.Add(row(row.Table.Columns.Cast(Of DataColumn)().First(Function(c) String.Equals(c.Caption, key, StringComparison.OrdinalIgnoreCase)), DataRowVersion.Original))
                        ' Only the key's original value is compared in the WHERE clause, and an
                        ' update that matches no row just adds 0 to the count; with
                        ' System.Data.OleDb and a command builder the WHERE compares the original
                        ' values, and zero affected rows raises DBConcurrencyException.
                        count += Jet.NonQuery(conn.Inner, "UPDATE " & Jet.Quote(table) & " SET " & String.Join(", ", sets) & " WHERE " & Jet.Quote(key) & " = ?", values.ToArray())
                    End If
                    row.AcceptChanges()
                Next
            Finally
                If wasClosed Then conn.Close()
            End Try
            Return count
        End Function
    End Class

    ''' <summary>The adapter writes its own updates, so the builder only has to be made for it.</summary>
    Public Class OleDbCommandBuilder
        Public Sub New(adapter As OleDbDataAdapter)
        End Sub
    End Class

End Namespace
