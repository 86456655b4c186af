<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EstabDurationEditor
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtMinutes As System.Windows.Forms.TextBox
    Friend WithEvents txtHours As System.Windows.Forms.TextBox
    Friend WithEvents txtDays As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtMinutes = New System.Windows.Forms.TextBox
        Me.txtHours = New System.Windows.Forms.TextBox
        Me.txtDays = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(96, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(12, 16)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = ":"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtMinutes
        '
        Me.txtMinutes.Location = New System.Drawing.Point(112, 0)
        Me.txtMinutes.Name = "txtMinutes"
        Me.txtMinutes.Size = New System.Drawing.Size(32, 20)
        Me.txtMinutes.TabIndex = 4
        Me.txtMinutes.Text = "TextBox1"
        '
        'txtHours
        '
        Me.txtHours.Location = New System.Drawing.Point(56, 0)
        Me.txtHours.Name = "txtHours"
        Me.txtHours.Size = New System.Drawing.Size(32, 20)
        Me.txtHours.TabIndex = 2
        Me.txtHours.Text = "TextBox1"
        '
        'txtDays
        '
        Me.txtDays.Location = New System.Drawing.Point(0, 0)
        Me.txtDays.Name = "txtDays"
        Me.txtDays.Size = New System.Drawing.Size(32, 20)
        Me.txtDays.TabIndex = 0
        Me.txtDays.Text = "TextBox1"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(40, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(12, 16)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = ":"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'EstabDurationEditor
        '
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txtMinutes)
        Me.Controls.Add(Me.txtHours)
        Me.Controls.Add(Me.txtDays)
        Me.Controls.Add(Me.Label19)
        Me.Name = "EstabDurationEditor"
        Me.Size = New System.Drawing.Size(152, 24)
        Me.ResumeLayout(False)

    End Sub

End Class
