Partial Class EstabTree
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tvwEstabs As System.Windows.Forms.TreeView

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.tvwEstabs = New System.Windows.Forms.TreeView
        Me.SuspendLayout()
        '
        'tvwEstabs
        '
        Me.tvwEstabs.AllowDrop = True
        Me.tvwEstabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwEstabs.HideSelection = False
        Me.tvwEstabs.ImageIndex = -1
        Me.tvwEstabs.Location = New System.Drawing.Point(0, 0)
        Me.tvwEstabs.Name = "tvwEstabs"
        Me.tvwEstabs.SelectedImageIndex = -1
        Me.tvwEstabs.Size = New System.Drawing.Size(296, 320)
        Me.tvwEstabs.TabIndex = 0
        '
        'EstabTree
        '
        Me.Controls.Add(Me.tvwEstabs)
        Me.Name = "EstabTree"
        Me.Size = New System.Drawing.Size(296, 320)
        Me.ResumeLayout(False)

    End Sub

End Class
