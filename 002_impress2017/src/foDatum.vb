''' <summary>
''' Date picker for DatumsWahl (ModuleAllg). It opens at vfoDatumLeft / vfoDatumTop with
''' vDatumsWahl preselected. OK, Enter or a double click on a day writes the day to vDatumsWahl;
''' Abbrechen or Esc (CancelButton, btEsc.DialogResult) closes and leaves vDatumsWahl unchanged.
''' The calendar uses Arial: under Mono the substitute for Segoe UI leaves the day numbers blank.
''' </summary>
Public Class foDatum

    ' The MonthCalendar raises no DoubleClick, so two DateSelected events on the same day within
    ' the system double-click time count as a double click.
    Private vLastClickDay As Date = Date.MinValue
    Private vLastClickTime As Date = Date.MinValue

    Private Sub foDatum_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim area As Rectangle = Screen.FromPoint(New Point(vfoDatumLeft, vfoDatumTop)).WorkingArea

        ' The MonthCalendar takes its size from its font, so it is centred and the buttons are put
        ' just below it.
        calDatum.Left = Math.Max(0, (Me.ClientSize.Width - calDatum.Width) \ 2)
        btOK.Top = calDatum.Bottom + 12
        btEsc.Top = btOK.Top
        Me.ClientSize = New Size(Me.ClientSize.Width, btOK.Bottom + 9)

        ' The callers pass positions relative to their own window; the form is kept inside the
        ' working area of that screen so that it is never shown off-screen.
        Me.Left = Math.Max(area.Left, Math.Min(vfoDatumLeft, area.Right - Me.Width))
        Me.Top = Math.Max(area.Top, Math.Min(vfoDatumTop, area.Bottom - Me.Height))

        If vDatumsWahl >= calDatum.MinDate And vDatumsWahl <= calDatum.MaxDate Then
            calDatum.SetDate(vDatumsWahl)
        End If
        vLastClickDay = Date.MinValue
        vLastClickTime = Date.MinValue
        calDatum.Select()
    End Sub

    Private Sub calDatum_DateSelected(sender As Object, e As DateRangeEventArgs) Handles calDatum.DateSelected
        If e.Start = vLastClickDay And (Now - vLastClickTime).TotalMilliseconds <= SystemInformation.DoubleClickTime Then
            DatumÜbernehmen()
        Else
            vLastClickDay = e.Start
            vLastClickTime = Now
        End If
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        DatumÜbernehmen()
    End Sub

    ''' <summary>
    ''' Writes the selected day (without time) to vDatumsWahl and closes the dialog.
    ''' </summary>
    Private Sub DatumÜbernehmen()
        vDatumsWahl = calDatum.SelectionStart.Date
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
