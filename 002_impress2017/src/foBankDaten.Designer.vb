<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class foBankDaten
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.laSpenden = New System.Windows.Forms.Label()
        Me.btEnd = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.laSpenden)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(456, 82)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Spenden für das impress-Projekt"
        '
        'laSpenden
        '
        Me.laSpenden.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laSpenden.Location = New System.Drawing.Point(10, 26)
        Me.laSpenden.Name = "laSpenden"
        Me.laSpenden.Size = New System.Drawing.Size(436, 46)
        Me.laSpenden.TabIndex = 0
        Me.laSpenden.Text = "impress 2021 ist in der neuen Version eine kostenlose Applikation. Der Autor freu" &
    "t sich über Spenden. Herzlichen Dank."
        '
        'btEnd
        '
        Me.btEnd.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btEnd.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btEnd.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btEnd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btEnd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btEnd.Location = New System.Drawing.Point(357, 106)
        Me.btEnd.Margin = New System.Windows.Forms.Padding(0)
        Me.btEnd.Name = "btEnd"
        Me.btEnd.Size = New System.Drawing.Size(111, 31)
        Me.btEnd.TabIndex = 1
        Me.btEnd.Text = "&Schliessen"
        Me.btEnd.UseVisualStyleBackColor = False
        '
        'foBankDaten
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(480, 149)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btEnd)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "foBankDaten"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bankverbindung"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents laSpenden As System.Windows.Forms.Label
    Friend WithEvents btEnd As System.Windows.Forms.Button
End Class
