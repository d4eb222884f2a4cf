<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FoSpalteKonf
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FoSpalteKonf))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BtColDown = New System.Windows.Forms.Button()
        Me.BtColUp = New System.Windows.Forms.Button()
        Me.BtColDisable = New System.Windows.Forms.Button()
        Me.BtColEnable = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LiColVisible = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LiColUnVisible = New System.Windows.Forms.ListBox()
        Me.BtStandard = New System.Windows.Forms.Button()
        Me.BtAbbrechen = New System.Windows.Forms.Button()
        Me.BtSpeichern = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.BtColDown)
        Me.Panel1.Controls.Add(Me.BtColUp)
        Me.Panel1.Controls.Add(Me.BtColDisable)
        Me.Panel1.Controls.Add(Me.BtColEnable)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.LiColVisible)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.LiColUnVisible)
        Me.Panel1.Controls.Add(Me.BtStandard)
        Me.Panel1.Controls.Add(Me.BtAbbrechen)
        Me.Panel1.Controls.Add(Me.BtSpeichern)
        Me.Panel1.Location = New System.Drawing.Point(13, 14)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(658, 572)
        Me.Panel1.TabIndex = 8
        '
        'BtColDown
        '
        Me.BtColDown.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtColDown.Enabled = False
        Me.BtColDown.Image = My.Resources.Resources.angle_down
        Me.BtColDown.Location = New System.Drawing.Point(579, 185)
        Me.BtColDown.Name = "BtColDown"
        Me.BtColDown.Size = New System.Drawing.Size(59, 42)
        Me.BtColDown.TabIndex = 39
        Me.ToolTip1.SetToolTip(Me.BtColDown, "Verschiebt die Reihenfolge der Spalte in der Tabellenanzeige nach rechts")
        Me.BtColDown.UseVisualStyleBackColor = False
        '
        'BtColUp
        '
        Me.BtColUp.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtColUp.Enabled = False
        Me.BtColUp.Image = My.Resources.Resources.angle_up
        Me.BtColUp.Location = New System.Drawing.Point(579, 137)
        Me.BtColUp.Name = "BtColUp"
        Me.BtColUp.Size = New System.Drawing.Size(59, 42)
        Me.BtColUp.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.BtColUp, "Verschiebt die Reihenfolge der Spalte in der Tabellenanzeige nach links")
        Me.BtColUp.UseVisualStyleBackColor = False
        '
        'BtColDisable
        '
        Me.BtColDisable.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtColDisable.Enabled = False
        Me.BtColDisable.Image = My.Resources.Resources.angle_left
        Me.BtColDisable.Location = New System.Drawing.Point(269, 185)
        Me.BtColDisable.Name = "BtColDisable"
        Me.BtColDisable.Size = New System.Drawing.Size(59, 42)
        Me.BtColDisable.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.BtColDisable, "Löscht die markierte Spalte aus der Tabellenansicht" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(ist auch" &
        " direkt in der Tabelle mit Rechtsklick möglich)")
        Me.BtColDisable.UseVisualStyleBackColor = False
        '
        'BtColEnable
        '
        Me.BtColEnable.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtColEnable.Enabled = False
        Me.BtColEnable.Image = My.Resources.Resources.angle_right
        Me.BtColEnable.Location = New System.Drawing.Point(269, 137)
        Me.BtColEnable.Name = "BtColEnable"
        Me.BtColEnable.Size = New System.Drawing.Size(59, 42)
        Me.BtColEnable.TabIndex = 36
        Me.ToolTip1.SetToolTip(Me.BtColEnable, "Integriert eine bisher nicht angezeigte Spalte")
        Me.BtColEnable.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(329, 24)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(244, 37)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "Angezeigte Spalten"
        '
        'LiColVisible
        '
        Me.LiColVisible.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LiColVisible.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LiColVisible.FormattingEnabled = True
        Me.LiColVisible.ItemHeight = 25
        Me.LiColVisible.Location = New System.Drawing.Point(334, 60)
        Me.LiColVisible.Name = "LiColVisible"
        Me.LiColVisible.Size = New System.Drawing.Size(239, 425)
        Me.LiColVisible.TabIndex = 34
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(19, 24)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(244, 37)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Nicht angezeigte Spalten"
        '
        'LiColUnVisible
        '
        Me.LiColUnVisible.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LiColUnVisible.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LiColUnVisible.FormattingEnabled = True
        Me.LiColUnVisible.ItemHeight = 25
        Me.LiColUnVisible.Location = New System.Drawing.Point(24, 60)
        Me.LiColUnVisible.Name = "LiColUnVisible"
        Me.LiColUnVisible.Size = New System.Drawing.Size(239, 425)
        Me.LiColUnVisible.TabIndex = 32
        '
        'BtStandard
        '
        Me.BtStandard.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtStandard.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.BtStandard.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BtStandard.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.BtStandard.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtStandard.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtStandard.Location = New System.Drawing.Point(24, 507)
        Me.BtStandard.Margin = New System.Windows.Forms.Padding(0)
        Me.BtStandard.Name = "BtStandard"
        Me.BtStandard.Size = New System.Drawing.Size(149, 39)
        Me.BtStandard.TabIndex = 31
        Me.BtStandard.Text = "Standard"
        Me.ToolTip1.SetToolTip(Me.BtStandard, "Stellt einen Standard an Spalten wieder her")
        Me.BtStandard.UseVisualStyleBackColor = False
        '
        'BtAbbrechen
        '
        Me.BtAbbrechen.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtAbbrechen.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.BtAbbrechen.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BtAbbrechen.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.BtAbbrechen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtAbbrechen.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtAbbrechen.Location = New System.Drawing.Point(472, 507)
        Me.BtAbbrechen.Margin = New System.Windows.Forms.Padding(0)
        Me.BtAbbrechen.Name = "BtAbbrechen"
        Me.BtAbbrechen.Size = New System.Drawing.Size(166, 39)
        Me.BtAbbrechen.TabIndex = 29
        Me.BtAbbrechen.Text = "Beenden"
        Me.ToolTip1.SetToolTip(Me.BtAbbrechen, "Schliesst dieses Fenster")
        Me.BtAbbrechen.UseVisualStyleBackColor = False
        '
        'BtSpeichern
        '
        Me.BtSpeichern.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtSpeichern.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.BtSpeichern.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BtSpeichern.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.BtSpeichern.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtSpeichern.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtSpeichern.Location = New System.Drawing.Point(186, 507)
        Me.BtSpeichern.Margin = New System.Windows.Forms.Padding(0)
        Me.BtSpeichern.Name = "BtSpeichern"
        Me.BtSpeichern.Size = New System.Drawing.Size(275, 39)
        Me.BtSpeichern.TabIndex = 28
        Me.BtSpeichern.Text = "Anwenden und Speichern"
        Me.ToolTip1.SetToolTip(Me.BtSpeichern, "Die Auswahl der Spalten werden" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "auf die Tabelle übertragen")
        Me.BtSpeichern.UseVisualStyleBackColor = False
        '
        'FoSpalteKonf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(681, 592)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FoSpalteKonf"
        Me.Text = "Tabellen-Spalten konfigurieren"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents LiColUnVisible As ListBox
    Friend WithEvents BtStandard As Button
    Friend WithEvents BtAbbrechen As Button
    Friend WithEvents BtSpeichern As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents LiColVisible As ListBox
    Friend WithEvents Label1 As Label
    Friend WithEvents BtColEnable As Button
    Friend WithEvents BtColDisable As Button
    Friend WithEvents BtColUp As Button
    Friend WithEvents BtColDown As Button
    Friend WithEvents ToolTip1 As ToolTip
End Class
