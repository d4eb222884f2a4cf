Partial Class foImportExport
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    'Die Felder, components und Dispose stehen in foImportExport.vb.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tabImportExport = New System.Windows.Forms.TabControl()
        Me.tabImpExcel = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btImpExcelDatei = New System.Windows.Forms.Button()
        Me.laImportDatei = New System.Windows.Forms.Label()
        Me.chAdcAdrAkt = New System.Windows.Forms.CheckBox()
        Me.chAdvAdrPas = New System.Windows.Forms.CheckBox()
        Me.btImpStarten = New System.Windows.Forms.Button()
        Me.btHilfeImport = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.coImpExcel = New System.Windows.Forms.ComboBox()
        Me.coImpExFeldInhalt = New System.Windows.Forms.ComboBox()
        Me.coImpImpress = New System.Windows.Forms.ComboBox()
        Me.chGrNeu = New System.Windows.Forms.CheckBox()
        Me.teImpImpress = New System.Windows.Forms.TextBox()
        Me.chAutoImportGruppe = New System.Windows.Forms.CheckBox()
        Me.btPersGr = New System.Windows.Forms.Button()
        Me.liImportGruppen = New System.Windows.Forms.ListView()
        Me.ConLiImportGruppe = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.conLiImpGrDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabExKontakte = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.teKategorie = New System.Windows.Forms.TextBox()
        Me.btSaveKategorie = New System.Windows.Forms.Button()
        Me.liCheckBoxKategorien = New System.Windows.Forms.CheckedListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btExOutlKontakte = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.opExOutlAufgaben = New System.Windows.Forms.RadioButton()
        Me.opExOutlKalender = New System.Windows.Forms.RadioButton()
        Me.chExOutlJedesJahr = New System.Windows.Forms.CheckBox()
        Me.chExOutlGebDate05 = New System.Windows.Forms.CheckBox()
        Me.chExOutlGebDate10 = New System.Windows.Forms.CheckBox()
        Me.teExOutlGebDateVor = New System.Windows.Forms.TextBox()
        Me.laExOutlBeispiel = New System.Windows.Forms.Label()
        Me.btExOutlGebDate = New System.Windows.Forms.Button()
        Me.btEnd = New System.Windows.Forms.Button()
        Me.ToolTipImpEx = New System.Windows.Forms.ToolTip(Me.components)
        Me.tabImportExport.SuspendLayout()
        Me.tabImpExcel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.ConLiImportGruppe.SuspendLayout()
        Me.tabExKontakte.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabImportExport
        '
        Me.tabImportExport.Controls.Add(Me.tabImpExcel)
        Me.tabImportExport.Controls.Add(Me.tabExKontakte)
        Me.tabImportExport.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabImportExport.Location = New System.Drawing.Point(12, 12)
        Me.tabImportExport.Name = "tabImportExport"
        Me.tabImportExport.SelectedIndex = 0
        Me.tabImportExport.Size = New System.Drawing.Size(776, 572)
        Me.tabImportExport.TabIndex = 0
        '
        'tabImpExcel
        '
        Me.tabImpExcel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabImpExcel.Controls.Add(Me.Panel1)
        Me.tabImpExcel.Location = New System.Drawing.Point(4, 24)
        Me.tabImpExcel.Name = "tabImpExcel"
        Me.tabImpExcel.Size = New System.Drawing.Size(768, 544)
        Me.tabImpExcel.TabIndex = 0
        Me.tabImpExcel.Text = "Import aus Excel / adcase"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(768, 544)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btImpExcelDatei)
        Me.GroupBox1.Controls.Add(Me.laImportDatei)
        Me.GroupBox1.Controls.Add(Me.chAdcAdrAkt)
        Me.GroupBox1.Controls.Add(Me.chAdvAdrPas)
        Me.GroupBox1.Controls.Add(Me.btImpStarten)
        Me.GroupBox1.Controls.Add(Me.btHilfeImport)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(752, 134)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Personen importieren (Excel-Tabelle oder adcase-Datenbank)"
        '
        'btImpExcelDatei
        '
        Me.btImpExcelDatei.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btImpExcelDatei.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btImpExcelDatei.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btImpExcelDatei.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btImpExcelDatei.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btImpExcelDatei.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btImpExcelDatei.Location = New System.Drawing.Point(14, 24)
        Me.btImpExcelDatei.Margin = New System.Windows.Forms.Padding(0)
        Me.btImpExcelDatei.Name = "btImpExcelDatei"
        Me.btImpExcelDatei.Size = New System.Drawing.Size(200, 30)
        Me.btImpExcelDatei.TabIndex = 0
        Me.btImpExcelDatei.Text = "Import-Datei wählen..."
        Me.ToolTipImpEx.SetToolTip(Me.btImpExcelDatei, "Excel-Tabelle (*.xls, *.xlsx; Tabellenblatt >Tabelle1<) oder adcase-Datenbank (*.adc) wählen")
        Me.btImpExcelDatei.UseVisualStyleBackColor = False
        '
        'laImportDatei
        '
        Me.laImportDatei.AutoEllipsis = True
        Me.laImportDatei.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laImportDatei.Location = New System.Drawing.Point(224, 24)
        Me.laImportDatei.Name = "laImportDatei"
        Me.laImportDatei.Size = New System.Drawing.Size(514, 30)
        Me.laImportDatei.TabIndex = 1
        Me.laImportDatei.Text = "(noch keine Import-Datei gewählt)"
        Me.laImportDatei.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chAdcAdrAkt
        '
        Me.chAdcAdrAkt.AutoSize = True
        Me.chAdcAdrAkt.Checked = True
        Me.chAdcAdrAkt.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chAdcAdrAkt.Enabled = False
        Me.chAdcAdrAkt.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chAdcAdrAkt.Location = New System.Drawing.Point(14, 64)
        Me.chAdcAdrAkt.Name = "chAdcAdrAkt"
        Me.chAdcAdrAkt.Size = New System.Drawing.Size(189, 19)
        Me.chAdcAdrAkt.TabIndex = 2
        Me.chAdcAdrAkt.Text = "aktive Adressen (nur adcase)"
        Me.ToolTipImpEx.SetToolTip(Me.chAdcAdrAkt, "Status der zu importierenden Adressen (aktiv, passiv)")
        Me.chAdcAdrAkt.UseVisualStyleBackColor = True
        '
        'chAdvAdrPas
        '
        Me.chAdvAdrPas.AutoSize = True
        Me.chAdvAdrPas.Enabled = False
        Me.chAdvAdrPas.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chAdvAdrPas.Location = New System.Drawing.Point(284, 64)
        Me.chAdvAdrPas.Name = "chAdvAdrPas"
        Me.chAdvAdrPas.Size = New System.Drawing.Size(195, 19)
        Me.chAdvAdrPas.TabIndex = 3
        Me.chAdvAdrPas.Text = "passive Adressen (nur adcase)"
        Me.ToolTipImpEx.SetToolTip(Me.chAdvAdrPas, "Status der zu importierenden Adressen (aktiv, passiv)")
        Me.chAdvAdrPas.UseVisualStyleBackColor = True
        '
        'btImpStarten
        '
        Me.btImpStarten.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btImpStarten.Enabled = False
        Me.btImpStarten.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btImpStarten.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btImpStarten.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btImpStarten.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btImpStarten.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btImpStarten.Location = New System.Drawing.Point(14, 92)
        Me.btImpStarten.Margin = New System.Windows.Forms.Padding(0)
        Me.btImpStarten.Name = "btImpStarten"
        Me.btImpStarten.Size = New System.Drawing.Size(200, 30)
        Me.btImpStarten.TabIndex = 4
        Me.btImpStarten.Text = "Import starten"
        Me.ToolTipImpEx.SetToolTip(Me.btImpStarten, "impress speichert vor dem Import eine Kopie der Datenbank im Ordner >DbBackup<.")
        Me.btImpStarten.UseVisualStyleBackColor = False
        '
        'btHilfeImport
        '
        Me.btHilfeImport.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btHilfeImport.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btHilfeImport.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btHilfeImport.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btHilfeImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btHilfeImport.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btHilfeImport.Location = New System.Drawing.Point(538, 92)
        Me.btHilfeImport.Margin = New System.Windows.Forms.Padding(0)
        Me.btHilfeImport.Name = "btHilfeImport"
        Me.btHilfeImport.Size = New System.Drawing.Size(200, 30)
        Me.btHilfeImport.TabIndex = 5
        Me.btHilfeImport.Text = "Hilfe zum Import"
        Me.ToolTipImpEx.SetToolTip(Me.btHilfeImport, "Öffnet die Hilfe-Seite zum Import im Browser")
        Me.btHilfeImport.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.coImpExcel)
        Me.GroupBox4.Controls.Add(Me.coImpExFeldInhalt)
        Me.GroupBox4.Controls.Add(Me.coImpImpress)
        Me.GroupBox4.Controls.Add(Me.chGrNeu)
        Me.GroupBox4.Controls.Add(Me.teImpImpress)
        Me.GroupBox4.Controls.Add(Me.chAutoImportGruppe)
        Me.GroupBox4.Controls.Add(Me.btPersGr)
        Me.GroupBox4.Controls.Add(Me.liImportGruppen)
        Me.GroupBox4.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(8, 146)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(752, 390)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Personen einer impress-Gruppe zuordnen (nach Inhalt einer Excel-Spalte)"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(14, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(724, 18)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Excel-Spalte, Feldinhalt und impress-Gruppe wählen:"
        '
        'coImpExcel
        '
        Me.coImpExcel.Enabled = False
        Me.coImpExcel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coImpExcel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coImpExcel.FormattingEnabled = True
        Me.coImpExcel.Location = New System.Drawing.Point(14, 44)
        Me.coImpExcel.Name = "coImpExcel"
        Me.coImpExcel.Size = New System.Drawing.Size(230, 23)
        Me.coImpExcel.TabIndex = 1
        Me.ToolTipImpEx.SetToolTip(Me.coImpExcel, "Excel-Spalte (Spaltenüberschrift)")
        '
        'coImpExFeldInhalt
        '
        Me.coImpExFeldInhalt.Enabled = False
        Me.coImpExFeldInhalt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coImpExFeldInhalt.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coImpExFeldInhalt.FormattingEnabled = True
        Me.coImpExFeldInhalt.Location = New System.Drawing.Point(254, 44)
        Me.coImpExFeldInhalt.Name = "coImpExFeldInhalt"
        Me.coImpExFeldInhalt.Size = New System.Drawing.Size(230, 23)
        Me.coImpExFeldInhalt.TabIndex = 2
        Me.ToolTipImpEx.SetToolTip(Me.coImpExFeldInhalt, "Inhalt der gewählten Excel-Spalte")
        '
        'coImpImpress
        '
        Me.coImpImpress.Enabled = False
        Me.coImpImpress.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coImpImpress.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coImpImpress.FormattingEnabled = True
        Me.coImpImpress.Location = New System.Drawing.Point(494, 44)
        Me.coImpImpress.Name = "coImpImpress"
        Me.coImpImpress.Size = New System.Drawing.Size(244, 23)
        Me.coImpImpress.TabIndex = 3
        Me.ToolTipImpEx.SetToolTip(Me.coImpImpress, "Bestehende impress-Gruppe wählen")
        '
        'chGrNeu
        '
        Me.chGrNeu.AutoSize = True
        Me.chGrNeu.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chGrNeu.Location = New System.Drawing.Point(14, 78)
        Me.chGrNeu.Name = "chGrNeu"
        Me.chGrNeu.Size = New System.Drawing.Size(300, 19)
        Me.chGrNeu.TabIndex = 4
        Me.chGrNeu.Text = "bisherige Mitglieder der Gruppe vorher entfernen"
        Me.ToolTipImpEx.SetToolTip(Me.chGrNeu, "Die Gruppe wird neu zusammengestellt statt ergänzt.")
        Me.chGrNeu.UseVisualStyleBackColor = True
        '
        'teImpImpress
        '
        Me.teImpImpress.Enabled = False
        Me.teImpImpress.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teImpImpress.Location = New System.Drawing.Point(494, 76)
        Me.teImpImpress.Name = "teImpImpress"
        Me.teImpImpress.Size = New System.Drawing.Size(244, 23)
        Me.teImpImpress.TabIndex = 5
        Me.ToolTipImpEx.SetToolTip(Me.teImpImpress, "Name der impress-Gruppe (eine neue Gruppe wird mit "" (gr)"" angelegt)")
        '
        'chAutoImportGruppe
        '
        Me.chAutoImportGruppe.AutoSize = True
        Me.chAutoImportGruppe.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chAutoImportGruppe.Location = New System.Drawing.Point(14, 114)
        Me.chAutoImportGruppe.Name = "chAutoImportGruppe"
        Me.chAutoImportGruppe.Size = New System.Drawing.Size(372, 19)
        Me.chAutoImportGruppe.TabIndex = 6
        Me.chAutoImportGruppe.Text = "nach dem Excel-Import die Gruppen der Liste automatisch zuordnen"
        Me.chAutoImportGruppe.UseVisualStyleBackColor = True
        '
        'btPersGr
        '
        Me.btPersGr.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btPersGr.Enabled = False
        Me.btPersGr.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btPersGr.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btPersGr.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btPersGr.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPersGr.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPersGr.Location = New System.Drawing.Point(494, 108)
        Me.btPersGr.Margin = New System.Windows.Forms.Padding(0)
        Me.btPersGr.Name = "btPersGr"
        Me.btPersGr.Size = New System.Drawing.Size(244, 30)
        Me.btPersGr.TabIndex = 7
        Me.btPersGr.Text = "Personen der Gruppe zuordnen"
        Me.btPersGr.UseVisualStyleBackColor = False
        '
        'liImportGruppen
        '
        Me.liImportGruppen.ContextMenuStrip = Me.ConLiImportGruppe
        Me.liImportGruppen.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.liImportGruppen.FullRowSelect = True
        Me.liImportGruppen.HideSelection = False
        Me.liImportGruppen.Location = New System.Drawing.Point(14, 148)
        Me.liImportGruppen.MultiSelect = False
        Me.liImportGruppen.Name = "liImportGruppen"
        Me.liImportGruppen.Size = New System.Drawing.Size(724, 230)
        Me.liImportGruppen.TabIndex = 8
        Me.ToolTipImpEx.SetToolTip(Me.liImportGruppen, "Gespeicherte Gruppen-Zuordnungen. Klick: Zuordnung oben anzeigen; Umschalt+Strg+Klick: Zuordnung löschen")
        Me.liImportGruppen.UseCompatibleStateImageBehavior = False
        Me.liImportGruppen.View = System.Windows.Forms.View.Details
        '
        'ConLiImportGruppe
        '
        Me.ConLiImportGruppe.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.conLiImpGrDel})
        Me.ConLiImportGruppe.Name = "ConLiImportGruppe"
        Me.ConLiImportGruppe.ShowImageMargin = False
        Me.ConLiImportGruppe.Size = New System.Drawing.Size(330, 26)
        '
        'conLiImpGrDel
        '
        Me.conLiImpGrDel.Enabled = False
        Me.conLiImpGrDel.Name = "conLiImpGrDel"
        Me.conLiImpGrDel.Size = New System.Drawing.Size(329, 22)
        Me.conLiImpGrDel.Text = "Import-Gruppe löschen: Umschalt+Strg+Mausklick"
        Me.conLiImpGrDel.ToolTipText = "Zeile mit gedrückter Umschalt- und Strg-Taste anklicken"
        '
        'tabExKontakte
        '
        Me.tabExKontakte.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabExKontakte.Controls.Add(Me.Panel2)
        Me.tabExKontakte.Location = New System.Drawing.Point(4, 24)
        Me.tabExKontakte.Name = "tabExKontakte"
        Me.tabExKontakte.Size = New System.Drawing.Size(768, 544)
        Me.tabExKontakte.TabIndex = 1
        Me.tabExKontakte.Text = "Export nach Outlook"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Controls.Add(Me.GroupBox3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(768, 544)
        Me.Panel2.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.teKategorie)
        Me.GroupBox2.Controls.Add(Me.btSaveKategorie)
        Me.GroupBox2.Controls.Add(Me.liCheckBoxKategorien)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.btExOutlKontakte)
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(752, 206)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Outlook-Kategorie (genau eine markieren) und Kontakte exportieren"
        '
        'teKategorie
        '
        Me.teKategorie.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teKategorie.Location = New System.Drawing.Point(14, 28)
        Me.teKategorie.Name = "teKategorie"
        Me.teKategorie.Size = New System.Drawing.Size(480, 23)
        Me.teKategorie.TabIndex = 0
        Me.teKategorie.Text = "neue Outlook-Kategorie eingeben (6 sind möglich)"
        '
        'btSaveKategorie
        '
        Me.btSaveKategorie.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btSaveKategorie.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btSaveKategorie.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btSaveKategorie.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btSaveKategorie.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSaveKategorie.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSaveKategorie.Location = New System.Drawing.Point(504, 24)
        Me.btSaveKategorie.Margin = New System.Windows.Forms.Padding(0)
        Me.btSaveKategorie.Name = "btSaveKategorie"
        Me.btSaveKategorie.Size = New System.Drawing.Size(234, 30)
        Me.btSaveKategorie.TabIndex = 1
        Me.btSaveKategorie.Text = "Kategorie speichern"
        Me.ToolTipImpEx.SetToolTip(Me.btSaveKategorie, "Die neue Kategorie wird zuoberst in die Liste gespeichert (höchstens 6).")
        Me.btSaveKategorie.UseVisualStyleBackColor = False
        '
        'liCheckBoxKategorien
        '
        Me.liCheckBoxKategorien.CheckOnClick = True
        Me.liCheckBoxKategorien.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.liCheckBoxKategorien.FormattingEnabled = True
        Me.liCheckBoxKategorien.Location = New System.Drawing.Point(14, 62)
        Me.liCheckBoxKategorien.Name = "liCheckBoxKategorien"
        Me.liCheckBoxKategorien.Size = New System.Drawing.Size(480, 130)
        Me.liCheckBoxKategorien.TabIndex = 2
        Me.ToolTipImpEx.SetToolTip(Me.liCheckBoxKategorien, "Genau eine Kategorie markieren")
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(504, 62)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(234, 90)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Exportiert werden die Personen, die im Hauptfenster gerade angezeigt werden, mit der markierten Kategorie."
        '
        'btExOutlKontakte
        '
        Me.btExOutlKontakte.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btExOutlKontakte.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btExOutlKontakte.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btExOutlKontakte.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btExOutlKontakte.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btExOutlKontakte.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btExOutlKontakte.Location = New System.Drawing.Point(504, 162)
        Me.btExOutlKontakte.Margin = New System.Windows.Forms.Padding(0)
        Me.btExOutlKontakte.Name = "btExOutlKontakte"
        Me.btExOutlKontakte.Size = New System.Drawing.Size(234, 30)
        Me.btExOutlKontakte.TabIndex = 4
        Me.btExOutlKontakte.Text = "Kontakte nach Outlook exportieren"
        Me.btExOutlKontakte.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.opExOutlAufgaben)
        Me.GroupBox3.Controls.Add(Me.opExOutlKalender)
        Me.GroupBox3.Controls.Add(Me.chExOutlJedesJahr)
        Me.GroupBox3.Controls.Add(Me.chExOutlGebDate05)
        Me.GroupBox3.Controls.Add(Me.chExOutlGebDate10)
        Me.GroupBox3.Controls.Add(Me.teExOutlGebDateVor)
        Me.GroupBox3.Controls.Add(Me.laExOutlBeispiel)
        Me.GroupBox3.Controls.Add(Me.btExOutlGebDate)
        Me.GroupBox3.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(8, 218)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(752, 190)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Geburtstage nach Outlook exportieren (mit der markierten Kategorie)"
        '
        'opExOutlAufgaben
        '
        Me.opExOutlAufgaben.AutoSize = True
        Me.opExOutlAufgaben.Checked = True
        Me.opExOutlAufgaben.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opExOutlAufgaben.Location = New System.Drawing.Point(14, 26)
        Me.opExOutlAufgaben.Name = "opExOutlAufgaben"
        Me.opExOutlAufgaben.Size = New System.Drawing.Size(96, 19)
        Me.opExOutlAufgaben.TabIndex = 0
        Me.opExOutlAufgaben.TabStop = True
        Me.opExOutlAufgaben.Text = "als Aufgaben"
        Me.opExOutlAufgaben.UseVisualStyleBackColor = True
        '
        'opExOutlKalender
        '
        Me.opExOutlKalender.AutoSize = True
        Me.opExOutlKalender.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opExOutlKalender.Location = New System.Drawing.Point(14, 54)
        Me.opExOutlKalender.Name = "opExOutlKalender"
        Me.opExOutlKalender.Size = New System.Drawing.Size(137, 19)
        Me.opExOutlKalender.TabIndex = 1
        Me.opExOutlKalender.Text = "als Kalendereinträge"
        Me.opExOutlKalender.UseVisualStyleBackColor = True
        '
        'chExOutlJedesJahr
        '
        Me.chExOutlJedesJahr.AutoSize = True
        Me.chExOutlJedesJahr.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chExOutlJedesJahr.Location = New System.Drawing.Point(284, 26)
        Me.chExOutlJedesJahr.Name = "chExOutlJedesJahr"
        Me.chExOutlJedesJahr.Size = New System.Drawing.Size(218, 19)
        Me.chExOutlJedesJahr.TabIndex = 2
        Me.chExOutlJedesJahr.Text = "jedes Jahr wiederholen (10 Jahre)"
        Me.chExOutlJedesJahr.UseVisualStyleBackColor = True
        '
        'chExOutlGebDate05
        '
        Me.chExOutlGebDate05.AutoSize = True
        Me.chExOutlGebDate05.Enabled = False
        Me.chExOutlGebDate05.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chExOutlGebDate05.Location = New System.Drawing.Point(284, 54)
        Me.chExOutlGebDate05.Name = "chExOutlGebDate05"
        Me.chExOutlGebDate05.Size = New System.Drawing.Size(265, 19)
        Me.chExOutlGebDate05.TabIndex = 3
        Me.chExOutlGebDate05.Text = "5er-Geburtstage (45, 55, ...; nur Kalender)"
        Me.chExOutlGebDate05.UseVisualStyleBackColor = True
        '
        'chExOutlGebDate10
        '
        Me.chExOutlGebDate10.AutoSize = True
        Me.chExOutlGebDate10.Enabled = False
        Me.chExOutlGebDate10.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chExOutlGebDate10.Location = New System.Drawing.Point(284, 82)
        Me.chExOutlGebDate10.Name = "chExOutlGebDate10"
        Me.chExOutlGebDate10.Size = New System.Drawing.Size(271, 19)
        Me.chExOutlGebDate10.TabIndex = 4
        Me.chExOutlGebDate10.Text = "10er-Geburtstage (40, 50, ...; nur Kalender)"
        Me.chExOutlGebDate10.UseVisualStyleBackColor = True
        '
        'teExOutlGebDateVor
        '
        Me.teExOutlGebDateVor.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teExOutlGebDateVor.Location = New System.Drawing.Point(14, 118)
        Me.teExOutlGebDateVor.Name = "teExOutlGebDateVor"
        Me.teExOutlGebDateVor.Size = New System.Drawing.Size(480, 23)
        Me.teExOutlGebDateVor.TabIndex = 5
        Me.teExOutlGebDateVor.Text = "Text vor Namen/GebDat"
        Me.ToolTipImpEx.SetToolTip(Me.teExOutlGebDateVor, "Text, der im Outlook-Eintrag vor Name und Geburtsdatum steht")
        '
        'laExOutlBeispiel
        '
        Me.laExOutlBeispiel.AutoEllipsis = True
        Me.laExOutlBeispiel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laExOutlBeispiel.ForeColor = System.Drawing.Color.DimGray
        Me.laExOutlBeispiel.Location = New System.Drawing.Point(14, 150)
        Me.laExOutlBeispiel.Name = "laExOutlBeispiel"
        Me.laExOutlBeispiel.Size = New System.Drawing.Size(480, 24)
        Me.laExOutlBeispiel.TabIndex = 6
        Me.laExOutlBeispiel.Text = "Beispiel: Erika Muster, Musterhausen (12.06.1986)"
        Me.laExOutlBeispiel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTipImpEx.SetToolTip(Me.laExOutlBeispiel, "Beispiel für einen Eintrag in Outlook")
        '
        'btExOutlGebDate
        '
        Me.btExOutlGebDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btExOutlGebDate.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btExOutlGebDate.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btExOutlGebDate.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btExOutlGebDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btExOutlGebDate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btExOutlGebDate.Location = New System.Drawing.Point(504, 146)
        Me.btExOutlGebDate.Margin = New System.Windows.Forms.Padding(0)
        Me.btExOutlGebDate.Name = "btExOutlGebDate"
        Me.btExOutlGebDate.Size = New System.Drawing.Size(234, 30)
        Me.btExOutlGebDate.TabIndex = 7
        Me.btExOutlGebDate.Text = "Geburtstage nach Outlook exportieren"
        Me.btExOutlGebDate.UseVisualStyleBackColor = False
        '
        'btEnd
        '
        Me.btEnd.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btEnd.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btEnd.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btEnd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btEnd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btEnd.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btEnd.Location = New System.Drawing.Point(668, 596)
        Me.btEnd.Margin = New System.Windows.Forms.Padding(0)
        Me.btEnd.Name = "btEnd"
        Me.btEnd.Size = New System.Drawing.Size(120, 32)
        Me.btEnd.TabIndex = 1
        Me.btEnd.Text = "&Schliessen"
        Me.btEnd.UseVisualStyleBackColor = False
        '
        'foImportExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(800, 640)
        Me.Controls.Add(Me.tabImportExport)
        Me.Controls.Add(Me.btEnd)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "foImportExport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Datenimport und Export nach Outlook"
        Me.tabImportExport.ResumeLayout(False)
        Me.tabImpExcel.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ConLiImportGruppe.ResumeLayout(False)
        Me.tabExKontakte.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
