<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class foErsetzen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(foErsetzen))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.coFelder = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.teSeek = New System.Windows.Forms.TextBox()
        Me.teReplace = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btEnd = New System.Windows.Forms.Button()
        Me.btErsetzen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(22, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(197, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Was soll ersetzt werden?"
        '
        'coFelder
        '
        Me.coFelder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.coFelder.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.coFelder.FormattingEnabled = True
        Me.coFelder.Location = New System.Drawing.Point(26, 55)
        Me.coFelder.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.coFelder.Name = "coFelder"
        Me.coFelder.Size = New System.Drawing.Size(385, 28)
        Me.coFelder.Sorted = True
        Me.coFelder.TabIndex = 1
        Me.coFelder.Text = "Datenfeld auswählen"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(22, 106)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 23)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Suchen nach:"
        '
        'teSeek
        '
        Me.teSeek.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teSeek.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teSeek.Location = New System.Drawing.Point(27, 149)
        Me.teSeek.Margin = New System.Windows.Forms.Padding(4)
        Me.teSeek.Multiline = True
        Me.teSeek.Name = "teSeek"
        Me.teSeek.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teSeek.Size = New System.Drawing.Size(384, 30)
        Me.teSeek.TabIndex = 33
        Me.teSeek.Text = "Suchbegriff eingeben"
        '
        'teReplace
        '
        Me.teReplace.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teReplace.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teReplace.Location = New System.Drawing.Point(27, 246)
        Me.teReplace.Margin = New System.Windows.Forms.Padding(4)
        Me.teReplace.Multiline = True
        Me.teReplace.Name = "teReplace"
        Me.teReplace.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teReplace.Size = New System.Drawing.Size(384, 30)
        Me.teReplace.TabIndex = 35
        Me.teReplace.Text = "Ersatzbegriff eingeben"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(22, 203)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(108, 23)
        Me.Label3.TabIndex = 34
        Me.Label3.Text = "Ersetzen mit:"
        '
        'btEnd
        '
        Me.btEnd.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btEnd.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btEnd.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btEnd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btEnd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btEnd.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btEnd.Location = New System.Drawing.Point(26, 296)
        Me.btEnd.Margin = New System.Windows.Forms.Padding(0)
        Me.btEnd.Name = "btEnd"
        Me.btEnd.Size = New System.Drawing.Size(163, 32)
        Me.btEnd.TabIndex = 36
        Me.btEnd.Text = "Beenden"
        Me.btEnd.UseVisualStyleBackColor = False
        '
        'btErsetzen
        '
        Me.btErsetzen.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btErsetzen.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btErsetzen.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btErsetzen.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btErsetzen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btErsetzen.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btErsetzen.Location = New System.Drawing.Point(197, 296)
        Me.btErsetzen.Margin = New System.Windows.Forms.Padding(0)
        Me.btErsetzen.Name = "btErsetzen"
        Me.btErsetzen.Size = New System.Drawing.Size(213, 32)
        Me.btErsetzen.TabIndex = 37
        Me.btErsetzen.Text = "Alle &ersetzen..."
        Me.btErsetzen.UseVisualStyleBackColor = False
        '
        'foErsetzen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(427, 344)
        Me.Controls.Add(Me.btErsetzen)
        Me.Controls.Add(Me.btEnd)
        Me.Controls.Add(Me.teReplace)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.teSeek)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.coFelder)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "foErsetzen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Suchen und Ersetzen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents coFelder As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents teSeek As System.Windows.Forms.TextBox
    Friend WithEvents teReplace As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btEnd As System.Windows.Forms.Button
    Friend WithEvents btErsetzen As System.Windows.Forms.Button
End Class
