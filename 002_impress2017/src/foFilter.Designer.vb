<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class foFilter
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(foFilter))
        Me.Panel = New System.Windows.Forms.Panel()
        Me.boxSortBuch = New System.Windows.Forms.GroupBox()
        Me.opBuchWertung = New System.Windows.Forms.RadioButton()
        Me.opBuchAusgelPerson = New System.Windows.Forms.RadioButton()
        Me.opBuchAusgelDatum = New System.Windows.Forms.RadioButton()
        Me.opBuchJahr = New System.Windows.Forms.RadioButton()
        Me.opBuchFachGeb = New System.Windows.Forms.RadioButton()
        Me.opBuchVerlag = New System.Windows.Forms.RadioButton()
        Me.opBuchTitel = New System.Windows.Forms.RadioButton()
        Me.opBuchNr = New System.Windows.Forms.RadioButton()
        Me.opBuchHauptGeb = New System.Windows.Forms.RadioButton()
        Me.opBuchAutor = New System.Windows.Forms.RadioButton()
        Me.boxSortRes = New System.Windows.Forms.GroupBox()
        Me.opResAblNr = New System.Windows.Forms.RadioButton()
        Me.opResAutor = New System.Windows.Forms.RadioButton()
        Me.opResOrt = New System.Windows.Forms.RadioButton()
        Me.opResArt = New System.Windows.Forms.RadioButton()
        Me.opResNote = New System.Windows.Forms.RadioButton()
        Me.opResDatum = New System.Windows.Forms.RadioButton()
        Me.opResTitel = New System.Windows.Forms.RadioButton()
        Me.chSortDesc = New System.Windows.Forms.CheckBox()
        Me.boxSortPers = New System.Windows.Forms.GroupBox()
        Me.opPersKircheFirma = New System.Windows.Forms.RadioButton()
        Me.opPersPlz = New System.Windows.Forms.RadioButton()
        Me.opPersOrt = New System.Windows.Forms.RadioButton()
        Me.opPersVName = New System.Windows.Forms.RadioButton()
        Me.opPersGebDateMonth = New System.Windows.Forms.RadioButton()
        Me.opPersGebDate = New System.Windows.Forms.RadioButton()
        Me.opPersName = New System.Windows.Forms.RadioButton()
        Me.chEmpty = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btFldOperator = New System.Windows.Forms.Button()
        Me.coFldWert = New System.Windows.Forms.ComboBox()
        Me.coFldOperator = New System.Windows.Forms.ComboBox()
        Me.btFldInsert = New System.Windows.Forms.Button()
        Me.teFldSql = New System.Windows.Forms.TextBox()
        Me.chFldKlammerZu = New System.Windows.Forms.CheckBox()
        Me.chFldKlammerOf = New System.Windows.Forms.CheckBox()
        Me.coFields = New System.Windows.Forms.ComboBox()
        Me.boxGrStw = New System.Windows.Forms.GroupBox()
        Me.btGrInsert = New System.Windows.Forms.Button()
        Me.teGrSql = New System.Windows.Forms.TextBox()
        Me.chGrKlammerZu = New System.Windows.Forms.CheckBox()
        Me.chGrKlammerOf = New System.Windows.Forms.CheckBox()
        Me.btGrOperator = New System.Windows.Forms.Button()
        Me.coGrStw = New System.Windows.Forms.ComboBox()
        Me.btDelFilter = New System.Windows.Forms.Button()
        Me.btSqlApply = New System.Windows.Forms.Button()
        Me.btReset = New System.Windows.Forms.Button()
        Me.coFilter = New System.Windows.Forms.ComboBox()
        Me.teFilterName = New System.Windows.Forms.TextBox()
        Me.teSQL = New System.Windows.Forms.TextBox()
        Me.btEsc = New System.Windows.Forms.Button()
        Me.btApply = New System.Windows.Forms.Button()
        Me.btSave = New System.Windows.Forms.Button()
        Me.coPersGruppe = New System.Windows.Forms.ComboBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel.SuspendLayout()
        Me.boxSortBuch.SuspendLayout()
        Me.boxSortRes.SuspendLayout()
        Me.boxSortPers.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.boxGrStw.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel
        '
        Me.Panel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel.Controls.Add(Me.boxSortBuch)
        Me.Panel.Controls.Add(Me.boxSortRes)
        Me.Panel.Controls.Add(Me.chSortDesc)
        Me.Panel.Controls.Add(Me.boxSortPers)
        Me.Panel.Controls.Add(Me.chEmpty)
        Me.Panel.Controls.Add(Me.GroupBox1)
        Me.Panel.Controls.Add(Me.boxGrStw)
        Me.Panel.Controls.Add(Me.btDelFilter)
        Me.Panel.Controls.Add(Me.btSqlApply)
        Me.Panel.Controls.Add(Me.btReset)
        Me.Panel.Controls.Add(Me.coFilter)
        Me.Panel.Controls.Add(Me.teFilterName)
        Me.Panel.Controls.Add(Me.teSQL)
        Me.Panel.Controls.Add(Me.btEsc)
        Me.Panel.Controls.Add(Me.btApply)
        Me.Panel.Controls.Add(Me.btSave)
        Me.Panel.Controls.Add(Me.coPersGruppe)
        Me.Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel.Location = New System.Drawing.Point(0, 0)
        Me.Panel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Panel.Name = "Panel"
        Me.Panel.Size = New System.Drawing.Size(1494, 725)
        Me.Panel.TabIndex = 0
        '
        'boxSortBuch
        '
        Me.boxSortBuch.BackColor = System.Drawing.Color.WhiteSmoke
        Me.boxSortBuch.Controls.Add(Me.opBuchWertung)
        Me.boxSortBuch.Controls.Add(Me.opBuchAusgelPerson)
        Me.boxSortBuch.Controls.Add(Me.opBuchAusgelDatum)
        Me.boxSortBuch.Controls.Add(Me.opBuchJahr)
        Me.boxSortBuch.Controls.Add(Me.opBuchFachGeb)
        Me.boxSortBuch.Controls.Add(Me.opBuchVerlag)
        Me.boxSortBuch.Controls.Add(Me.opBuchTitel)
        Me.boxSortBuch.Controls.Add(Me.opBuchNr)
        Me.boxSortBuch.Controls.Add(Me.opBuchHauptGeb)
        Me.boxSortBuch.Controls.Add(Me.opBuchAutor)
        Me.boxSortBuch.Enabled = False
        Me.boxSortBuch.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boxSortBuch.Location = New System.Drawing.Point(248, 0)
        Me.boxSortBuch.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.boxSortBuch.Name = "boxSortBuch"
        Me.boxSortBuch.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.boxSortBuch.Size = New System.Drawing.Size(1233, 62)
        Me.boxSortBuch.TabIndex = 141
        Me.boxSortBuch.TabStop = False
        Me.boxSortBuch.Text = "Sortieren nach..."
        '
        'opBuchWertung
        '
        Me.opBuchWertung.AutoSize = True
        Me.opBuchWertung.Location = New System.Drawing.Point(1122, 29)
        Me.opBuchWertung.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.opBuchWertung.Name = "opBuchWertung"
        Me.opBuchWertung.Size = New System.Drawing.Size(105, 29)
        Me.opBuchWertung.TabIndex = 9
        Me.opBuchWertung.TabStop = True
        Me.opBuchWertung.Text = "Wertung"
        Me.opBuchWertung.UseVisualStyleBackColor = True
        '
        'opBuchAusgelPerson
        '
        Me.opBuchAusgelPerson.AutoSize = True
        Me.opBuchAusgelPerson.Location = New System.Drawing.Point(969, 29)
        Me.opBuchAusgelPerson.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.opBuchAusgelPerson.Name = "opBuchAusgelPerson"
        Me.opBuchAusgelPerson.Size = New System.Drawing.Size(153, 29)
        Me.opBuchAusgelPerson.TabIndex = 8
        Me.opBuchAusgelPerson.TabStop = True
        Me.opBuchAusgelPerson.Text = "Ausgel. Person"
        Me.opBuchAusgelPerson.UseVisualStyleBackColor = True
        '
        'opBuchAusgelDatum
        '
        Me.opBuchAusgelDatum.AutoSize = True
        Me.opBuchAusgelDatum.Location = New System.Drawing.Point(774, 29)
        Me.opBuchAusgelDatum.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.opBuchAusgelDatum.Name = "opBuchAusgelDatum"
        Me.opBuchAusgelDatum.Size = New System.Drawing.Size(192, 29)
        Me.opBuchAusgelDatum.TabIndex = 7
        Me.opBuchAusgelDatum.TabStop = True
        Me.opBuchAusgelDatum.Text = "Ausgeliehen Datum"
        Me.opBuchAusgelDatum.UseVisualStyleBackColor = True
        '
        'opBuchJahr
        '
        Me.opBuchJahr.AutoSize = True
        Me.opBuchJahr.Location = New System.Drawing.Point(608, 29)
        Me.opBuchJahr.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.opBuchJahr.Name = "opBuchJahr"
        Me.opBuchJahr.Size = New System.Drawing.Size(169, 29)
        Me.opBuchJahr.TabIndex = 6
        Me.opBuchJahr.TabStop = True
        Me.opBuchJahr.Text = "Erscheinungsjahr"
        Me.opBuchJahr.UseVisualStyleBackColor = True
        '
        'opBuchFachGeb
        '
        Me.opBuchFachGeb.AutoSize = True
        Me.opBuchFachGeb.Location = New System.Drawing.Point(394, 29)
        Me.opBuchFachGeb.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.opBuchFachGeb.Name = "opBuchFachGeb"
        Me.opBuchFachGeb.Size = New System.Drawing.Size(122, 29)
        Me.opBuchFachGeb.TabIndex = 3
        Me.opBuchFachGeb.TabStop = True
        Me.opBuchFachGeb.Text = "Fachgebiet"
        Me.opBuchFachGeb.UseVisualStyleBackColor = True
        '
        'opBuchVerlag
        '
        Me.opBuchVerlag.AutoSize = True
        Me.opBuchVerlag.Location = New System.Drawing.Point(169, 29)
        Me.opBuchVerlag.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.opBuchVerlag.Name = "opBuchVerlag"
        Me.opBuchVerlag.Size = New System.Drawing.Size(86, 29)
        Me.opBuchVerlag.TabIndex = 2
        Me.opBuchVerlag.TabStop = True
        Me.opBuchVerlag.Text = "Verlag"
        Me.opBuchVerlag.UseVisualStyleBackColor = True
        '
        'opBuchTitel
        '
        Me.opBuchTitel.AutoSize = True
        Me.opBuchTitel.Location = New System.Drawing.Point(7, 29)
        Me.opBuchTitel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.opBuchTitel.Name = "opBuchTitel"
        Me.opBuchTitel.Size = New System.Drawing.Size(69, 29)
        Me.opBuchTitel.TabIndex = 0
        Me.opBuchTitel.TabStop = True
        Me.opBuchTitel.Text = "Titel"
        Me.opBuchTitel.UseVisualStyleBackColor = True
        '
        'opBuchNr
        '
        Me.opBuchNr.AutoSize = True
        Me.opBuchNr.Location = New System.Drawing.Point(515, 29)
        Me.opBuchNr.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.opBuchNr.Name = "opBuchNr"
        Me.opBuchNr.Size = New System.Drawing.Size(94, 29)
        Me.opBuchNr.TabIndex = 5
        Me.opBuchNr.TabStop = True
        Me.opBuchNr.Text = "BuchNr"
        Me.opBuchNr.UseVisualStyleBackColor = True
        '
        'opBuchHauptGeb
        '
        Me.opBuchHauptGeb.AutoSize = True
        Me.opBuchHauptGeb.Location = New System.Drawing.Point(255, 29)
        Me.opBuchHauptGeb.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.opBuchHauptGeb.Name = "opBuchHauptGeb"
        Me.opBuchHauptGeb.Size = New System.Drawing.Size(136, 29)
        Me.opBuchHauptGeb.TabIndex = 4
        Me.opBuchHauptGeb.TabStop = True
        Me.opBuchHauptGeb.Text = "Hauptgebiet"
        Me.opBuchHauptGeb.UseVisualStyleBackColor = True
        '
        'opBuchAutor
        '
        Me.opBuchAutor.AutoSize = True
        Me.opBuchAutor.Location = New System.Drawing.Point(83, 29)
        Me.opBuchAutor.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.opBuchAutor.Name = "opBuchAutor"
        Me.opBuchAutor.Size = New System.Drawing.Size(82, 29)
        Me.opBuchAutor.TabIndex = 1
        Me.opBuchAutor.TabStop = True
        Me.opBuchAutor.Text = "Autor"
        Me.opBuchAutor.UseVisualStyleBackColor = True
        '
        'boxSortRes
        '
        Me.boxSortRes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.boxSortRes.Controls.Add(Me.opResAblNr)
        Me.boxSortRes.Controls.Add(Me.opResAutor)
        Me.boxSortRes.Controls.Add(Me.opResOrt)
        Me.boxSortRes.Controls.Add(Me.opResArt)
        Me.boxSortRes.Controls.Add(Me.opResNote)
        Me.boxSortRes.Controls.Add(Me.opResDatum)
        Me.boxSortRes.Controls.Add(Me.opResTitel)
        Me.boxSortRes.Enabled = False
        Me.boxSortRes.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boxSortRes.Location = New System.Drawing.Point(25, 484)
        Me.boxSortRes.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.boxSortRes.Name = "boxSortRes"
        Me.boxSortRes.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.boxSortRes.Size = New System.Drawing.Size(1233, 62)
        Me.boxSortRes.TabIndex = 140
        Me.boxSortRes.TabStop = False
        Me.boxSortRes.Text = "Sortieren nach..."
        '
        'opResAblNr
        '
        Me.opResAblNr.AutoSize = True
        Me.opResAblNr.Location = New System.Drawing.Point(504, 29)
        Me.opResAblNr.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.opResAblNr.Name = "opResAblNr"
        Me.opResAblNr.Size = New System.Drawing.Size(190, 29)
        Me.opResAblNr.TabIndex = 6
        Me.opResAblNr.TabStop = True
        Me.opResAblNr.Text = "Kategorie und Wert"
        Me.opResAblNr.UseVisualStyleBackColor = True
        '
        'opResAutor
        '
        Me.opResAutor.AutoSize = True
        Me.opResAutor.Location = New System.Drawing.Point(223, 29)
        Me.opResAutor.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.opResAutor.Name = "opResAutor"
        Me.opResAutor.Size = New System.Drawing.Size(82, 29)
        Me.opResAutor.TabIndex = 3
        Me.opResAutor.TabStop = True
        Me.opResAutor.Text = "Autor"
        Me.opResAutor.UseVisualStyleBackColor = True
        '
        'opResOrt
        '
        Me.opResOrt.AutoSize = True
        Me.opResOrt.Location = New System.Drawing.Point(145, 29)
        Me.opResOrt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.opResOrt.Name = "opResOrt"
        Me.opResOrt.Size = New System.Drawing.Size(63, 29)
        Me.opResOrt.TabIndex = 2
        Me.opResOrt.TabStop = True
        Me.opResOrt.Text = "Ort"
        Me.opResOrt.UseVisualStyleBackColor = True
        '
        'opResArt
        '
        Me.opResArt.AutoSize = True
        Me.opResArt.Location = New System.Drawing.Point(7, 29)
        Me.opResArt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.opResArt.Name = "opResArt"
        Me.opResArt.Size = New System.Drawing.Size(61, 29)
        Me.opResArt.TabIndex = 0
        Me.opResArt.TabStop = True
        Me.opResArt.Text = "Art"
        Me.opResArt.UseVisualStyleBackColor = True
        '
        'opResNote
        '
        Me.opResNote.AutoSize = True
        Me.opResNote.Location = New System.Drawing.Point(412, 29)
        Me.opResNote.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.opResNote.Name = "opResNote"
        Me.opResNote.Size = New System.Drawing.Size(76, 29)
        Me.opResNote.TabIndex = 5
        Me.opResNote.TabStop = True
        Me.opResNote.Text = "Note"
        Me.opResNote.UseVisualStyleBackColor = True
        '
        'opResDatum
        '
        Me.opResDatum.AutoSize = True
        Me.opResDatum.Location = New System.Drawing.Point(309, 29)
        Me.opResDatum.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.opResDatum.Name = "opResDatum"
        Me.opResDatum.Size = New System.Drawing.Size(91, 29)
        Me.opResDatum.TabIndex = 4
        Me.opResDatum.TabStop = True
        Me.opResDatum.Text = "Datum"
        Me.opResDatum.UseVisualStyleBackColor = True
        '
        'opResTitel
        '
        Me.opResTitel.AutoSize = True
        Me.opResTitel.Location = New System.Drawing.Point(72, 29)
        Me.opResTitel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.opResTitel.Name = "opResTitel"
        Me.opResTitel.Size = New System.Drawing.Size(69, 29)
        Me.opResTitel.TabIndex = 1
        Me.opResTitel.TabStop = True
        Me.opResTitel.Text = "Titel"
        Me.opResTitel.UseVisualStyleBackColor = True
        '
        'chSortDesc
        '
        Me.chSortDesc.AutoSize = True
        Me.chSortDesc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chSortDesc.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chSortDesc.Location = New System.Drawing.Point(1266, 419)
        Me.chSortDesc.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chSortDesc.Name = "chSortDesc"
        Me.chSortDesc.Size = New System.Drawing.Size(187, 29)
        Me.chSortDesc.TabIndex = 8
        Me.chSortDesc.Text = "Rückwärts sortieren"
        Me.ToolTip.SetToolTip(Me.chSortDesc, "Von Z bis A sortieren" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "oder bei Daten das aktuelle Datum zuerst")
        Me.chSortDesc.UseVisualStyleBackColor = True
        '
        'boxSortPers
        '
        Me.boxSortPers.BackColor = System.Drawing.Color.WhiteSmoke
        Me.boxSortPers.Controls.Add(Me.opPersKircheFirma)
        Me.boxSortPers.Controls.Add(Me.opPersPlz)
        Me.boxSortPers.Controls.Add(Me.opPersOrt)
        Me.boxSortPers.Controls.Add(Me.opPersVName)
        Me.boxSortPers.Controls.Add(Me.opPersGebDateMonth)
        Me.boxSortPers.Controls.Add(Me.opPersGebDate)
        Me.boxSortPers.Controls.Add(Me.opPersName)
        Me.boxSortPers.Enabled = False
        Me.boxSortPers.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boxSortPers.Location = New System.Drawing.Point(25, 418)
        Me.boxSortPers.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.boxSortPers.Name = "boxSortPers"
        Me.boxSortPers.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.boxSortPers.Size = New System.Drawing.Size(1233, 62)
        Me.boxSortPers.TabIndex = 139
        Me.boxSortPers.TabStop = False
        Me.boxSortPers.Text = "Sortieren nach..."
        Me.boxSortPers.Visible = False
        '
        'opPersKircheFirma
        '
        Me.opPersKircheFirma.AutoSize = True
        Me.opPersKircheFirma.Location = New System.Drawing.Point(741, 29)
        Me.opPersKircheFirma.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.opPersKircheFirma.Name = "opPersKircheFirma"
        Me.opPersKircheFirma.Size = New System.Drawing.Size(128, 29)
        Me.opPersKircheFirma.TabIndex = 6
        Me.opPersKircheFirma.TabStop = True
        Me.opPersKircheFirma.Text = "KircheFirma"
        Me.opPersKircheFirma.UseVisualStyleBackColor = True
        '
        'opPersPlz
        '
        Me.opPersPlz.AutoSize = True
        Me.opPersPlz.Location = New System.Drawing.Point(309, 29)
        Me.opPersPlz.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.opPersPlz.Name = "opPersPlz"
        Me.opPersPlz.Size = New System.Drawing.Size(59, 29)
        Me.opPersPlz.TabIndex = 3
        Me.opPersPlz.TabStop = True
        Me.opPersPlz.Text = "Plz"
        Me.opPersPlz.UseVisualStyleBackColor = True
        '
        'opPersOrt
        '
        Me.opPersOrt.AutoSize = True
        Me.opPersOrt.Location = New System.Drawing.Point(241, 29)
        Me.opPersOrt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.opPersOrt.Name = "opPersOrt"
        Me.opPersOrt.Size = New System.Drawing.Size(63, 29)
        Me.opPersOrt.TabIndex = 2
        Me.opPersOrt.TabStop = True
        Me.opPersOrt.Text = "Ort"
        Me.opPersOrt.UseVisualStyleBackColor = True
        '
        'opPersVName
        '
        Me.opPersVName.AutoSize = True
        Me.opPersVName.Location = New System.Drawing.Point(7, 29)
        Me.opPersVName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.opPersVName.Name = "opPersVName"
        Me.opPersVName.Size = New System.Drawing.Size(108, 29)
        Me.opPersVName.TabIndex = 0
        Me.opPersVName.TabStop = True
        Me.opPersVName.Text = "Vorname"
        Me.opPersVName.UseVisualStyleBackColor = True
        '
        'opPersGebDateMonth
        '
        Me.opPersGebDateMonth.AutoSize = True
        Me.opPersGebDateMonth.Location = New System.Drawing.Point(536, 29)
        Me.opPersGebDateMonth.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.opPersGebDateMonth.Name = "opPersGebDateMonth"
        Me.opPersGebDateMonth.Size = New System.Drawing.Size(208, 29)
        Me.opPersGebDateMonth.TabIndex = 5
        Me.opPersGebDateMonth.TabStop = True
        Me.opPersGebDateMonth.Text = "Geburtsdatum Monat"
        Me.opPersGebDateMonth.UseVisualStyleBackColor = True
        '
        'opPersGebDate
        '
        Me.opPersGebDate.AutoSize = True
        Me.opPersGebDate.Location = New System.Drawing.Point(374, 29)
        Me.opPersGebDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.opPersGebDate.Name = "opPersGebDate"
        Me.opPersGebDate.Size = New System.Drawing.Size(151, 29)
        Me.opPersGebDate.TabIndex = 4
        Me.opPersGebDate.TabStop = True
        Me.opPersGebDate.Text = "Geburtsdatum"
        Me.opPersGebDate.UseVisualStyleBackColor = True
        '
        'opPersName
        '
        Me.opPersName.AutoSize = True
        Me.opPersName.Location = New System.Drawing.Point(114, 29)
        Me.opPersName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.opPersName.Name = "opPersName"
        Me.opPersName.Size = New System.Drawing.Size(121, 29)
        Me.opPersName.TabIndex = 1
        Me.opPersName.TabStop = True
        Me.opPersName.Text = "Nachname"
        Me.opPersName.UseVisualStyleBackColor = True
        '
        'chEmpty
        '
        Me.chEmpty.AutoSize = True
        Me.chEmpty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chEmpty.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chEmpty.Location = New System.Drawing.Point(1266, 450)
        Me.chEmpty.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chEmpty.Name = "chEmpty"
        Me.chEmpty.Size = New System.Drawing.Size(221, 29)
        Me.chEmpty.TabIndex = 9
        Me.chEmpty.Text = "Leere Zeilen ausblenden"
        Me.ToolTip.SetToolTip(Me.chEmpty, "z.B. werden alle Personen ausgeblendet, bei denen der Geburtstag fehlt")
        Me.chEmpty.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox1.Controls.Add(Me.btFldOperator)
        Me.GroupBox1.Controls.Add(Me.coFldWert)
        Me.GroupBox1.Controls.Add(Me.coFldOperator)
        Me.GroupBox1.Controls.Add(Me.btFldInsert)
        Me.GroupBox1.Controls.Add(Me.teFldSql)
        Me.GroupBox1.Controls.Add(Me.chFldKlammerZu)
        Me.GroupBox1.Controls.Add(Me.chFldKlammerOf)
        Me.GroupBox1.Controls.Add(Me.coFields)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(755, 75)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(722, 335)
        Me.GroupBox1.TabIndex = 130
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Datenfeld wählen und kombinieren"
        '
        'btFldOperator
        '
        Me.btFldOperator.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btFldOperator.Enabled = False
        Me.btFldOperator.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btFldOperator.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btFldOperator.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btFldOperator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btFldOperator.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFldOperator.Location = New System.Drawing.Point(336, 92)
        Me.btFldOperator.Margin = New System.Windows.Forms.Padding(0)
        Me.btFldOperator.Name = "btFldOperator"
        Me.btFldOperator.Size = New System.Drawing.Size(105, 40)
        Me.btFldOperator.TabIndex = 4
        Me.btFldOperator.Text = "operator"
        Me.btFldOperator.UseVisualStyleBackColor = False
        '
        'coFldWert
        '
        Me.coFldWert.Enabled = False
        Me.coFldWert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coFldWert.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coFldWert.IntegralHeight = False
        Me.coFldWert.ItemHeight = 25
        Me.coFldWert.Location = New System.Drawing.Point(448, 42)
        Me.coFldWert.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.coFldWert.Name = "coFldWert"
        Me.coFldWert.Size = New System.Drawing.Size(254, 33)
        Me.coFldWert.TabIndex = 2
        Me.coFldWert.Text = "Wert wählen / eingeben"
        '
        'coFldOperator
        '
        Me.coFldOperator.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coFldOperator.Enabled = False
        Me.coFldOperator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coFldOperator.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coFldOperator.FormattingEnabled = True
        Me.coFldOperator.IntegralHeight = False
        Me.coFldOperator.ItemHeight = 25
        Me.coFldOperator.Items.AddRange(New Object() {"=", "<", ">", "<=", ">=", "<>", "LIKE", "BETWEEN"})
        Me.coFldOperator.Location = New System.Drawing.Point(336, 42)
        Me.coFldOperator.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.coFldOperator.Name = "coFldOperator"
        Me.coFldOperator.Size = New System.Drawing.Size(104, 33)
        Me.coFldOperator.TabIndex = 1
        Me.coFldOperator.Text = "operator"
        Me.coFldOperator.Visible = False
        '
        'btFldInsert
        '
        Me.btFldInsert.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btFldInsert.Enabled = False
        Me.btFldInsert.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btFldInsert.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btFldInsert.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btFldInsert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btFldInsert.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFldInsert.Location = New System.Drawing.Point(11, 92)
        Me.btFldInsert.Margin = New System.Windows.Forms.Padding(0)
        Me.btFldInsert.Name = "btFldInsert"
        Me.btFldInsert.Size = New System.Drawing.Size(316, 40)
        Me.btFldInsert.TabIndex = 3
        Me.btFldInsert.Text = "Datenfeld übernehmen"
        Me.btFldInsert.UseVisualStyleBackColor = False
        '
        'teFldSql
        '
        Me.teFldSql.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teFldSql.Enabled = False
        Me.teFldSql.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teFldSql.Location = New System.Drawing.Point(11, 148)
        Me.teFldSql.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.teFldSql.Multiline = True
        Me.teFldSql.Name = "teFldSql"
        Me.teFldSql.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teFldSql.Size = New System.Drawing.Size(691, 174)
        Me.teFldSql.TabIndex = 110
        Me.teFldSql.Text = "SQL-Befehl (kann bearbeitet werden)"
        '
        'chFldKlammerZu
        '
        Me.chFldKlammerZu.AutoSize = True
        Me.chFldKlammerZu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chFldKlammerZu.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chFldKlammerZu.Location = New System.Drawing.Point(492, 100)
        Me.chFldKlammerZu.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chFldKlammerZu.Name = "chFldKlammerZu"
        Me.chFldKlammerZu.Size = New System.Drawing.Size(228, 29)
        Me.chFldKlammerZu.TabIndex = 109
        Me.chFldKlammerZu.Text = ") - Klammern hinzufügen"
        Me.chFldKlammerZu.UseVisualStyleBackColor = True
        '
        'chFldKlammerOf
        '
        Me.chFldKlammerOf.AutoSize = True
        Me.chFldKlammerOf.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chFldKlammerOf.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chFldKlammerOf.Location = New System.Drawing.Point(450, 100)
        Me.chFldKlammerOf.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chFldKlammerOf.Name = "chFldKlammerOf"
        Me.chFldKlammerOf.Size = New System.Drawing.Size(38, 29)
        Me.chFldKlammerOf.TabIndex = 108
        Me.chFldKlammerOf.Text = "("
        Me.chFldKlammerOf.UseVisualStyleBackColor = True
        '
        'coFields
        '
        Me.coFields.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coFields.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coFields.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coFields.FormattingEnabled = True
        Me.coFields.IntegralHeight = False
        Me.coFields.ItemHeight = 25
        Me.coFields.Location = New System.Drawing.Point(11, 42)
        Me.coFields.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.coFields.Name = "coFields"
        Me.coFields.Size = New System.Drawing.Size(316, 33)
        Me.coFields.Sorted = True
        Me.coFields.TabIndex = 0
        Me.coFields.Text = "Datenfeld wählen"
        '
        'boxGrStw
        '
        Me.boxGrStw.BackColor = System.Drawing.Color.WhiteSmoke
        Me.boxGrStw.Controls.Add(Me.btGrInsert)
        Me.boxGrStw.Controls.Add(Me.teGrSql)
        Me.boxGrStw.Controls.Add(Me.chGrKlammerZu)
        Me.boxGrStw.Controls.Add(Me.chGrKlammerOf)
        Me.boxGrStw.Controls.Add(Me.btGrOperator)
        Me.boxGrStw.Controls.Add(Me.coGrStw)
        Me.boxGrStw.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.boxGrStw.Location = New System.Drawing.Point(14, 75)
        Me.boxGrStw.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.boxGrStw.Name = "boxGrStw"
        Me.boxGrStw.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.boxGrStw.Size = New System.Drawing.Size(722, 335)
        Me.boxGrStw.TabIndex = 2
        Me.boxGrStw.TabStop = False
        Me.boxGrStw.Text = "Gruppen wählen und kombinieren"
        '
        'btGrInsert
        '
        Me.btGrInsert.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btGrInsert.Enabled = False
        Me.btGrInsert.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btGrInsert.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btGrInsert.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btGrInsert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btGrInsert.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btGrInsert.Location = New System.Drawing.Point(118, 92)
        Me.btGrInsert.Margin = New System.Windows.Forms.Padding(0)
        Me.btGrInsert.Name = "btGrInsert"
        Me.btGrInsert.Size = New System.Drawing.Size(316, 40)
        Me.btGrInsert.TabIndex = 1
        Me.btGrInsert.Text = "Gruppenbefehl übernehmen"
        Me.btGrInsert.UseVisualStyleBackColor = False
        '
        'teGrSql
        '
        Me.teGrSql.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teGrSql.Enabled = False
        Me.teGrSql.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teGrSql.Location = New System.Drawing.Point(11, 148)
        Me.teGrSql.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.teGrSql.Multiline = True
        Me.teGrSql.Name = "teGrSql"
        Me.teGrSql.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teGrSql.Size = New System.Drawing.Size(691, 174)
        Me.teGrSql.TabIndex = 110
        Me.teGrSql.Text = "SQL-Befehl (kann bearbeitet werden)"
        '
        'chGrKlammerZu
        '
        Me.chGrKlammerZu.AutoSize = True
        Me.chGrKlammerZu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chGrKlammerZu.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chGrKlammerZu.Location = New System.Drawing.Point(492, 98)
        Me.chGrKlammerZu.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chGrKlammerZu.Name = "chGrKlammerZu"
        Me.chGrKlammerZu.Size = New System.Drawing.Size(228, 29)
        Me.chGrKlammerZu.TabIndex = 109
        Me.chGrKlammerZu.Text = ") - Klammern hinzufügen"
        Me.chGrKlammerZu.UseVisualStyleBackColor = True
        '
        'chGrKlammerOf
        '
        Me.chGrKlammerOf.AutoSize = True
        Me.chGrKlammerOf.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chGrKlammerOf.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chGrKlammerOf.Location = New System.Drawing.Point(447, 98)
        Me.chGrKlammerOf.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chGrKlammerOf.Name = "chGrKlammerOf"
        Me.chGrKlammerOf.Size = New System.Drawing.Size(38, 29)
        Me.chGrKlammerOf.TabIndex = 108
        Me.chGrKlammerOf.Text = "("
        Me.chGrKlammerOf.UseVisualStyleBackColor = True
        '
        'btGrOperator
        '
        Me.btGrOperator.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btGrOperator.Enabled = False
        Me.btGrOperator.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btGrOperator.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btGrOperator.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btGrOperator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btGrOperator.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btGrOperator.Location = New System.Drawing.Point(11, 42)
        Me.btGrOperator.Margin = New System.Windows.Forms.Padding(0)
        Me.btGrOperator.Name = "btGrOperator"
        Me.btGrOperator.Size = New System.Drawing.Size(97, 35)
        Me.btGrOperator.TabIndex = 2
        Me.btGrOperator.Text = "operator"
        Me.btGrOperator.UseVisualStyleBackColor = False
        '
        'coGrStw
        '
        Me.coGrStw.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coGrStw.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coGrStw.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coGrStw.FormattingEnabled = True
        Me.coGrStw.IntegralHeight = False
        Me.coGrStw.ItemHeight = 25
        Me.coGrStw.Location = New System.Drawing.Point(118, 44)
        Me.coGrStw.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.coGrStw.Name = "coGrStw"
        Me.coGrStw.Size = New System.Drawing.Size(316, 33)
        Me.coGrStw.TabIndex = 1
        Me.coGrStw.Text = "Gruppe wählen"
        Me.ToolTip.SetToolTip(Me.coGrStw, "Gruppe wählen und mit operator mit anderen Gruppen kombinieren")
        '
        'btDelFilter
        '
        Me.btDelFilter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btDelFilter.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btDelFilter.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btDelFilter.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btDelFilter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btDelFilter.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDelFilter.Location = New System.Drawing.Point(436, 21)
        Me.btDelFilter.Margin = New System.Windows.Forms.Padding(0)
        Me.btDelFilter.Name = "btDelFilter"
        Me.btDelFilter.Size = New System.Drawing.Size(299, 40)
        Me.btDelFilter.TabIndex = 1
        Me.btDelFilter.Text = "Gewählter Filter löschen"
        Me.btDelFilter.UseVisualStyleBackColor = False
        '
        'btSqlApply
        '
        Me.btSqlApply.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btSqlApply.Enabled = False
        Me.btSqlApply.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btSqlApply.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btSqlApply.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btSqlApply.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSqlApply.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSqlApply.Location = New System.Drawing.Point(25, 666)
        Me.btSqlApply.Margin = New System.Windows.Forms.Padding(0)
        Me.btSqlApply.Name = "btSqlApply"
        Me.btSqlApply.Size = New System.Drawing.Size(232, 40)
        Me.btSqlApply.TabIndex = 3
        Me.btSqlApply.Text = "Filterbefehl anwenden"
        Me.btSqlApply.UseVisualStyleBackColor = False
        '
        'btReset
        '
        Me.btReset.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btReset.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btReset.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btReset.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btReset.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btReset.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btReset.Location = New System.Drawing.Point(278, 666)
        Me.btReset.Margin = New System.Windows.Forms.Padding(0)
        Me.btReset.Name = "btReset"
        Me.btReset.Size = New System.Drawing.Size(153, 40)
        Me.btReset.TabIndex = 4
        Me.btReset.Text = "Reset"
        Me.btReset.UseVisualStyleBackColor = False
        '
        'coFilter
        '
        Me.coFilter.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coFilter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coFilter.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coFilter.FormattingEnabled = True
        Me.coFilter.IntegralHeight = False
        Me.coFilter.ItemHeight = 25
        Me.coFilter.Location = New System.Drawing.Point(22, 21)
        Me.coFilter.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.coFilter.Name = "coFilter"
        Me.coFilter.Size = New System.Drawing.Size(366, 33)
        Me.coFilter.TabIndex = 0
        Me.coFilter.Text = "Bestehende Filter wählen und bearbeiten"
        Me.ToolTip.SetToolTip(Me.coFilter, "Bestehende Filter in breitem Textfeld unten ändern und speichern")
        '
        'teFilterName
        '
        Me.teFilterName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teFilterName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teFilterName.Location = New System.Drawing.Point(454, 666)
        Me.teFilterName.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.teFilterName.Multiline = True
        Me.teFilterName.Name = "teFilterName"
        Me.teFilterName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teFilterName.Size = New System.Drawing.Size(380, 40)
        Me.teFilterName.TabIndex = 5
        Me.teFilterName.Text = "Filternamen"
        '
        'teSQL
        '
        Me.teSQL.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teSQL.Enabled = False
        Me.teSQL.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teSQL.Location = New System.Drawing.Point(25, 550)
        Me.teSQL.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.teSQL.Multiline = True
        Me.teSQL.Name = "teSQL"
        Me.teSQL.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teSQL.Size = New System.Drawing.Size(1452, 104)
        Me.teSQL.TabIndex = 104
        Me.teSQL.Text = "SQL-Befehl (kann bearbeitet werden)"
        '
        'btEsc
        '
        Me.btEsc.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btEsc.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btEsc.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btEsc.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btEsc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btEsc.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btEsc.Location = New System.Drawing.Point(1288, 666)
        Me.btEsc.Margin = New System.Windows.Forms.Padding(0)
        Me.btEsc.Name = "btEsc"
        Me.btEsc.Size = New System.Drawing.Size(189, 40)
        Me.btEsc.TabIndex = 7
        Me.btEsc.Text = "S&chliessen"
        Me.btEsc.UseVisualStyleBackColor = False
        '
        'btApply
        '
        Me.btApply.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btApply.Enabled = False
        Me.btApply.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btApply.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btApply.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btApply.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btApply.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btApply.Location = New System.Drawing.Point(600, 494)
        Me.btApply.Margin = New System.Windows.Forms.Padding(0)
        Me.btApply.Name = "btApply"
        Me.btApply.Size = New System.Drawing.Size(295, 40)
        Me.btApply.TabIndex = 2
        Me.btApply.Text = "Filterbefehl zusammenführen"
        Me.btApply.UseVisualStyleBackColor = False
        '
        'btSave
        '
        Me.btSave.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btSave.Enabled = False
        Me.btSave.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btSave.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btSave.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSave.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSave.Location = New System.Drawing.Point(854, 666)
        Me.btSave.Margin = New System.Windows.Forms.Padding(0)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(196, 40)
        Me.btSave.TabIndex = 6
        Me.btSave.Text = "&Speichern"
        Me.btSave.UseVisualStyleBackColor = False
        '
        'coPersGruppe
        '
        Me.coPersGruppe.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coPersGruppe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coPersGruppe.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coPersGruppe.FormattingEnabled = True
        Me.coPersGruppe.IntegralHeight = False
        Me.coPersGruppe.ItemHeight = 25
        Me.coPersGruppe.Location = New System.Drawing.Point(741, -431)
        Me.coPersGruppe.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.coPersGruppe.Name = "coPersGruppe"
        Me.coPersGruppe.Size = New System.Drawing.Size(295, 33)
        Me.coPersGruppe.TabIndex = 97
        Me.coPersGruppe.Text = "Gruppe wählen / eingeben"
        '
        'foFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1494, 725)
        Me.Controls.Add(Me.Panel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "foFilter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Filter für Personen und Gruppen setzen und speichern"
        Me.Panel.ResumeLayout(False)
        Me.Panel.PerformLayout()
        Me.boxSortBuch.ResumeLayout(False)
        Me.boxSortBuch.PerformLayout()
        Me.boxSortRes.ResumeLayout(False)
        Me.boxSortRes.PerformLayout()
        Me.boxSortPers.ResumeLayout(False)
        Me.boxSortPers.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.boxGrStw.ResumeLayout(False)
        Me.boxGrStw.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel As System.Windows.Forms.Panel
    Friend WithEvents coPersGruppe As System.Windows.Forms.ComboBox
    Friend WithEvents btSave As System.Windows.Forms.Button
    Friend WithEvents btEsc As System.Windows.Forms.Button
    Friend WithEvents btApply As System.Windows.Forms.Button
    Friend WithEvents teSQL As System.Windows.Forms.TextBox
    Friend WithEvents teFilterName As System.Windows.Forms.TextBox
    Friend WithEvents coFields As System.Windows.Forms.ComboBox
    Friend WithEvents coFilter As System.Windows.Forms.ComboBox
    Friend WithEvents btReset As System.Windows.Forms.Button
    Friend WithEvents btSqlApply As System.Windows.Forms.Button
    Friend WithEvents btDelFilter As System.Windows.Forms.Button
    Friend WithEvents boxGrStw As System.Windows.Forms.GroupBox
    Friend WithEvents btGrOperator As System.Windows.Forms.Button
    Friend WithEvents coGrStw As System.Windows.Forms.ComboBox
    Friend WithEvents teGrSql As System.Windows.Forms.TextBox
    Friend WithEvents chGrKlammerZu As System.Windows.Forms.CheckBox
    Friend WithEvents chGrKlammerOf As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents coFldOperator As System.Windows.Forms.ComboBox
    Friend WithEvents btFldInsert As System.Windows.Forms.Button
    Friend WithEvents teFldSql As System.Windows.Forms.TextBox
    Friend WithEvents chFldKlammerZu As System.Windows.Forms.CheckBox
    Friend WithEvents chFldKlammerOf As System.Windows.Forms.CheckBox
    Friend WithEvents btGrInsert As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents coFldWert As System.Windows.Forms.ComboBox
    Friend WithEvents btFldOperator As System.Windows.Forms.Button
    Friend WithEvents opPersPlz As System.Windows.Forms.RadioButton
    Friend WithEvents opPersOrt As System.Windows.Forms.RadioButton
    Friend WithEvents opPersGebDate As System.Windows.Forms.RadioButton
    Friend WithEvents opPersGebDateMonth As System.Windows.Forms.RadioButton
    Friend WithEvents opPersName As System.Windows.Forms.RadioButton
    Friend WithEvents opPersVName As System.Windows.Forms.RadioButton
    Friend WithEvents chEmpty As System.Windows.Forms.CheckBox
    Friend WithEvents boxSortPers As System.Windows.Forms.GroupBox
    Friend WithEvents opPersKircheFirma As System.Windows.Forms.RadioButton
    Friend WithEvents chSortDesc As System.Windows.Forms.CheckBox
    Friend WithEvents boxSortRes As System.Windows.Forms.GroupBox
    Friend WithEvents opResAblNr As System.Windows.Forms.RadioButton
    Friend WithEvents opResAutor As System.Windows.Forms.RadioButton
    Friend WithEvents opResOrt As System.Windows.Forms.RadioButton
    Friend WithEvents opResArt As System.Windows.Forms.RadioButton
    Friend WithEvents opResNote As System.Windows.Forms.RadioButton
    Friend WithEvents opResDatum As System.Windows.Forms.RadioButton
    Friend WithEvents opResTitel As System.Windows.Forms.RadioButton
    Friend WithEvents boxSortBuch As System.Windows.Forms.GroupBox
    Friend WithEvents opBuchJahr As System.Windows.Forms.RadioButton
    Friend WithEvents opBuchFachGeb As System.Windows.Forms.RadioButton
    Friend WithEvents opBuchVerlag As System.Windows.Forms.RadioButton
    Friend WithEvents opBuchTitel As System.Windows.Forms.RadioButton
    Friend WithEvents opBuchNr As System.Windows.Forms.RadioButton
    Friend WithEvents opBuchHauptGeb As System.Windows.Forms.RadioButton
    Friend WithEvents opBuchAutor As System.Windows.Forms.RadioButton
    Friend WithEvents opBuchAusgelPerson As System.Windows.Forms.RadioButton
    Friend WithEvents opBuchAusgelDatum As System.Windows.Forms.RadioButton
    Friend WithEvents opBuchWertung As System.Windows.Forms.RadioButton
End Class
