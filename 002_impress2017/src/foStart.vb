' Declares the form's controls and a little form-wide state: text boxes, a masked text box, a list
' box, buttons, a panel, menu items, separators and four context menus. Each control is a Friend
' WithEvents field, so any method of the class can bind to its events with a Handles clause, and
' assigning a new control to the field moves those bindings to the new instance. Friend access
' also lets other code in the same assembly reach the controls directly. Besides the controls, the
' class keeps three private header strings, the cell arguments of a grid mouse event, and a public
' reference to a Word application object.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class foStart
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Plain TextBox fields hold only text, so any page number read from these two boxes has to be
    ''' parsed and checked by the code that reads it.
    ''' </summary>
    Friend WithEvents teBuchBibSeite As System.Windows.Forms.TextBox
    Friend WithEvents teBuchStwSeite As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A ListBox keeps its own item list and selection, and its SelectedIndex is -1 when nothing is
    ''' selected.
    ''' </summary>
    Friend WithEvents liVollTextFilter As System.Windows.Forms.ListBox
    Friend WithEvents btErinnernOutlook As System.Windows.Forms.Button
    ''' <summary>
    ''' A Panel groups its child controls, so hiding or disabling the panel affects every control
    ''' placed inside it.
    ''' </summary>
    Friend WithEvents panelRes2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' A ToolStripSeparator only draws a dividing line between menu entries and has no click action
    ''' of its own.
    ''' </summary>
    Friend WithEvents Seperator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnExExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnExExcelTabelleKomplett As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnNeuBild As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A MaskedTextBox can hold a partly filled mask, so its MaskCompleted property should be
    ''' checked before the Text is parsed.
    ''' </summary>
    Friend WithEvents teBuchGeliehen As System.Windows.Forms.MaskedTextBox
    Friend WithEvents teBuchWertung As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents mnExExcelBuchVerändert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnExExcelBuchNeu As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ContextMenuStrip opens on a right click over any control whose ContextMenuStrip property
    ''' points to it; conResFile, conMenuResLink, conResPic and conBuchgrBuch are the four menus
    ''' declared here.
    ''' </summary>
    Friend WithEvents conResFile As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents conResFileStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents conResFileLoadClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents conResFileLoadHd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents conResFileDelDb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents conResFileDelDbHd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents conMenuResLink As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents conResLinkStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents conResLinkInsert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents conResLinkClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents conResLinkDel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents conResColKill As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents conResRowDel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents conResPic As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents conResPicClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents conResPicLoadHd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents conResPicDelDb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents conResPicDelDbHd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents conResColConfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents conBuchgrBuch As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents conBuchColKill As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents conBuchColConfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents conBuchRowDel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btResDatum As System.Windows.Forms.Button
    Friend WithEvents btBuchGeliehen As System.Windows.Forms.Button
    Friend WithEvents conResPicOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents conResFileOutlook As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents conResCol_eBook_Bibliothek As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' These three fields write Windows.Forms without the System prefix, which names the same types
    ''' as long as the System namespace is imported.
    ''' </summary>
    Friend WithEvents Label5 As Windows.Forms.Label
    Friend WithEvents teBuchWebLink As Windows.Forms.TextBox
    Friend WithEvents mnExWordA4EtikettenAdressen6xHerma4653 As Windows.Forms.ToolStripMenuItem

    'System
    ': Benötigt, für die Übergabe an UpDate Script
    'Spaltenheader der Datagrids
    Dim vgrResHeader As String                               'Zur Übergabe der Spaltenbreite bei Spaltenbreitenanpassung
    ''' <summary>
    ''' A class-level Dim is Private, so only this class can read or set this field, and it stays
    ''' Nothing until something assigns it.
    ''' </summary>
    Dim vgrBuchHeader As String                              'Zur Übergabe der Spaltenbreite bei Spaltenbreitenanpassung
    ''' <summary>
    ''' Like the two header fields above, this one is Private and starts as Nothing.
    ''' </summary>
    Dim vgrPersHeader As String


    'GridMouse Click
    Dim mouseLocation As DataGridViewCellEventArgs 'Variable für Gridview double click


    'Word Update
    Public vWord As Microsoft.Office.Interop.Word.Application

End Class
