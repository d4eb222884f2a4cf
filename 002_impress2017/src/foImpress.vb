''' <summary>
''' Information form that closes on Escape or through its end button, shows the executing assembly's
''' version when it loads, opens a web address when one label is clicked and opens the bank-details
''' form modally from another label.
''' </summary>
Public Class foImpress

    Private Sub foImpress_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub foImpress_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim fvi As FileVersionInfo
        Dim assembly As System.Reflection.AssemblyName
        Dim Versionsnummer As String


        ' ---------------------------------------------------------------------------------------------------
        ' Versionsnummer anzeigen
        ' Infos von: http://www.vbtips.net/howto/show_versioninfo_en.shtml
        '            http://www.codeproject.com/KB/dotnet/Assembly_Info_Extractor.aspx
        ' ---------------------------------------------------------------------------------------------------
        fvi = FileVersionInfo.GetVersionInfo(GetType(foStart).Assembly.Location)
        assembly = System.Reflection.Assembly.GetExecutingAssembly().GetName()
        Versionsnummer = (assembly.Version.ToString())
        laVersion.Text = "Aktuelle Version: " + Versionsnummer

    End Sub

    Private Sub Label3_Click(sender As Object, e As System.EventArgs) Handles Label3.Click
        ' The address is handed to the shell, which opens it with its default handler.
        Process.Start("www.impress-software.example")
    End Sub

    Private Sub btEnd_Click(sender As System.Object, e As System.EventArgs) Handles btEnd.Click
        Me.Close()
    End Sub

    Private Sub Label6_Click(sender As System.Object, e As System.EventArgs) Handles Label6.Click
        ' ShowDialog blocks this form until foBankDaten closes.
        foBankDaten.ShowDialog()
    End Sub
End Class
