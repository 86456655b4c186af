' Lets the user enter a duration across days, hours and minutes boxes; a colon typed in one box is
' dropped and moves focus to the next, so typing "1:2:30" fills all three.
Partial Public Class EstabDurationEditor

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub txtDays_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDays.KeyPress
        If e.KeyChar = ":" Then
            ' Marking the key handled keeps the colon out of the days text.
            e.Handled = True
            txtHours.Focus()
        End If
    End Sub

    Private Sub txtHours_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHours.KeyPress
        If e.KeyChar = ":" Then
            e.Handled = True
            txtMinutes.Focus()
        End If
    End Sub

    Private Sub txtHours_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHours.Enter
        ' Typing after the jump from days replaces the old hours instead of appending to them.
        txtHours.SelectAll()
    End Sub

    Private Sub txtMinutes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMinutes.KeyPress
        If e.KeyChar = ":" Then
            ' Minutes is the last box, so the colon is only discarded.
            e.Handled = True
        End If
    End Sub

End Class
