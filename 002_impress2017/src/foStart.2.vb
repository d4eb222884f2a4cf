Imports System.Data.SqlClient
Imports System.Net.Mime.MediaTypeNames
Imports System.CodeDom.Compiler
Imports System.Runtime.InteropServices

Partial Public Class foStart
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(foStart))
        '
        'teMail1
        '
        Me.teMail1.Name = "teMail1"
        Me.teMail1.Size = New System.Drawing.Size(294, 24)
        Me.teMail1.TabIndex = 15
        Me.ToolTip.SetToolTip(Me.teMail1, "Mail mit Doppelklick oder ENTER in ")
        '
        'tePartnerVorname
        '
        Me.tePartnerVorname.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tePartnerVorname.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tePartnerVorname.Location = New System.Drawing.Point(147, 279)
        Me.tePartnerVorname.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tePartnerVorname.Name = "tePartnerVorname"
        Me.tePartnerVorname.Size = New System.Drawing.Size(294, 24)
        Me.tePartnerVorname.TabIndex = 12
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(35, 340)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(103, 25)
        Me.Label33.TabIndex = 94
        Me.Label33.Text = "Nationalität"
        '
        'laMail1
        '
        Me.laMail1.AutoSize = True
        Me.laMail1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.laMail1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laMail1.Location = New System.Drawing.Point(80, 371)
        Me.laMail1.Name = "laMail1"
        Me.laMail1.Size = New System.Drawing.Size(60, 25)
        Me.laMail1.TabIndex = 93
        Me.laMail1.Text = "Mail 1"
        Me.ToolTip.SetToolTip(Me.laMail1, "Neues Mail in Outlook öffnen")
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(17, 218)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(125, 25)
        Me.Label37.TabIndex = 91
        Me.Label37.Text = "Zivilst / Geschl"
        '
        'laMail2
        '
        Me.laMail2.AutoSize = True
        Me.laMail2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.laMail2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laMail2.Location = New System.Drawing.Point(80, 401)
        Me.laMail2.Name = "laMail2"
        Me.laMail2.Size = New System.Drawing.Size(60, 25)
        Me.laMail2.TabIndex = 90
        Me.laMail2.Text = "Mail 2"
        Me.ToolTip.SetToolTip(Me.laMail2, "Neues Mail in Outlook öffnen")
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(36, 185)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(111, 25)
        Me.Label46.TabIndex = 88
        Me.Label46.Text = "Anrede 1 / 2"
        '
        'btPersStatus
        '
        Me.btPersStatus.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btPersStatus.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btPersStatus.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btPersStatus.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btPersStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPersStatus.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPersStatus.Location = New System.Drawing.Point(738, 22)
        Me.btPersStatus.Margin = New System.Windows.Forms.Padding(0)
        Me.btPersStatus.Name = "btPersStatus"
        Me.btPersStatus.Size = New System.Drawing.Size(213, 39)
        Me.btPersStatus.TabIndex = 8
        Me.btPersStatus.Text = "Person &passiv setzen"
        Me.ToolTip.SetToolTip(Me.btPersStatus, "Person passiv setzen - kann im Menü Extra / Ansicht " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ein- und ausgeschaltet werden")
        Me.btPersStatus.UseVisualStyleBackColor = False
        '
        'btGebDate
        '
        Me.btGebDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btGebDate.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btGebDate.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btGebDate.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btGebDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btGebDate.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btGebDate.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btGebDate.Location = New System.Drawing.Point(258, 114)
        Me.btGebDate.Margin = New System.Windows.Forms.Padding(0)
        Me.btGebDate.Name = "btGebDate"
        Me.btGebDate.Size = New System.Drawing.Size(12, 31)
        Me.btGebDate.TabIndex = 4
        Me.btGebDate.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip.SetToolTip(Me.btGebDate, "Datum aus Kalender wählen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(auch mit Doppelklick oder ENTER" & _
        " im Kalender-Textfeld)")
        Me.btGebDate.UseCompatibleTextRendering = True
        Me.btGebDate.UseVisualStyleBackColor = False
        '
        'btOutlGebDate
        '
        Me.btOutlGebDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btOutlGebDate.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btOutlGebDate.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btOutlGebDate.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btOutlGebDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOutlGebDate.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btOutlGebDate.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btOutlGebDate.Location = New System.Drawing.Point(271, 114)
        Me.btOutlGebDate.Margin = New System.Windows.Forms.Padding(0)
        Me.btOutlGebDate.Name = "btOutlGebDate"
        Me.btOutlGebDate.Size = New System.Drawing.Size(30, 31)
        Me.btOutlGebDate.TabIndex = 5
        Me.btOutlGebDate.Text = "+"
        Me.btOutlGebDate.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip.SetToolTip(Me.btOutlGebDate, "Geburtstagserinnerung als Aufgabe an Outlook senden")
        Me.btOutlGebDate.UseCompatibleTextRendering = True
        Me.btOutlGebDate.UseVisualStyleBackColor = False
        '
        'btPersNeuPanel
        '
        Me.btPersNeuPanel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btPersNeuPanel.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btPersNeuPanel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btPersNeuPanel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btPersNeuPanel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPersNeuPanel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPersNeuPanel.Location = New System.Drawing.Point(465, 22)
        Me.btPersNeuPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.btPersNeuPanel.Name = "btPersNeuPanel"
        Me.btPersNeuPanel.Size = New System.Drawing.Size(267, 39)
        Me.btPersNeuPanel.TabIndex = 7
        Me.btPersNeuPanel.Text = "&Neue Person"
        Me.ToolTip.SetToolTip(Me.btPersNeuPanel, "Neue Person erfassen")
        Me.btPersNeuPanel.UseVisualStyleBackColor = False
        '
        'coName
        '
        Me.coName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.coName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coName.FormattingEnabled = True
        Me.coName.ItemHeight = 25
        Me.coName.Location = New System.Drawing.Point(466, 72)
        Me.coName.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.coName.Name = "coName"
        Me.coName.Size = New System.Drawing.Size(264, 33)
        Me.coName.TabIndex = 19
        Me.coName.Text = "Daten übernehmen von..."
        Me.ToolTip.SetToolTip(Me.coName, "<Art> aus Liste wählen oder neue <Art> schreiben" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(die neue <Art> erschein" & _
        "t in der Liste erst, wenn die Datenbank neu geladen wird)")
        Me.coName.Visible = False
        '
        'coPersGruppe
        '
        Me.coPersGruppe.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.coPersGruppe.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coPersGruppe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coPersGruppe.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coPersGruppe.FormattingEnabled = True
        Me.coPersGruppe.IntegralHeight = False
        Me.coPersGruppe.ItemHeight = 25
        Me.coPersGruppe.Location = New System.Drawing.Point(917, 162)
        Me.coPersGruppe.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.coPersGruppe.Name = "coPersGruppe"
        Me.coPersGruppe.Size = New System.Drawing.Size(295, 33)
        Me.coPersGruppe.TabIndex = 10
        Me.coPersGruppe.Text = "Gruppe wählen / eingeben"
        Me.ToolTip.SetToolTip(Me.coPersGruppe, resources.GetString("coPersGruppe.ToolTip"))
        '
        'liPersGruppe
        '
        Me.liPersGruppe.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.liPersGruppe.ContextMenuStrip = Me.ConLiPersGruppe
        Me.liPersGruppe.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.liPersGruppe.FormattingEnabled = True
        Me.liPersGruppe.IntegralHeight = False
        Me.liPersGruppe.ItemHeight = 25
        Me.liPersGruppe.Location = New System.Drawing.Point(917, 202)
        Me.liPersGruppe.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.liPersGruppe.Name = "liPersGruppe"
        Me.liPersGruppe.ScrollAlwaysVisible = True
        Me.liPersGruppe.Size = New System.Drawing.Size(296, 294)
        Me.liPersGruppe.TabIndex = 11
        Me.ToolTip.SetToolTip(Me.liPersGruppe, "Gruppenverknüpfung mit CTRL-SHIFT-Klick mit dieser Person löschen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Gruppe mit DOP" & _
        "PEL-Klick verfolgen (in obige Tabelle laden)")
        '
        'ConLiPersGruppe
        '
        Me.ConLiPersGruppe.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ConLiPersGruppe.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.conLiPersGrNachverfolgen, Me.conLiPersGrUmbenennen, Me.ToolStripSeparator4, Me.conLiPersGrDelLink, Me.conLiPersGrDelAll})
        Me.ConLiPersGruppe.Name = "ConResliStw"
        Me.ConLiPersGruppe.Size = New System.Drawing.Size(588, 138)
        '
        'conLiPersGrNachverfolgen
        '
        Me.conLiPersGrNachverfolgen.Name = "conLiPersGrNachverfolgen"
        Me.conLiPersGrNachverfolgen.Size = New System.Drawing.Size(587, 32)
        Me.conLiPersGrNachverfolgen.Text = "Nachverfolgen dieser Gruppe (Doppelklick)"
        Me.conLiPersGrNachverfolgen.ToolTipText = "Dieses Stichwort wir in das Haupt-Auswahlmenü kopiert und geöffnet (Doppelklick)"
        '
        'conLiPersGrUmbenennen
        '
        Me.conLiPersGrUmbenennen.Name = "conLiPersGrUmbenennen"
        Me.conLiPersGrUmbenennen.Size = New System.Drawing.Size(587, 32)
        Me.conLiPersGrUmbenennen.Text = "Gruppe umbenennen"
        Me.conLiPersGrUmbenennen.ToolTipText = "Dieses Stichwort wird für alle Ressourcen umbenannt"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(584, 6)
        '
        'conLiPersGrDelLink
        '
        Me.conLiPersGrDelLink.Name = "conLiPersGrDelLink"
        Me.conLiPersGrDelLink.Size = New System.Drawing.Size(587, 32)
        Me.conLiPersGrDelLink.Text = "Gruppenverknüpfung in Person löschen (CTRL-SHIFT-Mausklick)"
        Me.conLiPersGrDelLink.ToolTipText = "Stichwort aus dieser Ressource löschen (CTRL-SHIFT Mausklick)"
        '
        'conLiPersGrDelAll
        '
        Me.conLiPersGrDelAll.Name = "conLiPersGrDelAll"
        Me.conLiPersGrDelAll.Size = New System.Drawing.Size(587, 32)
        Me.conLiPersGrDelAll.Text = "Gruppe komplett löschen (verbundene Personen nicht)..."
        Me.conLiPersGrDelAll.ToolTipText = "Dieses Stichwort wird aus allen " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ressourcen gelöscht, denen es zugeordnet" & _
    " ist"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(305, 116)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(84, 25)
        Me.Label41.TabIndex = 4
        Me.Label41.Text = "Jahrgang"
        Me.ToolTip.SetToolTip(Me.Label41, "Hier kann zb Punkte zwischen 1-10 für die entsprechend gelungene Sitzung oder Pre" & _
        "digt vergeben werden")
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(78, 116)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(72, 25)
        Me.Label42.TabIndex = 50
        Me.Label42.Text = "GebDat"
        '
        'teGebDate
        '
        Me.teGebDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teGebDate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teGebDate.Location = New System.Drawing.Point(156, 115)
        Me.teGebDate.Margin = New System.Windows.Forms.Padding(3, 5, 3, 2)
        Me.teGebDate.Mask = "00/00/0000"
        Me.teGebDate.Name = "teGebDate"
        Me.teGebDate.Size = New System.Drawing.Size(105, 24)
        Me.teGebDate.TabIndex = 3
        Me.teGebDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip.SetToolTip(Me.teGebDate, "Mit ENTER auswählen")
        Me.teGebDate.ValidatingType = GetType(Date)
        '
        'teJahrgang
        '
        Me.teJahrgang.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teJahrgang.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teJahrgang.Location = New System.Drawing.Point(393, 116)
        Me.teJahrgang.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teJahrgang.Name = "teJahrgang"
        Me.teJahrgang.Size = New System.Drawing.Size(57, 24)
        Me.teJahrgang.TabIndex = 6
        Me.teJahrgang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'teVorname1
        '
        Me.teVorname1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teVorname1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teVorname1.Location = New System.Drawing.Point(156, 52)
        Me.teVorname1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teVorname1.Name = "teVorname1"
        Me.teVorname1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teVorname1.Size = New System.Drawing.Size(141, 24)
        Me.teVorname1.TabIndex = 1
        '
        'laVorname
        '
        Me.laVorname.AutoSize = True
        Me.laVorname.Cursor = System.Windows.Forms.Cursors.Hand
        Me.laVorname.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laVorname.Location = New System.Drawing.Point(33, 52)
        Me.laVorname.Name = "laVorname"
        Me.laVorname.Size = New System.Drawing.Size(125, 25)
        Me.laVorname.TabIndex = 5
        Me.laVorname.Text = "Vorname 1 / 2"
        Me.ToolTip.SetToolTip(Me.laVorname, "Zu den Ressourcen dieser Person wechseln (falls es welche gibt)")
        '
        'laName
        '
        Me.laName.AutoSize = True
        Me.laName.Cursor = System.Windows.Forms.Cursors.Hand
        Me.laName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laName.Location = New System.Drawing.Point(90, 22)
        Me.laName.Name = "laName"
        Me.laName.Size = New System.Drawing.Size(59, 25)
        Me.laName.TabIndex = 3
        Me.laName.Text = "Name"
        Me.ToolTip.SetToolTip(Me.laName, "Zu den Ressourcen dieser Person wechseln (falls es welche gibt)")
        '
        'liVollTextFilter
        '
        Me.liVollTextFilter.BackColor = System.Drawing.Color.Ivory
        Me.liVollTextFilter.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.liVollTextFilter.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.liVollTextFilter.ForeColor = System.Drawing.Color.MediumBlue
        Me.liVollTextFilter.FormattingEnabled = True
        Me.liVollTextFilter.ItemHeight = 25
        Me.liVollTextFilter.Location = New System.Drawing.Point(732, 238)
        Me.liVollTextFilter.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.liVollTextFilter.Name = "liVollTextFilter"
        Me.liVollTextFilter.ScrollAlwaysVisible = True
        Me.liVollTextFilter.Size = New System.Drawing.Size(297, 175)
        Me.liVollTextFilter.TabIndex = 66
        Me.ToolTip.SetToolTip(Me.liVollTextFilter, "Wählen und ENTER oder Mausklick")
        Me.liVollTextFilter.Visible = False
        '
        'coFilter
        '
        Me.coFilter.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.coFilter.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coFilter.Enabled = False
        Me.coFilter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coFilter.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coFilter.IntegralHeight = False
        Me.coFilter.ItemHeight = 25
        Me.coFilter.Location = New System.Drawing.Point(1568, 45)
        Me.coFilter.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.coFilter.Name = "coFilter"
        Me.coFilter.Size = New System.Drawing.Size(337, 33)
        Me.coFilter.TabIndex = 3
        Me.coFilter.Text = "Filter wählen"
        Me.ToolTip.SetToolTip(Me.coFilter, resources.GetString("coFilter.ToolTip"))
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'conResBtShortKey
        '
        Me.conResBtShortKey.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.conResBtShortKey.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.conResBtSkNewDate, Me.conResBtSkWriteDate, Me.conResBtSkAlle})
        Me.conResBtShortKey.Name = "conMenuBtResShortKey"
        Me.conResBtShortKey.Size = New System.Drawing.Size(275, 100)
        '
        'conResBtSkNewDate
        '
        Me.conResBtSkNewDate.CheckOnClick = True
        Me.conResBtSkNewDate.Name = "conResBtSkNewDate"
        Me.conResBtSkNewDate.Size = New System.Drawing.Size(274, 32)
        Me.conResBtSkNewDate.Text = "Neuste Einträge"
        '
        'conResBtSkWriteDate
        '
        Me.conResBtSkWriteDate.CheckOnClick = True
        Me.conResBtSkWriteDate.Name = "conResBtSkWriteDate"
        Me.conResBtSkWriteDate.Size = New System.Drawing.Size(274, 32)
        Me.conResBtSkWriteDate.Text = "Zuletzt geänderte Daten"
        '
        'conResBtSkAlle
        '
        Me.conResBtSkAlle.Name = "conResBtSkAlle"
        Me.conResBtSkAlle.Size = New System.Drawing.Size(274, 32)
        Me.conResBtSkAlle.Text = "Alle anzeigen"
        '
        'conPersMail_to
        '
        Me.conPersMail_to.Name = "conPersMail_to"
        Me.conPersMail_to.Size = New System.Drawing.Size(268, 26)
        Me.conPersMail_to.Text = "sichtbar mit ""to""  senden"
        '
        'conPersMail_bcc
        '
        Me.conPersMail_bcc.Name = "conPersMail_bcc"
        Me.conPersMail_bcc.Size = New System.Drawing.Size(268, 26)
        Me.conPersMail_bcc.Text = "unsichtbar mit ""bcc"" senden"
        '
        'foStart
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(1894, 1416)
        Me.Controls.Add(Me.coStw)
        Me.Controls.Add(Me.coBib)
        Me.Controls.Add(Me.coFilter)
        Me.Controls.Add(Me.liVollTextFilter)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.syListe)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.mnStart)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.mnStart
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "foStart"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "impress 2022"
        Me.mnStart.ResumeLayout(False)
        Me.mnStart.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.syListe.ResumeLayout(False)
        Me.syListe.PerformLayout()
        Me.tabMain.ResumeLayout(False)
        Me.tabRes.ResumeLayout(False)
        Me.PanelResGr.ResumeLayout(False)
        CType(Me.grRes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ConResgrRes.ResumeLayout(False)
        Me.panelRes2.ResumeLayout(False)
        Me.SplitRes.Panel1.ResumeLayout(False)
        Me.SplitRes.Panel1.PerformLayout()
        Me.SplitRes.Panel2.ResumeLayout(False)
        CType(Me.SplitRes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitRes.ResumeLayout(False)
        CType(Me.picResBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conResPic.ResumeLayout(False)
        Me.panelRes.ResumeLayout(False)
        Me.panelRes.PerformLayout()
        Me.conResFile.ResumeLayout(False)
        Me.conMenuResLink.ResumeLayout(False)
        Me.ConResliStw.ResumeLayout(False)
        Me.tabBuch.ResumeLayout(False)
        Me.PanelBuchGr.ResumeLayout(False)
        CType(Me.grBuch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conBuchgrBuch.ResumeLayout(False)
        Me.panelBuch2.ResumeLayout(False)
        Me.panelBuch2.PerformLayout()
        Me.PanelBuch.ResumeLayout(False)
        Me.PanelBuch.PerformLayout()
        Me.ConBuchFile.ResumeLayout(False)
        Me.GrBoxAusgeliehen.ResumeLayout(False)
        Me.GrBoxAusgeliehen.PerformLayout()
        Me.tabPerson.ResumeLayout(False)
        Me.PanelPersGr.ResumeLayout(False)
        CType(Me.grPers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ConPersgrPers.ResumeLayout(False)
        Me.PanelPers2.ResumeLayout(False)
        Me.SplitPers.Panel1.ResumeLayout(False)
        Me.SplitPers.Panel1.PerformLayout()
        Me.SplitPers.Panel2.ResumeLayout(False)
        CType(Me.SplitPers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitPers.ResumeLayout(False)
        CType(Me.picPersBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPers.ResumeLayout(False)
        Me.PanelPers.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ConLiPersGruppe.ResumeLayout(False)
        Me.conResBtShortKey.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
