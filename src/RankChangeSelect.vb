' Dialog that shows a prompt and a combo box of rank names, then reports the zero-based position
' of the name the user picked. Names must be added with AddRank before the form loads, because
' loading selects item 0, which fires the selection handler that stores the index GetNewRank
' returns.
Option Strict On
Option Explicit On 

Public Class RankChangeSelect

    Dim m_nNewRank As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub SetMessage(ByVal in_strMessage As String)
        lblPrompt.Text = in_strMessage
    End Sub

    Public Sub AddRank(ByVal in_strNewRankName As String)
        cbNewRank.Items.Add(in_strNewRankName)
    End Sub

    Public Function GetNewRank() As Integer
        Return m_nNewRank
    End Function

    Public Property AllowCancel() As Boolean
        Get
            Return cmdCancel.Visible
        End Get
        Set(ByVal Value As Boolean)
            cmdCancel.Visible = Value
        End Set
    End Property

    Private Sub RankChangeSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set up the first item as the selected value
        cbNewRank.SelectedItem = cbNewRank.Items(0)

        ' Set up the screen position - in the center of the owner screen
        Left = CInt(Owner.Left + (Owner.Width - Width) / 2.0)
        ' Needs an Owner. For example, an owner 800 wide and a dialog 300 wide give Left =
        ' Owner.Left + 250.
        Top = CInt(Owner.Top + (Owner.Height - Height) / 2.0)

    End Sub

    Private Sub cbNewRank_SelectedIndexChanged( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles cbNewRank.SelectedIndexChanged

        If (cbNewRank.SelectedItem Is Nothing) Then
            cmdSelect.Enabled = False
        Else
            cmdSelect.Enabled = True
            ' The index follows the order of AddRank calls, so the first name added yields 0.
            m_nNewRank = cbNewRank.SelectedIndex
        End If

    End Sub

End Class
