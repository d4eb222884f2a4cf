' Stand-in for one member of Visual Basic's run-time library that fails under Mono:
' My.Computer.FileSystem.DeleteFile(file, showUI, recycle) there deletes a folder of that name,
' not the file. Here the file is deleted, or moved into the desktop's trash folder
' (~/.local/share/Trash) when it is to go to the recycle bin.
Imports Microsoft.VisualBasic.FileIO

Namespace My

    Partial Friend Class MyComputer
        Private dateiSystem As DateiSystem

        Public Shadows ReadOnly Property FileSystem As DateiSystem
            Get
                If dateiSystem Is Nothing Then dateiSystem = New DateiSystem(MyBase.FileSystem)
                Return dateiSystem
            End Get
        End Property
    End Class

    Friend Class DateiSystem
        Private ReadOnly proxy As Microsoft.VisualBasic.MyServices.FileSystemProxy

        Public Sub New(p As Microsoft.VisualBasic.MyServices.FileSystemProxy)
            proxy = p
        End Sub

        Public ReadOnly Property SpecialDirectories As Microsoft.VisualBasic.MyServices.SpecialDirectoriesProxy
            Get
                Return proxy.SpecialDirectories
            End Get
        End Property

        Public Sub DeleteFile(file As String, showUI As UIOption, recycle As RecycleOption)
            Dim path As String = IO.Path.GetFullPath(file)
            If Not IO.File.Exists(path) Then Throw New IO.FileNotFoundException("Die Datei wurde nicht gefunden.", file)
            If recycle = RecycleOption.DeletePermanently Then
                IO.File.Delete(path)
                Return
            End If
            Dim trash As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Trash")
            Dim name As String = IO.Path.GetFileName(path)
            Dim n As Integer = 1
            While IO.File.Exists(IO.Path.Combine(trash, "files", name))
                n += 1
                name = IO.Path.GetFileNameWithoutExtension(path) & "." & n & IO.Path.GetExtension(path)
            End While
            IO.Directory.CreateDirectory(IO.Path.Combine(trash, "files"))
            IO.Directory.CreateDirectory(IO.Path.Combine(trash, "info"))
            IO.File.WriteAllText(IO.Path.Combine(trash, "info", name & ".trashinfo"),
                                 "[Trash Info]" & vbLf & "Path=" & Uri.EscapeUriString(path) & vbLf & "DeletionDate=" & Now.ToString("yyyy-MM-ddTHH:mm:ss") & vbLf)
            IO.File.Move(path, IO.Path.Combine(trash, "files", name))
        End Sub
    End Class

End Namespace
