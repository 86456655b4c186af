Partial Class EstabObjectList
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

    Friend WithEvents lbEstabs As System.Windows.Forms.ListBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lbEstabs = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'lbEstabs
        '
        Me.lbEstabs.AllowDrop = True
        Me.lbEstabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbEstabs.Location = New System.Drawing.Point(0, 0)
        Me.lbEstabs.Name = "lbEstabs"
        Me.lbEstabs.Size = New System.Drawing.Size(232, 238)
        Me.lbEstabs.TabIndex = 0
        '
        'EstabObjectList
        '
        Me.Controls.Add(Me.lbEstabs)
        Me.Name = "EstabObjectList"
        Me.Size = New System.Drawing.Size(232, 240)
        Me.ResumeLayout(False)

    End Sub

End Class
