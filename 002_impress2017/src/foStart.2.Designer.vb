Partial Class foStart
    Inherits System.Windows.Forms.Form

    'NOTE: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(foStart))
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btPersNeu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPersNeu.Name = "btPersNeu"
        Me.btPersNeu.Size = New System.Drawing.Size(34, 28)
        Me.btPersNeu.ToolTipText = "Neue Person erfassen"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(6, 33)
        '
        'btResShortKey
        '
        Me.btResShortKey.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btResShortKey.Image = CType(resources.GetObject("btResShortKey.Image"), System.Drawing.Image)
        Me.btResShortKey.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btResShortKey.Name = "btResShortKey"
        Me.btResShortKey.Size = New System.Drawing.Size(34, 28)
        Me.btResShortKey.ToolTipText = "Mit Click gespeicherte Einstellung direkt wählen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mit Rechtsklick di" &
    "e Einstellung wählen"
        '
        'coRes
        '
        Me.coRes.AutoCompleteCustomSource.AddRange(New String() {"Volltextsuche", "Neuste Einträge", "Zuletzt bearbeitet", "Alle Ressourcen anzeigen", "Ressourcen", "   Art", "   Autor", "   Ort", "   Punkte", "   Ablage", "Bücher", "   Titel"})
        Me.coRes.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.coRes.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coRes.Items.AddRange(New Object() {"Volltextsuche", "Neuste Einträge", "Zuletzt bearbeitet", "Alle anzeigen", "Ressourcen: Pendenzen", "Buch: Titel / Untertitel", "Buch: Hauptgebiet", "Buch: Fachgebiet", "Buch: Leseliste zeitlich", "Buch: Ausgeliehen D" &
    "atum/Jahr/Monat", "Buch: Ausgeliehen Person", "Weitere Filterbefehle..."})
        Me.coRes.Name = "coRes"
        Me.coRes.Size = New System.Drawing.Size(280, 33)
        Me.coRes.Text = "Daten suchen"
        Me.coRes.ToolTipText = "In Ressourcen, Büchern und Personen suchen (F7)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 33)
        '
        'teRes
        '
        Me.teRes.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.teRes.Name = "teRes"
        Me.teRes.Size = New System.Drawing.Size(280, 33)
        Me.teRes.ToolTipText = "Suchtext für Ressource eingeben (F8)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mehrere Begriffe durch Leerschläge trennen"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 33)
        '
        'btGrBibChange
        '
        Me.btGrBibChange.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btGrBibChange.Image = CType(resources.GetObject("btGrBibChange.Image"), System.Drawing.Image)
        Me.btGrBibChange.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btGrBibChange.Name = "btGrBibChange"
        Me.btGrBibChange.Size = New System.Drawing.Size(34, 28)
        Me.btGrBibChange.Text = "ToolStripButton1"
        Me.btGrBibChange.ToolTipText = "Umschalten: Personen- / Bibelstellensuche"
        '
        'btComboRefresh
        '
        Me.btComboRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btComboRefresh.Image = CType(resources.GetObject("btComboRefresh.Image"), System.Drawing.Image)
        Me.btComboRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btComboRefresh.Name = "btComboRefresh"
        Me.btComboRefresh.Size = New System.Drawing.Size(34, 28)
        Me.btComboRefresh.ToolTipText = "Erneuert alle Auswahlfelder" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(vor allem nach Neueingabe" &
    "n hilfreich)"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(6, 33)
        '
        'coStw
        '
        Me.coStw.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.coStw.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coStw.DropDownHeight = 200
        Me.coStw.Enabled = False
        Me.coStw.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coStw.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coStw.IntegralHeight = False
        Me.coStw.Location = New System.Drawing.Point(873, 45)
        Me.coStw.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.coStw.Name = "coStw"
        Me.coStw.Size = New System.Drawing.Size(337, 33)
        Me.coStw.TabIndex = 1
        Me.coStw.Text = "Stichwort wählen"
        Me.ToolTip.SetToolTip(Me.coStw, "Nach einem Stichwort suchen (F11)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mit CTRL-ENTER nach Teilstichwor" &
        "ten in dieser Liste suchen")
        '
        'coBib
        '
        Me.coBib.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.coBib.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coBib.DropDownHeight = 200
        Me.coBib.Enabled = False
        Me.coBib.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coBib.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coBib.IntegralHeight = False
        Me.coBib.Location = New System.Drawing.Point(1220, 45)
        Me.coBib.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.coBib.Name = "coBib"
        Me.coBib.Size = New System.Drawing.Size(337, 33)
        Me.coBib.TabIndex = 2
        Me.coBib.Text = "Bibelstelle wählen"
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabRes)
        Me.tabMain.Controls.Add(Me.tabBuch)
        Me.tabMain.Controls.Add(Me.tabPerson)
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Enabled = False
        Me.tabMain.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabMain.Location = New System.Drawing.Point(0, 66)
        Me.tabMain.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.ShowToolTips = True
        Me.tabMain.Size = New System.Drawing.Size(1894, 1318)
        Me.tabMain.TabIndex = 4
        '
        'tabRes
        '
        Me.tabRes.Controls.Add(Me.PanelResGr)
        Me.tabRes.Controls.Add(Me.panelRes2)
        Me.tabRes.Controls.Add(Me.panelRes)
        Me.tabRes.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabRes.Location = New System.Drawing.Point(4, 34)
        Me.tabRes.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tabRes.Name = "tabRes"
        Me.tabRes.Padding = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tabRes.Size = New System.Drawing.Size(1886, 1280)
        Me.tabRes.TabIndex = 0
        Me.tabRes.Text = "Ressourcen (0)"
        Me.tabRes.ToolTipText = "Mit CTRL-PgUp / PgDn zwischen Tabs wechseln"
        Me.tabRes.UseVisualStyleBackColor = True
        '
        'PanelResGr
        '
        Me.PanelResGr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelResGr.Controls.Add(Me.grRes)
        Me.PanelResGr.Location = New System.Drawing.Point(3, 5)
        Me.PanelResGr.Margin = New System.Windows.Forms.Padding(3, 4, 3, 38)
        Me.PanelResGr.Name = "PanelResGr"
        Me.PanelResGr.Size = New System.Drawing.Size(1887, 369)
        Me.PanelResGr.TabIndex = 69
        '
        'grRes
        '
        Me.grRes.AllowUserToAddRows = False
        Me.grRes.AllowUserToDeleteRows = False
        Me.grRes.AllowUserToOrderColumns = True
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grRes.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle16
        Me.grRes.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.grRes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grRes.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        Me.grRes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grRes.ContextMenuStrip = Me.ConResgrRes
        Me.grRes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grRes.Location = New System.Drawing.Point(0, 0)
        Me.grRes.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.grRes.Name = "grRes"
        Me.grRes.ReadOnly = True
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grRes.RowHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.grRes.RowHeadersWidth = 25
        Me.grRes.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grRes.RowTemplate.ReadOnly = True
        Me.grRes.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grRes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grRes.Size = New System.Drawing.Size(1887, 369)
        Me.grRes.TabIndex = 1
        '
        'ConResgrRes
        '
        Me.ConResgrRes.ImageScalingSize = New System.Drawing.Size(28, 28)
        Me.ConResgrRes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.conResColKill, Me.conResColConfig, Me.conResCol_eBook_Bibliothek, Me.ToolStripSeparator16, Me.conResRowDel})
        Me.ConResgrRes.Name = "ConMenu"
        Me.ConResgrRes.ShowImageMargin = False
        Me.ConResgrRes.Size = New System.Drawing.Size(478, 138)
        '
        'conResColKill
        '
        Me.conResColKill.Name = "conResColKill"
        Me.conResColKill.Size = New System.Drawing.Size(477, 32)
        Me.conResColKill.Text = "Diese Spalte ausblenden"
        '
        'conResColConfig
        '
        Me.conResColConfig.Name = "conResColConfig"
        Me.conResColConfig.Size = New System.Drawing.Size(477, 32)
        Me.conResColConfig.Text = "Spalten bearbeiten oder hinzufügen..."
        '
        'conResCol_eBook_Bibliothek
        '
        Me.conResCol_eBook_Bibliothek.Name = "conResCol_eBook_Bibliothek"
        Me.conResCol_eBook_Bibliothek.Size = New System.Drawing.Size(477, 32)
        Me.conResCol_eBook_Bibliothek.Text = "Buch in Ressource als eBook in Bibliothek exportieren"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(474, 6)
        '
        'conResRowDel
        '
        Me.conResRowDel.Name = "conResRowDel"
        Me.conResRowDel.Size = New System.Drawing.Size(477, 32)
        Me.conResRowDel.Text = "Markierte Zeile(n) löschen"
        Me.conResRowDel.ToolTipText = "(auch mit DEL oder CTRL-SHIFT-Mausklick)"
        '
        'panelRes2
        '
        Me.panelRes2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelRes2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panelRes2.Controls.Add(Me.SplitRes)
        Me.panelRes2.Location = New System.Drawing.Point(1194, 380)
        Me.panelRes2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.panelRes2.Name = "panelRes2"
        Me.panelRes2.Padding = New System.Windows.Forms.Padding(0, 25, 0, 0)
        Me.panelRes2.Size = New System.Drawing.Size(692, 731)
        Me.panelRes2.TabIndex = 68
        '
        'SplitRes
        '
        Me.SplitRes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitRes.Location = New System.Drawing.Point(0, 25)
        Me.SplitRes.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SplitRes.Name = "SplitRes"
        Me.SplitRes.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitRes.Panel1
        '
        Me.SplitRes.Panel1.Controls.Add(Me.teResNotizen)
        '
        'SplitRes.Panel2
        '
        Me.SplitRes.Panel2.Controls.Add(Me.picResBox)
        Me.SplitRes.Panel2.Controls.Add(Me.ResWebBrowser)
        Me.SplitRes.Size = New System.Drawing.Size(692, 706)
        Me.SplitRes.SplitterDistance = 363
        Me.SplitRes.SplitterIncrement = 2
        Me.SplitRes.SplitterWidth = 6
        Me.SplitRes.TabIndex = 68
        '
        'teResNotizen
        '
        Me.teResNotizen.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teResNotizen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.teResNotizen.Enabled = False
        Me.teResNotizen.Font = New System.Drawing.Font("Segoe UI", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teResNotizen.Location = New System.Drawing.Point(0, 0)
        Me.teResNotizen.Margin = New System.Windows.Forms.Padding(6, 6, 6, 25)
        Me.teResNotizen.Multiline = True
        Me.teResNotizen.Name = "teResNotizen"
        Me.teResNotizen.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teResNotizen.Size = New System.Drawing.Size(692, 363)
        Me.teResNotizen.TabIndex = 1
        '
        'picResBox
        '
        Me.picResBox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.picResBox.ContextMenuStrip = Me.conResPic
        Me.picResBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picResBox.Location = New System.Drawing.Point(0, 0)
        Me.picResBox.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.picResBox.Name = "picResBox"
        Me.picResBox.Size = New System.Drawing.Size(692, 337)
        Me.picResBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picResBox.TabIndex = 69
        Me.picResBox.TabStop = False
        Me.ToolTip.SetToolTip(Me.picResBox, "Rechtsklick für verschiedene Funktionen")
        '
        'conResPic
        '
        Me.conResPic.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.conResPic.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.conResPicOpen, Me.conResPicWinExplor, Me.ToolStripSeparator19, Me.conResPicLoadHd, Me.conResPicClipboard, Me.ToolStripSeparator17, Me.conResPicDelDb, Me.conResPicDelDbHd})
        Me.conResPic.Name = "conResPic"
        Me.conResPic.Size = New System.Drawing.Size(455, 208)
        '
        'conResPicOpen
        '
        Me.conResPicOpen.Name = "conResPicOpen"
        Me.conResPicOpen.Size = New System.Drawing.Size(454, 32)
        Me.conResPicOpen.Text = "Bild öffnen (auch Doppelklick / ALT-Klick)"
        '
        'conResPicWinExplor
        '
        Me.conResPicWinExplor.Name = "conResPicWinExplor"
        Me.conResPicWinExplor.Size = New System.Drawing.Size(454, 32)
        Me.conResPicWinExplor.Text = "Dateipfad in Windows-Explorer öffnen"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(451, 6)
        '
        'conResPicLoadHd
        '
        Me.conResPicLoadHd.Name = "conResPicLoadHd"
        Me.conResPicLoadHd.Size = New System.Drawing.Size(454, 32)
        Me.conResPicLoadHd.Text = "Bild von Festplatte einfügen..."
        '
        'conResPicClipboard
        '
        Me.conResPicClipboard.Name = "conResPicClipboard"
        Me.conResPicClipboard.Size = New System.Drawing.Size(454, 32)
        Me.conResPicClipboard.Text = "Bild aus Zwischenablage einfügen"
        Me.conResPicClipboard.ToolTipText = "(Dateiformate: JPG, JPEG, BMP, GIF, PNG)"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(451, 6)
        '
        'conResPicDelDb
        '
        Me.conResPicDelDb.Name = "conResPicDelDb"
        Me.conResPicDelDb.Size = New System.Drawing.Size(454, 32)
        Me.conResPicDelDb.Text = "Bild aus Datenbank löschen"
        '
        'conResPicDelDbHd
        '
        Me.conResPicDelDbHd.Name = "conResPicDelDbHd"
        Me.conResPicDelDbHd.Size = New System.Drawing.Size(454, 32)
        Me.conResPicDelDbHd.Text = "Bild aus Datenbank und von Festplatte löschen"
        '
        'ResWebBrowser
        '
        Me.ResWebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResWebBrowser.IsWebBrowserContextMenuEnabled = False
        Me.ResWebBrowser.Location = New System.Drawing.Point(0, 0)
        Me.ResWebBrowser.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ResWebBrowser.MinimumSize = New System.Drawing.Size(22, 25)
        Me.ResWebBrowser.Name = "ResWebBrowser"
        Me.ResWebBrowser.Size = New System.Drawing.Size(692, 337)
        Me.ResWebBrowser.TabIndex = 68
        Me.ResWebBrowser.Visible = False
        '
        'panelRes
        '
        Me.panelRes.AllowDrop = True
        Me.panelRes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.panelRes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panelRes.Controls.Add(Me.chResVersionen)
        Me.panelRes.Controls.Add(Me.teResWert)
        Me.panelRes.Controls.Add(Me.teResAblage)
        Me.panelRes.Controls.Add(Me.Label69)
        Me.panelRes.Controls.Add(Me.teDringlichkeit)
        Me.panelRes.Controls.Add(Me.chErledigt)
        Me.panelRes.Controls.Add(Me.chResGruppe)
        Me.panelRes.Controls.Add(Me.Label20)
        Me.panelRes.Controls.Add(Me.teResMail)
        Me.panelRes.Controls.Add(Me.btResMail)
        Me.panelRes.Controls.Add(Me.btResDel)
        Me.panelRes.Controls.Add(Me.btResDatum)
        Me.panelRes.Controls.Add(Me.btErinnernOutlook)
        Me.panelRes.Controls.Add(Me.btResLinkNeu)
        Me.panelRes.Controls.Add(Me.btResDateiNeu)
        Me.panelRes.Controls.Add(Me.liResDateiPfad)
        Me.panelRes.Controls.Add(Me.btResWord)
        Me.panelRes.Controls.Add(Me.btResNeuPanel)
        Me.panelRes.Controls.Add(Me.coResArt)
        Me.panelRes.Controls.Add(Me.liResLinks)
        Me.panelRes.Controls.Add(Me.Label12)
        Me.panelRes.Controls.Add(Me.teResLinkNotiz)
        Me.panelRes.Controls.Add(Me.liResBib)
        Me.panelRes.Controls.Add(Me.coResBib)
        Me.panelRes.Controls.Add(Me.coResStw)
        Me.panelRes.Controls.Add(Me.liResStw)
        Me.panelRes.Controls.Add(Me.Label11)
        Me.panelRes.Controls.Add(Me.teResBuchSeite)
        Me.panelRes.Controls.Add(Me.Label10)
        Me.panelRes.Controls.Add(Me.teResBuchNr)
        Me.panelRes.Controls.Add(Me.coResBuchTitel)
        Me.panelRes.Controls.Add(Me.laResBuchTitel)
        Me.panelRes.Controls.Add(Me.teResLink)
        Me.panelRes.Controls.Add(Me.Label4)
        Me.panelRes.Controls.Add(Me.Label3)
        Me.panelRes.Controls.Add(Me.coResAutor)
        Me.panelRes.Controls.Add(Me.laResAutor)
        Me.panelRes.Controls.Add(Me.btResVersionNeu)
        Me.panelRes.Controls.Add(Me.liResVersionen)
        Me.panelRes.Controls.Add(Me.Label1)
        Me.panelRes.Controls.Add(Me.Label8)
        Me.panelRes.Controls.Add(Me.Label7)
        Me.panelRes.Controls.Add(Me.Label6)
        Me.panelRes.Controls.Add(Me.teResDatum)
        Me.panelRes.Controls.Add(Me.teResAblageNr)
        Me.panelRes.Controls.Add(Me.coResOrt)
        Me.panelRes.Controls.Add(Me.laResOrt)
        Me.panelRes.Controls.Add(Me.teResTitel)
        Me.panelRes.Controls.Add(Me.laRes1)
        Me.panelRes.Controls.Add(Me.laResArt)
        Me.panelRes.Enabled = False
        Me.panelRes.Location = New System.Drawing.Point(0, 562)
        Me.panelRes.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.panelRes.Name = "panelRes"
        Me.panelRes.Size = New System.Drawing.Size(1190, 731)
        Me.panelRes.TabIndex = 44
        '
        'chResVersionen
        '
        Me.chResVersionen.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.chResVersionen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chResVersionen.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.chResVersionen.Location = New System.Drawing.Point(50, 258)
        Me.chResVersionen.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chResVersionen.Name = "chResVersionen"
        Me.chResVersionen.Size = New System.Drawing.Size(22, 25)
        Me.chResVersionen.TabIndex = 82
        Me.ToolTip.SetToolTip(Me.chResVersionen, "Versionen zusammenfassen")
        Me.chResVersionen.UseVisualStyleBackColor = True
        '
        'teResWert
        '
        Me.teResWert.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teResWert.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teResWert.Location = New System.Drawing.Point(344, 185)
        Me.teResWert.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teResWert.Name = "teResWert"
        Me.teResWert.Size = New System.Drawing.Size(28, 24)
        Me.teResWert.TabIndex = 4
        Me.teResWert.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'teResAblage
        '
        Me.teResAblage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teResAblage.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teResAblage.Location = New System.Drawing.Point(476, 185)
        Me.teResAblage.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teResAblage.Name = "teResAblage"
        Me.teResAblage.Size = New System.Drawing.Size(34, 24)
        Me.teResAblage.TabIndex = 5
        Me.teResAblage.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.Location = New System.Drawing.Point(872, 354)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(110, 25)
        Me.Label69.TabIndex = 81
        Me.Label69.Text = "Dringlichkeit"
        Me.ToolTip.SetToolTip(Me.Label69, "Dringlichkeit der Ressource festlegen")
        '
        'teDringlichkeit
        '
        Me.teDringlichkeit.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teDringlichkeit.Items.Add("100")
        Me.teDringlichkeit.Items.Add("90")
        Me.teDringlichkeit.Items.Add("80")
        Me.teDringlichkeit.Items.Add("70")
        Me.teDringlichkeit.Items.Add("60")
        Me.teDringlichkeit.Items.Add("50")
        Me.teDringlichkeit.Items.Add("40")
        Me.teDringlichkeit.Items.Add("30")
        Me.teDringlichkeit.Items.Add("20")
        Me.teDringlichkeit.Items.Add("10")
        Me.teDringlichkeit.Items.Add("0")
        Me.teDringlichkeit.Location = New System.Drawing.Point(996, 352)
        Me.teDringlichkeit.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teDringlichkeit.Name = "teDringlichkeit"
        Me.teDringlichkeit.Size = New System.Drawing.Size(78, 31)
        Me.teDringlichkeit.TabIndex = 80
        Me.ToolTip.SetToolTip(Me.teDringlichkeit, "Dringlichkeitsstufe festlegen, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "nach der sortiert werden kann")
        '
        'chErledigt
        '
        Me.chErledigt.AutoSize = True
        Me.chErledigt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chErledigt.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chErledigt.Location = New System.Drawing.Point(1083, 352)
        Me.chErledigt.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chErledigt.Name = "chErledigt"
        Me.chErledigt.Size = New System.Drawing.Size(93, 29)
        Me.chErledigt.TabIndex = 79
        Me.chErledigt.Text = "erledigt"
        Me.ToolTip.SetToolTip(Me.chErledigt, resources.GetString("chErledigt.ToolTip"))
        Me.chErledigt.UseVisualStyleBackColor = True
        '
        'chResGruppe
        '
        Me.chResGruppe.AutoSize = True
        Me.chResGruppe.Enabled = False
        Me.chResGruppe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chResGruppe.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chResGruppe.Location = New System.Drawing.Point(1083, 306)
        Me.chResGruppe.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chResGruppe.Name = "chResGruppe"
        Me.chResGruppe.Size = New System.Drawing.Size(92, 29)
        Me.chResGruppe.TabIndex = 78
        Me.chResGruppe.Text = "Gruppe"
        Me.ToolTip.SetToolTip(Me.chResGruppe, resources.GetString("chResGruppe.ToolTip"))
        Me.chResGruppe.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(570, 309)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(45, 25)
        Me.Label20.TabIndex = 76
        Me.Label20.Text = "Mail"
        '
        'teResMail
        '
        Me.teResMail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teResMail.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teResMail.Location = New System.Drawing.Point(618, 308)
        Me.teResMail.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teResMail.Name = "teResMail"
        Me.teResMail.Size = New System.Drawing.Size(248, 24)
        Me.teResMail.TabIndex = 75
        Me.ToolTip.SetToolTip(Me.teResMail, "Doppelklick: Mail an diese Person schicken")
        '
        'btResMail
        '
        Me.btResMail.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btResMail.Enabled = False
        Me.btResMail.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btResMail.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btResMail.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btResMail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btResMail.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btResMail.Location = New System.Drawing.Point(873, 302)
        Me.btResMail.Margin = New System.Windows.Forms.Padding(0)
        Me.btResMail.Name = "btResMail"
        Me.btResMail.Size = New System.Drawing.Size(201, 39)
        Me.btResMail.TabIndex = 74
        Me.btResMail.Text = "&Mail obige Personen"
        Me.ToolTip.SetToolTip(Me.btResMail, "Eine Mail an die Personen im kleinen Gruppenfenster (nicht Tabelle) wird in Outlo" &
        "ok  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "geöffnet. Mit CTRL-Mausklick können Mailadressen bei bcc eingetragen werden.")
        Me.btResMail.UseVisualStyleBackColor = False
        '
        'btResDel
        '
        Me.btResDel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btResDel.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btResDel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btResDel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btResDel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btResDel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btResDel.Location = New System.Drawing.Point(994, 22)
        Me.btResDel.Margin = New System.Windows.Forms.Padding(0)
        Me.btResDel.Name = "btResDel"
        Me.btResDel.Size = New System.Drawing.Size(176, 39)
        Me.btResDel.TabIndex = 73
        Me.btResDel.Text = "Ressource &löschen"
        Me.ToolTip.SetToolTip(Me.btResDel, "Aktuelles Buch unwiderruflich löschen")
        Me.btResDel.UseVisualStyleBackColor = False
        '
        'btResDatum
        '
        Me.btResDatum.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btResDatum.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btResDatum.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btResDatum.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btResDatum.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btResDatum.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btResDatum.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btResDatum.Location = New System.Drawing.Point(235, 182)
        Me.btResDatum.Margin = New System.Windows.Forms.Padding(0)
        Me.btResDatum.Name = "btResDatum"
        Me.btResDatum.Size = New System.Drawing.Size(12, 31)
        Me.btResDatum.TabIndex = 72
        Me.btResDatum.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip.SetToolTip(Me.btResDatum, "Datum aus Kalender wählen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(auch mit Doppelklick oder ENTER im Kalen" &
        "der-Textfeld)")
        Me.btResDatum.UseCompatibleTextRendering = True
        Me.btResDatum.UseVisualStyleBackColor = False
        '
        'btErinnernOutlook
        '
        Me.btErinnernOutlook.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btErinnernOutlook.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btErinnernOutlook.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btErinnernOutlook.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btErinnernOutlook.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btErinnernOutlook.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btErinnernOutlook.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btErinnernOutlook.Location = New System.Drawing.Point(249, 182)
        Me.btErinnernOutlook.Margin = New System.Windows.Forms.Padding(0)
        Me.btErinnernOutlook.Name = "btErinnernOutlook"
        Me.btErinnernOutlook.Size = New System.Drawing.Size(30, 31)
        Me.btErinnernOutlook.TabIndex = 66
        Me.btErinnernOutlook.Text = "+"
        Me.btErinnernOutlook.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip.SetToolTip(Me.btErinnernOutlook, "Ressource als Aufgabe an Outlook senden")
        Me.btErinnernOutlook.UseCompatibleTextRendering = True
        Me.btErinnernOutlook.UseVisualStyleBackColor = False
        '
        'btResLinkNeu
        '
        Me.btResLinkNeu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btResLinkNeu.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btResLinkNeu.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btResLinkNeu.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btResLinkNeu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btResLinkNeu.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btResLinkNeu.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btResLinkNeu.Location = New System.Drawing.Point(75, 611)
        Me.btResLinkNeu.Margin = New System.Windows.Forms.Padding(0)
        Me.btResLinkNeu.Name = "btResLinkNeu"
        Me.btResLinkNeu.Size = New System.Drawing.Size(30, 31)
        Me.btResLinkNeu.TabIndex = 15
        Me.btResLinkNeu.Text = "+"
        Me.btResLinkNeu.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip.SetToolTip(Me.btResLinkNeu, "Ein neuer Web-Link in impress eintragen")
        Me.btResLinkNeu.UseCompatibleTextRendering = True
        Me.btResLinkNeu.UseVisualStyleBackColor = False
        '
        'btResDateiNeu
        '
        Me.btResDateiNeu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btResDateiNeu.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btResDateiNeu.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btResDateiNeu.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btResDateiNeu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btResDateiNeu.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btResDateiNeu.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btResDateiNeu.Location = New System.Drawing.Point(75, 462)
        Me.btResDateiNeu.Margin = New System.Windows.Forms.Padding(0)
        Me.btResDateiNeu.Name = "btResDateiNeu"
        Me.btResDateiNeu.Size = New System.Drawing.Size(30, 31)
        Me.btResDateiNeu.TabIndex = 17
        Me.btResDateiNeu.Text = "+"
        Me.btResDateiNeu.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip.SetToolTip(Me.btResDateiNeu, "Einzelne oder mehrere Dateien in impress einbinden." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mit CTRL-Klick wer" &
        "den die zuletzt verwendeten Ordner geöffnet." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ord" &
        "ner können direkt aus dem Windows-Explorer in die Liste geschoben werden.")
        Me.btResDateiNeu.UseCompatibleTextRendering = True
        Me.btResDateiNeu.UseVisualStyleBackColor = False
        '
        'liResDateiPfad
        '
        Me.liResDateiPfad.AllowDrop = True
        Me.liResDateiPfad.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.liResDateiPfad.ContextMenuStrip = Me.conResFile
        Me.liResDateiPfad.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.liResDateiPfad.HideSelection = False
        Me.liResDateiPfad.Location = New System.Drawing.Point(129, 391)
        Me.liResDateiPfad.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.liResDateiPfad.Name = "liResDateiPfad"
        Me.liResDateiPfad.Size = New System.Drawing.Size(1041, 132)
        Me.liResDateiPfad.TabIndex = 16
        Me.ToolTip.SetToolTip(Me.liResDateiPfad, "Doppelklick: Datei öffnen in zugewiesener App" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "CTRL-Klick: Anzeige in kleinem Fens" &
        "ter rechts" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ALT-Klick: Anzeige in eigenem Fenster")
        Me.liResDateiPfad.UseCompatibleStateImageBehavior = False
        Me.liResDateiPfad.View = System.Windows.Forms.View.List
        '
        'conResFile
        '
        Me.conResFile.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.conResFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.conResFileStart, Me.ToolStripSeparator12, Me.conResFileOutlook, Me.conResFileLoadClipboard, Me.conResFileFromClipboard, Me.conResFileToClipboard, Me.ToolStripSeparator21, Me.conResFileLoadHd, Me.conResFilePath, Me.ToolStripSeparator13, Me.conResFileDelDb, Me.conResFileDelDbHd})
        Me.conResFile.Name = "conMenuResDateien"
        Me.conResFile.Size = New System.Drawing.Size(514, 310)
        Me.conResFile.Text = "Dateien einfügen / löschen"
        '
        'conResFileStart
        '
        Me.conResFileStart.Name = "conResFileStart"
        Me.conResFileStart.Size = New System.Drawing.Size(513, 32)
        Me.conResFileStart.Text = "Datei öffnen (Doppelklick)"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(510, 6)
        '
        'conResFileOutlook
        '
        Me.conResFileOutlook.Name = "conResFileOutlook"
        Me.conResFileOutlook.Size = New System.Drawing.Size(513, 32)
        Me.conResFileOutlook.Text = "Outlook-Email-Attachements einfügen (CTRL-SHIFT-V)"
        '
        'conResFileLoadClipboard
        '
        Me.conResFileLoadClipboard.Name = "conResFileLoadClipboard"
        Me.conResFileLoadClipboard.Size = New System.Drawing.Size(513, 32)
        Me.conResFileLoadClipboard.Text = "DateiLink aus Zwischenablage in Datenbank einfügen"
        '
        'conResFileFromClipboard
        '
        Me.conResFileFromClipboard.Name = "conResFileFromClipboard"
        Me.conResFileFromClipboard.Size = New System.Drawing.Size(513, 32)
        Me.conResFileFromClipboard.Text = "Datei aus Zwischenablage speichern"
        '
        'conResFileToClipboard
        '
        Me.conResFileToClipboard.Name = "conResFileToClipboard"
        Me.conResFileToClipboard.Size = New System.Drawing.Size(513, 32)
        Me.conResFileToClipboard.Text = "Datei in Zwischenablage kopieren"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(510, 6)
        '
        'conResFileLoadHd
        '
        Me.conResFileLoadHd.Name = "conResFileLoadHd"
        Me.conResFileLoadHd.Size = New System.Drawing.Size(513, 32)
        Me.conResFileLoadHd.Text = "Datei von Festplatte einfügen..."
        '
        'conResFilePath
        '
        Me.conResFilePath.Name = "conResFilePath"
        Me.conResFilePath.Size = New System.Drawing.Size(513, 32)
        Me.conResFilePath.Text = "Datenpfad in WindowsExplorer öffnen"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(510, 6)
        '
        'conResFileDelDb
        '
        Me.conResFileDelDb.Name = "conResFileDelDb"
        Me.conResFileDelDb.Size = New System.Drawing.Size(513, 32)
        Me.conResFileDelDb.Text = "Datei aus Datenbank löschen"
        Me.conResFileDelDb.ToolTipText = "In Extra / Einstellungen kann die Löschwarnung ein- und ausgeschaltet werden"
        '
        'conResFileDelDbHd
        '
        Me.conResFileDelDbHd.Name = "conResFileDelDbHd"
        Me.conResFileDelDbHd.Size = New System.Drawing.Size(513, 32)
        Me.conResFileDelDbHd.Text = "Datei aus Datenbank und von Festplatte löschen"
        '
        'btResWord
        '
        Me.btResWord.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btResWord.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btResWord.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btResWord.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btResWord.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btResWord.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btResWord.Location = New System.Drawing.Point(750, 22)
        Me.btResWord.Margin = New System.Windows.Forms.Padding(0)
        Me.btResWord.Name = "btResWord"
        Me.btResWord.Size = New System.Drawing.Size(238, 39)
        Me.btResWord.TabIndex = 25
        Me.btResWord.Text = "Neues &Word-Dokument"
        Me.ToolTip.SetToolTip(Me.btResWord, "Automatisches Word-Dokument öffnen und mit impress verbinden (CTRL-W)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Wor" &
        "d-Vorlage, Ablage-Ordner unter Einstellungen/Dateifunktionen)")
        Me.btResWord.UseVisualStyleBackColor = False
        '
        'btResNeuPanel
        '
        Me.btResNeuPanel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btResNeuPanel.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btResNeuPanel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btResNeuPanel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btResNeuPanel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btResNeuPanel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btResNeuPanel.Location = New System.Drawing.Point(570, 22)
        Me.btResNeuPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.btResNeuPanel.Name = "btResNeuPanel"
        Me.btResNeuPanel.Size = New System.Drawing.Size(174, 39)
        Me.btResNeuPanel.TabIndex = 11
        Me.btResNeuPanel.Text = "&Neue Ressource"
        Me.ToolTip.SetToolTip(Me.btResNeuPanel, "Neue Ressource eröffnen (Bestehende in Neue kopieren mit CTRL)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Im" &
        " Feld >Art< muss zwingend eine Eingabe gemacht werden")
        Me.btResNeuPanel.UseVisualStyleBackColor = False
        '
        'coResArt
        '
        Me.coResArt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.coResArt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coResArt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coResArt.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coResArt.FormattingEnabled = True
        Me.coResArt.Location = New System.Drawing.Point(129, 22)
        Me.coResArt.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.coResArt.Name = "coResArt"
        Me.coResArt.Size = New System.Drawing.Size(433, 33)
        Me.coResArt.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.coResArt, "<Art> aus Liste wählen oder neue <Art> schreiben" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(die neue <Art> erscheint" &
        " in der Liste erst, wenn die Datenbank neu geladen wird)")
        '
        'liResLinks
        '
        Me.liResLinks.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.liResLinks.ContextMenuStrip = Me.conMenuResLink
        Me.liResLinks.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.liResLinks.HideSelection = False
        Me.liResLinks.Location = New System.Drawing.Point(129, 592)
        Me.liResLinks.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.liResLinks.Name = "liResLinks"
        Me.liResLinks.Size = New System.Drawing.Size(1041, 118)
        Me.liResLinks.TabIndex = 23
        Me.ToolTip.SetToolTip(Me.liResLinks, "Einfacher Mausklick Link/Notiz bearbeiten" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Doppelter Mausklick Link" &
        " in Standardbrowser öffnen")
        Me.liResLinks.UseCompatibleStateImageBehavior = False
        Me.liResLinks.View = System.Windows.Forms.View.List
        '
        'conMenuResLink
        '
        Me.conMenuResLink.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.conMenuResLink.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.conResLinkStart, Me.ToolStripSeparator15, Me.conResLinkInsert, Me.conResLinkClipboard, Me.ToolStripSeparator14, Me.conResLinkDel})
        Me.conMenuResLink.Name = "conMenuResLink"
        Me.conMenuResLink.Size = New System.Drawing.Size(403, 144)
        '
        'conResLinkStart
        '
        Me.conResLinkStart.Name = "conResLinkStart"
        Me.conResLinkStart.Size = New System.Drawing.Size(402, 32)
        Me.conResLinkStart.Text = "Weblink in Standardbrowser starten"
        Me.conResLinkStart.ToolTipText = "(auch mit Doppel-Mausklick oder ENTER)"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(399, 6)
        '
        'conResLinkInsert
        '
        Me.conResLinkInsert.Name = "conResLinkInsert"
        Me.conResLinkInsert.Size = New System.Drawing.Size(402, 32)
        Me.conResLinkInsert.Text = "Weblink in diese Ressource einfügen"
        '
        'conResLinkClipboard
        '
        Me.conResLinkClipboard.Name = "conResLinkClipboard"
        Me.conResLinkClipboard.Size = New System.Drawing.Size(402, 32)
        Me.conResLinkClipboard.Text = "Weblink aus Zwischenablage hinzufügen"
        Me.conResLinkClipboard.ToolTipText = "impress prüft, ob der Link aktuell ist und fügt ihn ein"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(399, 6)
        '
        'conResLinkDel
        '
        Me.conResLinkDel.Name = "conResLinkDel"
        Me.conResLinkDel.Size = New System.Drawing.Size(402, 32)
        Me.conResLinkDel.Text = "Markierter Weblink löschen"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(18, 561)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(102, 25)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "Notiz / Link"
        '
        'teResLinkNotiz
        '
        Me.teResLinkNotiz.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teResLinkNotiz.Enabled = False
        Me.teResLinkNotiz.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teResLinkNotiz.Location = New System.Drawing.Point(129, 561)
        Me.teResLinkNotiz.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teResLinkNotiz.Name = "teResLinkNotiz"
        Me.teResLinkNotiz.Size = New System.Drawing.Size(1041, 24)
        Me.teResLinkNotiz.TabIndex = 18
        '
        'liResBib
        '
        Me.liResBib.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.liResBib.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.liResBib.FormattingEnabled = True
        Me.liResBib.IntegralHeight = False
        Me.liResBib.ItemHeight = 25
        Me.liResBib.Location = New System.Drawing.Point(873, 108)
        Me.liResBib.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.liResBib.Name = "liResBib"
        Me.liResBib.ScrollAlwaysVisible = True
        Me.liResBib.Size = New System.Drawing.Size(297, 186)
        Me.liResBib.TabIndex = 23
        Me.ToolTip.SetToolTip(Me.liResBib, "Bibelstelle mit CTRL-SHIFT-Klick aus Ressource löschen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Bibelstelle mit " &
        "DOPPEL-Klick verfolgen (in obige Tabelle laden)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'coResBib
        '
        Me.coResBib.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.coResBib.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coResBib.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coResBib.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coResBib.FormattingEnabled = True
        Me.coResBib.IntegralHeight = False
        Me.coResBib.Location = New System.Drawing.Point(873, 68)
        Me.coResBib.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.coResBib.Name = "coResBib"
        Me.coResBib.Size = New System.Drawing.Size(295, 33)
        Me.coResBib.TabIndex = 13
        Me.ToolTip.SetToolTip(Me.coResBib, resources.GetString("coResBib.ToolTip"))
        '
        'coResStw
        '
        Me.coResStw.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.coResStw.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coResStw.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coResStw.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coResStw.FormattingEnabled = True
        Me.coResStw.IntegralHeight = False
        Me.coResStw.Location = New System.Drawing.Point(570, 68)
        Me.coResStw.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.coResStw.Name = "coResStw"
        Me.coResStw.Size = New System.Drawing.Size(295, 33)
        Me.coResStw.TabIndex = 12
        Me.coResStw.Text = "Stichwort wählen / eingeben"
        Me.ToolTip.SetToolTip(Me.coResStw, resources.GetString("coResStw.ToolTip"))
        '
        'liResStw
        '
        Me.liResStw.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.liResStw.ContextMenuStrip = Me.ConResliStw
        Me.liResStw.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.liResStw.FormattingEnabled = True
        Me.liResStw.IntegralHeight = False
        Me.liResStw.ItemHeight = 25
        Me.liResStw.Location = New System.Drawing.Point(570, 108)
        Me.liResStw.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.liResStw.Name = "liResStw"
        Me.liResStw.ScrollAlwaysVisible = True
        Me.liResStw.Size = New System.Drawing.Size(297, 186)
        Me.liResStw.TabIndex = 21
        Me.ToolTip.SetToolTip(Me.liResStw, "Stichwort mit CTRL-SHIFT-Klick aus Ressource löschen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Stichwort mit DOP" &
        "PEL-Klick verfolgen (in obige Tabelle laden)")
        '
        'ConResliStw
        '
        Me.ConResliStw.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ConResliStw.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.conResliStwNachverfolgen, Me.conResliStwUmbenennen, Me.ToolStripSeparator23, Me.conResliStwDelRes, Me.conResliStwDelAll})
        Me.ConResliStw.Name = "ConResliStw"
        Me.ConResliStw.Size = New System.Drawing.Size(530, 138)
        '
        'conResliStwNachverfolgen
        '
        Me.conResliStwNachverfolgen.Name = "conResliStwNachverfolgen"
        Me.conResliStwNachverfolgen.Size = New System.Drawing.Size(529, 32)
        Me.conResliStwNachverfolgen.Text = "Nachverfolgen dieses Stichworts (Doppelklick)"
        Me.conResliStwNachverfolgen.ToolTipText = "Dieses Stichwort wir in das Haupt-Auswahlmenü kopiert und geöffnet (Doppelklick)"
        '
        'conResliStwUmbenennen
        '
        Me.conResliStwUmbenennen.Name = "conResliStwUmbenennen"
        Me.conResliStwUmbenennen.Size = New System.Drawing.Size(529, 32)
        Me.conResliStwUmbenennen.Text = "Stichwort umbenennen"
        Me.conResliStwUmbenennen.ToolTipText = "Dieses Stichwort wird für alle Ressourcen, Bücher und Personen umbenannt"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(526, 6)
        '
        'conResliStwDelRes
        '
        Me.conResliStwDelRes.Name = "conResliStwDelRes"
        Me.conResliStwDelRes.Size = New System.Drawing.Size(529, 32)
        Me.conResliStwDelRes.Text = "Stichwort aus Ressource löschen (CTRL-SHIFT-Mausklick)"
        Me.conResliStwDelRes.ToolTipText = "Stichwort aus dieser Ressource löschen (CTRL-SHIFT Mausklick)"
        '
        'conResliStwDelAll
        '
        Me.conResliStwDelAll.Name = "conResliStwDelAll"
        Me.conResliStwDelAll.Size = New System.Drawing.Size(529, 32)
        Me.conResliStwDelAll.Text = "Dieses Stichwort aus allen Ressourcen löschen..."
        Me.conResliStwDelAll.ToolTipText = "Dieses Stichwort wird aus allen " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ressourcen gelöscht, denen es zugeordn" &
    "et ist"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(752, 352)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(50, 25)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "Seite"
        '
        'teResBuchSeite
        '
        Me.teResBuchSeite.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teResBuchSeite.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teResBuchSeite.Location = New System.Drawing.Point(806, 354)
        Me.teResBuchSeite.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teResBuchSeite.Name = "teResBuchSeite"
        Me.teResBuchSeite.Size = New System.Drawing.Size(60, 24)
        Me.teResBuchSeite.TabIndex = 15
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(567, 352)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(69, 25)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "BuchNr"
        '
        'teResBuchNr
        '
        Me.teResBuchNr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teResBuchNr.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teResBuchNr.Location = New System.Drawing.Point(642, 354)
        Me.teResBuchNr.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teResBuchNr.Name = "teResBuchNr"
        Me.teResBuchNr.ReadOnly = True
        Me.teResBuchNr.Size = New System.Drawing.Size(102, 24)
        Me.teResBuchNr.TabIndex = 15
        '
        'coResBuchTitel
        '
        Me.coResBuchTitel.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.coResBuchTitel.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coResBuchTitel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coResBuchTitel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coResBuchTitel.FormattingEnabled = True
        Me.coResBuchTitel.Location = New System.Drawing.Point(129, 346)
        Me.coResBuchTitel.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.coResBuchTitel.Name = "coResBuchTitel"
        Me.coResBuchTitel.Size = New System.Drawing.Size(433, 33)
        Me.coResBuchTitel.TabIndex = 14
        Me.ToolTip.SetToolTip(Me.coResBuchTitel, "Buch aus Bibliothek auswählen (Titel kann nicht verändert werden)")
        '
        'laResBuchTitel
        '
        Me.laResBuchTitel.AutoSize = True
        Me.laResBuchTitel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.laResBuchTitel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laResBuchTitel.Location = New System.Drawing.Point(45, 352)
        Me.laResBuchTitel.Name = "laResBuchTitel"
        Me.laResBuchTitel.Size = New System.Drawing.Size(79, 25)
        Me.laResBuchTitel.TabIndex = 64
        Me.laResBuchTitel.Text = "Buchtitel"
        '
        'teResLink
        '
        Me.teResLink.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teResLink.Enabled = False
        Me.teResLink.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teResLink.Location = New System.Drawing.Point(129, 529)
        Me.teResLink.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teResLink.Name = "teResLink"
        Me.teResLink.Size = New System.Drawing.Size(1041, 24)
        Me.teResLink.TabIndex = 16
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(45, 528)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 25)
        Me.Label4.TabIndex = 61
        Me.Label4.Text = "Weblink"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(40, 396)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 50)
        Me.Label3.TabIndex = 59
        Me.Label3.Text = "Dateien / " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ordner"
        '
        'coResAutor
        '
        Me.coResAutor.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.coResAutor.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coResAutor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coResAutor.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coResAutor.FormattingEnabled = True
        Me.coResAutor.Location = New System.Drawing.Point(129, 302)
        Me.coResAutor.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.coResAutor.Name = "coResAutor"
        Me.coResAutor.Size = New System.Drawing.Size(433, 33)
        Me.coResAutor.TabIndex = 8
        '
        'laResAutor
        '
        Me.laResAutor.AutoSize = True
        Me.laResAutor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.laResAutor.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laResAutor.Location = New System.Drawing.Point(69, 308)
        Me.laResAutor.Name = "laResAutor"
        Me.laResAutor.Size = New System.Drawing.Size(57, 25)
        Me.laResAutor.TabIndex = 56
        Me.laResAutor.Text = "Autor"
        '
        'btResVersionNeu
        '
        Me.btResVersionNeu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btResVersionNeu.Enabled = False
        Me.btResVersionNeu.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btResVersionNeu.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btResVersionNeu.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btResVersionNeu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btResVersionNeu.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btResVersionNeu.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btResVersionNeu.Location = New System.Drawing.Point(75, 254)
        Me.btResVersionNeu.Margin = New System.Windows.Forms.Padding(0)
        Me.btResVersionNeu.Name = "btResVersionNeu"
        Me.btResVersionNeu.Size = New System.Drawing.Size(30, 31)
        Me.btResVersionNeu.TabIndex = 11
        Me.btResVersionNeu.Text = "+"
        Me.btResVersionNeu.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip.SetToolTip(Me.btResVersionNeu, "Bestehende Angaben in Ort, Datum, Wert, Ablage und Wert " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "als Version speicher" &
        "n und weitere Version erfassen")
        Me.btResVersionNeu.UseCompatibleTextRendering = True
        Me.btResVersionNeu.UseVisualStyleBackColor = False
        '
        'liResVersionen
        '
        Me.liResVersionen.BackColor = System.Drawing.SystemColors.Menu
        Me.liResVersionen.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.liResVersionen.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.liResVersionen.HideSelection = False
        Me.liResVersionen.Location = New System.Drawing.Point(129, 220)
        Me.liResVersionen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.liResVersionen.Name = "liResVersionen"
        Me.liResVersionen.Size = New System.Drawing.Size(435, 74)
        Me.liResVersionen.TabIndex = 7
        Me.ToolTip.SetToolTip(Me.liResVersionen, "Doppelklick - Version in Ressource aktivieren und bearbeiten" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "CTRL-SHIFT " &
        "Mausklick - gewählte Version löschen")
        Me.liResVersionen.UseCompatibleStateImageBehavior = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(39, 220)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 25)
        Me.Label1.TabIndex = 53
        Me.Label1.Text = "Versionen"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(378, 185)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(101, 25)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Kateg/Wert"
        Me.ToolTip.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(282, 185)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 25)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Punkte"
        Me.ToolTip.SetToolTip(Me.Label7, "Hier können Punkte oder Noten für eine entsprechend gelungene Sitzung oder Predig" &
        "t " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "vergeben werden. Möglich sind ganze Zahlen oder einfache Dezimalzahlen (z.B. 5 oder 5.5" &
        ")")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(60, 182)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 25)
        Me.Label6.TabIndex = 50
        Me.Label6.Text = "Datum"
        '
        'teResDatum
        '
        Me.teResDatum.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teResDatum.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teResDatum.Location = New System.Drawing.Point(129, 185)
        Me.teResDatum.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teResDatum.Mask = "00/00/0000"
        Me.teResDatum.Name = "teResDatum"
        Me.teResDatum.Size = New System.Drawing.Size(105, 24)
        Me.teResDatum.TabIndex = 3
        Me.teResDatum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip.SetToolTip(Me.teResDatum, "Mit ENTER auswählen")
        Me.teResDatum.ValidatingType = GetType(Date)
        '
        'teResAblageNr
        '
        Me.teResAblageNr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teResAblageNr.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teResAblageNr.Location = New System.Drawing.Point(513, 185)
        Me.teResAblageNr.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teResAblageNr.Name = "teResAblageNr"
        Me.teResAblageNr.Size = New System.Drawing.Size(51, 24)
        Me.teResAblageNr.TabIndex = 6
        Me.teResAblageNr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'coResOrt
        '
        Me.coResOrt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.coResOrt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coResOrt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coResOrt.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coResOrt.FormattingEnabled = True
        Me.coResOrt.Location = New System.Drawing.Point(129, 138)
        Me.coResOrt.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.coResOrt.Name = "coResOrt"
        Me.coResOrt.Size = New System.Drawing.Size(433, 33)
        Me.coResOrt.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.coResOrt, "<Ort> aus Liste wählen oder neuer <Ort> schreiben")
        '
        'laResOrt
        '
        Me.laResOrt.AutoSize = True
        Me.laResOrt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.laResOrt.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laResOrt.Location = New System.Drawing.Point(87, 142)
        Me.laResOrt.Name = "laResOrt"
        Me.laResOrt.Size = New System.Drawing.Size(38, 25)
        Me.laResOrt.TabIndex = 44
        Me.laResOrt.Text = "Ort"
        '
        'teResTitel
        '
        Me.teResTitel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teResTitel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teResTitel.Location = New System.Drawing.Point(129, 68)
        Me.teResTitel.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.teResTitel.Multiline = True
        Me.teResTitel.Name = "teResTitel"
        Me.teResTitel.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teResTitel.Size = New System.Drawing.Size(435, 58)
        Me.teResTitel.TabIndex = 1
        '
        'laRes1
        '
        Me.laRes1.AutoSize = True
        Me.laRes1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laRes1.Location = New System.Drawing.Point(78, 88)
        Me.laRes1.Name = "laRes1"
        Me.laRes1.Size = New System.Drawing.Size(44, 25)
        Me.laRes1.TabIndex = 5
        Me.laRes1.Text = "Titel"
        '
        'laResArt
        '
        Me.laResArt.AutoSize = True
        Me.laResArt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.laResArt.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laResArt.Location = New System.Drawing.Point(87, 31)
        Me.laResArt.Name = "laResArt"
        Me.laResArt.Size = New System.Drawing.Size(36, 25)
        Me.laResArt.TabIndex = 3
        Me.laResArt.Text = "Art"
        '
        'tabBuch
        '
        Me.tabBuch.BackColor = System.Drawing.Color.Transparent
        Me.tabBuch.Controls.Add(Me.PanelBuchGr)
        Me.tabBuch.Controls.Add(Me.panelBuch2)
        Me.tabBuch.Controls.Add(Me.PanelBuch)
        Me.tabBuch.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabBuch.Location = New System.Drawing.Point(4, 34)
        Me.tabBuch.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tabBuch.Name = "tabBuch"
        Me.tabBuch.Padding = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tabBuch.Size = New System.Drawing.Size(1886, 1272)
        Me.tabBuch.TabIndex = 1
        Me.tabBuch.Text = "Bücher (0)"
        Me.tabBuch.ToolTipText = "Mit CTRL-PgUp / PgDn zwischen Tabs wechseln"
        '
        'PanelBuchGr
        '
        Me.PanelBuchGr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelBuchGr.Controls.Add(Me.grBuch)
        Me.PanelBuchGr.Location = New System.Drawing.Point(3, 5)
        Me.PanelBuchGr.Margin = New System.Windows.Forms.Padding(3, 5, 3, 38)
        Me.PanelBuchGr.Name = "PanelBuchGr"
        Me.PanelBuchGr.Size = New System.Drawing.Size(1882, 415)
        Me.PanelBuchGr.TabIndex = 18
        '
        'grBuch
        '
        Me.grBuch.AllowUserToAddRows = False
        Me.grBuch.AllowUserToDeleteRows = False
        Me.grBuch.AllowUserToOrderColumns = True
        Me.grBuch.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle16
    End Sub
End Class
