<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class foFeedback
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(foFeedback))
        Me.grBoxBearb = New System.Windows.Forms.GroupBox()
        Me.chNewsLetter = New System.Windows.Forms.CheckBox()
        Me.teFeedback = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.teMail = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.teVorname = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.teName = New System.Windows.Forms.TextBox()
        Me.btAbsenden = New System.Windows.Forms.Button()
        Me.grBoxBearb.SuspendLayout()
        Me.SuspendLayout()
        '
        'grBoxBearb
        '
        Me.grBoxBearb.Controls.Add(Me.chNewsLetter)
        Me.grBoxBearb.Controls.Add(Me.teFeedback)
        Me.grBoxBearb.Controls.Add(Me.Label5)
        Me.grBoxBearb.Controls.Add(Me.teMail)
        Me.grBoxBearb.Controls.Add(Me.Label4)
        Me.grBoxBearb.Controls.Add(Me.teVorname)
        Me.grBoxBearb.Controls.Add(Me.Label2)
        Me.grBoxBearb.Controls.Add(Me.teName)
        Me.grBoxBearb.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grBoxBearb.Location = New System.Drawing.Point(12, 13)
        Me.grBoxBearb.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.grBoxBearb.Name = "grBoxBearb"
        Me.grBoxBearb.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.grBoxBearb.Size = New System.Drawing.Size(687, 405)
        Me.grBoxBearb.TabIndex = 13
        Me.grBoxBearb.TabStop = False
        Me.grBoxBearb.Text = "Feedback"
        '
        'chNewsLetter
        '
        Me.chNewsLetter.AutoSize = True
        Me.chNewsLetter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chNewsLetter.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chNewsLetter.Location = New System.Drawing.Point(11, 364)
        Me.chNewsLetter.Margin = New System.Windows.Forms.Padding(4)
        Me.chNewsLetter.Name = "chNewsLetter"
        Me.chNewsLetter.Size = New System.Drawing.Size(590, 24)
        Me.chNewsLetter.TabIndex = 37
        Me.chNewsLetter.Text = "Bitte senden Sie mir den sporadischen NewsLetter zu (bei Neuerungen, Updates usw." & _
    ")"
        Me.chNewsLetter.UseVisualStyleBackColor = True
        '
        'teFeedback
        '
        Me.teFeedback.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teFeedback.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teFeedback.Location = New System.Drawing.Point(11, 162)
        Me.teFeedback.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.teFeedback.Multiline = True
        Me.teFeedback.Name = "teFeedback"
        Me.teFeedback.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teFeedback.Size = New System.Drawing.Size(645, 193)
        Me.teFeedback.TabIndex = 35
        Me.teFeedback.Text = "Feedback schreiben"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(7, 90)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 20)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "Mailadresse"
        '
        'teMail
        '
        Me.teMail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teMail.Enabled = False
        Me.teMail.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teMail.Location = New System.Drawing.Point(9, 121)
        Me.teMail.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.teMail.Name = "teMail"
        Me.teMail.Size = New System.Drawing.Size(647, 20)
        Me.teMail.TabIndex = 3
        Me.teMail.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(399, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 20)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Vorname"
        '
        'teVorname
        '
        Me.teVorname.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teVorname.Enabled = False
        Me.teVorname.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teVorname.Location = New System.Drawing.Point(403, 55)
        Me.teVorname.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.teVorname.Name = "teVorname"
        Me.teVorname.Size = New System.Drawing.Size(253, 20)
        Me.teVorname.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 20)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Name"
        '
        'teName
        '
        Me.teName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.teName.Enabled = False
        Me.teName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teName.Location = New System.Drawing.Point(9, 55)
        Me.teName.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.teName.Name = "teName"
        Me.teName.Size = New System.Drawing.Size(361, 20)
        Me.teName.TabIndex = 0
        '
        'btAbsenden
        '
        Me.btAbsenden.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btAbsenden.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btAbsenden.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btAbsenden.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btAbsenden.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btAbsenden.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAbsenden.Location = New System.Drawing.Point(536, 435)
        Me.btAbsenden.Margin = New System.Windows.Forms.Padding(0)
        Me.btAbsenden.Name = "btAbsenden"
        Me.btAbsenden.Size = New System.Drawing.Size(163, 31)
        Me.btAbsenden.TabIndex = 36
        Me.btAbsenden.Text = "Absenden"
        Me.btAbsenden.UseVisualStyleBackColor = False
        '
        'foFeedback
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(714, 475)
        Me.Controls.Add(Me.grBoxBearb)
        Me.Controls.Add(Me.btAbsenden)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "foFeedback"
        Me.Text = "Feedback und NewsLetter"
        Me.grBoxBearb.ResumeLayout(False)
        Me.grBoxBearb.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grBoxBearb As GroupBox
    Friend WithEvents Label5 As Label
    Friend WithEvents teMail As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents teVorname As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents teName As TextBox
    Friend WithEvents btAbsenden As Button
    Friend WithEvents teFeedback As TextBox
    Friend WithEvents chNewsLetter As CheckBox
End Class
