Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Helpers shared by the tests: answering message boxes, temporary folders, SQLite access.</summary>
Public Module TestHelpers

    ''' <summary>The texts of the message boxes answered during the last Answering call.</summary>
    Public ReadOnly Shown As New List(Of String)

    ''' <summary>Runs an action and answers each message box it shows with the next of the given results.</summary>
    Public Sub Answering(action As Action, ParamArray answers() As DialogResult)
        Shown.Clear()
        Dim queue As New Queue(Of DialogResult)(answers)
        Dim t As New Timer() With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                                       Shown.Add(f.Text & ": " & String.Join(" ", f.Controls.Cast(Of Control)().Select(Function(c) c.Text)) & MessageText(f))
                                       f.DialogResult = If(queue.Count > 0, queue.Dequeue(), DialogResult.OK)
                                   End If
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
