Imports impress_2017

''' <summary>The main program's window, started once for all tests, with its support files in a fresh user folder.</summary>
Public Module MainProgram

    Private window As foStart
    Public ReadOnly Bin As String = Path.GetDirectoryName(New Uri(GetType(MainProgram).Assembly.CodeBase).LocalPath)
    Public UserFolder As String

    Public Function Start() As foStart
        If window IsNot Nothing Then Return window
        Dim config As String = NewFolder()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", config)
        UserFolder = Path.Combine(config, "pelvoza", "impress2017")
        Directory.CreateDirectory(UserFolder)
        For Each f In {"impress2017Sys.accdb", "impressPlzChDA.accdb"}
            File.Copy(Path.Combine(Bin, f), Path.Combine(UserFolder, f))
        Next
        ' New databases are copies of the template in the program folder, which is the test host's here.
        File.Copy(Path.Combine(Bin, "impressNeuDb.accdb"), Path.Combine(Application.StartupPath, "impressNeuDb.accdb"), True)
        window = Global.impress_2017.My.MyProject.Forms.foStart
        window.Show()
        Application.DoEvents()
        Return window
    End Function

    ''' <summary>Datenbank ▸ Neu, saved as the given file; returns its path.</summary>
    Public Function NewDatabase(Optional name As String = "Test") As String
        Dim fo As foStart = Start()
        Dim file As String = Path.Combine(NewFolder(), name & ".accdb")
        Answering(Sub() fo.mnDaNeu.PerformClick(), file)
        Pump()
        Return file
    End Function

    ''' <summary>Neu ▸ Person, saved through the panel, then added to each group typed into its group box.</summary>
    Public Sub NewPerson(name As String, vorname As String, ort As String, ParamArray gruppen() As String)
        Dim fo As foStart = Start()
        Answering(Sub() fo.mnNeuPerson.PerformClick())
        fo.teName.Text = name
        fo.teVorname1.Text = vorname
        fo.teOrt.Text = ort
        Answering(Sub() fo.btPersNeuPanel.PerformClick())
        Pump()
        For Each g In gruppen
            fo.coPersGruppe.Text = g
            Answering(Sub() Press(fo.coPersGruppe, "coPersGruppe_KeyDown", Keys.Enter))
        Next
    End Sub

    ''' <summary>Neu ▸ Ressource, with Art and Titel, saved through the panel: the new resource is the one shown.</summary>
    Public Sub NewResource(art As String, titel As String)
        Dim fo As foStart = Start()
        Answering(Sub() fo.mnNeuRes.PerformClick())
        fo.coResArt.Text = art
        fo.teResTitel.Text = titel
        Answering(Sub() fo.btResNeuPanel.PerformClick())
        Pump()
    End Sub

    ''' <summary>Presses a key in a control, as the user would.</summary>
    Public Sub Press(target As Control, handler As String, key As Keys)
        Run(Start(), handler, target, New KeyEventArgs(key))
    End Sub

    ''' <summary>"Daten suchen" ▸ "Alle anzeigen" and Enter.</summary>
    Public Sub ShowAll(fo As foStart)
        fo.coRes.Text = "Alle anzeigen"
        Answering(Sub() Press(fo.coRes.Control, "coRes_KeyDown", Keys.Enter))
        Pump()
    End Sub

    ''' <summary>Gives the window the display's keyboard focus, as the user's click would, so that the keys it sends reach it.</summary>
    Public Sub Activate(fo As foStart)
        Process.Start("xdotool", "windowfocus --sync " & fo.Handle.ToInt64()).WaitForExit()
        Pump()
    End Sub

    ''' <summary>Holds keys down on the display (xdotool, e.g. "ctrl+shift") while the action runs.</summary>
    Public Sub Holding(keys As String, action As Action)
        Activate(Start())
        Process.Start("xdotool", "keydown " & keys).WaitForExit()
        Pump()
        Try
            action()
        Finally
            Process.Start("xdotool", "keyup " & keys).WaitForExit()
            Pump()
        End Try
    End Sub

    ''' <summary>Lets the window handle what is queued (keys sent, clicks, timers).</summary>
    Public Sub Pump()
        For i As Integer = 1 To 20
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Next
    End Sub

    ''' <summary>The key of a database's options row, as the program makes it: "Im_" and its path without ".accdb".</summary>
    Public Function DbKey(db As String) As String
        Return "Im_" & db.Substring(0, db.Length - 6)
    End Function

    Public ReadOnly Property SysDb As String
        Get
            Return Path.Combine(UserFolder, "impress2017Sys.accdb")
        End Get
    End Property

End Module
