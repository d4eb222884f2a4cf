' Stand-in for Microsoft Excel's object library (Microsoft.Office.Interop.Excel).
' A workbook keeps the values the program puts into its cells. Showing Excel (Visible = True)
' writes each open workbook's filled cells, one tab-separated line per row, to workbook-N.txt in
' the folder impress2017-office in the temp folder.
Option Strict Off

Imports System.Collections.Generic
Imports System.Globalization

Namespace Global.Microsoft.Office.Interop.Excel

    Public Enum XlRangeAutoFormat
        xlRangeAutoFormatClassic1 = 1
    End Enum

    Public Enum XlVAlign
        xlVAlignTop = -4160
    End Enum

    Public Class Application
        Private ReadOnly books As New Workbooks()
        Private shown As Boolean

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return books
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return shown
            End Get
            Set(value As Boolean)
                shown = value
                If value Then
                    For Each b In books.List
                        b.WriteCells()
                    Next
                End If
            End Set
        End Property
    End Class

    Public Class Workbooks
        Friend ReadOnly List As New List(Of Workbook)

        ''' <summary>A new, empty workbook; a template is not read.</summary>
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            Dim b As New Workbook()
            List.Add(b)
            Return b
        End Function
    End Class

    Public Class Workbook
        Private Shared created As Integer
        Friend ReadOnly Number As Integer
        Private ReadOnly sheetList As New Sheets()

        Public Sub New()
            created += 1
            Number = created
        End Sub

        Public ReadOnly Property Sheets As Sheets
            Get
                Return sheetList
            End Get
        End Property

        ''' <summary>Writes workbook-N.txt; with more than one sheet each sheet's rows follow a "[sheet name]" line.</summary>
        Friend Sub WriteCells()
            Dim sb As New System.Text.StringBuilder()
            For Each s In sheetList.List
                If sheetList.List.Count > 1 Then sb.Append("[" & s.Name & "]").Append(Environment.NewLine)
                s.AppendRows(sb)
            Next
            Dim folder = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "impress2017-office")
            System.IO.Directory.CreateDirectory(folder)
            System.IO.File.WriteAllText(System.IO.Path.Combine(folder, "workbook-" & Number & ".txt"), sb.ToString())
        End Sub
    End Class

    Public Class Sheets
        Friend ReadOnly List As New List(Of Worksheet)

        ''' <summary>
        ''' By number: the n-th sheet. By name: that sheet, made when the workbook has none of that
        ''' name yet (a new workbook's sheet names depend on Excel's language, "Tabelle1" in German).
        ''' </summary>
        Default Public ReadOnly Property Item(Index As Object) As Worksheet
            Get
                If TypeOf Index Is String Then
                    For Each s In List
                        If String.Equals(s.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return s
                    Next
                    Dim ws As New Worksheet(CStr(Index))
                    List.Add(ws)
                    Return ws
                End If
                Return List(CInt(Index) - 1)
            End Get
        End Property
    End Class

    Public Class Worksheet
        Friend ReadOnly Name As String
        ' Row number to (column number to value).
        Private ReadOnly rowMap As New SortedDictionary(Of Integer, SortedDictionary(Of Integer, Object))

        Friend Sub New(name As String)
            Me.Name = name
        End Sub

        ''' <summary>All cells of the sheet; Cells(row, column) is one cell.</summary>
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1)
            End Get
        End Property

        ''' <summary>An address such as "A1" or "A1:C11"; the range starts at its top left cell.</summary>
        Public Function Range(Cell1 As Object) As Range
            Dim address = CStr(Cell1).Replace("$", "").Split(":"c)(0).Trim().ToUpperInvariant()
            Dim col = 0
            Dim i = 0
            While i < address.Length AndAlso address(i) >= "A"c AndAlso address(i) <= "Z"c
                col = col * 26 + (AscW(address(i)) - AscW("A"c) + 1)
                i += 1
            End While
            Dim row As Integer
            If col = 0 OrElse Not Integer.TryParse(address.Substring(i), row) OrElse row < 1 Then
                Throw New ArgumentException("Range: not a cell address: " & CStr(Cell1))
            End If
            Return New Range(Me, row, col)
        End Function

        ''' <summary>Nothing or DBNull empties the cell.</summary>
        Friend Sub SetValue(row As Integer, col As Integer, value As Object)
            Dim cols As SortedDictionary(Of Integer, Object) = Nothing
            If Not rowMap.TryGetValue(row, cols) Then
                cols = New SortedDictionary(Of Integer, Object)
                rowMap.Add(row, cols)
            End If
            If value Is Nothing OrElse TypeOf value Is DBNull Then
                cols.Remove(col)
            Else
                cols(col) = value
            End If
        End Sub

        ''' <summary>
        ''' Rows 1 to the last filled row, each up to its last filled cell. Line breaks and tabs
        ''' inside a value are written as spaces, so that each row stays one line.
        ''' </summary>
        Friend Sub AppendRows(sb As System.Text.StringBuilder)
            Dim lastRow = 0
            For Each r In rowMap
                If r.Value.Count > 0 Then lastRow = r.Key
            Next
            For row = 1 To lastRow
                Dim cols As SortedDictionary(Of Integer, Object) = Nothing
                If rowMap.TryGetValue(row, cols) AndAlso cols.Count > 0 Then
                    Dim lastCol = 0
                    For Each c In cols
                        lastCol = c.Key
                    Next
                    For col = 1 To lastCol
                        If col > 1 Then sb.Append(vbTab)
                        Dim v As Object = Nothing
                        If cols.TryGetValue(col, v) Then
                            sb.Append(Convert.ToString(v, CultureInfo.CurrentCulture).Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ").Replace(vbTab, " "))
                        End If
                    Next
                End If
                sb.Append(Environment.NewLine)
            Next
        End Sub
    End Class

    Public Class Range
        Private ReadOnly sheet As Worksheet
        Private ReadOnly row1 As Integer
        Private ReadOnly col1 As Integer

        Friend Sub New(sheet As Worksheet, row As Integer, col As Integer)
            Me.sheet = sheet
            row1 = row
            col1 = col
        End Sub

        ''' <summary>The cell RowIndex rows and ColumnIndex columns from the range's top left (both from 1); setting it sets the cell's value.</summary>
        Default Public Property Item(RowIndex As Object, ColumnIndex As Object) As Object
            Get
                Return New Range(sheet, row1 + CInt(RowIndex) - 1, col1 + CInt(ColumnIndex) - 1)
            End Get
            Set(value As Object)
                sheet.SetValue(row1 + CInt(RowIndex) - 1, col1 + CInt(ColumnIndex) - 1, value)
            End Set
        End Property

        ''' <summary>
        ''' Copies the records from the recordset's current one to its end (field values only, no
        ''' names) into the rows from the range's top left down; returns the number of records.
        ''' The recordset is read late-bound: EOF, Fields.Count, Fields.Item(i).Value, MoveNext.
        ''' </summary>
        Public Function CopyFromRecordset(Data As Object) As Integer
            Dim copied = 0
            Do Until CBool(Data.EOF)
                Dim fields As Object = Data.Fields
                Dim n = CInt(fields.Count)
                For i = 0 To n - 1
                    sheet.SetValue(row1 + copied, col1 + i, fields.Item(i).Value)
                Next
                copied += 1
                Data.MoveNext()
            Loop
            Return copied
        End Function

        ''' <summary>Accepted; formatting is not kept.</summary>
        Public Sub AutoFormat(Optional Format As XlRangeAutoFormat = XlRangeAutoFormat.xlRangeAutoFormatClassic1)
        End Sub

        ''' <summary>Kept on this range object only; formatting is not written.</summary>
        Public Property VerticalAlignment As Object
    End Class

End Namespace
