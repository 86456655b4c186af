' Dialog form that reports, through a read-only property, whether its "don't ask again" checkbox
' is ticked.
Option Strict On
Option Explicit On

Public Class CompileSaveWarning

    Public Sub New()
        InitializeComponent()
    End Sub

    Public ReadOnly Property DontAskAgain() As Boolean
        Get
            Return chkDontAskAgain.Checked
        End Get
    End Property

End Class
