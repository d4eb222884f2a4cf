' Declares the designer-side part of a two-tab import/export form: its tabs, buttons, lists and
' option boxes, plus data-access state shared across the form's code. That state is an ADODB
' connection with two recordsets and a DAO database with three recordsets. The constructor runs
' InitializeComponent before any control field is used, and Dispose releases the component
' container when the form is disposed.
Imports Microsoft.Office.Interop
Imports ADODB
Imports Microsoft.Office.Interop.Access


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class foImportExport
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base Form cleanup always runs, even if disposing the
        ' container throws.
        Try
            ' When disposing is False, the call comes from the finalizer, where other managed
            ' objects must not be touched. components stays Nothing if no container-owned
            ' components were added.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bind to these controls through Handles clauses, and Friend lets
    ''' other code in the same assembly reach them.
    ''' </summary>
    Friend WithEvents tabImportExport As System.Windows.Forms.TabControl
    Friend WithEvents tabImpExcel As System.Windows.Forms.TabPage
    Friend WithEvents tabExKontakte As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btImpExcelDatei As System.Windows.Forms.Button
    Friend WithEvents coImpImpress As System.Windows.Forms.ComboBox
    Friend WithEvents coImpExcel As System.Windows.Forms.ComboBox
    Friend WithEvents btPersGr As System.Windows.Forms.Button
    Friend WithEvents teImpImpress As System.Windows.Forms.TextBox
    Friend WithEvents laImportDatei As System.Windows.Forms.Label
    Friend WithEvents btImpStarten As System.Windows.Forms.Button

    Friend WithEvents coImpExFeldInhalt As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTipImpEx As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents teKategorie As System.Windows.Forms.TextBox
    Friend WithEvents liCheckBoxKategorien As System.Windows.Forms.CheckedListBox
    Friend WithEvents btSaveKategorie As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btExOutlKontakte As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents laExOutlBeispiel As System.Windows.Forms.Label
    Friend WithEvents teExOutlGebDateVor As System.Windows.Forms.TextBox
    Friend WithEvents chExOutlGebDate05 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chExOutlGebDate10 As System.Windows.Forms.CheckBox
    Friend WithEvents chExOutlJedesJahr As System.Windows.Forms.CheckBox
    Friend WithEvents btExOutlGebDate As System.Windows.Forms.Button
    Friend WithEvents btEnd As System.Windows.Forms.Button
    Friend WithEvents opExOutlKalender As System.Windows.Forms.RadioButton
    Friend WithEvents opExOutlAufgaben As System.Windows.Forms.RadioButton
    Friend WithEvents liImportGruppen As System.Windows.Forms.ListView
    Friend WithEvents ConLiImportGruppe As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents conLiImpGrDel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btHilfeImport As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chAdvAdrPas As System.Windows.Forms.CheckBox
    Friend WithEvents chAdcAdrAkt As System.Windows.Forms.CheckBox
    Friend WithEvents chGrNeu As System.Windows.Forms.CheckBox
    Friend WithEvents chAutoImportGruppe As System.Windows.Forms.CheckBox

    Private vExImpFile As String
    'Excel Import Filename 
    'Zusammenhang zu coImpExcel, laImportDatei, 16.11.2013

    Dim rsEx As New ADODB.Recordset
    ''' <summary>
    ''' Both ADODB recordsets are created with each form instance but are not opened here, so every
    ''' form keeps its own pair.
    ''' </summary>
    Dim rsEx2 As New ADODB.Recordset

    ''' <summary>
    ''' The DAO database and its recordsets start as Nothing and must be assigned before use.
    ''' </summary>
    Dim dbDaoImp As Access.Dao.Database
    Dim rsImp As Access.Dao.Recordset
    'new
    Dim rsImpGdeAdr As Access.Dao.Recordset
    Dim rsAdc As Access.Dao.Recordset
    ''' <summary>
    ''' Starts False for every new form instance.
    ''' </summary>
    Dim exKontaktOutlOrdnerKateg As Boolean = False

    Dim AktUser As String

    ''' <summary>
    ''' Created with the form but not opened here.
    ''' </summary>
    Dim connExFile As New ADODB.Connection
    ''' <summary>
    ''' These are local copies of ADODB enum values: 3 is a static cursor, 3 is optimistic locking,
    ''' and &amp;H1 marks the command source as SQL text.
    ''' </summary>
    Const adOpenStatic = 3
    Const adLockOptimistic = 3
    Const adCmdText = &H1

    ''' <summary>
    ''' InitializeComponent runs first so the controls exist before any later code touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
