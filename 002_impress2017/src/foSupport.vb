''' <summary>
''' Serves as a support dialog: the Escape key or the end button closes it, and each of two
''' clickable labels hands a mailto URI to the shell through Process.Start, so the default mail
''' program opens a draft with a prefilled subject and a body template to fill in.
''' </summary>
Public Class foSupport

    Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    End Sub

#Region "Base Form"

    ''' <summary>
    ''' Escape closes the dialog just like btEnd.
    ''' </summary>
    Private Sub foSupport_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The body is percent-encoded, so each %0D%0A becomes a line break in the draft.
    ''' </summary>
    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click
        'Einmalige Supportanfrage
        System.Diagnostics.Process.Start("mailto:helpdesk@vendor.example?subject=Einmalige%20kostenfreie%20Supportanfrage&body=%0D%0AVorname%20Name:%0D%0Aimpress-Version:%0D%0AWindows-Version:%0D%0AHier%20Anfrage%20oder%20detaillierte%20Fehlerbeschreibung:%0D%0ABitte%20ScreenShot%20anf%C3%BCgen(File%20oder%20mit%20CTRL-V):")
    End Sub

    Private Sub btEnd_Click(sender As Object, e As EventArgs) Handles btEnd.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Uses the same template as the free request, plus a closing line saying a cost estimate will
    ''' follow.
    ''' </summary>
    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click
        'Kostenpflichtige Supportanfrage
        System.Diagnostics.Process.Start("mailto:helpdesk@vendor.example?subject=Kostenpflichtige%20Supportanfrage&body=%0D%0AVorname%20Name:%0D%0Aimpress-Version:%0D%0AWindows-Version:%0D%0AHier%20Anfrage%20oder%20detaillierte%20Fehlerbeschreibung:%0D%0ABitte%20ScreenShot%20anf%C3%BCgen(File%20oder%20mit%20CTRL-V):%0D%0A%0D%0A(Sie%20erhalten%20eine%20Kostensch%C3%A4tzung%20zugesandt)")
    End Sub

End Class
