<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class foZoom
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(foZoom))
        Me.stripZoom = New System.Windows.Forms.ToolStrip()
        Me.btZoomPlus = New System.Windows.Forms.ToolStripButton()
        Me.btZoomMinus = New System.Windows.Forms.ToolStripButton()
        Me.btSchriftPlus = New System.Windows.Forms.ToolStripButton()
        Me.btSchriftMinus = New System.Windows.Forms.ToolStripButton()
        Me.btCancel = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.teZoom = New System.Windows.Forms.TextBox()
        Me.webZoom = New System.Windows.Forms.WebBrowser()
        Me.picZoom = New System.Windows.Forms.PictureBox()
        Me.stripZoom.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.picZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'stripZoom
        '
        Me.stripZoom.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.stripZoom.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btZoomPlus, Me.btZoomMinus, Me.btSchriftPlus, Me.btSchriftMinus, Me.btCancel})
        Me.stripZoom.Location = New System.Drawing.Point(0, 0)
        Me.stripZoom.Name = "stripZoom"
        Me.stripZoom.Size = New System.Drawing.Size(900, 38)
        Me.stripZoom.TabIndex = 0
        Me.stripZoom.Text = "ToolStrip1"
        '
        'btZoomPlus
        '
        Me.btZoomPlus.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btZoomPlus.Image = CType(resources.GetObject("btZoomPlus.Image"), System.Drawing.Image)
        Me.btZoomPlus.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btZoomPlus.Name = "btZoomPlus"
        Me.btZoomPlus.Size = New System.Drawing.Size(34, 33)
        Me.btZoomPlus.Text = "ToolStripButton1"
        Me.btZoomPlus.ToolTipText = "Vergrössert das Zoomfenster"
        '
        'btZoomMinus
        '
        Me.btZoomMinus.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btZoomMinus.Image = CType(resources.GetObject("btZoomMinus.Image"), System.Drawing.Image)
        Me.btZoomMinus.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btZoomMinus.Name = "btZoomMinus"
        Me.btZoomMinus.Size = New System.Drawing.Size(34, 33)
        Me.btZoomMinus.Text = "ToolStripButton1"
        Me.btZoomMinus.ToolTipText = "Verkleinert das Zoomfenster"
        '
        'btSchriftPlus
        '
        Me.btSchriftPlus.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btSchriftPlus.Enabled = False
        Me.btSchriftPlus.Image = CType(resources.GetObject("btSchriftPlus.Image"), System.Drawing.Image)
        Me.btSchriftPlus.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btSchriftPlus.Name = "btSchriftPlus"
        Me.btSchriftPlus.Size = New System.Drawing.Size(34, 33)
        Me.btSchriftPlus.Text = "+"
        Me.btSchriftPlus.ToolTipText = "Schrift vergrössern [CTRL+)]"
        '
        'btSchriftMinus
        '
        Me.btSchriftMinus.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btSchriftMinus.Enabled = False
        Me.btSchriftMinus.Image = CType(resources.GetObject("btSchriftMinus.Image"), System.Drawing.Image)
        Me.btSchriftMinus.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btSchriftMinus.Name = "btSchriftMinus"
        Me.btSchriftMinus.Size = New System.Drawing.Size(34, 33)
        Me.btSchriftMinus.ToolTipText = "Schrift vergrössern [CTRL+(]"
        '
        'btCancel
        '
        Me.btCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btCancel.Image = CType(resources.GetObject("btCancel.Image"), System.Drawing.Image)
        Me.btCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(34, 33)
        Me.btCancel.Text = "Zoomfenster schliessen"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.teZoom)
        Me.Panel1.Controls.Add(Me.webZoom)
        Me.Panel1.Controls.Add(Me.picZoom)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 38)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(900, 524)
        Me.Panel1.TabIndex = 1
        '
        'teZoom
        '
        Me.teZoom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.teZoom.Font = New System.Drawing.Font("Segoe UI", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teZoom.Location = New System.Drawing.Point(0, 0)
        Me.teZoom.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.teZoom.Multiline = True
        Me.teZoom.Name = "teZoom"
        Me.teZoom.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.teZoom.Size = New System.Drawing.Size(900, 524)
        Me.teZoom.TabIndex = 2
        Me.teZoom.Visible = False
        '
        'webZoom
        '
        Me.webZoom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webZoom.Location = New System.Drawing.Point(0, 0)
        Me.webZoom.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.webZoom.MinimumSize = New System.Drawing.Size(22, 25)
        Me.webZoom.Name = "webZoom"
        Me.webZoom.Size = New System.Drawing.Size(900, 524)
        Me.webZoom.TabIndex = 1
        Me.webZoom.Visible = False
        '
        'picZoom
        '
        Me.picZoom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picZoom.Location = New System.Drawing.Point(0, 0)
        Me.picZoom.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.picZoom.Name = "picZoom"
        Me.picZoom.Size = New System.Drawing.Size(900, 524)
        Me.picZoom.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picZoom.TabIndex = 0
        Me.picZoom.TabStop = False
        Me.picZoom.Visible = False
        '
        'foZoom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 562)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.stripZoom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimizeBox = False
        Me.Name = "foZoom"
        Me.Text = "Zoom"
        Me.stripZoom.ResumeLayout(False)
        Me.stripZoom.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.picZoom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents stripZoom As System.Windows.Forms.ToolStrip
    Friend WithEvents btSchriftPlus As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents picZoom As System.Windows.Forms.PictureBox
    Friend WithEvents webZoom As System.Windows.Forms.WebBrowser
    Friend WithEvents btSchriftMinus As System.Windows.Forms.ToolStripButton
    Friend WithEvents teZoom As System.Windows.Forms.TextBox
    Friend WithEvents btZoomPlus As System.Windows.Forms.ToolStripButton
    Friend WithEvents btZoomMinus As System.Windows.Forms.ToolStripButton
    Friend WithEvents btCancel As System.Windows.Forms.ToolStripButton
End Class
