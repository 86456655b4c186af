' Provides the options panel for a text search. The Find button is enabled only while the box
' holds text. Clicking Find, or pressing Enter, assigns the text to the search's SearchText, which
' reruns the search.
Option Strict On
Option Explicit On 



Public Class EstabSearchForTextOptionsControl

    Public Sub New(in_Search As EstabEditor.EstabSearch.EstabsContainingText)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        m_Search = in_Search

    End Sub

    Private m_Search As EstabEditor.EstabSearch.EstabsContainingText

    Private Sub txtSearchText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchText.TextChanged
        ' Since an empty box disables Find, this panel never sends empty text.
        cmdFind.Enabled = (txtSearchText.Text.Length <> 0)
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        m_Search.SearchText = txtSearchText.Text
    End Sub

    Private Sub txtSearchText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearchText.KeyPress
        ' Marking the key as handled keeps the text box from processing the carriage return
        ' itself.
        If e.KeyChar = vbCr Then
            ' Carriage return - do the search
            e.Handled = True
            cmdFind.PerformClick()
        End If
    End Sub
End Class
