Partial Class foStart
    Inherits System.Windows.Forms.Form

    Friend WithEvents teBerufStrasse As TextBox
    Friend WithEvents laBerufStrasse As Label
    Friend WithEvents teKircheFirma As TextBox
    Friend WithEvents laKircheFirma As Label
    Friend WithEvents Label60 As Label
    Friend WithEvents Label61 As Label
    Friend WithEvents teWeiterbildung4 As TextBox
    Friend WithEvents teWeiterbildung2 As TextBox
    Friend WithEvents teWeiterbildung1 As TextBox
    Friend WithEvents teBerufTelefon As TextBox
    Friend WithEvents teTätigkeit As TextBox
    Friend WithEvents teWeiterbildung3 As TextBox
    Friend WithEvents teAusbildung2 As TextBox
    Friend WithEvents Label62 As Label
    Friend WithEvents Label63 As Label
    Friend WithEvents Label64 As Label
    Friend WithEvents Label65 As Label
    Friend WithEvents Label66 As Label
    Friend WithEvents Label52 As Label
    Friend WithEvents mnExImport As ToolStripMenuItem
    Friend WithEvents btPersDel As Button
    Friend WithEvents ConPersgrPers As ContextMenuStrip
    Friend WithEvents conPersColKill As ToolStripMenuItem
    Friend WithEvents conPersColConfig As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator25 As ToolStripSeparator
    Friend WithEvents conPersRowDel As ToolStripMenuItem
    Friend WithEvents mnExOption As ToolStripMenuItem
    Friend WithEvents mnExOptAktAdr As ToolStripMenuItem
    Friend WithEvents mnExOptPassAdr As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator26 As ToolStripSeparator
    Friend WithEvents mnExOptAnzNVO As ToolStripMenuItem
    Friend WithEvents mnExOptAnzVNO As ToolStripMenuItem
    Friend WithEvents btPersNeu As ToolStripButton
    Friend WithEvents ToolStripSeparator27 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator28 As ToolStripSeparator
    Friend WithEvents btResMail As Button
    Friend WithEvents Label20 As Label
    Friend WithEvents teResMail As TextBox
    Friend WithEvents teName As TextBox
    Friend WithEvents ToolStripStatusLabel5 As ToolStripStatusLabel
    Friend WithEvents statPersonStatus As ToolStripStatusLabel

    Friend WithEvents ConResliStw As ContextMenuStrip
    Friend WithEvents conResliStwNachverfolgen As ToolStripMenuItem
    Friend WithEvents conResliStwUmbenennen As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As ToolStripSeparator
    Friend WithEvents conResliStwDelRes As ToolStripMenuItem
    Friend WithEvents conResliStwDelAll As ToolStripMenuItem
    Friend WithEvents chResGruppe As CheckBox
    Friend WithEvents btPersMail As Button
End Class
