''' <summary>
''' Lets the user pick one path from a list of found files and hands it back through the shared
''' vSearchDatei. Escape or the Esc button hand back an empty string instead. Enter on a selected
''' item and a double-click both go through liSearchDateienSub, which clears the list and closes the
''' form. The form centres itself over foStart when it loads and saves its position when it closes.
''' </summary>
Public Class foSearch

    Private Sub btEsc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEsc.Click
        vSearchDatei = ""
        Me.Close()
    End Sub

    Private Sub foSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            vSearchDatei = ""
            Me.Close()
        End If
    End Sub

    Private Sub liSearchDateien_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles liSearchDateien.KeyDown
        ' Up and Down are recorded in vKeyCode. Escape and Enter only act while an item is
        ' selected.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then vKeyCode = e.KeyValue
        With liSearchDateien
            If liSearchDateien.SelectedIndices.Count > 0 Then
                If e.KeyCode = Keys.Escape Then
                    .Items.Clear()
                    Me.Close()
                ElseIf e.KeyCode = Keys.Enter And .SelectedIndices.Count > 0 Then
                    liSearchDateienSub()
                End If
            End If
        End With
    End Sub

    Private Sub liSearchDateienSub()
        With liSearchDateien
            Dim vVergleichsDatei As String = Mid(.SelectedItems(0).Text, InStrRev(.SelectedItems(0).Text, "\") + 1)
            Dim vPfad As String = Strings.Left(.SelectedItems(0).Text, InStrRev(.SelectedItems(0).Text, "\"))
            ' The folder part and the name part are joined again, so the whole item text is
            ' returned: "C:\a\b.txt" gives "C:\a\" & "b.txt".
            vSearchDatei = Strings.Left(.SelectedItems(0).Text, InStrRev(.SelectedItems(0).Text, "\")) & Mid(.SelectedItems(0).Text, InStrRev(.SelectedItems(0).Text, "\") + 1)
            .Items.Clear()
            Me.Close()
        End With
    End Sub

    Private Sub liSearchDateien_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles liSearchDateien.LostFocus
    End Sub

    Private Sub liSearchDateien_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles liSearchDateien.MouseDoubleClick
        ' A double-click resets vKeyCode, so no arrow key from earlier remains recorded.
        vKeyCode = 0
        liSearchDateienSub()
    End Sub
 
    Private Sub foSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Centres on foStart: if foStart is 1000 wide at Left 100 and this form is 400 wide, Left
        ' = 300 + 100 = 400.
        Me.Left = ((foStart.Width - Me.Width) / 2) + foStart.Left
        Me.Top = ((foStart.Height - Me.Height) / 2) + foStart.Top
    End Sub

    Private Sub foSearch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SaveSetting(appname:="impress2017", section:="foSearch", key:="Top", setting:=Me.Top)
        SaveSetting(appname:="impress2017", section:="foSearch", key:="Left", setting:=Me.Left)
    End Sub

    Private Sub btQuit_Click(sender As System.Object, e As System.EventArgs) Handles btQuit.Click
        If MessageBox.Show("impress muss geschlossen werden.", "Wollen Sie den ", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
            ' Yes ends the whole application, not just this form.
            Application.Exit()
        End If
    End Sub
End Class
