' Closes this options form when the btEnd button is clicked, through the Click handler wired with
' Handles.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Imports System.Runtime.InteropServices      'Office
Imports System.Type


Partial Public Class foOption
    Inherits System.Windows.Forms.Form

#Region "Siehe Vorderseite"

#End Region

#Region "Allgemein"
    Private Sub btEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEnd.Click
        ' Close runs the form's normal closing events.
        Me.Close()
    End Sub
#End Region

End Class
