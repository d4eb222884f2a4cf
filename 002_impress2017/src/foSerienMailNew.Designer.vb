<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class foSerienMail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(foSerienMail))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btMailTo = New System.Windows.Forms.Button()
        Me.btLink = New System.Windows.Forms.Button()
        Me.btFontUnderline = New System.Windows.Forms.Button()
        Me.btFontItalic = New System.Windows.Forms.Button()
        Me.btFontBold = New System.Windows.Forms.Button()
        Me.teNachricht = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chSignatur = New System.Windows.Forms.CheckBox()
        Me.chMailAdr1 = New System.Windows.Forms.CheckBox()
        Me.btDateien = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.coMailKonto = New System.Windows.Forms.ComboBox()
        Me.opAnrede2 = New System.Windows.Forms.RadioButton()
        Me.teDateien = New System.Windows.Forms.TextBox()
        Me.teBetreff = New System.Windows.Forms.TextBox()
        Me.laRes = New System.Windows.Forms.Label()
        Me.opAnredeSie = New System.Windows.Forms.RadioButton()
        Me.opAnredeDu = New System.Windows.Forms.RadioButton()
        Me.btSend = New System.Windows.Forms.Button()
        Me.btEsc = New System.Windows.Forms.Button()
        Me.btTestMail = New System.Windows.Forms.Button()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.btOpenTextFile = New System.Windows.Forms.Button()
        Me.btSaveTextFile = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btNewMail = New System.Windows.Forms.Button()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btMailTo)
        Me.GroupBox3.Controls.Add(Me.btLink)
        Me.GroupBox3.Controls.Add(Me.btFontUnderline)
        Me.GroupBox3.Controls.Add(Me.btFontItalic)
        Me.GroupBox3.Controls.Add(Me.btFontBold)
        Me.GroupBox3.Controls.Add(Me.teNachricht)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox3.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(15, 385)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox3.Size = New System.Drawing.Size(903, 392)
        Me.GroupBox3.TabIndex = 35
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Serienmail Nachricht"
        '
        'btMailTo
        '
        Me.btMailTo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btMailTo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btMailTo.Image = CType(resources.GetObject("btMailTo.Image"), System.Drawing.Image)
        Me.btMailTo.Location = New System.Drawing.Point(855, 204)
        Me.btMailTo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btMailTo.Name = "btMailTo"
        Me.btMailTo.Size = New System.Drawing.Size(48, 39)
        Me.btMailTo.TabIndex = 45
        Me.ToolTip.SetToolTip(Me.btMailTo, "Markierter Text: Mailadressen-Link einfügen")
        Me.btMailTo.UseVisualStyleBackColor = True
        '
        'btLink
        '
        Me.btLink.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btLink.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLink.Image = CType(resources.GetObject("btLink.Image"), System.Drawing.Image)
        Me.btLink.Location = New System.Drawing.Point(855, 159)
        Me.btLink.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btLink.Name = "btLink"
        Me.btLink.Size = New System.Drawing.Size(48, 39)
        Me.btLink.TabIndex = 44
        Me.ToolTip.SetToolTip(Me.btLink, "Markierter Text: Webseiten-Link einfügen")
        Me.btLink.UseVisualStyleBackColor = True
        '
        'btFontUnderline
        '
        Me.btFontUnderline.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btFontUnderline.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFontUnderline.Image = CType(resources.GetObject("btFontUnderline.Image"), System.Drawing.Image)
        Me.btFontUnderline.Location = New System.Drawing.Point(855, 115)
        Me.btFontUnderline.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btFontUnderline.Name = "btFontUnderline"
        Me.btFontUnderline.Size = New System.Drawing.Size(48, 39)
        Me.btFontUnderline.TabIndex = 43
        Me.ToolTip.SetToolTip(Me.btFontUnderline, "Markierter Text: Unterstrichen")
        Me.btFontUnderline.UseVisualStyleBackColor = True
        '
        'btFontItalic
        '
        Me.btFontItalic.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btFontItalic.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFontItalic.Image = CType(resources.GetObject("btFontItalic.Image"), System.Drawing.Image)
        Me.btFontItalic.Location = New System.Drawing.Point(855, 72)
        Me.btFontItalic.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btFontItalic.Name = "btFontItalic"
        Me.btFontItalic.Size = New System.Drawing.Size(48, 39)
        Me.btFontItalic.TabIndex = 42
        Me.ToolTip.SetToolTip(Me.btFontItalic, "Markierter Text: Kursiv")
        Me.btFontItalic.UseVisualStyleBackColor = True
        '
        'btFontBold
        '
        Me.btFontBold.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btFontBold.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFontBold.Image = CType(resources.GetObject("btFontBold.Image"), System.Drawing.Image)
        Me.btFontBold.Location = New System.Drawing.Point(855, 30)
        Me.btFontBold.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btFontBold.Name = "btFontBold"
        Me.btFontBold.Size = New System.Drawing.Size(48, 39)
        Me.btFontBold.TabIndex = 41
        Me.ToolTip.SetToolTip(Me.btFontBold, "Markierter Text: Fett")
        Me.btFontBold.UseVisualStyleBackColor = True
        '
        'teNachricht
        '
        Me.teNachricht.Dock = System.Windows.Forms.DockStyle.Left
        Me.teNachricht.Font = New System.Drawing.Font("Segoe UI", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teNachricht.Location = New System.Drawing.Point(4, 29)
        Me.teNachricht.Margin = New System.Windows.Forms.Padding(6, 6, 6, 25)
        Me.teNachricht.Multiline = True
        Me.teNachricht.Name = "teNachricht"
        Me.teNachricht.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teNachricht.Size = New System.Drawing.Size(848, 358)
        Me.teNachricht.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chSignatur)
        Me.GroupBox1.Controls.Add(Me.chMailAdr1)
        Me.GroupBox1.Controls.Add(Me.btDateien)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.coMailKonto)
        Me.GroupBox1.Controls.Add(Me.opAnrede2)
        Me.GroupBox1.Controls.Add(Me.teDateien)
        Me.GroupBox1.Controls.Add(Me.teBetreff)
        Me.GroupBox1.Controls.Add(Me.laRes)
        Me.GroupBox1.Controls.Add(Me.opAnredeSie)
        Me.GroupBox1.Controls.Add(Me.opAnredeDu)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(19, 18)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Size = New System.Drawing.Size(899, 359)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Serienmail Headerbereich"
        '
        'chSignatur
        '
        Me.chSignatur.AutoSize = True
        Me.chSignatur.Location = New System.Drawing.Point(17, 82)
        Me.chSignatur.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chSignatur.Name = "chSignatur"
        Me.chSignatur.Size = New System.Drawing.Size(270, 29)
        Me.chSignatur.TabIndex = 94
        Me.chSignatur.Text = "Standard-Signatur einfügen"
        Me.chSignatur.UseVisualStyleBackColor = True
        '
        'chMailAdr1
        '
        Me.chMailAdr1.AutoSize = True
        Me.chMailAdr1.Checked = True
        Me.chMailAdr1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chMailAdr1.Location = New System.Drawing.Point(17, 46)
        Me.chMailAdr1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chMailAdr1.Name = "chMailAdr1"
        Me.chMailAdr1.Size = New System.Drawing.Size(218, 29)
        Me.chMailAdr1.TabIndex = 93
        Me.chMailAdr1.Text = "Standard-Mailadresse"
        Me.chMailAdr1.UseVisualStyleBackColor = True
        '
        'btDateien
        '
        Me.btDateien.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btDateien.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDateien.Image = CType(resources.GetObject("btDateien.Image"), System.Drawing.Image)
        Me.btDateien.Location = New System.Drawing.Point(17, 266)
        Me.btDateien.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btDateien.Name = "btDateien"
        Me.btDateien.Size = New System.Drawing.Size(48, 39)
        Me.btDateien.TabIndex = 92
        Me.ToolTip.SetToolTip(Me.btDateien, "Mailanhänge hinzufügen")
        Me.btDateien.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(269, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(162, 25)
        Me.Label1.TabIndex = 91
        Me.Label1.Text = "Outlook Mailkonto"
        '
        'coMailKonto
        '
        Me.coMailKonto.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.coMailKonto.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.coMailKonto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coMailKonto.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coMailKonto.FormattingEnabled = True
        Me.coMailKonto.Location = New System.Drawing.Point(435, 42)
        Me.coMailKonto.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.coMailKonto.Name = "coMailKonto"
        Me.coMailKonto.Size = New System.Drawing.Size(433, 33)
        Me.coMailKonto.Sorted = True
        Me.coMailKonto.TabIndex = 90
        '
        'opAnrede2
        '
        Me.opAnrede2.AutoSize = True
        Me.opAnrede2.Location = New System.Drawing.Point(582, 121)
        Me.opAnrede2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.opAnrede2.Name = "opAnrede2"
        Me.opAnrede2.Size = New System.Drawing.Size(108, 29)
        Me.opAnrede2.TabIndex = 89
        Me.opAnrede2.Text = "Anrede2"
        Me.opAnrede2.UseVisualStyleBackColor = True
        '
        'teDateien
        '
        Me.teDateien.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teDateien.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teDateien.Location = New System.Drawing.Point(80, 248)
        Me.teDateien.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.teDateien.Multiline = True
        Me.teDateien.Name = "teDateien"
        Me.teDateien.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teDateien.Size = New System.Drawing.Size(788, 71)
        Me.teDateien.TabIndex = 88
        '
        'teBetreff
        '
        Me.teBetreff.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teBetreff.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teBetreff.Location = New System.Drawing.Point(80, 168)
        Me.teBetreff.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.teBetreff.Multiline = True
        Me.teBetreff.Name = "teBetreff"
        Me.teBetreff.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teBetreff.Size = New System.Drawing.Size(788, 71)
        Me.teBetreff.TabIndex = 86
        '
        'laRes
        '
        Me.laRes.AutoSize = True
        Me.laRes.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laRes.Location = New System.Drawing.Point(12, 194)
        Me.laRes.Name = "laRes"
        Me.laRes.Size = New System.Drawing.Size(64, 25)
        Me.laRes.TabIndex = 85
        Me.laRes.Text = "Betreff"
        '
        'opAnredeSie
        '
        Me.opAnredeSie.AutoSize = True
        Me.opAnredeSie.Location = New System.Drawing.Point(258, 121)
        Me.opAnredeSie.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.opAnredeSie.Name = "opAnredeSie"
        Me.opAnredeSie.Size = New System.Drawing.Size(321, 29)
        Me.opAnredeSie.TabIndex = 83
        Me.opAnredeSie.Text = "Anrede: Sehr geehrte Frau / Herr..."
        Me.opAnredeSie.UseVisualStyleBackColor = True
        '
        'opAnredeDu
        '
        Me.opAnredeDu.AutoSize = True
        Me.opAnredeDu.Checked = True
        Me.opAnredeDu.Location = New System.Drawing.Point(17, 121)
        Me.opAnredeDu.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.opAnredeDu.Name = "opAnredeDu"
        Me.opAnredeDu.Size = New System.Drawing.Size(232, 29)
        Me.opAnredeDu.TabIndex = 82
        Me.opAnredeDu.TabStop = True
        Me.opAnredeDu.Text = "Anrede: Liebe / Lieber..."
        Me.opAnredeDu.UseVisualStyleBackColor = True
        '
        'btSend
        '
        Me.btSend.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSend.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSend.Location = New System.Drawing.Point(518, 786)
        Me.btSend.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btSend.Name = "btSend"
        Me.btSend.Size = New System.Drawing.Size(235, 39)
        Me.btSend.TabIndex = 37
        Me.btSend.Text = "Serienmails versenden"
        Me.btSend.UseVisualStyleBackColor = True
        '
        'btEsc
        '
        Me.btEsc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btEsc.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btEsc.Location = New System.Drawing.Point(762, 786)
        Me.btEsc.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btEsc.Name = "btEsc"
        Me.btEsc.Size = New System.Drawing.Size(156, 39)
        Me.btEsc.TabIndex = 38
        Me.btEsc.Text = "Schliessen"
        Me.btEsc.UseVisualStyleBackColor = True
        '
        'btTestMail
        '
        Me.btTestMail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btTestMail.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btTestMail.Location = New System.Drawing.Point(273, 786)
        Me.btTestMail.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btTestMail.Name = "btTestMail"
        Me.btTestMail.Size = New System.Drawing.Size(235, 39)
        Me.btTestMail.TabIndex = 39
        Me.btTestMail.Text = "Testmail eigene Adresse"
        Me.btTestMail.UseVisualStyleBackColor = True
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'btOpenTextFile
        '
        Me.btOpenTextFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOpenTextFile.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btOpenTextFile.Image = CType(resources.GetObject("btOpenTextFile.Image"), System.Drawing.Image)
        Me.btOpenTextFile.Location = New System.Drawing.Point(19, 786)
        Me.btOpenTextFile.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btOpenTextFile.Name = "btOpenTextFile"
        Me.btOpenTextFile.Size = New System.Drawing.Size(48, 39)
        Me.btOpenTextFile.TabIndex = 40
        Me.ToolTip.SetToolTip(Me.btOpenTextFile, "Öffnen von gespeicherten Nachrichten")
        Me.btOpenTextFile.UseVisualStyleBackColor = True
        '
        'btSaveTextFile
        '
        Me.btSaveTextFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSaveTextFile.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSaveTextFile.Image = CType(resources.GetObject("btSaveTextFile.Image"), System.Drawing.Image)
        Me.btSaveTextFile.Location = New System.Drawing.Point(76, 786)
        Me.btSaveTextFile.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btSaveTextFile.Name = "btSaveTextFile"
        Me.btSaveTextFile.Size = New System.Drawing.Size(48, 39)
        Me.btSaveTextFile.TabIndex = 41
        Me.ToolTip.SetToolTip(Me.btSaveTextFile, "Nachricht in Textdatei speichern")
        Me.btSaveTextFile.UseVisualStyleBackColor = True
        '
        'btNewMail
        '
        Me.btNewMail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btNewMail.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btNewMail.Image = CType(resources.GetObject("btNewMail.Image"), System.Drawing.Image)
        Me.btNewMail.Location = New System.Drawing.Point(134, 786)
        Me.btNewMail.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btNewMail.Name = "btNewMail"
        Me.btNewMail.Size = New System.Drawing.Size(48, 39)
        Me.btNewMail.TabIndex = 42
        Me.ToolTip.SetToolTip(Me.btNewMail, "Neues Serienmail schreiben, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "alle bestehenden Texte löschen")
        Me.btNewMail.UseVisualStyleBackColor = True
        '
        'foSerienMail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(935, 849)
        Me.Controls.Add(Me.btNewMail)
        Me.Controls.Add(Me.btSaveTextFile)
        Me.Controls.Add(Me.btOpenTextFile)
        Me.Controls.Add(Me.btTestMail)
        Me.Controls.Add(Me.btEsc)
        Me.Controls.Add(Me.btSend)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "foSerienMail"
        Me.Text = "SerienMail versenden"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents teNachricht As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents opAnredeSie As System.Windows.Forms.RadioButton
    Friend WithEvents opAnredeDu As System.Windows.Forms.RadioButton
    Friend WithEvents laRes As System.Windows.Forms.Label
    Friend WithEvents teBetreff As System.Windows.Forms.TextBox
    Friend WithEvents teDateien As System.Windows.Forms.TextBox
    Friend WithEvents btSend As System.Windows.Forms.Button
    Friend WithEvents btEsc As System.Windows.Forms.Button
    Friend WithEvents opAnrede2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents coMailKonto As System.Windows.Forms.ComboBox
    Friend WithEvents btTestMail As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btDateien As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents btOpenTextFile As System.Windows.Forms.Button
    Friend WithEvents btSaveTextFile As System.Windows.Forms.Button
    Friend WithEvents btNewMail As System.Windows.Forms.Button
    Friend WithEvents chSignatur As System.Windows.Forms.CheckBox
    Friend WithEvents chMailAdr1 As System.Windows.Forms.CheckBox
    Friend WithEvents btLink As System.Windows.Forms.Button
    Friend WithEvents btFontUnderline As System.Windows.Forms.Button
    Friend WithEvents btFontItalic As System.Windows.Forms.Button
    Friend WithEvents btFontBold As System.Windows.Forms.Button
    Friend WithEvents btMailTo As System.Windows.Forms.Button
End Class
