Partial Class foStart
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(foStart))
        Me.PanelPers.Controls.Add(Me.GroupBox2)
        Me.PanelPers.Controls.Add(Me.teVorname2)
        Me.PanelPers.Controls.Add(Me.teAnzeigeName)
        Me.PanelPers.Controls.Add(Me.laAnzeigeName)
        Me.PanelPers.Controls.Add(Me.GroupBox1)
        Me.PanelPers.Controls.Add(Me.btPersStatus)
        Me.PanelPers.Controls.Add(Me.btGebDate)
        Me.PanelPers.Controls.Add(Me.btOutlGebDate)
        Me.PanelPers.Controls.Add(Me.btPersNeuPanel)
        Me.PanelPers.Controls.Add(Me.coName)
        Me.PanelPers.Controls.Add(Me.coPersGruppe)
        Me.PanelPers.Controls.Add(Me.liPersGruppe)
        Me.PanelPers.Controls.Add(Me.Label41)
        Me.PanelPers.Controls.Add(Me.Label42)
        Me.PanelPers.Controls.Add(Me.teGebDate)
        Me.PanelPers.Controls.Add(Me.teJahrgang)
        Me.PanelPers.Controls.Add(Me.teVorname1)
        Me.PanelPers.Controls.Add(Me.laVorname)
        Me.PanelPers.Controls.Add(Me.laName)
        Me.PanelPers.Enabled = False
        Me.PanelPers.Location = New System.Drawing.Point(7, 550)
        Me.PanelPers.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PanelPers.Name = "PanelPers"
        Me.PanelPers.Size = New System.Drawing.Size(1225, 700)
        Me.PanelPers.TabIndex = 45
        '
        'btSerienMail
        '
        Me.btSerienMail.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btSerienMail.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btSerienMail.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btSerienMail.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btSerienMail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSerienMail.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSerienMail.Location = New System.Drawing.Point(957, 70)
        Me.btSerienMail.Margin = New System.Windows.Forms.Padding(0)
        Me.btSerienMail.Name = "btSerienMail"
        Me.btSerienMail.Size = New System.Drawing.Size(255, 39)
        Me.btSerienMail.TabIndex = 99
        Me.btSerienMail.Text = "Serien-Mail..."
        Me.ToolTip.SetToolTip(Me.btSerienMail, "Entwerfen Sie ein Serienmail für die Personen in der obigen Tabelle")
        Me.btSerienMail.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox3.Controls.Add(Me.Label68)
        Me.GroupBox3.Controls.Add(Me.btArbeitJetztDatum)
        Me.GroupBox3.Controls.Add(Me.teArbeitJetztDatum)
        Me.GroupBox3.Controls.Add(Me.teArbeitJetztProzent)
        Me.GroupBox3.Controls.Add(Me.Label67)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.teArbeitVorher)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(903, 502)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox3.Size = New System.Drawing.Size(316, 192)
        Me.GroupBox3.TabIndex = 98
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Vorherige Arbeitsstelle(n)"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.Location = New System.Drawing.Point(285, 122)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(27, 25)
        Me.Label68.TabIndex = 114
        Me.Label68.Text = "%"
        '
        'btArbeitJetztDatum
        '
        Me.btArbeitJetztDatum.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btArbeitJetztDatum.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btArbeitJetztDatum.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btArbeitJetztDatum.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btArbeitJetztDatum.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btArbeitJetztDatum.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btArbeitJetztDatum.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btArbeitJetztDatum.Location = New System.Drawing.Point(183, 151)
        Me.btArbeitJetztDatum.Margin = New System.Windows.Forms.Padding(0)
        Me.btArbeitJetztDatum.Name = "btArbeitJetztDatum"
        Me.btArbeitJetztDatum.Size = New System.Drawing.Size(12, 31)
        Me.btArbeitJetztDatum.TabIndex = 7
        Me.btArbeitJetztDatum.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip.SetToolTip(Me.btArbeitJetztDatum, "Datum aus Kalender wählen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(auch mit Doppelklick oder ENTER im Kalender-Textfeld)")
        Me.btArbeitJetztDatum.UseCompatibleTextRendering = True
        Me.btArbeitJetztDatum.UseVisualStyleBackColor = False
        '
        'teArbeitJetztDatum
        '
        Me.teArbeitJetztDatum.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teArbeitJetztDatum.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teArbeitJetztDatum.Location = New System.Drawing.Point(75, 152)
        Me.teArbeitJetztDatum.Margin = New System.Windows.Forms.Padding(3, 5, 3, 2)
        Me.teArbeitJetztDatum.Mask = "00/00/0000"
        Me.teArbeitJetztDatum.Name = "teArbeitJetztDatum"
        Me.teArbeitJetztDatum.Size = New System.Drawing.Size(105, 24)
        Me.teArbeitJetztDatum.TabIndex = 6
        Me.teArbeitJetztDatum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip.SetToolTip(Me.teArbeitJetztDatum, "Mit ENTER auswählen")
        Me.teArbeitJetztDatum.ValidatingType = GetType(Date)
        '
        'teArbeitJetztProzent
        '
        Me.teArbeitJetztProzent.AutoCompleteCustomSource.AddRange(New String() {"Frau", "Herr", "Firma", "An", "Familie", "Miss", "Mister", "Monsieur", "Madame", "Signor", "Signora", "Dr.", "Prof."})
        Me.teArbeitJetztProzent.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teArbeitJetztProzent.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teArbeitJetztProzent.Location = New System.Drawing.Point(215, 152)
        Me.teArbeitJetztProzent.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teArbeitJetztProzent.Name = "teArbeitJetztProzent"
        Me.teArbeitJetztProzent.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teArbeitJetztProzent.Size = New System.Drawing.Size(93, 24)
        Me.teArbeitJetztProzent.TabIndex = 8
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(6, 152)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(66, 25)
        Me.Label67.TabIndex = 111
        Me.Label67.Text = "Beginn"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(6, 119)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(166, 25)
        Me.Label29.TabIndex = 109
        Me.Label29.Text = "Jetzige Arbeitsstelle"
        '
        'teArbeitVorher
        '
        Me.teArbeitVorher.AutoCompleteCustomSource.AddRange(New String() {"Schweiz", "Deuschland", "Österreich", "Frankreich", "Italien"})
        Me.teArbeitVorher.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teArbeitVorher.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teArbeitVorher.Location = New System.Drawing.Point(12, 21)
        Me.teArbeitVorher.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teArbeitVorher.Multiline = True
        Me.teArbeitVorher.Name = "teArbeitVorher"
        Me.teArbeitVorher.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teArbeitVorher.Size = New System.Drawing.Size(296, 78)
        Me.teArbeitVorher.TabIndex = 5
        '
        'btPersAdrClpb
        '
        Me.btPersAdrClpb.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btPersAdrClpb.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btPersAdrClpb.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btPersAdrClpb.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btPersAdrClpb.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPersAdrClpb.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPersAdrClpb.Location = New System.Drawing.Point(466, 70)
        Me.btPersAdrClpb.Margin = New System.Windows.Forms.Padding(0)
        Me.btPersAdrClpb.Name = "btPersAdrClpb"
        Me.btPersAdrClpb.Size = New System.Drawing.Size(266, 39)
        Me.btPersAdrClpb.TabIndex = 97
        Me.btPersAdrClpb.Text = "Adresse in Zwischenablage"
        Me.ToolTip.SetToolTip(Me.btPersAdrClpb, resources.GetString("btPersAdrClpb.ToolTip"))
        Me.btPersAdrClpb.UseVisualStyleBackColor = False
        '
        'btPersMail
        '
        Me.btPersMail.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btPersMail.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btPersMail.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btPersMail.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btPersMail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPersMail.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPersMail.Location = New System.Drawing.Point(957, 22)
        Me.btPersMail.Margin = New System.Windows.Forms.Padding(0)
        Me.btPersMail.Name = "btPersMail"
        Me.btPersMail.Size = New System.Drawing.Size(255, 39)
        Me.btPersMail.TabIndex = 96
        Me.btPersMail.Text = "&Mail an obige Person(en)"
        Me.ToolTip.SetToolTip(Me.btPersMail, "Mit CTRL-Mausklick können Mailadressen bei bcc eingetragen werden")
        Me.btPersMail.UseVisualStyleBackColor = False
        '
        'teName
        '
        Me.teName.BackColor = System.Drawing.SystemColors.Window
        Me.teName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teName.Location = New System.Drawing.Point(156, 22)
        Me.teName.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teName.Name = "teName"
        Me.teName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teName.Size = New System.Drawing.Size(294, 24)
        Me.teName.TabIndex = 0
        '
        'btPersDel
        '
        Me.btPersDel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btPersDel.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btPersDel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btPersDel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btPersDel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPersDel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPersDel.Location = New System.Drawing.Point(738, 70)
        Me.btPersDel.Margin = New System.Windows.Forms.Padding(0)
        Me.btPersDel.Name = "btPersDel"
        Me.btPersDel.Size = New System.Drawing.Size(213, 39)
        Me.btPersDel.TabIndex = 9
        Me.btPersDel.Text = "Person &löschen"
        Me.ToolTip.SetToolTip(Me.btPersDel, "Aktuelle Person unwiderruflich löschen")
        Me.btPersDel.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox2.Controls.Add(Me.Label52)
        Me.GroupBox2.Controls.Add(Me.Label51)
        Me.GroupBox2.Controls.Add(Me.teBerufSocialMedia)
        Me.GroupBox2.Controls.Add(Me.teBerufWebseite1)
        Me.GroupBox2.Controls.Add(Me.teBerufMail1)
        Me.GroupBox2.Controls.Add(Me.laBerufMail)
        Me.GroupBox2.Controls.Add(Me.Label54)
        Me.GroupBox2.Controls.Add(Me.teAusbildung1)
        Me.GroupBox2.Controls.Add(Me.teBerufAnrede)
        Me.GroupBox2.Controls.Add(Me.teBerufHandy)
        Me.GroupBox2.Controls.Add(Me.Label55)
        Me.GroupBox2.Controls.Add(Me.teBerufLand)
        Me.GroupBox2.Controls.Add(Me.Label56)
        Me.GroupBox2.Controls.Add(Me.teBerufOrt)
        Me.GroupBox2.Controls.Add(Me.teBerufPlz)
        Me.GroupBox2.Controls.Add(Me.laBerufPlzOrt)
        Me.GroupBox2.Controls.Add(Me.teBerufStrasse)
        Me.GroupBox2.Controls.Add(Me.laBerufStrasse)
        Me.GroupBox2.Controls.Add(Me.teKircheFirma)
        Me.GroupBox2.Controls.Add(Me.laKircheFirma)
        Me.GroupBox2.Controls.Add(Me.Label60)
        Me.GroupBox2.Controls.Add(Me.Label61)
        Me.GroupBox2.Controls.Add(Me.teWeiterbildung4)
        Me.GroupBox2.Controls.Add(Me.teWeiterbildung2)
        Me.GroupBox2.Controls.Add(Me.teWeiterbildung1)
        Me.GroupBox2.Controls.Add(Me.teBerufTelefon)
        Me.GroupBox2.Controls.Add(Me.teTätigkeit)
        Me.GroupBox2.Controls.Add(Me.teWeiterbildung3)
        Me.GroupBox2.Controls.Add(Me.teAusbildung2)
        Me.GroupBox2.Controls.Add(Me.Label62)
        Me.GroupBox2.Controls.Add(Me.Label63)
        Me.GroupBox2.Controls.Add(Me.Label64)
        Me.GroupBox2.Controls.Add(Me.Label65)
        Me.GroupBox2.Controls.Add(Me.Label66)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox2.Location = New System.Drawing.Point(456, 162)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox2.Size = New System.Drawing.Size(454, 532)
        Me.GroupBox2.TabIndex = 93
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Kirche / Geschäft"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(4, 401)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(138, 25)
        Me.Label52.TabIndex = 127
        Me.Label52.Text = "Weiterbildung 4"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(35, 494)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(107, 25)
        Me.Label51.TabIndex = 126
        Me.Label51.Text = "SocialMedia"
        '
        'teBerufSocialMedia
        '
        Me.teBerufSocialMedia.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBerufSocialMedia.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBerufSocialMedia.Location = New System.Drawing.Point(147, 494)
        Me.teBerufSocialMedia.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teBerufSocialMedia.Name = "teBerufSocialMedia"
        Me.teBerufSocialMedia.Size = New System.Drawing.Size(294, 24)
        Me.teBerufSocialMedia.TabIndex = 18
        Me.ToolTip.SetToolTip(Me.teBerufSocialMedia, "Webseite mit Doppelklick oder ENTER" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in Standard-Browser aufrufen")
        '
        'teBerufWebseite1
        '
        Me.teBerufWebseite1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBerufWebseite1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBerufWebseite1.Location = New System.Drawing.Point(147, 462)
        Me.teBerufWebseite1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teBerufWebseite1.Name = "teBerufWebseite1"
        Me.teBerufWebseite1.Size = New System.Drawing.Size(294, 24)
        Me.teBerufWebseite1.TabIndex = 17
        Me.ToolTip.SetToolTip(Me.teBerufWebseite1, "Webseite mit Doppelklick oder ENTER" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in Standard-Browser aufrufen")
        '
        'teBerufMail1
        '
        Me.teBerufMail1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBerufMail1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBerufMail1.Location = New System.Drawing.Point(147, 432)
        Me.teBerufMail1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teBerufMail1.Name = "teBerufMail1"
        Me.teBerufMail1.Size = New System.Drawing.Size(294, 24)
        Me.teBerufMail1.TabIndex = 16
        Me.ToolTip.SetToolTip(Me.teBerufMail1, "Mail mit Doppelklick oder ENTER in " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Standard-Mailprogramm aufrufen")
        '
        'laBerufMail
        '
        Me.laBerufMail.AutoSize = True
        Me.laBerufMail.Cursor = System.Windows.Forms.Cursors.Hand
        Me.laBerufMail.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laBerufMail.Location = New System.Drawing.Point(96, 432)
        Me.laBerufMail.Name = "laBerufMail"
        Me.laBerufMail.Size = New System.Drawing.Size(45, 25)
        Me.laBerufMail.TabIndex = 120
        Me.laBerufMail.Text = "Mail"
        Me.ToolTip.SetToolTip(Me.laBerufMail, "Neues Mail in Outlook öffnen")
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(26, 248)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(118, 25)
        Me.Label54.TabIndex = 119
        Me.Label54.Text = "Ausbildung 1"
        '
        'teAusbildung1
        '
        Me.teAusbildung1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teAusbildung1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teAusbildung1.Location = New System.Drawing.Point(147, 248)
        Me.teAusbildung1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teAusbildung1.Name = "teAusbildung1"
        Me.teAusbildung1.Size = New System.Drawing.Size(294, 24)
        Me.teAusbildung1.TabIndex = 10
        '
        'teBerufAnrede
        '
        Me.teBerufAnrede.AutoCompleteCustomSource.AddRange(New String() {"Frau", "Herr", "Firma", "An", "Familie", "Miss", "Mister", "Monsieur", "Madame", "Signor", "Signora", "Dr.", "Prof."})
        Me.teBerufAnrede.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.teBerufAnrede.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.teBerufAnrede.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBerufAnrede.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBerufAnrede.Location = New System.Drawing.Point(147, 186)
        Me.teBerufAnrede.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teBerufAnrede.Name = "teBerufAnrede"
        Me.teBerufAnrede.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teBerufAnrede.Size = New System.Drawing.Size(294, 24)
        Me.teBerufAnrede.TabIndex = 8
        '
        'teBerufHandy
        '
        Me.teBerufHandy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBerufHandy.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBerufHandy.Location = New System.Drawing.Point(300, 155)
        Me.teBerufHandy.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teBerufHandy.Name = "teBerufHandy"
        Me.teBerufHandy.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teBerufHandy.Size = New System.Drawing.Size(141, 24)
        Me.teBerufHandy.TabIndex = 7
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(4, 154)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(137, 25)
        Me.Label55.TabIndex = 114
        Me.Label55.Text = "Telefon / Handy"
        '
        'teBerufLand
        '
        Me.teBerufLand.AutoCompleteCustomSource.AddRange(New String() {"Schweiz", "Deuschland", "Österreich", "Frankreich", "Italien"})
        Me.teBerufLand.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBerufLand.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBerufLand.Location = New System.Drawing.Point(147, 122)
        Me.teBerufLand.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teBerufLand.Name = "teBerufLand"
        Me.teBerufLand.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teBerufLand.Size = New System.Drawing.Size(294, 24)
        Me.teBerufLand.TabIndex = 5
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(89, 122)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(50, 25)
        Me.Label56.TabIndex = 4
        Me.Label56.Text = "Land"
        '
        'teBerufOrt
        '
        Me.teBerufOrt.AutoCompleteCustomSource.AddRange(New String() {"Frau", "Herr", "Firma", "An", "Familie", "Miss", "Mister", "Monsieur", "Madame", "Signor", "Signora", "Dr.", "Prof."})
        Me.teBerufOrt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBerufOrt.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBerufOrt.Location = New System.Drawing.Point(231, 92)
        Me.teBerufOrt.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teBerufOrt.Name = "teBerufOrt"
        Me.teBerufOrt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teBerufOrt.Size = New System.Drawing.Size(210, 24)
        Me.teBerufOrt.TabIndex = 3
        '
        'teBerufPlz
        '
        Me.teBerufPlz.AutoCompleteCustomSource.AddRange(New String() {"Frau", "Herr", "Firma", "An", "Familie", "Miss", "Mister", "Monsieur", "Madame", "Signor", "Signora", "Dr.", "Prof."})
        Me.teBerufPlz.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBerufPlz.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBerufPlz.Location = New System.Drawing.Point(147, 92)
        Me.teBerufPlz.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teBerufPlz.Name = "teBerufPlz"
        Me.teBerufPlz.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teBerufPlz.Size = New System.Drawing.Size(73, 24)
        Me.teBerufPlz.TabIndex = 2
        '
        'laBerufPlzOrt
        '
        Me.laBerufPlzOrt.AutoSize = True
        Me.laBerufPlzOrt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.laBerufPlzOrt.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laBerufPlzOrt.Location = New System.Drawing.Point(63, 92)
        Me.laBerufPlzOrt.Name = "laBerufPlzOrt"
        Me.laBerufPlzOrt.Size = New System.Drawing.Size(77, 25)
        Me.laBerufPlzOrt.TabIndex = 108
        Me.laBerufPlzOrt.Text = "Plz / Ort"
        Me.ToolTip.SetToolTip(Me.laBerufPlzOrt, "Adresse in GoogleMaps anzeigen")
        '
        'teBerufStrasse
        '
        Me.teBerufStrasse.AutoCompleteCustomSource.AddRange(New String() {"Frau", "Herr", "Firma", "An", "Familie", "Miss", "Mister", "Monsieur", "Madame", "Signor", "Signora", "Dr.", "Prof."})
        Me.teBerufStrasse.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBerufStrasse.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBerufStrasse.Location = New System.Drawing.Point(147, 61)
        Me.teBerufStrasse.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teBerufStrasse.Name = "teBerufStrasse"
        Me.teBerufStrasse.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teBerufStrasse.Size = New System.Drawing.Size(294, 24)
        Me.teBerufStrasse.TabIndex = 1
        '
        'laBerufStrasse
        '
        Me.laBerufStrasse.AutoSize = True
        Me.laBerufStrasse.Cursor = System.Windows.Forms.Cursors.Hand
        Me.laBerufStrasse.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laBerufStrasse.Location = New System.Drawing.Point(76, 62)
        Me.laBerufStrasse.Name = "laBerufStrasse"
        Me.laBerufStrasse.Size = New System.Drawing.Size(67, 25)
        Me.laBerufStrasse.TabIndex = 106
        Me.laBerufStrasse.Text = "Strasse"
        Me.ToolTip.SetToolTip(Me.laBerufStrasse, "Adresse in GoogleMaps anzeigen")
        '
        'teKircheFirma
        '
        Me.teKircheFirma.AutoCompleteCustomSource.AddRange(New String() {"Frau", "Herr", "Firma", "An", "Familie", "Miss", "Mister", "Monsieur", "Madame", "Signor", "Signora", "Dr.", "Prof."})
        Me.teKircheFirma.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teKircheFirma.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teKircheFirma.Location = New System.Drawing.Point(147, 31)
        Me.teKircheFirma.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teKircheFirma.Name = "teKircheFirma"
        Me.teKircheFirma.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teKircheFirma.Size = New System.Drawing.Size(294, 24)
        Me.teKircheFirma.TabIndex = 0
        '
        'laKircheFirma
        '
        Me.laKircheFirma.AutoSize = True
        Me.laKircheFirma.Cursor = System.Windows.Forms.Cursors.Hand
        Me.laKircheFirma.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laKircheFirma.Location = New System.Drawing.Point(14, 31)
        Me.laKircheFirma.Name = "laKircheFirma"
        Me.laKircheFirma.Size = New System.Drawing.Size(132, 25)
        Me.laKircheFirma.TabIndex = 104
        Me.laKircheFirma.Text = "Name Ki/Gesch"
        Me.ToolTip.SetToolTip(Me.laKircheFirma, "Personen dieser Kirche/Firma suchen")
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(6, 309)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(138, 25)
        Me.Label60.TabIndex = 103
        Me.Label60.Text = "Weiterbildung 1"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(26, 279)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(118, 25)
        Me.Label61.TabIndex = 102
        Me.Label61.Text = "Ausbildung 2"
        '
        'teWeiterbildung4
        '
        Me.teWeiterbildung4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teWeiterbildung4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teWeiterbildung4.Location = New System.Drawing.Point(147, 401)
        Me.teWeiterbildung4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teWeiterbildung4.Name = "teWeiterbildung4"
        Me.teWeiterbildung4.Size = New System.Drawing.Size(294, 24)
        Me.teWeiterbildung4.TabIndex = 15
        '
        'teWeiterbildung2
        '
        Me.teWeiterbildung2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teWeiterbildung2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teWeiterbildung2.Location = New System.Drawing.Point(147, 340)
        Me.teWeiterbildung2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teWeiterbildung2.Name = "teWeiterbildung2"
        Me.teWeiterbildung2.Size = New System.Drawing.Size(294, 24)
        Me.teWeiterbildung2.TabIndex = 13
        '
        'teWeiterbildung1
        '
        Me.teWeiterbildung1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teWeiterbildung1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teWeiterbildung1.Location = New System.Drawing.Point(147, 309)
        Me.teWeiterbildung1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teWeiterbildung1.Name = "teWeiterbildung1"
        Me.teWeiterbildung1.Size = New System.Drawing.Size(294, 24)
        Me.teWeiterbildung1.TabIndex = 12
        '
        'teBerufTelefon
        '
        Me.teBerufTelefon.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBerufTelefon.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBerufTelefon.Location = New System.Drawing.Point(147, 155)
        Me.teBerufTelefon.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teBerufTelefon.Name = "teBerufTelefon"
        Me.teBerufTelefon.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teBerufTelefon.Size = New System.Drawing.Size(141, 24)
        Me.teBerufTelefon.TabIndex = 6
        '
        'teTätigkeit
        '
        Me.teTätigkeit.AutoCompleteCustomSource.AddRange(New String() {"geschieden", "getrennt", "single", "verheiratet", "verlobt", "verwitwet"})
        Me.teTätigkeit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teTätigkeit.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teTätigkeit.Location = New System.Drawing.Point(147, 218)
        Me.teTätigkeit.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teTätigkeit.Name = "teTätigkeit"
        Me.teTätigkeit.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teTätigkeit.Size = New System.Drawing.Size(294, 24)
        Me.teTätigkeit.TabIndex = 9
        '
        'teWeiterbildung3
        '
        Me.teWeiterbildung3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teWeiterbildung3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teWeiterbildung3.Location = New System.Drawing.Point(147, 371)
        Me.teWeiterbildung3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teWeiterbildung3.Name = "teWeiterbildung3"
        Me.teWeiterbildung3.Size = New System.Drawing.Size(294, 24)
        Me.teWeiterbildung3.TabIndex = 14
        '
        'teAusbildung2
        '
        Me.teAusbildung2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teAusbildung2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teAusbildung2.Location = New System.Drawing.Point(147, 279)
        Me.teAusbildung2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teAusbildung2.Name = "teAusbildung2"
        Me.teAusbildung2.Size = New System.Drawing.Size(294, 24)
        Me.teAusbildung2.TabIndex = 11
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.Location = New System.Drawing.Point(60, 462)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(84, 25)
        Me.Label62.TabIndex = 94
        Me.Label62.Text = "Webseite"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(6, 340)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(138, 25)
        Me.Label63.TabIndex = 93
        Me.Label63.Text = "Weiterbildung 2"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.Location = New System.Drawing.Point(63, 218)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(77, 25)
        Me.Label64.TabIndex = 91
        Me.Label64.Text = "Tätigkeit"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.Location = New System.Drawing.Point(4, 371)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(138, 25)
        Me.Label65.TabIndex = 90
        Me.Label65.Text = "Weiterbildung 3"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.Location = New System.Drawing.Point(71, 185)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(69, 25)
        Me.Label66.TabIndex = 88
        Me.Label66.Text = "Anrede"
        '
        'teVorname2
        '
        Me.teVorname2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teVorname2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teVorname2.Location = New System.Drawing.Point(309, 52)
        Me.teVorname2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teVorname2.Name = "teVorname2"
        Me.teVorname2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teVorname2.Size = New System.Drawing.Size(141, 24)
        Me.teVorname2.TabIndex = 2
        '
        'teAnzeigeName
        '
        Me.teAnzeigeName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.teAnzeigeName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teAnzeigeName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teAnzeigeName.Location = New System.Drawing.Point(156, 82)
        Me.teAnzeigeName.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teAnzeigeName.Name = "teAnzeigeName"
        Me.teAnzeigeName.ReadOnly = True
        Me.teAnzeigeName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teAnzeigeName.Size = New System.Drawing.Size(294, 24)
        Me.teAnzeigeName.TabIndex = 89
        '
        'laAnzeigeName
        '
        Me.laAnzeigeName.AutoSize = True
        Me.laAnzeigeName.Cursor = System.Windows.Forms.Cursors.Hand
        Me.laAnzeigeName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laAnzeigeName.Location = New System.Drawing.Point(26, 82)
        Me.laAnzeigeName.Name = "laAnzeigeName"
        Me.laAnzeigeName.Size = New System.Drawing.Size(129, 25)
        Me.laAnzeigeName.TabIndex = 90
        Me.laAnzeigeName.Text = "Anzeige-Name"
        Me.ToolTip.SetToolTip(Me.laAnzeigeName, "Zu den Ressourcen dieser Person wechseln (falls es welche gibt)")
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox1.Controls.Add(Me.teGeschlecht)
        Me.GroupBox1.Controls.Add(Me.Label50)
        Me.GroupBox1.Controls.Add(Me.teSocialMedia2)
        Me.GroupBox1.Controls.Add(Me.teSocialMedia1)
        Me.GroupBox1.Controls.Add(Me.Label49)
        Me.GroupBox1.Controls.Add(Me.teWebseite)
        Me.GroupBox1.Controls.Add(Me.Label48)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.tePartnerAnrede)
        Me.GroupBox1.Controls.Add(Me.teAnrede2)
        Me.GroupBox1.Controls.Add(Me.teAnrede1)
        Me.GroupBox1.Controls.Add(Me.teHandy)
        Me.GroupBox1.Controls.Add(Me.Label47)
        Me.GroupBox1.Controls.Add(Me.teLand)
        Me.GroupBox1.Controls.Add(Me.Label43)
        Me.GroupBox1.Controls.Add(Me.teOrt)
        Me.GroupBox1.Controls.Add(Me.tePlz)
        Me.GroupBox1.Controls.Add(Me.laPlzOrt)
        Me.GroupBox1.Controls.Add(Me.teAdrZusatz)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.teStrasse)
        Me.GroupBox1.Controls.Add(Me.laStrasse)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.laPartnerVorname)
        Me.GroupBox1.Controls.Add(Me.teMail2)
        Me.GroupBox1.Controls.Add(Me.teNationalität)
        Me.GroupBox1.Controls.Add(Me.tePartnerNachname)
        Me.GroupBox1.Controls.Add(Me.teTelefon)
        Me.GroupBox1.Controls.Add(Me.teZivilstand)
        Me.GroupBox1.Controls.Add(Me.teMail1)
        Me.GroupBox1.Controls.Add(Me.tePartnerVorname)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.laMail1)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.laMail2)
        Me.GroupBox1.Controls.Add(Me.Label46)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Location = New System.Drawing.Point(9, 162)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox1.Size = New System.Drawing.Size(454, 532)
        Me.GroupBox1.TabIndex = 88
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Privat"
        '
        'teGeschlecht
        '
        Me.teGeschlecht.AutoCompleteCustomSource.AddRange(New String() {"W", "M"})
        Me.teGeschlecht.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teGeschlecht.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teGeschlecht.Location = New System.Drawing.Point(410, 218)
        Me.teGeschlecht.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teGeschlecht.Name = "teGeschlecht"
        Me.teGeschlecht.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teGeschlecht.Size = New System.Drawing.Size(32, 24)
        Me.teGeschlecht.TabIndex = 10
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(18, 494)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(122, 25)
        Me.Label50.TabIndex = 126
        Me.Label50.Text = "SocialMedia 2"
        '
        'teSocialMedia2
        '
        Me.teSocialMedia2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teSocialMedia2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teSocialMedia2.Location = New System.Drawing.Point(147, 494)
        Me.teSocialMedia2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teSocialMedia2.Name = "teSocialMedia2"
        Me.teSocialMedia2.Size = New System.Drawing.Size(294, 24)
        Me.teSocialMedia2.TabIndex = 19
        Me.ToolTip.SetToolTip(Me.teSocialMedia2, "Webseite mit Doppelklick oder ENTER" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in Standard-Browser aufrufen")
        '
        'teSocialMedia1
        '
        Me.teSocialMedia1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teSocialMedia1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teSocialMedia1.Location = New System.Drawing.Point(147, 462)
        Me.teSocialMedia1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teSocialMedia1.Name = "teSocialMedia1"
        Me.teSocialMedia1.Size = New System.Drawing.Size(294, 24)
        Me.teSocialMedia1.TabIndex = 18
        Me.ToolTip.SetToolTip(Me.teSocialMedia1, "Webseite mit Doppelklick oder ENTER in " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Standard-Browser aufrufen")
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(18, 462)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(122, 25)
        Me.Label49.TabIndex = 122
        Me.Label49.Text = "SocialMedia 1"
        '
        'teWebseite
        '
        Me.teWebseite.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teWebseite.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teWebseite.Location = New System.Drawing.Point(147, 432)
        Me.teWebseite.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teWebseite.Name = "teWebseite"
        Me.teWebseite.Size = New System.Drawing.Size(294, 24)
        Me.teWebseite.TabIndex = 17
        Me.ToolTip.SetToolTip(Me.teWebseite, "Webseite mit Doppelklick oder ENTER in " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Standard-Browser aufrufen")
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(55, 432)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(84, 25)
        Me.Label48.TabIndex = 120
        Me.Label48.Text = "Webseite"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(17, 248)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(124, 25)
        Me.Label31.TabIndex = 119
        Me.Label31.Text = "PartnerAnrede"
        '
        'tePartnerAnrede
        '
        Me.tePartnerAnrede.AutoCompleteCustomSource.AddRange(New String() {"Frau", "Herr", "Firma", "An", "Familie", "Miss", "Mister", "Monsieur", "Madame", "Signor", "Signora", "Dr.", "Prof."})
        Me.tePartnerAnrede.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.tePartnerAnrede.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.tePartnerAnrede.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tePartnerAnrede.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tePartnerAnrede.Location = New System.Drawing.Point(147, 248)
        Me.tePartnerAnrede.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tePartnerAnrede.Name = "tePartnerAnrede"
        Me.tePartnerAnrede.Size = New System.Drawing.Size(294, 24)
        Me.tePartnerAnrede.TabIndex = 11
        Me.ToolTip.SetToolTip(Me.tePartnerAnrede, "Mail mit Doppelklick oder ENTER in " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Standard-Mailprogramm aufrufen")
        '
        'teAnrede2
        '
        Me.teAnrede2.AutoCompleteCustomSource.AddRange(New String() {"Frau", "Herr", "Firma", "An", "Familie", "Miss", "Mister", "Monsieur", "Madame", "Signor", "Signora", "Dr.", "Prof."})
        Me.teAnrede2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.teAnrede2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.teAnrede2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teAnrede2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teAnrede2.Location = New System.Drawing.Point(300, 186)
        Me.teAnrede2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teAnrede2.Name = "teAnrede2"
        Me.teAnrede2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teAnrede2.Size = New System.Drawing.Size(141, 24)
        Me.teAnrede2.TabIndex = 8
        '
        'teAnrede1
        '
        Me.teAnrede1.AutoCompleteCustomSource.AddRange(New String() {"Frau", "Herr", "Firma", "An", "Familie", "Miss", "Mister", "Monsieur", "Madame", "Signor", "Signora", "Dr.", "Prof."})
        Me.teAnrede1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.teAnrede1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.teAnrede1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teAnrede1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teAnrede1.Location = New System.Drawing.Point(147, 186)
        Me.teAnrede1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teAnrede1.Name = "teAnrede1"
        Me.teAnrede1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teAnrede1.Size = New System.Drawing.Size(141, 24)
        Me.teAnrede1.TabIndex = 7
        '
        'teHandy
        '
        Me.teHandy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teHandy.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teHandy.Location = New System.Drawing.Point(300, 155)
        Me.teHandy.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teHandy.Name = "teHandy"
        Me.teHandy.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teHandy.Size = New System.Drawing.Size(141, 24)
        Me.teHandy.TabIndex = 6
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(4, 154)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(137, 25)
        Me.Label47.TabIndex = 114
        Me.Label47.Text = "Telefon / Handy"
        '
        'teLand
        '
        Me.teLand.AutoCompleteCustomSource.AddRange(New String() {"Schweiz", "Deuschland", "Österreich", "Frankreich", "Italien"})
        Me.teLand.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teLand.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teLand.Location = New System.Drawing.Point(147, 122)
        Me.teLand.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teLand.Name = "teLand"
        Me.teLand.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teLand.Size = New System.Drawing.Size(294, 24)
        Me.teLand.TabIndex = 4
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(89, 122)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(50, 25)
        Me.Label43.TabIndex = 111
        Me.Label43.Text = "Land"
        '
        'teOrt
        '
        Me.teOrt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teOrt.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teOrt.Location = New System.Drawing.Point(231, 92)
        Me.teOrt.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teOrt.Name = "teOrt"
        Me.teOrt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teOrt.Size = New System.Drawing.Size(210, 24)
        Me.teOrt.TabIndex = 3
        '
        'tePlz
        '
        Me.tePlz.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tePlz.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tePlz.Location = New System.Drawing.Point(147, 92)
        Me.tePlz.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tePlz.Name = "tePlz"
        Me.tePlz.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tePlz.Size = New System.Drawing.Size(73, 24)
        Me.tePlz.TabIndex = 2
        '
        'laPlzOrt
        '
        Me.laPlzOrt.AutoSize = True
        Me.laPlzOrt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.laPlzOrt.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laPlzOrt.Location = New System.Drawing.Point(63, 92)
        Me.laPlzOrt.Name = "laPlzOrt"
        Me.laPlzOrt.Size = New System.Drawing.Size(77, 25)
        Me.laPlzOrt.TabIndex = 108
        Me.laPlzOrt.Text = "Plz / Ort"
        Me.ToolTip.SetToolTip(Me.laPlzOrt, "Adresse in GoogleMaps anzeigen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "mit CTRL-Klick alle Personen in dieser Ortschaften suchen")
        '
        'teAdrZusatz
        '
        Me.teAdrZusatz.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teAdrZusatz.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teAdrZusatz.Location = New System.Drawing.Point(147, 61)
        Me.teAdrZusatz.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teAdrZusatz.Name = "teAdrZusatz"
        Me.teAdrZusatz.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teAdrZusatz.Size = New System.Drawing.Size(294, 24)
        Me.teAdrZusatz.TabIndex = 1
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(24, 62)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(117, 25)
        Me.Label38.TabIndex = 106
        Me.Label38.Text = "AdressZusatz"
        '
        'teStrasse
        '
        Me.teStrasse.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teStrasse.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teStrasse.Location = New System.Drawing.Point(147, 31)
        Me.teStrasse.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teStrasse.Name = "teStrasse"
        Me.teStrasse.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teStrasse.Size = New System.Drawing.Size(294, 24)
        Me.teStrasse.TabIndex = 0
        '
        'laStrasse
        '
        Me.laStrasse.AutoSize = True
        Me.laStrasse.Cursor = System.Windows.Forms.Cursors.Hand
        Me.laStrasse.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laStrasse.Location = New System.Drawing.Point(73, 31)
        Me.laStrasse.Name = "laStrasse"
        Me.laStrasse.Size = New System.Drawing.Size(67, 25)
        Me.laStrasse.TabIndex = 104
        Me.laStrasse.Text = "Strasse"
        Me.ToolTip.SetToolTip(Me.laStrasse, "Adresse in GoogleMaps anzeigen")
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(12, 309)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(127, 25)
        Me.Label34.TabIndex = 103
        Me.Label34.Text = "PartnerNName"
        '
        'laPartnerVorname
        '
        Me.laPartnerVorname.AutoSize = True
        Me.laPartnerVorname.Cursor = System.Windows.Forms.Cursors.Hand
        Me.laPartnerVorname.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laPartnerVorname.Location = New System.Drawing.Point(17, 279)
        Me.laPartnerVorname.Name = "laPartnerVorname"
        Me.laPartnerVorname.Size = New System.Drawing.Size(125, 25)
        Me.laPartnerVorname.TabIndex = 102
        Me.laPartnerVorname.Text = "PartnerVName"
        Me.ToolTip.SetToolTip(Me.laPartnerVorname, "Zu Ehepartner wechseln")
        '
        'teMail2
        '
        Me.teMail2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teMail2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teMail2.Location = New System.Drawing.Point(147, 401)
        Me.teMail2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teMail2.Name = "teMail2"
        Me.teMail2.Size = New System.Drawing.Size(294, 24)
        Me.teMail2.TabIndex = 16
        Me.ToolTip.SetToolTip(Me.teMail2, "Mail mit Doppelklick oder ENTER in " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Standard-Mailprogramm aufrufen")
        '
        'teNationalität
        '
        Me.teNationalität.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teNationalität.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teNationalität.Location = New System.Drawing.Point(147, 340)
        Me.teNationalität.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teNationalität.Name = "teNationalität"
        Me.teNationalität.Size = New System.Drawing.Size(294, 24)
        Me.teNationalität.TabIndex = 14
        '
        'tePartnerNachname
        '
        Me.tePartnerNachname.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tePartnerNachname.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tePartnerNachname.Location = New System.Drawing.Point(147, 309)
        Me.tePartnerNachname.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tePartnerNachname.Name = "tePartnerNachname"
        Me.tePartnerNachname.Size = New System.Drawing.Size(294, 24)
        Me.tePartnerNachname.TabIndex = 13
        '
        'teTelefon
        '
        Me.teTelefon.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teTelefon.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teTelefon.Location = New System.Drawing.Point(147, 155)
        Me.teTelefon.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teTelefon.Name = "teTelefon"
        Me.teTelefon.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teTelefon.Size = New System.Drawing.Size(141, 24)
        Me.teTelefon.TabIndex = 5
        '
        'teZivilstand
        '
        Me.teZivilstand.AutoCompleteCustomSource.AddRange(New String() {"geschieden", "getrennt", "single", "verheiratet", "verlobt", "verwitwet", "divorcé /e", "séparé /e", "célibataire", "marié /e", "financé /e", "veuve / veuf"})
        Me.teZivilstand.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.teZivilstand.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.teZivilstand.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teZivilstand.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teZivilstand.Location = New System.Drawing.Point(147, 218)
        Me.teZivilstand.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.teZivilstand.Name = "teZivilstand"
        Me.teZivilstand.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teZivilstand.Size = New System.Drawing.Size(252, 24)
        Me.teZivilstand.TabIndex = 9
        '
        'teMail1
        '
        Me.teMail1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teMail1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teMail1.Location = New System.Drawing.Point(147, 371)
        Me.teMail1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    End Sub

End Class
