' Stand-in for Microsoft Word's object library (Microsoft.Office.Interop.Word).
' A document is plain text: what the program puts in through ranges, cells and the selection.
' Saving (SaveAs, SaveAs2) writes it to <base name of the file>.txt and showing Word (Visible =
' True, Activate) writes every open document to document-N.txt, both into the folder
' impress2017-office in the temp folder. Paragraph marks (vbCr) are written as line ends.
Imports System.Collections.Generic
Imports System.Text

Namespace Global.Microsoft.Office.Interop.Word

    Public Enum WdSaveFormat
        wdFormatPDF = 17
    End Enum

    Public Enum WdSaveOptions
        wdDoNotSaveChanges = 0
    End Enum

    Public Class Application
        Private ReadOnly docs As Documents
        Private shown As Boolean

        Public Sub New()
            docs = New Documents(Me)
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Documents As Documents
            Get
                Return docs
            End Get
        End Property

        ''' <summary>The document added or opened last that is still open, or Nothing.</summary>
        Public ReadOnly Property ActiveDocument As Document
            Get
                If docs.List.Count = 0 Then Return Nothing
                Return docs.List(docs.List.Count - 1)
            End Get
        End Property

        Public ReadOnly Property Selection As Selection
            Get
                Dim d = ActiveDocument
                If d Is Nothing Then Return Nothing
                Return d.Sel
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return shown
            End Get
            Set(value As Boolean)
                shown = value
                If value Then WriteOpenDocuments()
            End Set
        End Property

        Public Sub Activate()
            WriteOpenDocuments()
        End Sub

        Private Sub WriteOpenDocuments()
            For Each d In docs.List
                d.WriteText("document-" & d.Number)
            Next
        End Sub
    End Class

    Public Class Documents
        Private ReadOnly app As Application
        Friend ReadOnly List As New List(Of Document)

        Friend Sub New(app As Application)
            Me.app = app
        End Sub

        ''' <summary>A new, empty document; the template is not read.</summary>
        Public Function Add(Optional Template As Object = Nothing, Optional NewTemplate As Object = Nothing,
                            Optional DocumentType As Object = Nothing, Optional Visible As Object = Nothing) As Document
            Dim d As New Document(app, Me)
            List.Add(d)
            Return d
        End Function

        ''' <summary>The file's content is not read (a Word file is not readable here): the document starts empty.</summary>
        Public Function Open(FileName As Object) As Document
            Return Add()
        End Function
    End Class

    Public Class Document
        Private Shared created As Integer
        Private ReadOnly app As Application
        Private ReadOnly owner As Documents
        Friend ReadOnly Number As Integer
        Friend ReadOnly Body As New Range.Story()
        Friend ReadOnly TableList As New List(Of Table)
        Friend ReadOnly Sel As Selection

        Friend Sub New(app As Application, owner As Documents)
            Me.app = app
            Me.owner = owner
            created += 1
            Number = created
            Sel = New Selection(Body)
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return app
            End Get
        End Property

        ''' <summary>The text from Start (default 0) to End (default: the end of the document).</summary>
        Public Function Range(Optional Start As Object = Nothing, Optional [End] As Object = Nothing) As Range
            Dim s = If(Start Is Nothing, 0, CInt(Start))
            Dim e = If([End] Is Nothing, Body.Text.Length, CInt([End]))
            Return New Range(Body, s, e)
        End Function

        Public ReadOnly Property Paragraphs As Paragraphs
            Get
                Return New Paragraphs(Body)
            End Get
        End Property

        Public ReadOnly Property Tables As Tables
            Get
                Return New Tables(Me)
            End Get
        End Property

        Public Sub SaveAs(Optional FileName As Object = Nothing, Optional FileFormat As Object = Nothing)
            Dim name = If(FileName Is Nothing, "", CStr(FileName))
            ' The name may be a Windows path: its folder ends at the last \ or /.
            name = name.Substring(Math.Max(name.LastIndexOf("\"c), name.LastIndexOf("/"c)) + 1)
            name = System.IO.Path.GetFileNameWithoutExtension(name)
            If name = "" Then name = "document-" & Number
            Dim text As String = WriteText(name)
            ' The saved document stands at its own path too, as plain text.
            If FileName IsNot Nothing Then System.IO.File.WriteAllText(CStr(FileName), text)
        End Sub

        Public Sub SaveAs2(Optional FileName As Object = Nothing, Optional FileFormat As Object = Nothing)
            SaveAs(FileName, FileFormat)
        End Sub

        Public Sub Close(Optional SaveChanges As Object = Nothing)
            owner.List.Remove(Me)
        End Sub

        ''' <summary>Writes the text, then each table cell that was used as a "[table t, cell r,c]" line followed by its text.</summary>
        Friend Function WriteText(baseName As String) As String
            Dim sb As New StringBuilder(Body.Text)
            For t = 0 To TableList.Count - 1
                For Each row In TableList(t).CellMap
                    For Each col In row.Value
                        If sb.Length > 0 AndAlso sb(sb.Length - 1) <> ChrW(13) Then sb.Append(ChrW(13))
                        sb.Append("[table " & (t + 1) & ", cell " & row.Key & "," & col.Key & "]").Append(ChrW(13))
                        sb.Append(col.Value.Content.Text)
                    Next
                Next
            Next
            Dim text = sb.ToString().Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Replace(vbLf, Environment.NewLine)
            Dim folder = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "impress2017-office")
            System.IO.Directory.CreateDirectory(folder)
            System.IO.File.WriteAllText(System.IO.Path.Combine(folder, baseName & ".txt"), text)
            Return text
        End Function
    End Class

    ''' <summary>A stretch of a text (a document's or a table cell's), from a start to an end position.</summary>
    Public Class Range
        Friend Class Story
            Public Text As String = ""
        End Class

        Private ReadOnly owner As Story
        Private startPos As Integer
        Private endPos As Integer
        Private fnt As Font

        Friend Sub New(owner As Story, start As Integer, [end] As Integer)
            Me.owner = owner
            startPos = start
            endPos = [end]
        End Sub

        ' Positions beyond the text (after it was shortened elsewhere) count as its end.
        Private Sub Clamp()
            Dim n = owner.Text.Length
            startPos = Math.Max(0, Math.Min(startPos, n))
            endPos = Math.Max(startPos, Math.Min(endPos, n))
        End Sub

        ''' <summary>Setting replaces the range's text; the range then covers the new text.</summary>
        Public Property Text As String
            Get
                Clamp()
                Return owner.Text.Substring(startPos, endPos - startPos)
            End Get
            Set(value As String)
                Clamp()
                If value Is Nothing Then value = ""
                owner.Text = owner.Text.Substring(0, startPos) & value & owner.Text.Substring(endPos)
                endPos = startPos + value.Length
            End Set
        End Property

        ''' <summary>Inserts the text at the end of the range and extends the range over it.</summary>
        Public Sub InsertAfter(Text As String)
            Clamp()
            If Text Is Nothing Then Text = ""
            owner.Text = owner.Text.Insert(endPos, Text)
            endPos += Text.Length
        End Sub

        ''' <summary>Font settings are accepted but not kept in the document's text.</summary>
        Public ReadOnly Property Font As Font
            Get
                If fnt Is Nothing Then fnt = New Font()
                Return fnt
            End Get
        End Property
    End Class

    Public Class Font
        Public Property Name As String
        Public Property Size As Single
        Public Property Bold As Integer
    End Class

    Public Class Paragraphs
        Private ReadOnly body As Range.Story

        Friend Sub New(body As Range.Story)
            Me.body = body
        End Sub

        ''' <summary>
        ''' Paragraph n runs from after the (n-1)th paragraph mark (vbCr) up to and including the
        ''' nth. The document's own final mark is not in the text, so after the last mark there is
        ''' one more paragraph, as in Word.
        ''' </summary>
        Default Public ReadOnly Property Item(Index As Integer) As Paragraph
            Get
                Dim t = body.Text
                If Index < 1 Then Throw New ArgumentOutOfRangeException("Index", "The requested member of the collection does not exist.")
                Dim s = 0
                For i = 1 To Index - 1
                    Dim p = t.IndexOf(ChrW(13), s)
                    If p < 0 Then Throw New ArgumentOutOfRangeException("Index", "The requested member of the collection does not exist.")
                    s = p + 1
                Next
                Dim e = t.IndexOf(ChrW(13), s)
                Return New Paragraph(New Range(body, s, If(e < 0, t.Length, e + 1)))
            End Get
        End Property
    End Class

    Public Class Paragraph
        Private ReadOnly rng As Range

        Friend Sub New(rng As Range)
            Me.rng = rng
        End Sub

        Public ReadOnly Property Range As Range
            Get
                Return rng
            End Get
        End Property
    End Class

    Public Class Tables
        Private ReadOnly doc As Document

        Friend Sub New(doc As Document)
            Me.doc = doc
        End Sub

        ''' <summary>Templates are not read, so table n is made (empty) when first asked for.</summary>
        Default Public ReadOnly Property Item(Index As Integer) As Table
            Get
                If Index < 1 Then Throw New ArgumentOutOfRangeException("Index", "The requested member of the collection does not exist.")
                While doc.TableList.Count < Index
                    doc.TableList.Add(New Table())
                End While
                Return doc.TableList(Index - 1)
            End Get
        End Property
    End Class

    Public Class Table
        ' Row number to (column number to cell).
        Friend ReadOnly CellMap As New SortedDictionary(Of Integer, SortedDictionary(Of Integer, Cell))

        ''' <summary>The cell at Row and Column (both from 1), made empty when first asked for.</summary>
        Public Function Cell(Row As Integer, Column As Integer) As Cell
            If Row < 1 OrElse Column < 1 Then Throw New ArgumentOutOfRangeException("Row", "The requested member of the collection does not exist.")
            Dim cols As SortedDictionary(Of Integer, Cell) = Nothing
            If Not CellMap.TryGetValue(Row, cols) Then
                cols = New SortedDictionary(Of Integer, Cell)
                CellMap.Add(Row, cols)
            End If
            Dim c As Cell = Nothing
            If Not cols.TryGetValue(Column, c) Then
                c = New Cell()
                cols.Add(Column, c)
            End If
            Return c
        End Function
    End Class

    Public Class Cell
        Friend ReadOnly Content As New Range.Story()

        Public ReadOnly Property Range As Range
            Get
                Return New Range(Content, 0, Content.Text.Length)
            End Get
        End Property
    End Class

    ''' <summary>The insertion point of a document (it starts at the beginning of the text).</summary>
    Public Class Selection
        Private ReadOnly body As Range.Story
        Private startPos As Integer
        Private endPos As Integer

        Friend Sub New(body As Range.Story)
            Me.body = body
        End Sub

        ''' <summary>
        ''' Only Unit wdStory (6) is supported: the end moves to the end of the text, and with
        ''' Extend wdMove (0) the selection collapses there (wdExtend, 1, keeps its start).
        ''' </summary>
        Public Sub EndOf(Unit As Object, Extend As Object)
            If CInt(Unit) <> 6 Then Throw New NotSupportedException("Selection.EndOf: only wdStory (6) is supported.")
            endPos = body.Text.Length
            If Extend Is Nothing OrElse CInt(Extend) = 0 Then startPos = endPos
        End Sub

        Public ReadOnly Property InlineShapes As InlineShapes
            Get
                Return New InlineShapes(Me)
            End Get
        End Property

        ''' <summary>Replaces the selected text with the given text and collapses the selection after it.</summary>
        Friend Sub Insert(text As String)
            Dim n = body.Text.Length
            startPos = Math.Min(startPos, n)
            endPos = Math.Max(startPos, Math.Min(endPos, n))
            body.Text = body.Text.Substring(0, startPos) & text & body.Text.Substring(endPos)
            startPos += text.Length
            endPos = startPos
        End Sub
    End Class

    Public Class InlineShapes
        Private ReadOnly sel As Selection

        Friend Sub New(sel As Selection)
            Me.sel = sel
        End Sub

        ''' <summary>A picture is put into the text as "[picture: file name]" at the selection.</summary>
        Public Sub AddPicture(FileName As String)
            sel.Insert("[picture: " & FileName & "]")
        End Sub
    End Class

End Namespace
