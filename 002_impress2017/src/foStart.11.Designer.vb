Partial Class foStart
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnExAnzFontPlus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnExAnzFontMinus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelPers2 As System.Windows.Forms.Panel
    Friend WithEvents SplitPers As System.Windows.Forms.SplitContainer
    Friend WithEvents tePersNotizen As System.Windows.Forms.TextBox
    Friend WithEvents statStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel6 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnExWordBriefC5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelResGr As System.Windows.Forms.Panel
    Friend WithEvents grRes As System.Windows.Forms.DataGridView
    Friend WithEvents PanelPersGr As System.Windows.Forms.Panel
    Friend WithEvents grPers As System.Windows.Forms.DataGridView
    Friend WithEvents picPersBox As System.Windows.Forms.PictureBox
    Friend WithEvents PanelBuchGr As System.Windows.Forms.Panel
    Friend WithEvents grBuch As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripStatusLabel7 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents statGrNr As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents chResVersionen As System.Windows.Forms.CheckBox
    Friend WithEvents mnBeaKopie As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents conPersNeuGruppe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents conPersMailAlle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents conPersMail_to As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents conPersMail_bcc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btComboRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btBuchDateiNeu As System.Windows.Forms.Button
    Friend WithEvents liBuchDateiPfad As System.Windows.Forms.ListView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ConBuchFile As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConBuchFileStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConBuchFileOutlook As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConBuchFileLoadClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConBuchFileFromClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConBuchFileToClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator33 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConBuchFileLoadHd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConBuchFilePath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator34 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConBuchFileDelDb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConBuchFileDelDbHd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BuchWebBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents BtBuchPdfTxt As System.Windows.Forms.Button
End Class
