Partial Class foOption
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(foOption))
        Me.tabOption = New System.Windows.Forms.TabControl()
        Me.tabAllgemein = New System.Windows.Forms.TabPage()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.TeDatabase = New System.Windows.Forms.TextBox()
        Me.BtDataBase = New System.Windows.Forms.Button()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.chAlleAnzeigen = New System.Windows.Forms.CheckBox()
        Me.teAllgZuletzt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.teAllgNeu = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.opNewDate = New System.Windows.Forms.RadioButton()
        Me.opWriteDate = New System.Windows.Forms.RadioButton()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.teCopyDB = New System.Windows.Forms.TextBox()
        Me.btCopyDB = New System.Windows.Forms.Button()
        Me.chCopyDB = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.ChAutoBibStPers = New System.Windows.Forms.CheckBox()
        Me.chOptObnerelCH = New System.Windows.Forms.CheckBox()
        Me.chLetzteDB = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.opComboSuggestAppend = New System.Windows.Forms.RadioButton()
        Me.opComboAppend = New System.Windows.Forms.RadioButton()
        Me.opComboSuggest = New System.Windows.Forms.RadioButton()
        Me.opComboNone = New System.Windows.Forms.RadioButton()
        Me.chLöschWarnung = New System.Windows.Forms.CheckBox()
        Me.btDbReorg = New System.Windows.Forms.Button()
        Me.tabRes = New System.Windows.Forms.TabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chResAblageNr = New System.Windows.Forms.CheckBox()
        Me.tabBuch = New System.Windows.Forms.TabPage()
        Me.PanelBuch = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tabPersonen = New System.Windows.Forms.TabPage()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.chPersGrTransfer = New System.Windows.Forms.CheckBox()
        Me.chPersSortSave = New System.Windows.Forms.CheckBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.btDelPlzOrt = New System.Windows.Forms.Button()
        Me.btSpeichernPlzOrt = New System.Windows.Forms.Button()
        Me.teOrt = New System.Windows.Forms.TextBox()
        Me.coLand = New System.Windows.Forms.ComboBox()
        Me.coPlz = New System.Windows.Forms.ComboBox()
        Me.tePlz = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.teOptAbsender = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.teMailPersönlich = New System.Windows.Forms.TextBox()
        Me.opMailPrivat = New System.Windows.Forms.RadioButton()
        Me.opMailBeruf = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.opNameVorname = New System.Windows.Forms.RadioButton()
        Me.opVornameName = New System.Windows.Forms.RadioButton()
        Me.tabOutlook = New System.Windows.Forms.TabPage()
        Me.chOutlookImage = New System.Windows.Forms.CheckBox()
        Me.chAufgabenOutlookJaNein = New System.Windows.Forms.CheckBox()
        Me.grErinnernOutlook = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.teAufgabenOutlookText = New System.Windows.Forms.TextBox()
        Me.chErinnernOutlook = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.teAufgabenOutlookMail = New System.Windows.Forms.TextBox()
        Me.tabDatei = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.teOptOrdnerBilder = New System.Windows.Forms.TextBox()
        Me.btOrdnerBilder = New System.Windows.Forms.Button()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btConversOffice = New System.Windows.Forms.Button()
        Me.coSearchDrive = New System.Windows.Forms.ComboBox()
        Me.laLinkVoid = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.chSearch = New System.Windows.Forms.CheckBox()
        Me.laDateipfad = New System.Windows.Forms.Label()
        Me.btOptAutoDateiSuche = New System.Windows.Forms.Button()
        Me.grBoxAutoVerknüpfung = New System.Windows.Forms.GroupBox()
        Me.teWordFileNr = New System.Windows.Forms.TextBox()
        Me.btOptDateiWordVorlage = New System.Windows.Forms.Button()
        Me.teOptDateiWordVorlage = New System.Windows.Forms.TextBox()
        Me.chAutoDaten = New System.Windows.Forms.CheckBox()
        Me.chOptDateiWordVorlage = New System.Windows.Forms.CheckBox()
        Me.teOptOrdnerWord = New System.Windows.Forms.TextBox()
        Me.btOptOrdnerWord = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btEnd = New System.Windows.Forms.Button()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.tabOption.SuspendLayout()
        Me.tabAllgemein.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.tabRes.SuspendLayout()
        Me.tabBuch.SuspendLayout()
        Me.PanelBuch.SuspendLayout()
        Me.tabPersonen.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tabOutlook.SuspendLayout()
        Me.grErinnernOutlook.SuspendLayout()
        Me.tabDatei.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grBoxAutoVerknüpfung.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabOption
        '
        Me.tabOption.Controls.Add(Me.tabAllgemein)
        Me.tabOption.Controls.Add(Me.tabRes)
        Me.tabOption.Controls.Add(Me.tabBuch)
        Me.tabOption.Controls.Add(Me.tabPersonen)
        Me.tabOption.Controls.Add(Me.tabOutlook)
        Me.tabOption.Controls.Add(Me.tabDatei)
        Me.tabOption.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabOption.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabOption.Location = New System.Drawing.Point(0, 0)
        Me.tabOption.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tabOption.Name = "tabOption"
        Me.tabOption.SelectedIndex = 0
        Me.tabOption.Size = New System.Drawing.Size(950, 658)
        Me.tabOption.TabIndex = 0
        '
        'tabAllgemein
        '
        Me.tabAllgemein.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabAllgemein.Controls.Add(Me.GroupBox11)
        Me.tabAllgemein.Controls.Add(Me.GroupBox10)
        Me.tabAllgemein.Controls.Add(Me.GroupBox7)
        Me.tabAllgemein.Controls.Add(Me.GroupBox6)
        Me.tabAllgemein.Controls.Add(Me.btDbReorg)
        Me.tabAllgemein.Location = New System.Drawing.Point(4, 34)
        Me.tabAllgemein.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tabAllgemein.Name = "tabAllgemein"
        Me.tabAllgemein.Padding = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tabAllgemein.Size = New System.Drawing.Size(942, 620)
        Me.tabAllgemein.TabIndex = 0
        Me.tabAllgemein.Text = "Allgemein"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.TeDatabase)
        Me.GroupBox11.Controls.Add(Me.BtDataBase)
        Me.GroupBox11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox11.Location = New System.Drawing.Point(15, 509)
        Me.GroupBox11.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox11.Size = New System.Drawing.Size(528, 88)
        Me.GroupBox11.TabIndex = 36
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Standartordner Datenbanken"
        '
        'TeDatabase
        '
        Me.TeDatabase.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TeDatabase.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TeDatabase.Location = New System.Drawing.Point(15, 35)
        Me.TeDatabase.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TeDatabase.Multiline = True
        Me.TeDatabase.Name = "TeDatabase"
        Me.TeDatabase.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TeDatabase.Size = New System.Drawing.Size(367, 39)
        Me.TeDatabase.TabIndex = 32
        '
        'BtDataBase
        '
        Me.BtDataBase.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtDataBase.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.BtDataBase.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BtDataBase.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.BtDataBase.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtDataBase.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtDataBase.Location = New System.Drawing.Point(394, 35)
        Me.BtDataBase.Margin = New System.Windows.Forms.Padding(0)
        Me.BtDataBase.Name = "BtDataBase"
        Me.BtDataBase.Size = New System.Drawing.Size(125, 39)
        Me.BtDataBase.TabIndex = 31
        Me.BtDataBase.Text = "Ordner"
        Me.BtDataBase.UseVisualStyleBackColor = False
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox10.Controls.Add(Me.chAlleAnzeigen)
        Me.GroupBox10.Controls.Add(Me.teAllgZuletzt)
        Me.GroupBox10.Controls.Add(Me.Label4)
        Me.GroupBox10.Controls.Add(Me.teAllgNeu)
        Me.GroupBox10.Controls.Add(Me.Label3)
        Me.GroupBox10.Controls.Add(Me.opNewDate)
        Me.GroupBox10.Controls.Add(Me.opWriteDate)
        Me.GroupBox10.Location = New System.Drawing.Point(17, 25)
        Me.GroupBox10.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox10.Size = New System.Drawing.Size(788, 159)
        Me.GroupBox10.TabIndex = 18
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Inhalt der Tabellen beim Start der Datenbank anzeigen"
        '
        'chAlleAnzeigen
        '
        Me.chAlleAnzeigen.AutoSize = True
        Me.chAlleAnzeigen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chAlleAnzeigen.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chAlleAnzeigen.Location = New System.Drawing.Point(15, 116)
        Me.chAlleAnzeigen.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chAlleAnzeigen.Name = "chAlleAnzeigen"
        Me.chAlleAnzeigen.Size = New System.Drawing.Size(727, 29)
        Me.chAlleAnzeigen.TabIndex = 13
        Me.chAlleAnzeigen.Text = "Wenn keine neusten / zuletzt bearbeiteten Daten vorhanden sind, ""alle anzeigen"" " &
    "wählen"
        Me.ToolTip.SetToolTip(Me.chAlleAnzeigen, "Wenn eine Datenbank länger nicht mehr bearbeitet wurde, wird so verhindert, dass " &
        "ein leerer Bildschirm angzeigt wird.")
        Me.chAlleAnzeigen.UseVisualStyleBackColor = True
        '
        'teAllgZuletzt
        '
        Me.teAllgZuletzt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teAllgZuletzt.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teAllgZuletzt.Location = New System.Drawing.Point(534, 41)
        Me.teAllgZuletzt.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.teAllgZuletzt.Name = "teAllgZuletzt"
        Me.teAllgZuletzt.Size = New System.Drawing.Size(73, 24)
        Me.teAllgZuletzt.TabIndex = 12
        Me.teAllgZuletzt.Text = "60"
        Me.teAllgZuletzt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(324, 79)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(187, 25)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "- wie viele Tage zurück"
        '
        'teAllgNeu
        '
        Me.teAllgNeu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teAllgNeu.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teAllgNeu.Location = New System.Drawing.Point(534, 79)
        Me.teAllgNeu.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.teAllgNeu.Name = "teAllgNeu"
        Me.teAllgNeu.Size = New System.Drawing.Size(73, 24)
        Me.teAllgNeu.TabIndex = 10
        Me.teAllgNeu.Text = "60"
        Me.teAllgNeu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(324, 41)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(187, 25)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "- wie viele Tage zurück"
        '
        'opNewDate
        '
        Me.opNewDate.AutoSize = True
        Me.opNewDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.opNewDate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opNewDate.Location = New System.Drawing.Point(15, 79)
        Me.opNewDate.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.opNewDate.Name = "opNewDate"
        Me.opNewDate.Size = New System.Drawing.Size(248, 29)
        Me.opNewDate.TabIndex = 1
        Me.opNewDate.TabStop = True
        Me.opNewDate.Text = "Neuste Einträge (NewDate)"
        Me.opNewDate.UseVisualStyleBackColor = False
        '
        'opWriteDate
        '
        Me.opWriteDate.AutoSize = True
        Me.opWriteDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.opWriteDate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opWriteDate.Location = New System.Drawing.Point(15, 41)
        Me.opWriteDate.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.opWriteDate.Name = "opWriteDate"
        Me.opWriteDate.Size = New System.Drawing.Size(269, 29)
        Me.opWriteDate.TabIndex = 0
        Me.opWriteDate.TabStop = True
        Me.opWriteDate.Text = "Zuletzt bearbeitet (WriteDate)"
        Me.opWriteDate.UseVisualStyleBackColor = False
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox7.Controls.Add(Me.teCopyDB)
        Me.GroupBox7.Controls.Add(Me.btCopyDB)
        Me.GroupBox7.Controls.Add(Me.chCopyDB)
        Me.GroupBox7.Location = New System.Drawing.Point(15, 360)
        Me.GroupBox7.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox7.Size = New System.Drawing.Size(788, 128)
        Me.GroupBox7.TabIndex = 17
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Kopieren in andere impress-Datenbank"
        Me.ToolTip.SetToolTip(Me.GroupBox7, "Personen, Ressourcen und Bücher können in " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "eine an" &
        "dere impress Datenbank kopiert werden")
        '
        'teCopyDB
        '
        Me.teCopyDB.BackColor = System.Drawing.SystemColors.Menu
        Me.teCopyDB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teCopyDB.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teCopyDB.Location = New System.Drawing.Point(15, 80)
        Me.teCopyDB.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.teCopyDB.Name = "teCopyDB"
        Me.teCopyDB.ReadOnly = True
        Me.teCopyDB.Size = New System.Drawing.Size(732, 24)
        Me.teCopyDB.TabIndex = 16
        '
        'btCopyDB
        '
        Me.btCopyDB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCopyDB.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCopyDB.Location = New System.Drawing.Point(469, 31)
        Me.btCopyDB.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btCopyDB.Name = "btCopyDB"
        Me.btCopyDB.Size = New System.Drawing.Size(278, 39)
        Me.btCopyDB.TabIndex = 15
        Me.btCopyDB.Text = "impress-Datenbank wählen..."
        Me.ToolTip.SetToolTip(Me.btCopyDB, "Standard-Datenbank für den Export von " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ressourcen, Bücher" &
        "n und Personen wählen")
        Me.btCopyDB.UseVisualStyleBackColor = True
        '
        'chCopyDB
        '
        Me.chCopyDB.AutoSize = True
        Me.chCopyDB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chCopyDB.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chCopyDB.Location = New System.Drawing.Point(15, 34)
        Me.chCopyDB.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chCopyDB.Name = "chCopyDB"
        Me.chCopyDB.Size = New System.Drawing.Size(377, 29)
        Me.chCopyDB.TabIndex = 2
        Me.chCopyDB.Text = "Als Standard für diese Datenbank speichern"
        Me.ToolTip.SetToolTip(Me.chCopyDB, resources.GetString("chCopyDB.ToolTip"))
        Me.chCopyDB.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox6.Controls.Add(Me.ChAutoBibStPers)
        Me.GroupBox6.Controls.Add(Me.chOptObnerelCH)
        Me.GroupBox6.Controls.Add(Me.chLetzteDB)
        Me.GroupBox6.Controls.Add(Me.GroupBox4)
        Me.GroupBox6.Controls.Add(Me.chLöschWarnung)
        Me.GroupBox6.Location = New System.Drawing.Point(15, 188)
        Me.GroupBox6.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox6.Size = New System.Drawing.Size(788, 166)
        Me.GroupBox6.TabIndex = 16
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Optionen"
        '
        'ChAutoBibStPers
        '
        Me.ChAutoBibStPers.AutoSize = True
        Me.ChAutoBibStPers.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChAutoBibStPers.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChAutoBibStPers.Location = New System.Drawing.Point(343, 35)
        Me.ChAutoBibStPers.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ChAutoBibStPers.Name = "ChAutoBibStPers"
        Me.ChAutoBibStPers.Size = New System.Drawing.Size(429, 29)
        Me.ChAutoBibStPers.TabIndex = 32
        Me.ChAutoBibStPers.Text = "Automatisches Umschalten Bibelstellen / Personen"
        Me.ToolTip.SetToolTip(Me.ChAutoBibStPers, "Suchfeld im Hauptfenster wird bei" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Ressourcen und Bücher auf Bibe" &
        "lstellen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Personen auf die Personensuche" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "u" &
        "mgestellt.")
        Me.ChAutoBibStPers.UseVisualStyleBackColor = True
        '
        'chOptObnerelCH
        '
        Me.chOptObnerelCH.AutoSize = True
        Me.chOptObnerelCH.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chOptObnerelCH.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chOptObnerelCH.Location = New System.Drawing.Point(15, 114)
        Me.chOptObnerelCH.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chOptObnerelCH.Name = "chOptObnerelCH"
        Me.chOptObnerelCH.Size = New System.Drawing.Size(432, 29)
        Me.chOptObnerelCH.TabIndex = 4
        Me.chOptObnerelCH.Text = "spezifische Import-Funktionen Obnerel Schweiz"
        Me.ToolTip.SetToolTip(Me.chOptObnerelCH, "Synchronisation von Personendaten mit einer Datenbank, ev. auch " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
        "anwendbar auf andere Benutzer (Nachfrage bei info@vendor.example)")
        Me.chOptObnerelCH.UseVisualStyleBackColor = True
        '
        'chLetzteDB
        '
        Me.chLetzteDB.AutoSize = True
        Me.chLetzteDB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chLetzteDB.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chLetzteDB.Location = New System.Drawing.Point(15, 34)
        Me.chLetzteDB.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chLetzteDB.Name = "chLetzteDB"
        Me.chLetzteDB.Size = New System.Drawing.Size(320, 29)
        Me.chLetzteDB.TabIndex = 2
        Me.chLetzteDB.Text = "Letzte Datenbank automatisch laden"
        Me.chLetzteDB.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox4.Controls.Add(Me.opComboSuggestAppend)
        Me.GroupBox4.Controls.Add(Me.opComboAppend)
        Me.GroupBox4.Controls.Add(Me.opComboSuggest)
        Me.GroupBox4.Controls.Add(Me.opComboNone)
        Me.GroupBox4.Location = New System.Drawing.Point(131, 70)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox4.Size = New System.Drawing.Size(788, 89)
        Me.GroupBox4.TabIndex = 15
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Auswahllisten automatische Funktionen"
        Me.GroupBox4.Visible = False
        '
        'opComboSuggestAppend
        '
        Me.opComboSuggestAppend.AutoSize = True
        Me.opComboSuggestAppend.BackColor = System.Drawing.Color.WhiteSmoke
        Me.opComboSuggestAppend.Location = New System.Drawing.Point(454, 38)
        Me.opComboSuggestAppend.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.opComboSuggestAppend.Name = "opComboSuggestAppend"
        Me.opComboSuggestAppend.Size = New System.Drawing.Size(251, 29)
        Me.opComboSuggestAppend.TabIndex = 3
        Me.opComboSuggestAppend.TabStop = True
        Me.opComboSuggestAppend.Text = "Aufklappen und Ergänzen"
        Me.opComboSuggestAppend.UseVisualStyleBackColor = False
        '
        'opComboAppend
        '
        Me.opComboAppend.AutoSize = True
        Me.opComboAppend.BackColor = System.Drawing.Color.WhiteSmoke
        Me.opComboAppend.Location = New System.Drawing.Point(306, 38)
        Me.opComboAppend.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.opComboAppend.Name = "opComboAppend"
        Me.opComboAppend.Size = New System.Drawing.Size(113, 29)
        Me.opComboAppend.TabIndex = 2
        Me.opComboAppend.TabStop = True
        Me.opComboAppend.Text = "Ergänzen"
        Me.opComboAppend.UseVisualStyleBackColor = False
        '
        'opComboSuggest
        '
        Me.opComboSuggest.AutoSize = True
        Me.opComboSuggest.BackColor = System.Drawing.Color.WhiteSmoke
        Me.opComboSuggest.Location = New System.Drawing.Point(141, 38)
        Me.opComboSuggest.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.opComboSuggest.Name = "opComboSuggest"
        Me.opComboSuggest.Size = New System.Drawing.Size(132, 29)
        Me.opComboSuggest.TabIndex = 1
        Me.opComboSuggest.TabStop = True
        Me.opComboSuggest.Text = "Aufklappen"
        Me.opComboSuggest.UseVisualStyleBackColor = False
        '
        'opComboNone
        '
        Me.opComboNone.AutoSize = True
        Me.opComboNone.BackColor = System.Drawing.Color.WhiteSmoke
        Me.opComboNone.Location = New System.Drawing.Point(15, 38)
        Me.opComboNone.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.opComboNone.Name = "opComboNone"
        Me.opComboNone.Size = New System.Drawing.Size(84, 29)
        Me.opComboNone.TabIndex = 0
        Me.opComboNone.TabStop = True
        Me.opComboNone.Text = "Keine"
        Me.opComboNone.UseVisualStyleBackColor = False
        '
        'chLöschWarnung
        '
        Me.chLöschWarnung.AutoSize = True
        Me.chLöschWarnung.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chLöschWarnung.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chLöschWarnung.Location = New System.Drawing.Point(15, 74)
        Me.chLöschWarnung.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chLöschWarnung.Name = "chLöschWarnung"
        Me.chLöschWarnung.Size = New System.Drawing.Size(599, 29)
        Me.chLöschWarnung.TabIndex = 3
        Me.chLöschWarnung.Text = "impress warnt vor dem Löschen von Büchern, Ressourcen und Personen"
        Me.chLöschWarnung.UseVisualStyleBackColor = True
        '
        'btDbReorg
        '
        Me.btDbReorg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btDbReorg.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDbReorg.Location = New System.Drawing.Point(551, 544)
        Me.btDbReorg.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btDbReorg.Name = "btDbReorg"
        Me.btDbReorg.Size = New System.Drawing.Size(254, 39)
        Me.btDbReorg.TabIndex = 0
        Me.btDbReorg.Text = "Reorganisieren Datenbank"
        Me.ToolTip.SetToolTip(Me.btDbReorg, "Die Datenbank wird komprimiert, nicht zugeordnete Stichworte," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
        "Bibelstellen, Gruppen und andere 'verlorene' Einträge werden entfernt.")
        Me.btDbReorg.UseVisualStyleBackColor = True
        '
        'tabRes
        '
        Me.tabRes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabRes.Controls.Add(Me.Label5)
        Me.tabRes.Controls.Add(Me.Label2)
        Me.tabRes.Controls.Add(Me.chResAblageNr)
        Me.tabRes.Location = New System.Drawing.Point(4, 34)
        Me.tabRes.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tabRes.Name = "tabRes"
        Me.tabRes.Padding = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tabRes.Size = New System.Drawing.Size(942, 620)
        Me.tabRes.TabIndex = 1
        Me.tabRes.Text = "Ressourcen"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(19, 209)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(646, 79)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Tabellenspalten werden neu mit Rechtsklick auf die Tabelle direkt mit dem Befehl " &
    "<Spalten hinzufügen...> bearbeitet"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(19, 25)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(683, 61)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Bei der Kategorie ist eine automatische Zählung in der Kategorie-Nr möglich. Sob" &
    "ald eine Kategorie eingegeben wird, schlägt impress die nächste offene Nummer vo" &
    "r"
        '
        'chResAblageNr
        '
        Me.chResAblageNr.AutoSize = True
        Me.chResAblageNr.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chResAblageNr.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chResAblageNr.Location = New System.Drawing.Point(24, 91)
        Me.chResAblageNr.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chResAblageNr.Name = "chResAblageNr"
        Me.chResAblageNr.Size = New System.Drawing.Size(415, 29)
        Me.chResAblageNr.TabIndex = 4
        Me.chResAblageNr.Text = "Automatisches Addieren der Kategorie-Nummer"
        Me.chResAblageNr.UseVisualStyleBackColor = True
        '
        'tabBuch
        '
        Me.tabBuch.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabBuch.Controls.Add(Me.PanelBuch)
        Me.tabBuch.Location = New System.Drawing.Point(4, 34)
        Me.tabBuch.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.tabBuch.Name = "tabBuch"
        Me.tabBuch.Size = New System.Drawing.Size(942, 620)
        Me.tabBuch.TabIndex = 2
        Me.tabBuch.Text = "Bücher"
        '
        'PanelBuch
        '
        Me.PanelBuch.Controls.Add(Me.Label6)
        Me.PanelBuch.Location = New System.Drawing.Point(4, 5)
        Me.PanelBuch.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PanelBuch.Name = "PanelBuch"
        Me.PanelBuch.Size = New System.Drawing.Size(693, 591)
        Me.PanelBuch.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 41)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(646, 79)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "Tabellenspalten werden neu mit Rechtsklick auf die Tabelle direkt mit dem Befehl " &
    "<Spalten hinzufügen...> bearbeitet"
        '
        'tabPersonen
        '
        Me.tabPersonen.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabPersonen.Controls.Add(Me.GroupBox9)
        Me.tabPersonen.Controls.Add(Me.GroupBox8)
        Me.tabPersonen.Controls.Add(Me.GroupBox5)
        Me.tabPersonen.Controls.Add(Me.GroupBox2)
        Me.tabPersonen.Location = New System.Drawing.Point(4, 34)
        Me.tabPersonen.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tabPersonen.Name = "tabPersonen"
        Me.tabPersonen.Size = New System.Drawing.Size(942, 620)
        Me.tabPersonen.TabIndex = 5
        Me.tabPersonen.Text = "Personen"
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox9.Controls.Add(Me.chPersGrTransfer)
        Me.GroupBox9.Controls.Add(Me.chPersSortSave)
        Me.GroupBox9.Location = New System.Drawing.Point(9, 90)
        Me.GroupBox9.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox9.Size = New System.Drawing.Size(923, 72)
        Me.GroupBox9.TabIndex = 19
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Weitere Einstellungen"
        '
        'chPersGrTransfer
        '
        Me.chPersGrTransfer.AutoSize = True
        Me.chPersGrTransfer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chPersGrTransfer.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chPersGrTransfer.Location = New System.Drawing.Point(334, 30)
        Me.chPersGrTransfer.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chPersGrTransfer.Name = "chPersGrTransfer"
        Me.chPersGrTransfer.Size = New System.Drawing.Size(474, 29)
        Me.chPersGrTransfer.TabIndex = 6
        Me.chPersGrTransfer.Text = "Gruppen bei Export der Person in andere DB übertragen"
        Me.ToolTip.SetToolTip(Me.chPersGrTransfer, "Wenn eine Person von einer impress-Datenbank in eine andere kopiert wird, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
        "werden Gruppen übertragen oder nicht. Diese Einstellung gilt für alle " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Datenbanken" &
        " innerhalb von impress.")
        Me.chPersGrTransfer.UseVisualStyleBackColor = True
        '
        'chPersSortSave
        '
        Me.chPersSortSave.AutoSize = True
        Me.chPersSortSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chPersSortSave.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chPersSortSave.Location = New System.Drawing.Point(15, 30)
        Me.chPersSortSave.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chPersSortSave.Name = "chPersSortSave"
        Me.chPersSortSave.Size = New System.Drawing.Size(289, 29)
        Me.chPersSortSave.TabIndex = 5
        Me.chPersSortSave.Text = "Sortierung in Gruppen speichern"
        Me.ToolTip.SetToolTip(Me.chPersSortSave, resources.GetString("chPersSortSave.ToolTip"))
        Me.chPersSortSave.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox8.Controls.Add(Me.btDelPlzOrt)
        Me.GroupBox8.Controls.Add(Me.btSpeichernPlzOrt)
        Me.GroupBox8.Controls.Add(Me.teOrt)
        Me.GroupBox8.Controls.Add(Me.coLand)
        Me.GroupBox8.Controls.Add(Me.coPlz)
        Me.GroupBox8.Controls.Add(Me.tePlz)
        Me.GroupBox8.Controls.Add(Me.Label13)
        Me.GroupBox8.Location = New System.Drawing.Point(9, 382)
        Me.GroupBox8.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox8.Size = New System.Drawing.Size(923, 222)
        Me.GroupBox8.TabIndex = 18
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Land / Postleitzahlen / Orte bearbeiten"
        '
        'btDelPlzOrt
        '
        Me.btDelPlzOrt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btDelPlzOrt.Enabled = False
        Me.btDelPlzOrt.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btDelPlzOrt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btDelPlzOrt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btDelPlzOrt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btDelPlzOrt.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDelPlzOrt.Image = CType(resources.GetObject("btDelPlzOrt.Image"), System.Drawing.Image)
        Me.btDelPlzOrt.Location = New System.Drawing.Point(303, 169)
        Me.btDelPlzOrt.Margin = New System.Windows.Forms.Padding(0)
        Me.btDelPlzOrt.Name = "btDelPlzOrt"
        Me.btDelPlzOrt.Size = New System.Drawing.Size(39, 39)
        Me.btDelPlzOrt.TabIndex = 19
        Me.ToolTip.SetToolTip(Me.btDelPlzOrt, "gewählte Plz und Ort löschen")
        Me.btDelPlzOrt.UseVisualStyleBackColor = False
        '
        'btSpeichernPlzOrt
        '
        Me.btSpeichernPlzOrt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btSpeichernPlzOrt.Enabled = False
        Me.btSpeichernPlzOrt.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btSpeichernPlzOrt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btSpeichernPlzOrt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btSpeichernPlzOrt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSpeichernPlzOrt.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSpeichernPlzOrt.Image = CType(resources.GetObject("btSpeichernPlzOrt.Image"), System.Drawing.Image)
        Me.btSpeichernPlzOrt.Location = New System.Drawing.Point(262, 169)
        Me.btSpeichernPlzOrt.Margin = New System.Windows.Forms.Padding(0)
        Me.btSpeichernPlzOrt.Name = "btSpeichernPlzOrt"
        Me.btSpeichernPlzOrt.Size = New System.Drawing.Size(39, 39)
        Me.btSpeichernPlzOrt.TabIndex = 18
        Me.ToolTip.SetToolTip(Me.btSpeichernPlzOrt, "Plz und Ort in der oben gewählten Landesdatenbank speichern")
        Me.btSpeichernPlzOrt.UseVisualStyleBackColor = False
        '
        'teOrt
        '
        Me.teOrt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teOrt.Enabled = False
        Me.teOrt.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teOrt.Location = New System.Drawing.Point(75, 175)
        Me.teOrt.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.teOrt.Name = "teOrt"
        Me.teOrt.Size = New System.Drawing.Size(183, 24)
        Me.teOrt.TabIndex = 17
        Me.ToolTip.SetToolTip(Me.teOrt, "Ort bearbeiten oder nach neuer Plz neuer Ort eingeben")
        '
        'coLand
        '
        Me.coLand.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.coLand.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coLand.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coLand.FormattingEnabled = True
        Me.coLand.ItemHeight = 25
        Me.coLand.Items.AddRange(New Object() {"Schweiz", "Deutschland", "Oesterreich", "Sonstige (ohne Postleitzahlen)"})
        Me.coLand.Location = New System.Drawing.Point(9, 38)
        Me.coLand.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.coLand.Name = "coLand"
        Me.coLand.Size = New System.Drawing.Size(332, 33)
        Me.coLand.TabIndex = 14
        Me.coLand.Text = "Land auswählen (Standard)"
        Me.ToolTip.SetToolTip(Me.coLand, "Für Schweiz, Deutschland und Österreich steht eine Postleitzahl-" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Datenb" &
        "ank zur Verfügung, die hier als Standard gewählt werden kann")
        '
        'coPlz
        '
        Me.coPlz.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.coPlz.Enabled = False
        Me.coPlz.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coPlz.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coPlz.FormattingEnabled = True
        Me.coPlz.ItemHeight = 25
        Me.coPlz.Location = New System.Drawing.Point(9, 89)
        Me.coPlz.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.coPlz.Name = "coPlz"
        Me.coPlz.Size = New System.Drawing.Size(334, 33)
        Me.coPlz.Sorted = True
        Me.coPlz.TabIndex = 15
        Me.coPlz.Text = "Plz und Ort wählen"
        Me.ToolTip.SetToolTip(Me.coPlz, "Postleitzahl wählen")
        '
        'tePlz
        '
        Me.tePlz.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tePlz.Enabled = False
        Me.tePlz.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tePlz.Location = New System.Drawing.Point(9, 175)
        Me.tePlz.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tePlz.Name = "tePlz"
        Me.tePlz.Size = New System.Drawing.Size(57, 24)
        Me.tePlz.TabIndex = 16
        Me.ToolTip.SetToolTip(Me.tePlz, "Folgende Varianten sind möglich:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- nach der Wahl einer Plz kann der" &
        " Ort bearbeitet werden" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- nach der Wahl einer Plz kann die Plz verändert und der Ort neu eingegeb" &
        "en werden")
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(10, 139)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(320, 25)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Plz / Ort neu eingeben oder bearbeiten"
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox5.Controls.Add(Me.teOptAbsender)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.teMailPersönlich)
        Me.GroupBox5.Controls.Add(Me.opMailPrivat)
        Me.GroupBox5.Controls.Add(Me.opMailBeruf)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Location = New System.Drawing.Point(9, 171)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox5.Size = New System.Drawing.Size(923, 201)
        Me.GroupBox5.TabIndex = 17
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Mailadresse bevorzugen, Absenderadresse"
        '
        'teOptAbsender
        '
        Me.teOptAbsender.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teOptAbsender.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teOptAbsender.Location = New System.Drawing.Point(8, 166)
        Me.teOptAbsender.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.teOptAbsender.Name = "teOptAbsender"
        Me.teOptAbsender.Size = New System.Drawing.Size(465, 24)
        Me.teOptAbsender.TabIndex = 14
        Me.ToolTip.SetToolTip(Me.teOptAbsender, "Wenn hier eine Mailadresse angegeben wird, wird bei dem Versand an bcc diese " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
        "Adresse beim an-Feld eingetragen. Diese Adresse beim Mailversand ausgefiltert.")
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(9, 138)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(500, 25)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Absenderadresse Briefumschläge (Linien mit Komma trennen):"
        '
        'teMailPersönlich
        '
        Me.teMailPersönlich.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teMailPersönlich.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teMailPersönlich.Location = New System.Drawing.Point(9, 99)
        Me.teMailPersönlich.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.teMailPersönlich.Name = "teMailPersönlich"
        Me.teMailPersönlich.Size = New System.Drawing.Size(464, 24)
        Me.teMailPersönlich.TabIndex = 12
        Me.ToolTip.SetToolTip(Me.teMailPersönlich, "Wenn hier eine Mailadresse angegeben wird, wird bei dem Versand an bcc diese " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
        "Adresse beim an-Feld eingetragen. Diese Adresse beim Mailversand ausgefiltert.")
        '
        'opMailPrivat
        '
        Me.opMailPrivat.AutoSize = True
        Me.opMailPrivat.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opMailPrivat.Location = New System.Drawing.Point(260, 35)
        Me.opMailPrivat.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.opMailPrivat.Name = "opMailPrivat"
        Me.opMailPrivat.Size = New System.Drawing.Size(188, 29)
        Me.opMailPrivat.TabIndex = 2
        Me.opMailPrivat.TabStop = True
        Me.opMailPrivat.Text = "Private Mailadresse"
        Me.opMailPrivat.UseVisualStyleBackColor = True
        '
        'opMailBeruf
        '
        Me.opMailBeruf.AutoSize = True
        Me.opMailBeruf.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opMailBeruf.Location = New System.Drawing.Point(15, 35)
        Me.opMailBeruf.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.opMailBeruf.Name = "opMailBeruf"
        Me.opMailBeruf.Size = New System.Drawing.Size(211, 29)
        Me.opMailBeruf.TabIndex = 1
        Me.opMailBeruf.TabStop = True
        Me.opMailBeruf.Text = "Berufliche Mailadresse"
        Me.opMailBeruf.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(10, 70)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(202, 25)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Persönliche Mailadresse:"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox2.Controls.Add(Me.opNameVorname)
        Me.GroupBox2.Controls.Add(Me.opVornameName)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 9)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox2.Size = New System.Drawing.Size(487, 75)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Anzeige der Namen in Auswahlmenüs"
        '
        'opNameVorname
        '
        Me.opNameVorname.AutoSize = True
        Me.opNameVorname.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opNameVorname.Location = New System.Drawing.Point(260, 29)
        Me.opNameVorname.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.opNameVorname.Name = "opNameVorname"
        Me.opNameVorname.Size = New System.Drawing.Size(195, 29)
        Me.opNameVorname.TabIndex = 2
        Me.opNameVorname.TabStop = True
        Me.opNameVorname.Text = "Name Vorname, Ort"
        Me.opNameVorname.UseVisualStyleBackColor = True
        '
        'opVornameName
        '
        Me.opVornameName.AutoSize = True
        Me.opVornameName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opVornameName.Location = New System.Drawing.Point(15, 28)
        Me.opVornameName.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.opVornameName.Name = "opVornameName"
        Me.opVornameName.Size = New System.Drawing.Size(195, 29)
        Me.opVornameName.TabIndex = 1
        Me.opVornameName.TabStop = True
        Me.opVornameName.Text = "Vorname Name, Ort"
        Me.opVornameName.UseVisualStyleBackColor = True
        '
        'tabOutlook
        '
        Me.tabOutlook.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabOutlook.Controls.Add(Me.chOutlookImage)
        Me.tabOutlook.Controls.Add(Me.chAufgabenOutlookJaNein)
        Me.tabOutlook.Controls.Add(Me.grErinnernOutlook)
        Me.tabOutlook.Location = New System.Drawing.Point(4, 34)
        Me.tabOutlook.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tabOutlook.Name = "tabOutlook"
        Me.tabOutlook.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tabOutlook.Size = New System.Drawing.Size(942, 620)
        Me.tabOutlook.TabIndex = 4
        Me.tabOutlook.Text = "Outlook"
        '
        'chOutlookImage
        '
        Me.chOutlookImage.AutoSize = True
        Me.chOutlookImage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chOutlookImage.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chOutlookImage.Location = New System.Drawing.Point(36, 362)
        Me.chOutlookImage.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chOutlookImage.Name = "chOutlookImage"
        Me.chOutlookImage.Size = New System.Drawing.Size(466, 29)
        Me.chOutlookImage.TabIndex = 33
        Me.chOutlookImage.Text = "Bei Mailanhängen <Image-Dateien> nicht übernehmen"
        Me.ToolTip.SetToolTip(Me.chOutlookImage, resources.GetString("chOutlookImage.ToolTip"))
        Me.chOutlookImage.UseVisualStyleBackColor = True
        '
        'chAufgabenOutlookJaNein
        '
        Me.chAufgabenOutlookJaNein.AutoSize = True
        Me.chAufgabenOutlookJaNein.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chAufgabenOutlookJaNein.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chAufgabenOutlookJaNein.Location = New System.Drawing.Point(36, 41)
        Me.chAufgabenOutlookJaNein.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chAufgabenOutlookJaNein.Name = "chAufgabenOutlookJaNein"
        Me.chAufgabenOutlookJaNein.Size = New System.Drawing.Size(613, 54)
        Me.chAufgabenOutlookJaNein.TabIndex = 9
        Me.chAufgabenOutlookJaNein.Text = "Ressourcen können mit dem eingegebenen Datum an Outlook-Aufgaben" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(" &
    "Task) geschickt werden (ev. nur mit Exchange möglich)"
        Me.chAufgabenOutlookJaNein.UseVisualStyleBackColor = True
        '
        'grErinnernOutlook
        '
        Me.grErinnernOutlook.Controls.Add(Me.Label1)
        Me.grErinnernOutlook.Controls.Add(Me.teAufgabenOutlookText)
        Me.grErinnernOutlook.Controls.Add(Me.chErinnernOutlook)
        Me.grErinnernOutlook.Controls.Add(Me.Label7)
        Me.grErinnernOutlook.Controls.Add(Me.teAufgabenOutlookMail)
        Me.grErinnernOutlook.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grErinnernOutlook.Location = New System.Drawing.Point(36, 115)
        Me.grErinnernOutlook.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.grErinnernOutlook.Name = "grErinnernOutlook"
        Me.grErinnernOutlook.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.grErinnernOutlook.Size = New System.Drawing.Size(676, 241)
        Me.grErinnernOutlook.TabIndex = 0
        Me.grErinnernOutlook.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(33, 91)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(487, 25)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Im Betreff der Aufgabe in Outlook folgenden Text anhängen"
        '
        'teAufgabenOutlookText
        '
        Me.teAufgabenOutlookText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teAufgabenOutlookText.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teAufgabenOutlookText.Location = New System.Drawing.Point(36, 119)
        Me.teAufgabenOutlookText.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.teAufgabenOutlookText.Name = "teAufgabenOutlookText"
        Me.teAufgabenOutlookText.Size = New System.Drawing.Size(525, 24)
        Me.teAufgabenOutlookText.TabIndex = 33
        '
        'chErinnernOutlook
        '
        Me.chErinnernOutlook.AutoSize = True
        Me.chErinnernOutlook.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chErinnernOutlook.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chErinnernOutlook.Location = New System.Drawing.Point(36, 168)
        Me.chErinnernOutlook.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chErinnernOutlook.Name = "chErinnernOutlook"
        Me.chErinnernOutlook.Size = New System.Drawing.Size(517, 29)
        Me.chErinnernOutlook.TabIndex = 32
        Me.chErinnernOutlook.Text = "Erinnerung an entsprechende Aufgabe in Outlook einschalten"
        Me.chErinnernOutlook.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(32, 18)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(487, 25)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Eigene Standard E-Mail-Adresse für alle Outlook-Funktionen"
        '
        'teAufgabenOutlookMail
        '
        Me.teAufgabenOutlookMail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teAufgabenOutlookMail.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teAufgabenOutlookMail.Location = New System.Drawing.Point(35, 45)
        Me.teAufgabenOutlookMail.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.teAufgabenOutlookMail.Name = "teAufgabenOutlookMail"
        Me.teAufgabenOutlookMail.Size = New System.Drawing.Size(525, 24)
        Me.teAufgabenOutlookMail.TabIndex = 9
        '
        'tabDatei
        '
        Me.tabDatei.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabDatei.Controls.Add(Me.chOptDateiWordVorlage)
        Me.tabDatei.Controls.Add(Me.GroupBox1)
        Me.tabDatei.Controls.Add(Me.ProgressBar)
        Me.tabDatei.Controls.Add(Me.GroupBox3)
        Me.tabDatei.Controls.Add(Me.grBoxAutoVerknüpfung)
        Me.tabDatei.Location = New System.Drawing.Point(4, 34)
        Me.tabDatei.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tabDatei.Name = "tabDatei"
        Me.tabDatei.Size = New System.Drawing.Size(942, 620)
        Me.tabDatei.TabIndex = 3
        Me.tabDatei.Text = "Dateifunktionen"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.teOptOrdnerBilder)
        Me.GroupBox1.Controls.Add(Me.btOrdnerBilder)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Location = New System.Drawing.Point(12, 228)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Size = New System.Drawing.Size(696, 102)
        Me.GroupBox1.TabIndex = 35
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Ablageordner für eingebundene Bilder"
        '
        'teOptOrdnerBilder
        '
        Me.teOptOrdnerBilder.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teOptOrdnerBilder.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teOptOrdnerBilder.Location = New System.Drawing.Point(15, 35)
        Me.teOptOrdnerBilder.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.teOptOrdnerBilder.Multiline = True
        Me.teOptOrdnerBilder.Name = "teOptOrdnerBilder"
        Me.teOptOrdnerBilder.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teOptOrdnerBilder.Size = New System.Drawing.Size(534, 39)
        Me.teOptOrdnerBilder.TabIndex = 32
        '
        'btOrdnerBilder
        '
        Me.btOrdnerBilder.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btOrdnerBilder.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btOrdnerBilder.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btOrdnerBilder.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btOrdnerBilder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOrdnerBilder.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btOrdnerBilder.Location = New System.Drawing.Point(567, 35)
        Me.btOrdnerBilder.Margin = New System.Windows.Forms.Padding(0)
        Me.btOrdnerBilder.Name = "btOrdnerBilder"
        Me.btOrdnerBilder.Size = New System.Drawing.Size(125, 39)
        Me.btOrdnerBilder.TabIndex = 31
        Me.btOrdnerBilder.Text = "Ordner"
        Me.btOrdnerBilder.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar.Location = New System.Drawing.Point(0, 599)
        Me.ProgressBar.Margin = New System.Windows.Forms.Padding(1)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(942, 21)
        Me.ProgressBar.Step = 5
        Me.ProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar.TabIndex = 34
        Me.ProgressBar.UseWaitCursor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.btConversOffice)
        Me.GroupBox3.Controls.Add(Me.coSearchDrive)
        Me.GroupBox3.Controls.Add(Me.laLinkVoid)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.chSearch)
        Me.GroupBox3.Controls.Add(Me.laDateipfad)
        Me.GroupBox3.Controls.Add(Me.btOptAutoDateiSuche)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox3.Location = New System.Drawing.Point(12, 340)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox3.Size = New System.Drawing.Size(696, 249)
        Me.GroupBox3.TabIndex = 33
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Suche verlorener Dateiverknüpfungen / Kovertierung alte Office-Dateien"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 6.857143!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(15, 205)
        Me.Label14.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(510, 39)
        Me.Label14.TabIndex = 41
        Me.Label14.Text = "impress konvertiert alle alten Word-Dateien in der Datenbank in das aktuelle Offi" &
    "ce-Format (z:B. werden aus *.doc -> *.dox Dateien)"
        '
        'btConversOffice
        '
        Me.btConversOffice.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btConversOffice.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btConversOffice.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btConversOffice.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btConversOffice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btConversOffice.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btConversOffice.Location = New System.Drawing.Point(530, 205)
        Me.btConversOffice.Margin = New System.Windows.Forms.Padding(0)
        Me.btConversOffice.Name = "btConversOffice"
        Me.btConversOffice.Size = New System.Drawing.Size(166, 39)
        Me.btConversOffice.TabIndex = 36
        Me.btConversOffice.Text = "Konvertieren..."
        Me.ToolTip.SetToolTip(Me.btConversOffice, resources.GetString("btConversOffice.ToolTip"))
        Me.btConversOffice.UseVisualStyleBackColor = False
        '
        'coSearchDrive
        '
        Me.coSearchDrive.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.coSearchDrive.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coSearchDrive.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coSearchDrive.FormattingEnabled = True
        Me.coSearchDrive.ItemHeight = 25
        Me.coSearchDrive.Items.AddRange(New Object() {"Schweiz", "Deutschland", "Oesterreich", "Sonstige (ohne Postleitzahlen)"})
        Me.coSearchDrive.Location = New System.Drawing.Point(530, 75)
        Me.coSearchDrive.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.coSearchDrive.Name = "coSearchDrive"
        Me.coSearchDrive.Size = New System.Drawing.Size(166, 33)
        Me.coSearchDrive.TabIndex = 40
        Me.coSearchDrive.Text = "Laufwerk wählen"
        Me.ToolTip.SetToolTip(Me.coSearchDrive, "Wählen Sie hier das Laufwerk, auf welchem impress suchen soll")
        '
        'laLinkVoid
        '
        Me.laLinkVoid.AutoSize = True
        Me.laLinkVoid.Cursor = System.Windows.Forms.Cursors.Hand
        Me.laLinkVoid.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laLinkVoid.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.laLinkVoid.Location = New System.Drawing.Point(12, 59)
        Me.laLinkVoid.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.laLinkVoid.Name = "laLinkVoid"
        Me.laLinkVoid.Size = New System.Drawing.Size(330, 25)
        Me.laLinkVoid.TabIndex = 39
        Me.laLinkVoid.Text = "https://www.voidtools.com/downloads/"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 6.857143!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(11, 30)
        Me.Label12.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(568, 19)
        Me.Label12.TabIndex = 38
        Me.Label12.Text = "impress benutzt für die Suche das kostenfreie Programm everything-search. Downloa" &
    "d hier:"
        Me.ToolTip.SetToolTip(Me.Label12, "ohne die Installation von everything ist diese Funktion nicht möglich")
        '
        'chSearch
        '
        Me.chSearch.AutoSize = True
        Me.chSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chSearch.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chSearch.Location = New System.Drawing.Point(15, 92)
        Me.chSearch.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chSearch.Name = "chSearch"
        Me.chSearch.Size = New System.Drawing.Size(396, 29)
        Me.chSearch.TabIndex = 37
        Me.chSearch.Text = "Bei mehrfachem Finden, Auswahl ermöglichen"
        Me.ToolTip.SetToolTip(Me.chSearch, "Der Suchprozess wird bei jeder Datei, die mehrfach gefunden wird, unterbrochen")
        Me.chSearch.UseVisualStyleBackColor = True
        Me.chSearch.Visible = False
        '
        'laDateipfad
        '
        Me.laDateipfad.Font = New System.Drawing.Font("Segoe UI", 6.857143!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laDateipfad.Location = New System.Drawing.Point(11, 129)
        Me.laDateipfad.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.laDateipfad.Name = "laDateipfad"
        Me.laDateipfad.Size = New System.Drawing.Size(510, 61)
        Me.laDateipfad.TabIndex = 35
        Me.laDateipfad.Text = "Dateipfad ersetzt: "
        Me.laDateipfad.Visible = False
        '
        'btOptAutoDateiSuche
        '
        Me.btOptAutoDateiSuche.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btOptAutoDateiSuche.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btOptAutoDateiSuche.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btOptAutoDateiSuche.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btOptAutoDateiSuche.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOptAutoDateiSuche.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btOptAutoDateiSuche.Location = New System.Drawing.Point(530, 126)
        Me.btOptAutoDateiSuche.Margin = New System.Windows.Forms.Padding(0)
        Me.btOptAutoDateiSuche.Name = "btOptAutoDateiSuche"
        Me.btOptAutoDateiSuche.Size = New System.Drawing.Size(166, 39)
        Me.btOptAutoDateiSuche.TabIndex = 33
        Me.btOptAutoDateiSuche.Text = "Suche Starten..."
        Me.ToolTip.SetToolTip(Me.btOptAutoDateiSuche, resources.GetString("btOptAutoDateiSuche.ToolTip"))
        Me.btOptAutoDateiSuche.UseVisualStyleBackColor = False
        '
        'grBoxAutoVerknüpfung
        '
        Me.grBoxAutoVerknüpfung.Controls.Add(Me.teWordFileNr)
        Me.grBoxAutoVerknüpfung.Controls.Add(Me.btOptDateiWordVorlage)
        Me.grBoxAutoVerknüpfung.Controls.Add(Me.teOptDateiWordVorlage)
        Me.grBoxAutoVerknüpfung.Controls.Add(Me.chAutoDaten)
        Me.grBoxAutoVerknüpfung.Controls.Add(Me.teOptOrdnerWord)
        Me.grBoxAutoVerknüpfung.Controls.Add(Me.btOptOrdnerWord)
        Me.grBoxAutoVerknüpfung.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grBoxAutoVerknüpfung.Location = New System.Drawing.Point(12, 5)
        Me.grBoxAutoVerknüpfung.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grBoxAutoVerknüpfung.Name = "grBoxAutoVerknüpfung"
        Me.grBoxAutoVerknüpfung.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grBoxAutoVerknüpfung.Size = New System.Drawing.Size(696, 211)
        Me.grBoxAutoVerknüpfung.TabIndex = 31
        Me.grBoxAutoVerknüpfung.TabStop = False
        Me.grBoxAutoVerknüpfung.Text = "Dokumentenablage und Microsoft Word"
        '
        'teWordFileNr
        '
        Me.teWordFileNr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teWordFileNr.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.teWordFileNr.Location = New System.Drawing.Point(567, 136)
        Me.teWordFileNr.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.teWordFileNr.Name = "teWordFileNr"
        Me.teWordFileNr.Size = New System.Drawing.Size(125, 24)
        Me.teWordFileNr.TabIndex = 37
        Me.ToolTip.SetToolTip(Me.teWordFileNr, "Nummer für Word-Datei. Bitte geben Sie nur Zahlen ein.")
        '
        'btOptDateiWordVorlage
        '
        Me.btOptDateiWordVorlage.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btOptDateiWordVorlage.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btOptDateiWordVorlage.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btOptDateiWordVorlage.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btOptDateiWordVorlage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOptDateiWordVorlage.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btOptDateiWordVorlage.Location = New System.Drawing.Point(567, 81)
        Me.btOptDateiWordVorlage.Margin = New System.Windows.Forms.Padding(0)
        Me.btOptDateiWordVorlage.Name = "btOptDateiWordVorlage"
        Me.btOptDateiWordVorlage.Size = New System.Drawing.Size(125, 39)
        Me.btOptDateiWordVorlage.TabIndex = 36
        Me.btOptDateiWordVorlage.Text = "Vorlage"
        Me.btOptDateiWordVorlage.UseVisualStyleBackColor = False
        '
        'teOptDateiWordVorlage
        '
        Me.teOptDateiWordVorlage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teOptDateiWordVorlage.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teOptDateiWordVorlage.Location = New System.Drawing.Point(15, 81)
        Me.teOptDateiWordVorlage.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.teOptDateiWordVorlage.Multiline = True
        Me.teOptDateiWordVorlage.Name = "teOptDateiWordVorlage"
        Me.teOptDateiWordVorlage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teOptDateiWordVorlage.Size = New System.Drawing.Size(534, 39)
        Me.teOptDateiWordVorlage.TabIndex = 35
        Me.teOptDateiWordVorlage.Text = "Word Vorlage-Datei für automatische Dokumente"
        '
        'chAutoDaten
        '
        Me.chAutoDaten.AutoSize = True
        Me.chAutoDaten.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chAutoDaten.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chAutoDaten.Location = New System.Drawing.Point(15, 131)
        Me.chAutoDaten.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chAutoDaten.Name = "chAutoDaten"
        Me.chAutoDaten.Size = New System.Drawing.Size(540, 29)
        Me.chAutoDaten.TabIndex = 34
        Me.chAutoDaten.Text = "Automatische Datenübername aus impress ins Word-Dokument"
        Me.ToolTip.SetToolTip(Me.chAutoDaten, "impress übergibt dem Word-Dokument die Felder Titel, Art, Ort, Datum und Autor, " &
        "wenn diese Option  angewählt ist.")
        Me.chAutoDaten.UseVisualStyleBackColor = True
        '
        'chOptDateiWordVorlage
        '
        Me.chOptDateiWordVorlage.AutoSize = True
        Me.chOptDateiWordVorlage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chOptDateiWordVorlage.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chOptDateiWordVorlage.Location = New System.Drawing.Point(27, 175)
        Me.chOptDateiWordVorlage.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chOptDateiWordVorlage.Name = "chOptDateiWordVorlage"
        Me.chOptDateiWordVorlage.Size = New System.Drawing.Size(549, 29)
        Me.chOptDateiWordVorlage.TabIndex = 33
        Me.chOptDateiWordVorlage.Text = "Automatische Verknüpfung bei Befehl <Neues Word-Dokument>"
        Me.ToolTip.SetToolTip(Me.chOptDateiWordVorlage, resources.GetString("chOptDateiWordVorlage.ToolTip"))
        Me.chOptDateiWordVorlage.UseVisualStyleBackColor = True
        '
        'teOptOrdnerWord
        '
        Me.teOptOrdnerWord.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teOptOrdnerWord.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teOptOrdnerWord.Location = New System.Drawing.Point(15, 32)
        Me.teOptOrdnerWord.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.teOptOrdnerWord.Multiline = True
        Me.teOptOrdnerWord.Name = "teOptOrdnerWord"
        Me.teOptOrdnerWord.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teOptOrdnerWord.Size = New System.Drawing.Size(534, 39)
        Me.teOptOrdnerWord.TabIndex = 32
        Me.teOptOrdnerWord.Text = "Ablageordner für alle automatischen Dokumente"
        Me.ToolTip.SetToolTip(Me.teOptOrdnerWord, "Allgemeine Dokumentenablage der " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "aktuell offenen Impress-Da" &
        "tenbank")
        '
        'btOptOrdnerWord
        '
        Me.btOptOrdnerWord.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btOptOrdnerWord.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btOptOrdnerWord.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btOptOrdnerWord.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btOptOrdnerWord.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOptOrdnerWord.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btOptOrdnerWord.Location = New System.Drawing.Point(567, 32)
        Me.btOptOrdnerWord.Margin = New System.Windows.Forms.Padding(0)
        Me.btOptOrdnerWord.Name = "btOptOrdnerWord"
        Me.btOptOrdnerWord.Size = New System.Drawing.Size(125, 39)
        Me.btOptOrdnerWord.TabIndex = 31
        Me.btOptOrdnerWord.Text = "Ordner"
        Me.btOptOrdnerWord.UseVisualStyleBackColor = False
        '
        'btEnd
        '
        Me.btEnd.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btEnd.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btEnd.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btEnd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btEnd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btEnd.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btEnd.Location = New System.Drawing.Point(756, 678)
        Me.btEnd.Margin = New System.Windows.Forms.Padding(0)
        Me.btEnd.Name = "btEnd"
        Me.btEnd.Size = New System.Drawing.Size(183, 35)
        Me.btEnd.TabIndex = 26
        Me.btEnd.Text = "&Beenden"
        Me.btEnd.UseVisualStyleBackColor = False
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog"
        '
        'foOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(950, 722)
        Me.ControlBox = False
        Me.Controls.Add(Me.btEnd)
        Me.Controls.Add(Me.tabOption)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Name = "foOption"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Einstellungen"
        Me.tabOption.ResumeLayout(False)
        Me.tabAllgemein.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.tabRes.ResumeLayout(False)
        Me.tabRes.PerformLayout()
        Me.tabBuch.ResumeLayout(False)
        Me.PanelBuch.ResumeLayout(False)
        Me.tabPersonen.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tabOutlook.ResumeLayout(False)
        Me.tabOutlook.PerformLayout()
        Me.grErinnernOutlook.ResumeLayout(False)
        Me.grErinnernOutlook.PerformLayout()
        Me.tabDatei.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.grBoxAutoVerknüpfung.ResumeLayout(False)
        Me.grBoxAutoVerknüpfung.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
