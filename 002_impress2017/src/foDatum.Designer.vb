<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class foDatum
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
        Me.calDatum = New System.Windows.Forms.MonthCalendar()
        Me.btOK = New System.Windows.Forms.Button()
        Me.btEsc = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'calDatum
        '
        Me.calDatum.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.calDatum.Location = New System.Drawing.Point(9, 9)
        Me.calDatum.MaxSelectionCount = 1
        Me.calDatum.Name = "calDatum"
        Me.calDatum.TabIndex = 0
        '
        'btOK
        '
        Me.btOK.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btOK.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btOK.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btOK.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOK.Location = New System.Drawing.Point(9, 183)
        Me.btOK.Margin = New System.Windows.Forms.Padding(0)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(110, 30)
        Me.btOK.TabIndex = 1
        Me.btOK.Text = "OK"
        Me.btOK.UseVisualStyleBackColor = False
        '
        'btEsc
        '
        Me.btEsc.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btEsc.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btEsc.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btEsc.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btEsc.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btEsc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btEsc.Location = New System.Drawing.Point(127, 183)
        Me.btEsc.Margin = New System.Windows.Forms.Padding(0)
        Me.btEsc.Name = "btEsc"
        Me.btEsc.Size = New System.Drawing.Size(110, 30)
        Me.btEsc.TabIndex = 2
        Me.btEsc.Text = "Abbrechen"
        Me.btEsc.UseVisualStyleBackColor = False
        '
        'foDatum
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.btEsc
        Me.ClientSize = New System.Drawing.Size(246, 222)
        Me.Controls.Add(Me.calDatum)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.btEsc)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "foDatum"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Datum wählen"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents calDatum As System.Windows.Forms.MonthCalendar
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents btEsc As System.Windows.Forms.Button
End Class
