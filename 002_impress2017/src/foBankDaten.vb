''' <summary>
''' Information only: the donation note for the impress project. Opened modally from the About box
''' (foImpress, "Bankverbindung") and from Hilfe > "Spenden für das impress-Projekt...". Nothing
''' goes in or out.
''' </summary>
Public Class foBankDaten

    Private Sub foBankDaten_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is set in the designer, so Escape reaches this handler even while a control
        ' has focus.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub btEnd_Click(sender As Object, e As EventArgs) Handles btEnd.Click
        Me.Close()
    End Sub

End Class
