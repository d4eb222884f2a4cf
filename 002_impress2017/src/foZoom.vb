''' <summary>
''' Shows a source text box's text in a larger, resizable editing window and returns the edited text
''' when it closes. Load reads the saved size, position and window state, applies minimum sizes, and
''' copies text from vZoomTextBox only when it is set. FormClosing writes the text back to that box
''' and the clipboard, stores it with a timestamp in the drvRes row, calls foStart.ResChangeFields,
''' and then saves the window layout. Keys and buttons change the window size by 100 and the font
''' size by 1.
''' </summary>
Public Class foZoom
    Dim vSource As TextBox

    Public Sub foZoom_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The number of displays decides whether the saved left edge is applied.
        Dim DisplaysX = System.Windows.Forms.Screen.AllScreens
        Dim rows As Integer = DisplaysX.Length


        Me.Width = GetSetting("impress2017", "foZoom", "Width", 600)
        ' Below the floor the size becomes 20 above it, e.g. a saved width of 450 becomes 520.
        If Me.Width < 500 Then Me.Width = 520
        Me.Height = GetSetting("impress2017", "foZoom", "Height", 800)
        ' Same floor rule as the width, so a saved height of 700 becomes 820.
        If Me.Height < 800 Then Me.Height = 820
        Me.Top = GetSetting("impress2017", "foZoom", "Top", 100)
        If rows = 1 Then
            ' With one display, only a negative saved left edge is acted on, moving the window to
            ' 0. With several displays, negative positions can be valid.
            If GetSetting("impress2017", "foZoom", "Left", 100) < 0 Then Me.Left = 0
        Else
            Me.Left = GetSetting("impress2017", "foZoom", "Left", 100)
        End If

        ' The key "WindowsState" must match the one written on close.
        Me.WindowState = GetSetting("impress2017", "foZoom", "WindowsState", FormWindowState.Normal)

        ' The text is copied and the font buttons are enabled only when a source box is set.
        If Not IsNothing(vZoomTextBox) Then
            teZoom.Text = vZoomTextBox.Text
            btSchriftMinus.Enabled = True : btSchriftPlus.Enabled = True
        End If

        Me.BringToFront()

    End Sub

    Private Sub foZoom_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If Not IsNothing(vZoomTextBox) Then
            vZoomTextBox.Text = teZoom.Text
            ' Cleared after the write-back, so a later open without a new source writes nothing
            ' back.
            vZoomTextBox = Nothing
            ' Clipboard.SetText throws on an empty string.
            If teZoom.Text <> "" Then Clipboard.SetText(teZoom.Text)
            ' Notes and timestamp are committed in one edit.
            drvRes.BeginEdit()
            drvRes.Item("Notizen") = teZoom.Text
            drvRes.Item("WriteDate") = Now
            drvRes.EndEdit()
            ' Runs only after EndEdit has committed the row.
            foStart.ResChangeFields()
        End If

        ' The layout is saved on every close, even without a source box, under the keys that Load
        ' reads.
        SaveSetting("impress2017", "foZoom", "Width", Me.Width)
        SaveSetting("impress2017", "foZoom", "Height", Me.Height)
        SaveSetting("impress2017", "foZoom", "Top", Me.Top)
        SaveSetting("impress2017", "foZoom", "Left", Me.Left)
        SaveSetting("impress2017", "foZoom", "WindowsState", Me.WindowState)

    End Sub

    Private Sub foZoom_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Dim TB As TextBox = teZoom

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.D8 And e.Control Then
            ' Ctrl+8 and Ctrl+9 work like the font buttons, and both reset the style to Regular. A
            ' size of exactly 1 stays at 1.
            If TB.Font.Size > 1 Then TB.Font = New Font(TB.Font.Name, TB.Font.Size - 1, FontStyle.Regular)
        ElseIf e.KeyCode = Keys.D9 And e.Control Then
            TB.Font = New Font(TB.Font.Name, TB.Font.Size + 1, FontStyle.Regular)
        End If

        TB = Nothing

    End Sub

    Private Sub btZoomPlus_Click(sender As Object, e As EventArgs) Handles btZoomPlus.Click

        Me.Height += 100
        Me.Width += 100

    End Sub

    Private Sub btZoomMinus_Click(sender As Object, e As EventArgs) Handles btZoomMinus.Click

        ' There is no lower limit here; the floors in Load apply on the next open, so a width of
        ' 420 comes back as 520.
        Me.Height -= 100
        Me.Width -= 100

    End Sub

    Private Sub btSchriftPlus_Click(sender As Object, e As EventArgs) Handles btSchriftPlus.Click
        Dim TB As TextBox = teZoom
        TB.Font = New Font(TB.Font.Name, TB.Font.Size + 1, FontStyle.Regular)
        TB = Nothing
    End Sub

    Private Sub btSchriftMinus_Click(sender As Object, e As EventArgs) Handles btSchriftMinus.Click
        Dim TB As TextBox = teZoom
        If TB.Font.Size > 1 Then TB.Font = New Font(TB.Font.Name, TB.Font.Size - 1, FontStyle.Regular)
        TB = Nothing
    End Sub

    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click
        ' Cancel still runs FormClosing, so the edited text is written back and not discarded.
        Me.Close()
    End Sub

    Private Sub teZoom_TextChanged(sender As Object, e As EventArgs) Handles teZoom.TextChanged
    End Sub

End Class
