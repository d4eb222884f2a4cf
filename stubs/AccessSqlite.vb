' Stand-in for the Microsoft Access database engine (Jet/ACE), shared by the DAO, ADODB and
' System.Data.OleDb stand-ins: every database file (.accdb, .mdb, .imp, .adc) is a SQLite file,
' opened through Mono.Data.Sqlite, and the Jet SQL that the programs send is turned into SQLite
' SQL here (only the constructs that occur in the programs).
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.JetSqlite

    <SqliteFunction(Name:="YEAR", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetYear
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Dim d As Object = Jet.ToDate(args(0))
            If d Is Nothing Then Return DBNull.Value
            Return CType(d, Date).Year
        End Function
    End Class

    <SqliteFunction(Name:="MONTH", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetMonth
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Dim d As Object = Jet.ToDate(args(0))
            If d Is Nothing Then Return DBNull.Value
            Return CType(d, Date).Month
        End Function
    End Class

    ''' <summary>Jet reads a Date as text in the user's date (and time) format wherever it joins (&amp;) or compares (LIKE) it as text.</summary>
    <SqliteFunction(Name:="JETTEXT", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetText
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Dim d As Date
            If TypeOf args(0) Is Date Then Return CStr(CType(args(0), Date))
            If TypeOf args(0) Is String AndAlso Date.TryParseExact(CStr(args(0)), Jet.DateFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return CStr(d)
            Return args(0)
        End Function
    End Class

    Friend Module Jet

        Private registered As Boolean
        Friend Const DateFormat As String = "yyyy-MM-dd HH:mm:ss"

        ''' <summary>The file name of a database path as the programs write it (backslashes, drive letters).</summary>
        Friend Function FilePath(path As String) As String
            Dim p As String = CStr(path).Trim().Replace("\"c, "/"c)
            Do While p.Contains("//") AndAlso Not p.StartsWith("//")
                p = p.Replace("//", "/")
            Loop
            Return p
        End Function

        ''' <summary>The Data Source of an OleDb or ADODB connection string.</summary>
        Friend Function DataSource(connectionString As String) As String
            Dim m As Match = Regex.Match(connectionString, "Data Source\s*=\s*(""[^""]*""|'[^']*'|[^;]*)", RegexOptions.IgnoreCase)
            If Not m.Success Then Return ""
            Return m.Groups(1).Value.Trim().Trim(""""c, "'"c)
        End Function

        Friend Function Connect(path As String, Optional mustExist As Boolean = True) As SqliteConnection
            If Not registered Then
                SqliteFunction.RegisterFunction(GetType(JetYear))
                SqliteFunction.RegisterFunction(GetType(JetMonth))
                SqliteFunction.RegisterFunction(GetType(JetText))
                registered = True
            End If
            Dim file As String = FilePath(path)
            If mustExist AndAlso Not IO.File.Exists(file) Then
                Throw New Exception("Die Datei '" & path & "' konnte nicht gefunden werden.")
            End If
            Dim c As New SqliteConnection("Data Source=" & file & ";Version=3;DateTimeFormat=ISO8601")
            c.Open()
            Using cmd As New SqliteCommand("PRAGMA busy_timeout = 5000", c)
                cmd.ExecuteNonQuery()
            End Using
            Return c
        End Function

        Friend Function Command(conn As SqliteConnection, sql As String, ParamArray values() As Object) As SqliteCommand
            Dim cmd As New SqliteCommand(sql, conn)
            For Each v As Object In values
                cmd.Parameters.Add(New SqliteParameter With {.Value = If(v, DBNull.Value)})
            Next
            Return cmd
        End Function

        Friend Function Scalar(conn As SqliteConnection, sql As String, ParamArray values() As Object) As Object
            Using cmd As SqliteCommand = Command(conn, sql, values)
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Friend Function NonQuery(conn As SqliteConnection, sql As String, ParamArray values() As Object) As Integer
            Using cmd As SqliteCommand = Command(conn, sql, values)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>A date in any form the engine stores or the programs write, or Nothing.</summary>
        Friend Function ToDate(v As Object) As Object
            If v Is Nothing OrElse IsDBNull(v) Then Return Nothing
            If TypeOf v Is Date Then Return v
            Dim s As String = CStr(v).Trim()
            Dim d As Date
            If Date.TryParseExact(s, {"yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "dd.MM.yyyy", "dd.MM.yyyy HH:mm:ss", "d.M.yyyy", "MM-dd-yyyy", "MM/dd/yyyy"}, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
            If Date.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then Return d
            Return Nothing
        End Function

        ''' <summary>A value as SQLite stores it for a column of the given declared type.</summary>
        Friend Function ToStored(v As Object, declaredType As String) As Object
            If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
            Dim t As String = UCase(declaredType)
            If t.StartsWith("DATE") OrElse t.StartsWith("TIME") Then
                If TypeOf v Is String AndAlso CStr(v).Trim() = "" Then Return DBNull.Value
                Dim d As Object = ToDate(v)
                If d Is Nothing Then Throw New Exception("Datentypen in Kriterienausdruck unverträglich.")
                Return CType(d, Date).ToString(DateFormat, CultureInfo.InvariantCulture)
            ElseIf t.StartsWith("BOOL") OrElse t = "BIT" OrElse t = "YESNO" Then
                If TypeOf v Is String Then
                    Dim s As String = CStr(v).Trim()
                    If s = "" Then Return 0
                    If IsNumeric(s) Then Return If(CDbl(s) <> 0, 1, 0)
                    Return If(CBool(s), 1, 0)
                End If
                Return If(CBool(v), 1, 0)
            ElseIf TypeOf v Is Date Then
                Return CType(v, Date).ToString(DateFormat, CultureInfo.InvariantCulture)
            ElseIf TypeOf v Is Boolean Then
                Return If(CBool(v), 1, 0)
            End If
            Return v
        End Function

        ''' <summary>A stored value as the engine hands it out: Boolean, Date, Integer, Double, String.</summary>
        Friend Function FromStored(v As Object, declaredType As String) As Object
            If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
            Dim t As String = UCase(If(declaredType, ""))
            If t.StartsWith("DATE") OrElse t.StartsWith("TIME") Then
                Dim d As Object = ToDate(v)
                Return If(d, CObj(DBNull.Value))
            ElseIf t.StartsWith("BOOL") OrElse t = "BIT" OrElse t = "YESNO" Then
                If TypeOf v Is String Then Return CBool(If(IsNumeric(v), CDbl(v) <> 0, CBool(v)))
                Return Convert.ToDouble(v) <> 0
            ElseIf t = "SMALLINT" OrElse t = "TINYINT" Then
                If IsNumeric(v) Then Return CShort(v)
            ElseIf t = "INTEGER" OrElse t = "INT" OrElse t = "LONG" OrElse t = "COUNTER" Then
                If TypeOf v Is Long AndAlso CLng(v) <= Integer.MaxValue AndAlso CLng(v) >= Integer.MinValue Then Return CInt(v)
            ElseIf t.StartsWith("DOUBLE") OrElse t = "REAL" OrElse t = "FLOAT" OrElse t = "CURRENCY" Then
                If IsNumeric(v) Then Return CDbl(v)
            End If
            Return v
        End Function

        ''' <summary>The .NET type of a column of the given declared type.</summary>
        Friend Function ClrType(declaredType As String) As Type
            Dim t As String = UCase(If(declaredType, ""))
            If t.StartsWith("DATE") OrElse t.StartsWith("TIME") Then Return GetType(Date)
            If t.StartsWith("BOOL") OrElse t = "BIT" OrElse t = "YESNO" Then Return GetType(Boolean)
            If t = "SMALLINT" OrElse t = "TINYINT" Then Return GetType(Short)
            If t = "INTEGER" OrElse t = "INT" OrElse t = "LONG" OrElse t = "COUNTER" Then Return GetType(Integer)
            If t.StartsWith("DOUBLE") OrElse t = "REAL" OrElse t = "FLOAT" OrElse t = "CURRENCY" Then Return GetType(Double)
            If t = "" OrElse t = "BLOB" Then Return GetType(Object)
            Return GetType(String)
        End Function

        ''' <summary>Declared types of the columns of a table, by column name (any case).</summary>
        Friend Function ColumnTypes(conn As SqliteConnection, table As String) As Dictionary(Of String, String)
            Dim result As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Using cmd As New SqliteCommand("PRAGMA table_info(" & Quote(table) & ")", conn)
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        result(CStr(r("name"))) = CStr(If(IsDBNull(r("type")), "", r("type")))
                    End While
                End Using
            End Using
            Return result
        End Function

        Friend Function PrimaryColumns(conn As SqliteConnection, table As String) As List(Of String)
            Dim cols As New List(Of String)
            Using cmd As New SqliteCommand("PRAGMA table_info(" & Quote(table) & ")", conn)
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        If CLng(r("pk")) > 0 Then cols.Add(CStr(r("name")))
                    End While
                End Using
            End Using
            Return cols
        End Function

        Friend Function Quote(name As String) As String
            Return """" & name.Replace("""", """""") & """"
        End Function

        ''' <summary>Reads every row of a query into memory, the values as the engine hands them out.</summary>
        Friend Function Fill(cmd As SqliteCommand, Optional types As Dictionary(Of String, String) = Nothing) As DataTable
            Dim dt As New DataTable()
            Using r As SqliteDataReader = cmd.ExecuteReader()
                Dim n As Integer = r.FieldCount
                Dim decl(n - 1) As String
                For i As Integer = 0 To n - 1
                    Dim name As String = r.GetName(i)
                    decl(i) = r.GetDataTypeName(i)
                    If (decl(i) = "" OrElse decl(i) Is Nothing) AndAlso types IsNot Nothing AndAlso types.ContainsKey(name) Then decl(i) = types(name)
                    Dim unique As String = name
                    Dim k As Integer = 1
                    While dt.Columns.Contains(unique) AndAlso dt.Columns(unique).ColumnName = unique
                        k += 1
                        unique = name & k
                    End While
                    If dt.Columns.Contains(unique) Then unique = name & "_" & i
                    Dim col As DataColumn = dt.Columns.Add(unique, ClrType(decl(i)))
                    col.Caption = name
                    col.ExtendedProperties("DeclaredType") = decl(i)
                Next
                While r.Read()
                    Dim vals(n - 1) As Object
                    For i As Integer = 0 To n - 1
                        Dim raw As Object
                        Try
                            raw = r.GetValue(i)
                        Catch ex As FormatException
                            raw = r.GetString(i)
                        End Try
                        vals(i) = FromStored(raw, decl(i))
                        If Not IsDBNull(vals(i)) AndAlso dt.Columns(i).DataType IsNot GetType(Object) AndAlso vals(i).GetType() IsNot dt.Columns(i).DataType Then
                            Try
                                vals(i) = Convert.ChangeType(vals(i), dt.Columns(i).DataType, CultureInfo.InvariantCulture)
                            Catch ex As Exception
                                dt.Columns(i).DataType = GetType(Object)
                            End Try
                        End If
                    Next
                    dt.Rows.Add(vals)
                End While
            End Using
            dt.AcceptChanges()
            Return dt
        End Function

        ''' <summary>The one table a single-table SELECT reads, or "" for joins and other statements.</summary>
        Friend Function BaseTable(sql As String) As String
            Dim m As Match = Regex.Match(sql, "^\s*SELECT\s.*?\sFROM\s+(\[[^\]]+\]|""[^""]+""|[\wäöüÄÖÜ]+)\s*(?:$|WHERE\s|ORDER\s|;)", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If Not m.Success Then Return ""
            Return m.Groups(1).Value.Trim("["c, "]"c, """"c)
        End Function

        Private ReadOnly DateLiteral As New Regex("^(?:(\d{1,2})\.(\d{1,2})\.(\d{4})|(\d{2})-(\d{2})-(\d{4}))(?:\s+(\d{1,2}):(\d{2})(?::(\d{2}))?)?$")

        ''' <summary>Turns the Jet SQL that the programs write into SQLite SQL.</summary>
        Friend Function Translate(sql As String) As String
            If sql Is Nothing Then Return sql
            ' Split into string literals and code; the literals keep their text.
            Dim parts As New List(Of String)
            Dim isLiteral As New List(Of Boolean)
            Dim sb As New StringBuilder()
            Dim i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                If c = "'"c OrElse c = """"c Then
                    parts.Add(sb.ToString()) : isLiteral.Add(False) : sb.Clear()
                    Dim q As Char = c
                    i += 1
                    While i < sql.Length
                        If sql(i) = q Then
                            If i + 1 < sql.Length AndAlso sql(i + 1) = q Then
                                sb.Append(q) : i += 2 : Continue While
                            End If
                            Exit While
                        End If
                        sb.Append(sql(i)) : i += 1
                    End While
                    parts.Add(sb.ToString()) : isLiteral.Add(True) : sb.Clear()
                    i += 1
                Else
                    sb.Append(c) : i += 1
                End If
            End While
            parts.Add(sb.ToString()) : isLiteral.Add(False)

            Dim literals As New List(Of String)
            Dim outSb As New StringBuilder()
            For p As Integer = 0 To parts.Count - 1
                If isLiteral(p) Then
                    Dim s As String = parts(p)
                    Dim before As String = If(p > 0, parts(p - 1), "")
                    If Regex.IsMatch(before, "\bLIKE\s*$", RegexOptions.IgnoreCase) Then
                        ' Only * and ? become % and _. Jet's # (any digit) and its [ ] character
                        ' lists are not translated, so SQLite's LIKE reads them as literal
                        ' characters.
                        s = s.Replace("*"c, "%"c).Replace("?"c, "_"c)
                    ElseIf DateLiteral.IsMatch(s) Then
                        Dim d As Object = ToDate(s)
                        If d IsNot Nothing Then s = CType(d, Date).ToString(DateFormat, CultureInfo.InvariantCulture)
                    End If
                    outSb.Append(ChrW(1)).Append(literals.Count).Append(ChrW(2))
                    literals.Add("'" & s.Replace("'", "''") & "'")
                Else
                    outSb.Append(TranslateCode(parts(p)))
                End If
            Next
            ' Only & is rewritten. Jet's + also joins two texts, but SQLite's + always adds
            ' numbers, so 'a' + 'b' gives 0 here instead of 'ab'.
            Dim code As String = Regex.Replace(ConcatChains(outSb.ToString()), "(?<![\w.])(?!NOT\s)(" & Operand & ")(\s+LIKE\b)", "JETTEXT($1)$2", RegexOptions.IgnoreCase)
            Return Regex.Replace(code, ChrW(1) & "(\d+)" & ChrW(2), Function(m) literals(CInt(m.Groups(1).Value)))
        End Function

        ''' <summary>
        ''' Only #M/d/yyyy# date literals without a time are rewritten, e.g. #3/7/2017# gives
        ''' '2017-03-07'. Jet's other literal forms, such as #2017-03-07# or a literal with a time,
        ''' are left as written. So is Date() minus anything other than a plain count of days.
        ''' </summary>
        Private Function TranslateCode(code As String) As String
            ' #MM/dd/yyyy# date literals
            code = Regex.Replace(code, "#(\d{1,2})/(\d{1,2})/(\d{4})#", Function(m) "'" & m.Groups(3).Value & "-" & m.Groups(1).Value.PadLeft(2, "0"c) & "-" & m.Groups(2).Value.PadLeft(2, "0"c) & "'")
            ' Date() - n and Date()
            code = Regex.Replace(code, "\bDATE\s*\(\s*\)\s*-\s*(\d+)", "date('now','localtime','-$1 days')", RegexOptions.IgnoreCase)
            ' Date() becomes text without a time, e.g. '2017-03-07', while date columns hold text
            ' such as '2017-03-07 00:00:00', which sorts after it. So a value stored for midnight
            ' today passes Feld > Date() here, while Jet finds the two equal. The #M/d/yyyy#
            ' literals above give the same date-only text.
            code = Regex.Replace(code, "\bDATE\s*\(\s*\)", "date('now','localtime')", RegexOptions.IgnoreCase)
            code = Regex.Replace(code, "\bNOW\s*\(\s*\)", "datetime('now','localtime')", RegexOptions.IgnoreCase)
            Return code
        End Function

        Private ReadOnly Operand As String = "(?:\[[^\]]+\]|" & ChrW(1) & "\d+" & ChrW(2) & "|[\wäöüÄÖÜ]+(?:\.[\wäöüÄÖÜ]+)?)"
        Private ReadOnly Chain As New Regex(Operand & "(?:\s*&\s*" & Operand & ")+")

        ''' <summary>Jet's &amp; joins texts and reads Null as ""; SQLite's || does so with ifnull.</summary>
        Private Function ConcatChains(sql As String) As String
            If Not sql.Contains("&") Then Return sql
            Return Chain.Replace(sql, Function(m)
                                          Dim ops As String() = Regex.Split(m.Value, "\s*&\s*")
                                          Return "(" & String.Join("||", ops.Select(Function(o) "ifnull(JETTEXT(" & o & "),'')")) & ")"
                                      End Function)
        End Function

        ''' <summary>Evaluates a Jet WHERE expression (FindFirst criteria) for the given rowids of a table.</summary>
        Friend Function MatchingRowIds(conn As SqliteConnection, table As String, criteria As String) As HashSet(Of Long)
            Dim result As New HashSet(Of Long)
            Using cmd As New SqliteCommand("SELECT rowid FROM " & Quote(table) & " WHERE " & Translate(criteria), conn)
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        result.Add(r.GetInt64(0))
                    End While
                End Using
            End Using
            Return result
        End Function

    End Module

End Namespace
