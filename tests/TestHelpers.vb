Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Helpers shared by the tests: answering message boxes, temporary folders, SQLite access.</summary>
Public Module TestHelpers

    ''' <summary>The texts of the message boxes answered during the last Answering call.</summary>
    Public ReadOnly Shown As New List(Of String)

    ''' <summary>
    ''' Runs an action and answers each message box or file dialog it shows with the next answer:
    ''' a DialogResult for a message box, a file path for a file dialog (OK otherwise).
    ''' </summary>
    Public Sub Answering(action As Action, ParamArray answers() As Object)
        Shown.Clear()
        Dim queue As New Queue(Of Object)(answers)
        ' Mono's file dialog reads its folder after it is shown, and Open pressed before that can
        ' leave it hanging; the file is given once the dialog has been open for 300 ms.
        Dim dialog As Form = Nothing, seen As Date
        WhileRunning(action, Function(f) True,
                     Sub(f)
                         If f.GetType().Name = "MessageBoxForm" Then
                             Shown.Add(f.Text & ": " & MessageText(f))
                             f.DialogResult = If(queue.Count > 0, CType(queue.Dequeue(), DialogResult), DialogResult.OK)
                         ElseIf f.GetType().Name = "DialogForm" AndAlso queue.Count > 0 AndAlso TypeOf queue.Peek() Is String Then
                             If f IsNot dialog Then dialog = f : seen = Now
                             If (Now - seen).TotalMilliseconds < 300 Then Exit Sub
                             dialog = Nothing
                             Dim file As String = CStr(queue.Dequeue())
                             Dim all = Descendants(f)
                             For Each c In all.OfType(Of ComboBox)().Where(Function(x) x.DropDownStyle = ComboBoxStyle.DropDown AndAlso x.GetType() Is GetType(ComboBox))
                                 c.Text = file
                             Next
                             all.OfType(Of Button)().First(Function(b) {"Öffnen", "Speichern", "Open", "Save"}.Contains(b.Text.Replace("&", ""))).PerformClick()
                         End If
                     End Sub)
    End Sub

    ''' <summary>Runs an action and, while it runs, hands each visible window that matches to handle (looked for every 50 ms).</summary>
    Public Sub WhileRunning(action As Action, match As Func(Of Form, Boolean), handle As Action(Of Form))
        Dim t As New Timer() With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If f.Visible AndAlso match(f) Then handle(f)
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Stop()
            t.Dispose()
        End Try
    End Sub

    Private Function MessageText(f As Form) As String
        Dim fi = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If fi Is Nothing Then Return ""
        Return " " & CStr(fi.GetValue(f))
    End Function

    Private Function Descendants(c As Control) As List(Of Control)
        Dim all As New List(Of Control)
        For Each child As Control In c.Controls
            all.Add(child)
            all.AddRange(Descendants(child))
        Next
        Return all
    End Function

    ''' <summary>Calls a member of the program that is not public, as its event would.</summary>
    Public Function Run(target As Object, member As String, ParamArray args() As Object) As Object
        Dim t As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        Dim m = t.GetMethod(member, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
        Return m.Invoke(If(TypeOf target Is Type, Nothing, target), args)
    End Function

    Public Function NewFolder() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "impress-tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    Public Function Sql(file As String, text As String, ParamArray values() As Object) As Object
        Using c As New SqliteConnection("Data Source=" & file & ";Version=3")
            c.Open()
            Using cmd As New SqliteCommand(text, c)
                For Each v In values
                    cmd.Parameters.Add(New SqliteParameter With {.Value = v})
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

End Module
