Partial Class foStart
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(foStart))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        '
        'grBuch
        '
        Me.grBuch.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.grBuch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grBuch.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        Me.grBuch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grBuch.ContextMenuStrip = Me.conBuchgrBuch
        Me.grBuch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grBuch.Location = New System.Drawing.Point(0, 0)
        Me.grBuch.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.grBuch.MultiSelect = False
        Me.grBuch.Name = "grBuch"
        Me.grBuch.ReadOnly = True
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grBuch.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grBuch.RowHeadersWidth = 25
        Me.grBuch.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grBuch.RowTemplate.ReadOnly = True
        Me.grBuch.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grBuch.Size = New System.Drawing.Size(1882, 415)
        Me.grBuch.TabIndex = 2
        '
        'conBuchgrBuch
        '
        Me.conBuchgrBuch.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.conBuchgrBuch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.conBuchColKill, Me.conBuchColConfig, Me.ToolStripSeparator18, Me.conBuchRowDel})
        Me.conBuchgrBuch.Name = "conBuchgrBuch"
        Me.conBuchgrBuch.Size = New System.Drawing.Size(380, 106)
        '
        'conBuchColKill
        '
        Me.conBuchColKill.Name = "conBuchColKill"
        Me.conBuchColKill.Size = New System.Drawing.Size(379, 32)
        Me.conBuchColKill.Text = "Diese Spalte ausblenden"
        '
        'conBuchColConfig
        '
        Me.conBuchColConfig.Name = "conBuchColConfig"
        Me.conBuchColConfig.Size = New System.Drawing.Size(379, 32)
        Me.conBuchColConfig.Text = "Spalten bearbeiten oder hinzufügen..."
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(376, 6)
        Me.ToolStripSeparator18.Visible = False
        '
        'conBuchRowDel
        '
        Me.conBuchRowDel.Name = "conBuchRowDel"
        Me.conBuchRowDel.Size = New System.Drawing.Size(379, 32)
        Me.conBuchRowDel.Text = "Aktuelle Zeile löschen"
        Me.conBuchRowDel.ToolTipText = "(auch DEL oder CTRL-SHIFT-Mausclick"
        Me.conBuchRowDel.Visible = False
        '
        'panelBuch2
        '
        Me.panelBuch2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelBuch2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panelBuch2.Controls.Add(Me.BuchWebBrowser)
        Me.panelBuch2.Controls.Add(Me.teBuchNotizen)
        Me.panelBuch2.Location = New System.Drawing.Point(1382, 542)
        Me.panelBuch2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.panelBuch2.Name = "panelBuch2"
        Me.panelBuch2.Padding = New System.Windows.Forms.Padding(0, 25, 0, 0)
        Me.panelBuch2.Size = New System.Drawing.Size(504, 721)
        Me.panelBuch2.TabIndex = 17
        '
        'BuchWebBrowser
        '
        Me.BuchWebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BuchWebBrowser.Location = New System.Drawing.Point(0, 25)
        Me.BuchWebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.BuchWebBrowser.Name = "BuchWebBrowser"
        Me.BuchWebBrowser.Size = New System.Drawing.Size(504, 696)
        Me.BuchWebBrowser.TabIndex = 18
        Me.BuchWebBrowser.Visible = False
        '
        'teBuchNotizen
        '
        Me.teBuchNotizen.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBuchNotizen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.teBuchNotizen.Enabled = False
        Me.teBuchNotizen.Font = New System.Drawing.Font("Segoe UI", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBuchNotizen.Location = New System.Drawing.Point(0, 25)
        Me.teBuchNotizen.Margin = New System.Windows.Forms.Padding(3, 4, 3, 25)
        Me.teBuchNotizen.Multiline = True
        Me.teBuchNotizen.Name = "teBuchNotizen"
        Me.teBuchNotizen.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teBuchNotizen.Size = New System.Drawing.Size(504, 696)
        Me.teBuchNotizen.TabIndex = 17
        '
        'PanelBuch
        '
        Me.PanelBuch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PanelBuch.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelBuch.Controls.Add(Me.Label5)
        Me.PanelBuch.Controls.Add(Me.teBuchWebLink)
        Me.PanelBuch.Controls.Add(Me.BtBuchPdfTxt)
        Me.PanelBuch.Controls.Add(Me.btBuchDateiNeu)
        Me.PanelBuch.Controls.Add(Me.liBuchDateiPfad)
        Me.PanelBuch.Controls.Add(Me.Label2)
        Me.PanelBuch.Controls.Add(Me.teBuchWertung)
        Me.PanelBuch.Controls.Add(Me.Label17)
        Me.PanelBuch.Controls.Add(Me.btBuchBibSeite)
        Me.PanelBuch.Controls.Add(Me.btBuchStwSeite)
        Me.PanelBuch.Controls.Add(Me.teBuchBibSeite)
        Me.PanelBuch.Controls.Add(Me.teBuchStwSeite)
        Me.PanelBuch.Controls.Add(Me.Label14)
        Me.PanelBuch.Controls.Add(Me.teBuchSpezial)
        Me.PanelBuch.Controls.Add(Me.Label13)
        Me.PanelBuch.Controls.Add(Me.liBuchBib)
        Me.PanelBuch.Controls.Add(Me.GrBoxAusgeliehen)
        Me.PanelBuch.Controls.Add(Me.teBuchAuflage)
        Me.PanelBuch.Controls.Add(Me.coBuchHauptGebiet)
        Me.PanelBuch.Controls.Add(Me.laBuchHauptgebiet)
        Me.PanelBuch.Controls.Add(Me.coBuchFachgebiet)
        Me.PanelBuch.Controls.Add(Me.laBuchFachgebiet)
        Me.PanelBuch.Controls.Add(Me.teBuchUnterTitel)
        Me.PanelBuch.Controls.Add(Me.btBuchKopie)
        Me.PanelBuch.Controls.Add(Me.btBuchLöschen)
        Me.PanelBuch.Controls.Add(Me.btBuchNeuPanel)
        Me.PanelBuch.Controls.Add(Me.coBuchGelesen)
        Me.PanelBuch.Controls.Add(Me.liBuchStw)
        Me.PanelBuch.Controls.Add(Me.coBuchBib)
        Me.PanelBuch.Controls.Add(Me.coBuchStw)
        Me.PanelBuch.Controls.Add(Me.teBuchJahr)
        Me.PanelBuch.Controls.Add(Me.laBuchGelesen)
        Me.PanelBuch.Controls.Add(Me.Label16)
        Me.PanelBuch.Controls.Add(Me.teBuchISBN)
        Me.PanelBuch.Controls.Add(Me.coBuchAutor)
        Me.PanelBuch.Controls.Add(Me.laBuchAutor)
        Me.PanelBuch.Controls.Add(Me.Label21)
        Me.PanelBuch.Controls.Add(Me.Label23)
        Me.PanelBuch.Controls.Add(Me.teBuchNr3)
        Me.PanelBuch.Controls.Add(Me.teBuchNr2)
        Me.PanelBuch.Controls.Add(Me.teBuchNr1)
        Me.PanelBuch.Controls.Add(Me.coBuchVerlag)
        Me.PanelBuch.Controls.Add(Me.laBuchVerlag)
        Me.PanelBuch.Controls.Add(Me.teBuchTitel)
        Me.PanelBuch.Controls.Add(Me.Label25)
        Me.PanelBuch.Controls.Add(Me.Label26)
        Me.PanelBuch.Enabled = False
        Me.PanelBuch.Location = New System.Drawing.Point(9, 547)
        Me.PanelBuch.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.PanelBuch.Name = "PanelBuch"
        Me.PanelBuch.Size = New System.Drawing.Size(1366, 721)
        Me.PanelBuch.TabIndex = 46
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(43, 545)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 25)
        Me.Label5.TabIndex = 91
        Me.Label5.Text = "Weblink"
        '
        'teBuchWebLink
        '
        Me.teBuchWebLink.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBuchWebLink.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBuchWebLink.Location = New System.Drawing.Point(126, 545)
        Me.teBuchWebLink.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teBuchWebLink.Name = "teBuchWebLink"
        Me.teBuchWebLink.Size = New System.Drawing.Size(1225, 24)
        Me.teBuchWebLink.TabIndex = 90
        '
        'BtBuchPdfTxt
        '
        Me.BtBuchPdfTxt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtBuchPdfTxt.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.BtBuchPdfTxt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BtBuchPdfTxt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.BtBuchPdfTxt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtBuchPdfTxt.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtBuchPdfTxt.Location = New System.Drawing.Point(1296, 354)
        Me.BtBuchPdfTxt.Margin = New System.Windows.Forms.Padding(0)
        Me.BtBuchPdfTxt.Name = "BtBuchPdfTxt"
        Me.BtBuchPdfTxt.Size = New System.Drawing.Size(57, 39)
        Me.BtBuchPdfTxt.TabIndex = 89
        Me.ToolTip.SetToolTip(Me.BtBuchPdfTxt, "Aktuelles Buch unwiderruflich löschen")
        Me.BtBuchPdfTxt.UseVisualStyleBackColor = False
        '
        'btBuchDateiNeu
        '
        Me.btBuchDateiNeu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btBuchDateiNeu.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btBuchDateiNeu.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btBuchDateiNeu.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btBuchDateiNeu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btBuchDateiNeu.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btBuchDateiNeu.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btBuchDateiNeu.Location = New System.Drawing.Point(72, 633)
        Me.btBuchDateiNeu.Margin = New System.Windows.Forms.Padding(0)
        Me.btBuchDateiNeu.Name = "btBuchDateiNeu"
        Me.btBuchDateiNeu.Size = New System.Drawing.Size(48, 31)
        Me.btBuchDateiNeu.TabIndex = 87
        Me.btBuchDateiNeu.Text = "+"
        Me.btBuchDateiNeu.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip.SetToolTip(Me.btBuchDateiNeu, "Einzelne oder mehrere Dateien in impress einbinden." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mit CTRL-Klick werden die zuletzt verw" &
        "endeten Ordner geöffnet." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ordner können direkt aus dem Windows-Explorer in die Liste geschoben w" &
        "erden.")
        Me.btBuchDateiNeu.UseCompatibleTextRendering = True
        Me.btBuchDateiNeu.UseVisualStyleBackColor = False
        '
        'liBuchDateiPfad
        '
        Me.liBuchDateiPfad.AllowDrop = True
        Me.liBuchDateiPfad.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.liBuchDateiPfad.ContextMenuStrip = Me.ConBuchFile
        Me.liBuchDateiPfad.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.liBuchDateiPfad.HideSelection = False
        Me.liBuchDateiPfad.Location = New System.Drawing.Point(126, 576)
        Me.liBuchDateiPfad.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.liBuchDateiPfad.Name = "liBuchDateiPfad"
        Me.liBuchDateiPfad.Size = New System.Drawing.Size(1225, 132)
        Me.liBuchDateiPfad.TabIndex = 86
        Me.ToolTip.SetToolTip(Me.liBuchDateiPfad, "Doppelklick: Datei öffnen in zugewiesener App" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "CTRL-Klick: Anzeige in kleinem Fenster r" &
        "echts" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ALT-Klick: Anzeige in eigenem Fenster")
        Me.liBuchDateiPfad.UseCompatibleStateImageBehavior = False
        Me.liBuchDateiPfad.View = System.Windows.Forms.View.List
        '
        'ConBuchFile
        '
        Me.ConBuchFile.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ConBuchFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConBuchFileStart, Me.ToolStripSeparator24, Me.ConBuchFileOutlook, Me.ConBuchFileLoadClipboard, Me.ConBuchFileFromClipboard, Me.ConBuchFileToClipboard, Me.ToolStripSeparator33, Me.ConBuchFileLoadHd, Me.ConBuchFilePath, Me.ToolStripSeparator34, Me.ConBuchFileDelDb, Me.ConBuchFileDelDbHd})
        Me.ConBuchFile.Name = "conMenuResDateien"
        Me.ConBuchFile.Size = New System.Drawing.Size(514, 310)
        Me.ConBuchFile.Text = "Dateien einfügen / löschen"
        '
        'ConBuchFileStart
        '
        Me.ConBuchFileStart.Name = "ConBuchFileStart"
        Me.ConBuchFileStart.Size = New System.Drawing.Size(513, 32)
        Me.ConBuchFileStart.Text = "eBook öffnen (Doppelklick)"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(510, 6)
        '
        'ConBuchFileOutlook
        '
        Me.ConBuchFileOutlook.Name = "ConBuchFileOutlook"
        Me.ConBuchFileOutlook.Size = New System.Drawing.Size(513, 32)
        Me.ConBuchFileOutlook.Text = "Outlook-Email-Attachements einfügen (CTRL-SHIFT-V)"
        Me.ConBuchFileOutlook.Visible = False
        '
        'ConBuchFileLoadClipboard
        '
        Me.ConBuchFileLoadClipboard.Name = "ConBuchFileLoadClipboard"
        Me.ConBuchFileLoadClipboard.Size = New System.Drawing.Size(513, 32)
        Me.ConBuchFileLoadClipboard.Text = "DateiLink aus Zwischenablage in Datenbank einfügen"
        '
        'ConBuchFileFromClipboard
        '
        Me.ConBuchFileFromClipboard.Name = "ConBuchFileFromClipboard"
        Me.ConBuchFileFromClipboard.Size = New System.Drawing.Size(513, 32)
        Me.ConBuchFileFromClipboard.Text = "eBook aus Zwischenablage speichern"
        '
        'ConBuchFileToClipboard
        '
        Me.ConBuchFileToClipboard.Name = "ConBuchFileToClipboard"
        Me.ConBuchFileToClipboard.Size = New System.Drawing.Size(513, 32)
        Me.ConBuchFileToClipboard.Text = "eBook in Zwischenablage kopieren"
        '
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        Me.ToolStripSeparator33.Size = New System.Drawing.Size(510, 6)
        '
        'ConBuchFileLoadHd
        '
        Me.ConBuchFileLoadHd.Name = "ConBuchFileLoadHd"
        Me.ConBuchFileLoadHd.Size = New System.Drawing.Size(513, 32)
        Me.ConBuchFileLoadHd.Text = "eBook von Festplatte einfügen..."
        '
        'ConBuchFilePath
        '
        Me.ConBuchFilePath.Name = "ConBuchFilePath"
        Me.ConBuchFilePath.Size = New System.Drawing.Size(513, 32)
        Me.ConBuchFilePath.Text = "Datenpfad in WindowsExplorer öffnen"
        '
        'ToolStripSeparator34
        '
        Me.ToolStripSeparator34.Name = "ToolStripSeparator34"
        Me.ToolStripSeparator34.Size = New System.Drawing.Size(510, 6)
        '
        'ConBuchFileDelDb
        '
        Me.ConBuchFileDelDb.Name = "ConBuchFileDelDb"
        Me.ConBuchFileDelDb.Size = New System.Drawing.Size(513, 32)
        Me.ConBuchFileDelDb.Text = "eBook aus Datenbank löschen"
        Me.ConBuchFileDelDb.ToolTipText = "In Extra / Einstellungen kann die Löschwarnung ein- und ausgeschaltet werden"
        '
        'ConBuchFileDelDbHd
        '
        Me.ConBuchFileDelDbHd.Name = "ConBuchFileDelDbHd"
        Me.ConBuchFileDelDbHd.Size = New System.Drawing.Size(513, 32)
        Me.ConBuchFileDelDbHd.Text = "eBook aus Datenbank und von Festplatte löschen"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(44, 596)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 25)
        Me.Label2.TabIndex = 88
        Me.Label2.Text = "eBooks"
        '
        'teBuchWertung
        '
        Me.teBuchWertung.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBuchWertung.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBuchWertung.Location = New System.Drawing.Point(126, 400)
        Me.teBuchWertung.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teBuchWertung.Name = "teBuchWertung"
        Me.teBuchWertung.Size = New System.Drawing.Size(72, 24)
        Me.teBuchWertung.TabIndex = 9
        Me.teBuchWertung.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip.SetToolTip(Me.teBuchWertung, "Ganzzahlen eingeben")
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(36, 401)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 25)
        Me.Label17.TabIndex = 85
        Me.Label17.Text = "Wertung"
        '
        'btBuchBibSeite
        '
        Me.btBuchBibSeite.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btBuchBibSeite.Enabled = False
        Me.btBuchBibSeite.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btBuchBibSeite.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btBuchBibSeite.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btBuchBibSeite.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btBuchBibSeite.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btBuchBibSeite.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btBuchBibSeite.Location = New System.Drawing.Point(1323, 320)
        Me.btBuchBibSeite.Margin = New System.Windows.Forms.Padding(0)
        Me.btBuchBibSeite.Name = "btBuchBibSeite"
        Me.btBuchBibSeite.Size = New System.Drawing.Size(30, 31)
        Me.btBuchBibSeite.TabIndex = 83
        Me.btBuchBibSeite.Text = "+"
        Me.btBuchBibSeite.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btBuchBibSeite.UseCompatibleTextRendering = True
        Me.btBuchBibSeite.UseVisualStyleBackColor = False
        '
        'btBuchStwSeite
        '
        Me.btBuchStwSeite.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btBuchStwSeite.Enabled = False
        Me.btBuchStwSeite.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btBuchStwSeite.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btBuchStwSeite.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btBuchStwSeite.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btBuchStwSeite.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btBuchStwSeite.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btBuchStwSeite.Location = New System.Drawing.Point(942, 325)
        Me.btBuchStwSeite.Margin = New System.Windows.Forms.Padding(0)
        Me.btBuchStwSeite.Name = "btBuchStwSeite"
        Me.btBuchStwSeite.Size = New System.Drawing.Size(30, 31)
        Me.btBuchStwSeite.TabIndex = 82
        Me.btBuchStwSeite.Text = "+"
        Me.btBuchStwSeite.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btBuchStwSeite.UseCompatibleTextRendering = True
        Me.btBuchStwSeite.UseVisualStyleBackColor = False
        '
        'teBuchBibSeite
        '
        Me.teBuchBibSeite.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBuchBibSeite.Enabled = False
        Me.teBuchBibSeite.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBuchBibSeite.Location = New System.Drawing.Point(981, 325)
        Me.teBuchBibSeite.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teBuchBibSeite.Name = "teBuchBibSeite"
        Me.teBuchBibSeite.Size = New System.Drawing.Size(333, 24)
        Me.teBuchBibSeite.TabIndex = 81
        Me.teBuchBibSeite.Text = "Seitenangaben in Buch zu Bibelstelle"
        '
        'teBuchStwSeite
        '
        Me.teBuchStwSeite.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBuchStwSeite.Enabled = False
        Me.teBuchStwSeite.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBuchStwSeite.Location = New System.Drawing.Point(603, 328)
        Me.teBuchStwSeite.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teBuchStwSeite.Name = "teBuchStwSeite"
        Me.teBuchStwSeite.Size = New System.Drawing.Size(333, 24)
        Me.teBuchStwSeite.TabIndex = 80
        Me.teBuchStwSeite.Text = "Seitenangaben in Buch zu Stichwort"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(51, 510)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(67, 25)
        Me.Label14.TabIndex = 79
        Me.Label14.Text = "Spezial"
        '
        'teBuchSpezial
        '
        Me.teBuchSpezial.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBuchSpezial.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBuchSpezial.Location = New System.Drawing.Point(126, 511)
        Me.teBuchSpezial.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teBuchSpezial.Multiline = True
        Me.teBuchSpezial.Name = "teBuchSpezial"
        Me.teBuchSpezial.Size = New System.Drawing.Size(471, 24)
        Me.teBuchSpezial.TabIndex = 14
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(338, 401)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(73, 25)
        Me.Label13.TabIndex = 77
        Me.Label13.Text = "Auflage"
        '
        'liBuchBib
        '
        Me.liBuchBib.BackColor = System.Drawing.SystemColors.Window
        Me.liBuchBib.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.liBuchBib.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.liBuchBib.HideSelection = False
        Me.liBuchBib.Location = New System.Drawing.Point(981, 108)
        Me.liBuchBib.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.liBuchBib.Name = "liBuchBib"
        Me.liBuchBib.Size = New System.Drawing.Size(372, 209)
        Me.liBuchBib.TabIndex = 19
        Me.ToolTip.SetToolTip(Me.liBuchBib, "Mausklick = Seitenangaben oder Bemerkungen in Buch zur entsprechenden Bibelstelle" &
        Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "CTRL-Shift-Mausklick = Bibelstelle aus Buch löschen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
        "Doppel-Mausclick = Bibelstelle in obiger Tabelle nachschlagen")
        Me.liBuchBib.UseCompatibleStateImageBehavior = False
        Me.liBuchBib.View = System.Windows.Forms.View.List
        '
        'GrBoxAusgeliehen
        '
        Me.GrBoxAusgeliehen.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GrBoxAusgeliehen.Controls.Add(Me.btBuchGeliehen)
        Me.GrBoxAusgeliehen.Controls.Add(Me.chBuchGeliehen)
        Me.GrBoxAusgeliehen.Controls.Add(Me.coBuchGeliehen)
        Me.GrBoxAusgeliehen.Controls.Add(Me.teBuchGeliehen)
        Me.GrBoxAusgeliehen.Controls.Add(Me.Label22)
        Me.GrBoxAusgeliehen.Controls.Add(Me.Label18)
        Me.GrBoxAusgeliehen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GrBoxAusgeliehen.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrBoxAusgeliehen.Location = New System.Drawing.Point(603, 384)
        Me.GrBoxAusgeliehen.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.GrBoxAusgeliehen.Name = "GrBoxAusgeliehen"
        Me.GrBoxAusgeliehen.Padding = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.GrBoxAusgeliehen.Size = New System.Drawing.Size(750, 133)
        Me.GrBoxAusgeliehen.TabIndex = 80
        Me.GrBoxAusgeliehen.TabStop = False
        Me.GrBoxAusgeliehen.Text = "Ausgeliehen"
        '
        'btBuchGeliehen
        '
        Me.btBuchGeliehen.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btBuchGeliehen.Enabled = False
        Me.btBuchGeliehen.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btBuchGeliehen.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btBuchGeliehen.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btBuchGeliehen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btBuchGeliehen.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btBuchGeliehen.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btBuchGeliehen.Location = New System.Drawing.Point(222, 39)
        Me.btBuchGeliehen.Margin = New System.Windows.Forms.Padding(0)
        Me.btBuchGeliehen.Name = "btBuchGeliehen"
        Me.btBuchGeliehen.Size = New System.Drawing.Size(21, 31)
        Me.btBuchGeliehen.TabIndex = 26
        Me.btBuchGeliehen.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip.SetToolTip(Me.btBuchGeliehen, "Datum aus Kalender wählen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(auch mit Doppelklick oder ENTER im Kalender-Textfe" &
        "ld)")
        Me.btBuchGeliehen.UseCompatibleTextRendering = True
        Me.btBuchGeliehen.UseVisualStyleBackColor = False
        '
        'chBuchGeliehen
        '
        Me.chBuchGeliehen.AutoSize = True
        Me.chBuchGeliehen.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chBuchGeliehen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chBuchGeliehen.Location = New System.Drawing.Point(117, 2)
        Me.chBuchGeliehen.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.chBuchGeliehen.Name = "chBuchGeliehen"
        Me.chBuchGeliehen.Size = New System.Drawing.Size(17, 16)
        Me.chBuchGeliehen.TabIndex = 25
        Me.ToolTip.SetToolTip(Me.chBuchGeliehen, "Markieren, wenn Buch ausgeliehren wird")
        Me.chBuchGeliehen.UseVisualStyleBackColor = False
        '
        'coBuchGeliehen
        '
        Me.coBuchGeliehen.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.coBuchGeliehen.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coBuchGeliehen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coBuchGeliehen.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coBuchGeliehen.FormattingEnabled = True
        Me.coBuchGeliehen.Location = New System.Drawing.Point(114, 81)
        Me.coBuchGeliehen.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.coBuchGeliehen.Name = "coBuchGeliehen"
        Me.coBuchGeliehen.Size = New System.Drawing.Size(433, 33)
        Me.coBuchGeliehen.TabIndex = 28
        Me.ToolTip.SetToolTip(Me.coBuchGeliehen, resources.GetString("coBuchGeliehen.ToolTip"))
        '
        'teBuchGeliehen
        '
        Me.teBuchGeliehen.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBuchGeliehen.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBuchGeliehen.Location = New System.Drawing.Point(114, 41)
        Me.teBuchGeliehen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teBuchGeliehen.Mask = "00/00/0000"
        Me.teBuchGeliehen.Name = "teBuchGeliehen"
        Me.teBuchGeliehen.Size = New System.Drawing.Size(105, 24)
        Me.teBuchGeliehen.TabIndex = 26
        Me.teBuchGeliehen.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip.SetToolTip(Me.teBuchGeliehen, "Datum der Buchausleihe")
        Me.teBuchGeliehen.ValidatingType = GetType(Date)
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(30, 89)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(59, 25)
        Me.Label22.TabIndex = 62
        Me.Label22.Text = "Name"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(24, 41)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(66, 25)
        Me.Label18.TabIndex = 60
        Me.Label18.Text = "Datum"
        '
        'teBuchAuflage
        '
        Me.teBuchAuflage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBuchAuflage.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBuchAuflage.Location = New System.Drawing.Point(418, 400)
        Me.teBuchAuflage.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teBuchAuflage.Name = "teBuchAuflage"
        Me.teBuchAuflage.Size = New System.Drawing.Size(36, 24)
        Me.teBuchAuflage.TabIndex = 11
        Me.teBuchAuflage.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'coBuchHauptGebiet
        '
        Me.coBuchHauptGebiet.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.coBuchHauptGebiet.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coBuchHauptGebiet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coBuchHauptGebiet.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coBuchHauptGebiet.FormattingEnabled = True
        Me.coBuchHauptGebiet.Location = New System.Drawing.Point(126, 281)
        Me.coBuchHauptGebiet.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.coBuchHauptGebiet.Name = "coBuchHauptGebiet"
        Me.coBuchHauptGebiet.Size = New System.Drawing.Size(469, 33)
        Me.coBuchHauptGebiet.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.coBuchHauptGebiet, "Hauptgebiet auswählen oder eingeben, mit TAB das Feld verlassen")
        '
        'laBuchHauptgebiet
        '
        Me.laBuchHauptgebiet.AutoSize = True
        Me.laBuchHauptgebiet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.laBuchHauptgebiet.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laBuchHauptgebiet.Location = New System.Drawing.Point(9, 288)
        Me.laBuchHauptgebiet.Name = "laBuchHauptgebiet"
        Me.laBuchHauptgebiet.Size = New System.Drawing.Size(111, 25)
        Me.laBuchHauptgebiet.TabIndex = 70
        Me.laBuchHauptgebiet.Text = "Hauptgebiet"
        '
        'coBuchFachgebiet
        '
        Me.coBuchFachgebiet.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.coBuchFachgebiet.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coBuchFachgebiet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coBuchFachgebiet.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coBuchFachgebiet.FormattingEnabled = True
        Me.coBuchFachgebiet.Location = New System.Drawing.Point(126, 325)
        Me.coBuchFachgebiet.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.coBuchFachgebiet.Name = "coBuchFachgebiet"
        Me.coBuchFachgebiet.Size = New System.Drawing.Size(469, 33)
        Me.coBuchFachgebiet.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.coBuchFachgebiet, "Fachgebiet zum entsprechenden Hauptgebiet auswählen " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "oder Neues eingeben, mit TAB das Feld verl" &
        "assen")
        '
        'laBuchFachgebiet
        '
        Me.laBuchFachgebiet.AutoSize = True
        Me.laBuchFachgebiet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.laBuchFachgebiet.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laBuchFachgebiet.Location = New System.Drawing.Point(22, 328)
        Me.laBuchFachgebiet.Name = "laBuchFachgebiet"
        Me.laBuchFachgebiet.Size = New System.Drawing.Size(97, 25)
        Me.laBuchFachgebiet.TabIndex = 69
        Me.laBuchFachgebiet.Text = "Fachgebiet"
        '
        'teBuchUnterTitel
        '
        Me.teBuchUnterTitel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBuchUnterTitel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBuchUnterTitel.Location = New System.Drawing.Point(126, 108)
        Me.teBuchUnterTitel.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.teBuchUnterTitel.Multiline = True
        Me.teBuchUnterTitel.Name = "teBuchUnterTitel"
        Me.teBuchUnterTitel.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teBuchUnterTitel.Size = New System.Drawing.Size(471, 75)
        Me.teBuchUnterTitel.TabIndex = 1
        '
        'btBuchKopie
        '
        Me.btBuchKopie.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btBuchKopie.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btBuchKopie.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btBuchKopie.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btBuchKopie.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btBuchKopie.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btBuchKopie.Location = New System.Drawing.Point(840, 22)
        Me.btBuchKopie.Margin = New System.Windows.Forms.Padding(0)
        Me.btBuchKopie.Name = "btBuchKopie"
        Me.btBuchKopie.Size = New System.Drawing.Size(276, 39)
        Me.btBuchKopie.TabIndex = 23
        Me.btBuchKopie.Text = "Aktuelles Buch &kopieren"
        Me.ToolTip.SetToolTip(Me.btBuchKopie, "Das aktuell gewählte Buch wird kopiert" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Bitte erhöhen Sie mindestens die Buchnummer" &
        " um eine Zahl, damit impress die Neueingabe differenzieren kann")
        Me.btBuchKopie.UseVisualStyleBackColor = False
        '
        'btBuchLöschen
        '
        Me.btBuchLöschen.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btBuchLöschen.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btBuchLöschen.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btBuchLöschen.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btBuchLöschen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btBuchLöschen.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btBuchLöschen.Location = New System.Drawing.Point(1125, 22)
        Me.btBuchLöschen.Margin = New System.Windows.Forms.Padding(0)
        Me.btBuchLöschen.Name = "btBuchLöschen"
        Me.btBuchLöschen.Size = New System.Drawing.Size(228, 39)
        Me.btBuchLöschen.TabIndex = 24
        Me.btBuchLöschen.Text = "Buch &löschen"
        Me.ToolTip.SetToolTip(Me.btBuchLöschen, "Aktuelles Buch unwiderruflich löschen")
        Me.btBuchLöschen.UseVisualStyleBackColor = False
        '
        'btBuchNeuPanel
        '
        Me.btBuchNeuPanel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btBuchNeuPanel.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btBuchNeuPanel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btBuchNeuPanel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btBuchNeuPanel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btBuchNeuPanel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btBuchNeuPanel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btBuchNeuPanel.Location = New System.Drawing.Point(603, 22)
        Me.btBuchNeuPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.btBuchNeuPanel.Name = "btBuchNeuPanel"
        Me.btBuchNeuPanel.Size = New System.Drawing.Size(228, 39)
        Me.btBuchNeuPanel.TabIndex = 22
        Me.btBuchNeuPanel.Text = "&Neues Buch"
        Me.ToolTip.SetToolTip(Me.btBuchNeuPanel, "Neues Buch erfassen (Titel als obligatorisches Feld)")
        Me.btBuchNeuPanel.UseVisualStyleBackColor = False
        '
        'coBuchGelesen
        '
        Me.coBuchGelesen.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.coBuchGelesen.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coBuchGelesen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coBuchGelesen.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coBuchGelesen.FormattingEnabled = True
        Me.coBuchGelesen.Location = New System.Drawing.Point(126, 466)
        Me.coBuchGelesen.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.coBuchGelesen.Name = "coBuchGelesen"
        Me.coBuchGelesen.Size = New System.Drawing.Size(469, 33)
        Me.coBuchGelesen.TabIndex = 13
        Me.ToolTip.SetToolTip(Me.coBuchGelesen, resources.GetString("coBuchGelesen.ToolTip"))
        '
        'liBuchStw
        '
        Me.liBuchStw.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.liBuchStw.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.liBuchStw.HideSelection = False
        Me.liBuchStw.Location = New System.Drawing.Point(603, 108)
        Me.liBuchStw.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.liBuchStw.Name = "liBuchStw"
        Me.liBuchStw.Size = New System.Drawing.Size(372, 209)
        Me.liBuchStw.TabIndex = 18
        Me.ToolTip.SetToolTip(Me.liBuchStw, "Mausklick = Seitenangaben oder Bemerkungen in Buch zum entsprechenden Stichwort" &
        Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "CTRL-Shift-Mausklick = Stichwort aus Buch löschen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
        "Doppel-Mausclick = Stichwort in obiger Tabelle nachschlagen")
        Me.liBuchStw.UseCompatibleStateImageBehavior = False
        Me.liBuchStw.View = System.Windows.Forms.View.List
        '
        'coBuchBib
        '
        Me.coBuchBib.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.coBuchBib.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coBuchBib.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coBuchBib.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coBuchBib.FormattingEnabled = True
        Me.coBuchBib.IntegralHeight = False
        Me.coBuchBib.Location = New System.Drawing.Point(981, 65)
        Me.coBuchBib.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.coBuchBib.Name = "coBuchBib"
        Me.coBuchBib.Size = New System.Drawing.Size(370, 33)
        Me.coBuchBib.TabIndex = 16
        Me.coBuchBib.Text = "Bibelstelle wählen / eingeben"
        Me.ToolTip.SetToolTip(Me.coBuchBib, resources.GetString("coBuchBib.ToolTip"))
        '
        'coBuchStw
        '
        Me.coBuchStw.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.coBuchStw.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coBuchStw.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coBuchStw.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coBuchStw.FormattingEnabled = True
        Me.coBuchStw.IntegralHeight = False
        Me.coBuchStw.Location = New System.Drawing.Point(603, 65)
        Me.coBuchStw.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.coBuchStw.Name = "coBuchStw"
        Me.coBuchStw.Size = New System.Drawing.Size(370, 33)
        Me.coBuchStw.TabIndex = 15
        Me.coBuchStw.Text = "Stichwort wählen / eingeben"
        Me.ToolTip.SetToolTip(Me.coBuchStw, resources.GetString("coBuchStw.ToolTip"))
        '
        'teBuchJahr
        '
        Me.teBuchJahr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBuchJahr.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBuchJahr.Location = New System.Drawing.Point(264, 400)
        Me.teBuchJahr.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teBuchJahr.Name = "teBuchJahr"
        Me.teBuchJahr.Size = New System.Drawing.Size(54, 24)
        Me.teBuchJahr.TabIndex = 10
        Me.teBuchJahr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'laBuchGelesen
        '
        Me.laBuchGelesen.AutoSize = True
        Me.laBuchGelesen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.laBuchGelesen.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laBuchGelesen.Location = New System.Drawing.Point(45, 471)
        Me.laBuchGelesen.Name = "laBuchGelesen"
        Me.laBuchGelesen.Size = New System.Drawing.Size(73, 25)
        Me.laBuchGelesen.TabIndex = 80
        Me.laBuchGelesen.Text = "Gelesen"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(64, 434)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(50, 25)
        Me.Label16.TabIndex = 64
        Me.Label16.Text = "ISBN"
        '
        'teBuchISBN
        '
        Me.teBuchISBN.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBuchISBN.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBuchISBN.Location = New System.Drawing.Point(126, 432)
        Me.teBuchISBN.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teBuchISBN.Name = "teBuchISBN"
        Me.teBuchISBN.Size = New System.Drawing.Size(471, 24)
        Me.teBuchISBN.TabIndex = 12
        '
        'coBuchAutor
        '
        Me.coBuchAutor.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.coBuchAutor.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coBuchAutor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coBuchAutor.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coBuchAutor.FormattingEnabled = True
        Me.coBuchAutor.Location = New System.Drawing.Point(126, 192)
        Me.coBuchAutor.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.coBuchAutor.Name = "coBuchAutor"
        Me.coBuchAutor.Size = New System.Drawing.Size(469, 33)
        Me.coBuchAutor.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.coBuchAutor, "Buchautor wählen oder eingeben")
        '
        'laBuchAutor
        '
        Me.laBuchAutor.AutoSize = True
        Me.laBuchAutor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.laBuchAutor.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laBuchAutor.Location = New System.Drawing.Point(60, 195)
        Me.laBuchAutor.Name = "laBuchAutor"
        Me.laBuchAutor.Size = New System.Drawing.Size(57, 25)
        Me.laBuchAutor.TabIndex = 56
        Me.laBuchAutor.Text = "Autor"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(216, 401)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(43, 25)
        Me.Label21.TabIndex = 80
        Me.Label21.Text = "Jahr"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(46, 368)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(69, 25)
        Me.Label23.TabIndex = 50
        Me.Label23.Text = "BuchNr"
        '
        'teBuchNr3
        '
        Me.teBuchNr3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBuchNr3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBuchNr3.Location = New System.Drawing.Point(342, 368)
        Me.teBuchNr3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teBuchNr3.Name = "teBuchNr3"
        Me.teBuchNr3.Size = New System.Drawing.Size(112, 24)
        Me.teBuchNr3.TabIndex = 8
        Me.teBuchNr3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'teBuchNr2
        '
        Me.teBuchNr2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBuchNr2.Enabled = False
        Me.teBuchNr2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBuchNr2.Location = New System.Drawing.Point(220, 368)
        Me.teBuchNr2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teBuchNr2.Name = "teBuchNr2"
        Me.teBuchNr2.Size = New System.Drawing.Size(98, 24)
        Me.teBuchNr2.TabIndex = 7
        Me.teBuchNr2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'teBuchNr1
        '
        Me.teBuchNr1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBuchNr1.Enabled = False
        Me.teBuchNr1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBuchNr1.Location = New System.Drawing.Point(126, 368)
        Me.teBuchNr1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teBuchNr1.Name = "teBuchNr1"
        Me.teBuchNr1.Size = New System.Drawing.Size(72, 24)
        Me.teBuchNr1.TabIndex = 6
        Me.teBuchNr1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'coBuchVerlag
        '
        Me.coBuchVerlag.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.coBuchVerlag.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coBuchVerlag.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coBuchVerlag.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coBuchVerlag.FormattingEnabled = True
        Me.coBuchVerlag.Location = New System.Drawing.Point(126, 238)
        Me.coBuchVerlag.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.coBuchVerlag.Name = "coBuchVerlag"
        Me.coBuchVerlag.Size = New System.Drawing.Size(469, 33)
        Me.coBuchVerlag.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.coBuchVerlag, "Verlag wählen oder eingeben")
        '
        'laBuchVerlag
        '
        Me.laBuchVerlag.AutoSize = True
        Me.laBuchVerlag.Cursor = System.Windows.Forms.Cursors.Hand
        Me.laBuchVerlag.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laBuchVerlag.Location = New System.Drawing.Point(58, 242)
        Me.laBuchVerlag.Name = "laBuchVerlag"
        Me.laBuchVerlag.Size = New System.Drawing.Size(61, 25)
        Me.laBuchVerlag.TabIndex = 44
        Me.laBuchVerlag.Text = "Verlag"
        '
        'teBuchTitel
        '
        Me.teBuchTitel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBuchTitel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBuchTitel.Location = New System.Drawing.Point(127, 22)
        Me.teBuchTitel.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.teBuchTitel.Multiline = True
        Me.teBuchTitel.Name = "teBuchTitel"
        Me.teBuchTitel.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teBuchTitel.Size = New System.Drawing.Size(469, 75)
        Me.teBuchTitel.TabIndex = 0
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(39, 126)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(84, 25)
        Me.Label25.TabIndex = 80
        Me.Label25.Text = "Untertitel"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(78, 54)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(44, 25)
        Me.Label26.TabIndex = 81
        Me.Label26.Text = "Titel"
        '
        'tabPerson
        '
        Me.tabPerson.Controls.Add(Me.PanelPersGr)
        Me.tabPerson.Controls.Add(Me.PanelPers2)
        Me.tabPerson.Controls.Add(Me.PanelPers)
        Me.tabPerson.Location = New System.Drawing.Point(4, 34)
        Me.tabPerson.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tabPerson.Name = "tabPerson"
        Me.tabPerson.Padding = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tabPerson.Size = New System.Drawing.Size(1886, 1280)
        Me.tabPerson.TabIndex = 2
        Me.tabPerson.Text = "Personen (0)"
        Me.tabPerson.ToolTipText = "Mit CTRL-PgUp / PgDn zwischen Tabs wechseln"
        '
        'PanelPersGr
        '
        Me.PanelPersGr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelPersGr.Controls.Add(Me.grPers)
        Me.PanelPersGr.Location = New System.Drawing.Point(7, 10)
        Me.PanelPersGr.Margin = New System.Windows.Forms.Padding(3, 4, 3, 38)
        Me.PanelPersGr.Name = "PanelPersGr"
        Me.PanelPersGr.Size = New System.Drawing.Size(1883, 369)
        Me.PanelPersGr.TabIndex = 72
        '
        'grPers
        '
        Me.grPers.AllowUserToAddRows = False
        Me.grPers.AllowUserToDeleteRows = False
        Me.grPers.AllowUserToOrderColumns = True
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grPers.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grPers.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.grPers.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grPers.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        Me.grPers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grPers.ContextMenuStrip = Me.ConPersgrPers
        Me.grPers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grPers.Location = New System.Drawing.Point(0, 0)
        Me.grPers.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.grPers.Name = "grPers"
        Me.grPers.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grPers.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grPers.RowHeadersWidth = 25
        Me.grPers.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grPers.RowTemplate.ReadOnly = True
        Me.grPers.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grPers.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grPers.Size = New System.Drawing.Size(1883, 369)
        Me.grPers.TabIndex = 1
        '
        'ConPersgrPers
        '
        Me.ConPersgrPers.ImageScalingSize = New System.Drawing.Size(28, 28)
        Me.ConPersgrPers.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.conPersColKill, Me.conPersColConfig, Me.ToolStripSeparator25, Me.conPersRowDel, Me.conPersNeuGruppe, Me.conPersMailAlle})
        Me.ConPersgrPers.Name = "ConMenu"
        Me.ConPersgrPers.ShowImageMargin = False
        Me.ConPersgrPers.Size = New System.Drawing.Size(562, 170)
        '
        'conPersColKill
        '
        Me.conPersColKill.Name = "conPersColKill"
        Me.conPersColKill.Size = New System.Drawing.Size(561, 32)
        Me.conPersColKill.Text = "Diese Spalte ausblenden"
        '
        'conPersColConfig
        '
        Me.conPersColConfig.Name = "conPersColConfig"
        Me.conPersColConfig.Size = New System.Drawing.Size(561, 32)
        Me.conPersColConfig.Text = "Spalten hinzufügen..."
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(558, 6)
        Me.ToolStripSeparator25.Visible = False
        '
        'conPersRowDel
        '
        Me.conPersRowDel.Enabled = False
        Me.conPersRowDel.Name = "conPersRowDel"
        Me.conPersRowDel.Size = New System.Drawing.Size(561, 32)
        Me.conPersRowDel.Text = "Markierte Persone(n) löschen"
        Me.conPersRowDel.ToolTipText = "(auch mit DEL oder CTRL-SHIFT-Mausklick)"
        Me.conPersRowDel.Visible = False
        '
        'conPersNeuGruppe
        '
        Me.conPersNeuGruppe.Name = "conPersNeuGruppe"
        Me.conPersNeuGruppe.Size = New System.Drawing.Size(561, 32)
        Me.conPersNeuGruppe.Text = "Markierte Personen in neue oder bestehende Gruppe kopieren..."
        '
        'conPersMailAlle
        '
        Me.conPersMailAlle.Enabled = False
        Me.conPersMailAlle.Name = "conPersMailAlle"
        Me.conPersMailAlle.Size = New System.Drawing.Size(561, 32)
        Me.conPersMailAlle.Text = "Mail an alle"
        '
        'PanelPers2
        '
        Me.PanelPers2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelPers2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelPers2.Controls.Add(Me.SplitPers)
        Me.PanelPers2.Location = New System.Drawing.Point(1233, 398)
        Me.PanelPers2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PanelPers2.Name = "PanelPers2"
        Me.PanelPers2.Padding = New System.Windows.Forms.Padding(0, 25, 0, 0)
        Me.PanelPers2.Size = New System.Drawing.Size(652, 700)
        Me.PanelPers2.TabIndex = 71
        '
        'SplitPers
        '
        Me.SplitPers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitPers.Location = New System.Drawing.Point(0, 25)
        Me.SplitPers.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SplitPers.Name = "SplitPers"
        Me.SplitPers.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitPers.Panel1
        '
        Me.SplitPers.Panel1.Controls.Add(Me.tePersNotizen)
        '
        'SplitPers.Panel2
        '
        Me.SplitPers.Panel2.Controls.Add(Me.picPersBox)
        Me.SplitPers.Size = New System.Drawing.Size(652, 675)
        Me.SplitPers.SplitterDistance = 335
        Me.SplitPers.SplitterWidth = 8
        Me.SplitPers.TabIndex = 71
        '
        'tePersNotizen
        '
        Me.tePersNotizen.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tePersNotizen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tePersNotizen.Enabled = False
        Me.tePersNotizen.Font = New System.Drawing.Font("Segoe UI", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tePersNotizen.Location = New System.Drawing.Point(0, 0)
        Me.tePersNotizen.Margin = New System.Windows.Forms.Padding(6, 6, 6, 25)
        Me.tePersNotizen.Multiline = True
        Me.tePersNotizen.Name = "tePersNotizen"
        Me.tePersNotizen.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tePersNotizen.Size = New System.Drawing.Size(652, 335)
        Me.tePersNotizen.TabIndex = 1
        '
        'picPersBox
        '
        Me.picPersBox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.picPersBox.ContextMenuStrip = Me.conResPic
        Me.picPersBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picPersBox.Location = New System.Drawing.Point(0, 0)
        Me.picPersBox.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.picPersBox.Name = "picPersBox"
        Me.picPersBox.Size = New System.Drawing.Size(652, 332)
        Me.picPersBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picPersBox.TabIndex = 70
        Me.picPersBox.TabStop = False
        Me.picPersBox.WaitOnLoad = True
        Me.ToolTip.SetToolTip(Me.picPersBox, "Rechtsklick für verschiedene Funktionen")
        '
        'PanelPers
        '
        Me.PanelPers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PanelPers.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelPers.Controls.Add(Me.btSerienMail)
        Me.PanelPers.Controls.Add(Me.GroupBox3)
        Me.PanelPers.Controls.Add(Me.btPersAdrClpb)
        Me.PanelPers.Controls.Add(Me.btPersMail)
        Me.PanelPers.Controls.Add(Me.teName)
        Me.PanelPers.Controls.Add(Me.btPersDel)
    End Sub

End Class
