<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class foSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(foSearch))
        Me.grBoxSearch = New System.Windows.Forms.GroupBox()
        Me.btEsc = New System.Windows.Forms.Button()
        Me.liSearchDateien = New System.Windows.Forms.ListView()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btQuit = New System.Windows.Forms.Button()
        Me.grBoxSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'grBoxSearch
        '
        Me.grBoxSearch.Controls.Add(Me.btQuit)
        Me.grBoxSearch.Controls.Add(Me.btEsc)
        Me.grBoxSearch.Controls.Add(Me.liSearchDateien)
        Me.grBoxSearch.Controls.Add(Me.Label14)
        Me.grBoxSearch.Location = New System.Drawing.Point(14, 15)
        Me.grBoxSearch.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.grBoxSearch.Name = "grBoxSearch"
        Me.grBoxSearch.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.grBoxSearch.Size = New System.Drawing.Size(1354, 381)
        Me.grBoxSearch.TabIndex = 37
        Me.grBoxSearch.TabStop = False
        Me.grBoxSearch.Text = "Nicht gefundene Datei:"
        '
        'btEsc
        '
        Me.btEsc.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btEsc.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btEsc.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btEsc.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btEsc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btEsc.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btEsc.Location = New System.Drawing.Point(1119, 11)
        Me.btEsc.Margin = New System.Windows.Forms.Padding(0)
        Me.btEsc.Name = "btEsc"
        Me.btEsc.Size = New System.Drawing.Size(228, 39)
        Me.btEsc.TabIndex = 74
        Me.btEsc.Text = "Auswahl abbrechen (ESC)"
        Me.btEsc.UseVisualStyleBackColor = False
        '
        'liSearchDateien
        '
        Me.liSearchDateien.BackColor = System.Drawing.Color.Ivory
        Me.liSearchDateien.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.liSearchDateien.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.liSearchDateien.ForeColor = System.Drawing.Color.MediumBlue
        Me.liSearchDateien.HideSelection = False
        Me.liSearchDateien.Location = New System.Drawing.Point(11, 59)
        Me.liSearchDateien.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.liSearchDateien.Name = "liSearchDateien"
        Me.liSearchDateien.Size = New System.Drawing.Size(1336, 311)
        Me.liSearchDateien.TabIndex = 73
        Me.liSearchDateien.UseCompatibleStateImageBehavior = False
        Me.liSearchDateien.View = System.Windows.Forms.View.List
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(7, 29)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(624, 20)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Bitte wählen Sie mit Doppelklick aus der Liste die richtige Datei / den richtigen " & _
    "Pfad aus:"
        '
        'btQuit
        '
        Me.btQuit.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btQuit.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btQuit.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btQuit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btQuit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btQuit.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btQuit.Location = New System.Drawing.Point(933, 10)
        Me.btQuit.Margin = New System.Windows.Forms.Padding(0)
        Me.btQuit.Name = "btQuit"
        Me.btQuit.Size = New System.Drawing.Size(177, 39)
        Me.btQuit.TabIndex = 75
        Me.btQuit.Text = "Prozess abbrechen"
        Me.btQuit.UseVisualStyleBackColor = False
        '
        'foSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1369, 396)
        Me.Controls.Add(Me.grBoxSearch)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "foSearch"
        Me.Text = "Verlorene Dateien neu zuordnen"
        Me.grBoxSearch.ResumeLayout(False)
        Me.grBoxSearch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grBoxSearch As System.Windows.Forms.GroupBox
    Friend WithEvents liSearchDateien As System.Windows.Forms.ListView
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btEsc As System.Windows.Forms.Button
    Friend WithEvents btQuit As Button
End Class
