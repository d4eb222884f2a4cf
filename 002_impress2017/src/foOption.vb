#Region "Imports"
Imports Microsoft.Office.Interop
Imports Microsoft.Office
Imports Microsoft.Office.Interop.Access.Dao
Imports System.Data.OleDb
Imports System.Data.Common
Imports System.Type

#End Region ' Imports


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class foOption
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents coPlz As ComboBox
    Friend WithEvents tePlz As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents coLand As ComboBox
    Friend WithEvents btSpeichernPlzOrt As Button
    Friend WithEvents teOrt As TextBox
    Friend WithEvents btDelPlzOrt As Button
    Friend WithEvents OpenFileDialog As OpenFileDialog
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents chPersSortSave As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents teAllgZuletzt As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents teAllgNeu As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents opNewDate As System.Windows.Forms.RadioButton
    Friend WithEvents opWriteDate As System.Windows.Forms.RadioButton
    Friend WithEvents teOptAbsender As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chAlleAnzeigen As System.Windows.Forms.CheckBox
    Friend WithEvents chSearch As System.Windows.Forms.CheckBox
    Friend WithEvents laLinkVoid As Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents coSearchDrive As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As Windows.Forms.Label
    Friend WithEvents btConversOffice As Windows.Forms.Button
    Friend WithEvents GroupBox11 As GroupBox
    Friend WithEvents TeDatabase As TextBox
    Friend WithEvents BtDataBase As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents ChAutoBibStPers As CheckBox
    Friend WithEvents chPersGrTransfer As CheckBox

#Region "Properties"
    ''' <summary>
    ''' Holds only a column list, without SELECT or FROM; the trailing space keeps text appended
    ''' after it separated.
    ''' </summary>
    Private sqlSelTemp As String = "Ressourcen.ResId, Art, Titel "
    ''' <summary>
    ''' VB array bounds are upper indices, so (11) gives 12 combo slots numbered 0 to 11.
    ''' </summary>
    Private coResSpalten(11) As ComboBox                ' Combo-Feld im Form mit den Überschriften des Ressourcen-Arrays
    Private coBuchSpalten(11) As ComboBox               ' Combo-Feld im Form mit den Überschriften des Buch-Arrays
    ''' <summary>
    ''' (14) gives 15 slots, numbered 0 to 14.
    ''' </summary>
    Private coPersSpalten(14) As ComboBox               ' Combo-Feld im Form mit den Überschriften des Personen-Array
    ''' <summary>
    ''' Nothing until first assigned, so reading Length or an element before a ReDim or assignment
    ''' throws.
    ''' </summary>
    Private sqlFieldJa() As String                      ' in Combo markierten Spaltennamen
    Private sqlFieldNein() As String                    ' in Combo markierten Spaltennamen
    ' Properties für Rückmeldung zur aufrufenden Routine
    Private lBox As New ListBox                         ' ListBox in aufrufender Routine für Merker bei Buchseite-PersListe
    ''' <summary>
    ''' Starts False, so the form counts as left normally unless Esc sets it.
    ''' </summary>
    Private vEsc As Boolean = False                     ' Verlassen wegen Esc
    ''' <summary>
    ''' Stays Nothing until a recordset is opened, so every use must check for Nothing first.
    ''' </summary>
    Private rsPlzOrt As Microsoft.Office.Interop.Access.Dao.Recordset = Nothing         ' Recordset mit Ort und Plz
#End Region ' Properties

    ''' <summary>
    ''' InitializeComponent must run before any control field is used; until then every WithEvents
    ''' field is Nothing and its Handles handlers are not attached.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from the finalizer, and the managed
            ' components must not be touched then.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally runs the base Dispose even when components.Dispose throws, so the form's own
            ' handle and resources are always released.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
