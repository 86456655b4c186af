<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EstabIconColorChooser
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents pbDesignationColor As System.Windows.Forms.PictureBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents pbBackgroundLightColor As System.Windows.Forms.PictureBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents pbBackgroundDarkColor As System.Windows.Forms.PictureBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents pbBackgroundColor As System.Windows.Forms.PictureBox
    Friend WithEvents cdColorSelector As System.Windows.Forms.ColorDialog

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.pbDesignationColor = New System.Windows.Forms.PictureBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.pbBackgroundLightColor = New System.Windows.Forms.PictureBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.pbBackgroundDarkColor = New System.Windows.Forms.PictureBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.pbBackgroundColor = New System.Windows.Forms.PictureBox
        Me.cdColorSelector = New System.Windows.Forms.ColorDialog
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.pbDesignationColor)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Controls.Add(Me.pbBackgroundLightColor)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.pbBackgroundDarkColor)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Controls.Add(Me.pbBackgroundColor)
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(408, 160)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Colors (click to change)"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(16, 128)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(128, 16)
        Me.Label35.TabIndex = 3
        Me.Label35.Text = "Designation Color"
        '
        'pbDesignationColor
        '
        Me.pbDesignationColor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbDesignationColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbDesignationColor.Location = New System.Drawing.Point(144, 120)
        Me.pbDesignationColor.Name = "pbDesignationColor"
        Me.pbDesignationColor.Size = New System.Drawing.Size(248, 24)
        Me.pbDesignationColor.TabIndex = 19
        Me.pbDesignationColor.TabStop = False
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(16, 96)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(128, 16)
        Me.Label34.TabIndex = 2
        Me.Label34.Text = "Background Light Color"
        '
        'pbBackgroundLightColor
        '
        Me.pbBackgroundLightColor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbBackgroundLightColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbBackgroundLightColor.Location = New System.Drawing.Point(144, 88)
        Me.pbBackgroundLightColor.Name = "pbBackgroundLightColor"
        Me.pbBackgroundLightColor.Size = New System.Drawing.Size(248, 24)
        Me.pbBackgroundLightColor.TabIndex = 17
        Me.pbBackgroundLightColor.TabStop = False
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(16, 64)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(128, 16)
        Me.Label33.TabIndex = 1
        Me.Label33.Text = "Background Dark Color"
        '
        'pbBackgroundDarkColor
        '
        Me.pbBackgroundDarkColor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbBackgroundDarkColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbBackgroundDarkColor.Location = New System.Drawing.Point(144, 56)
        Me.pbBackgroundDarkColor.Name = "pbBackgroundDarkColor"
        Me.pbBackgroundDarkColor.Size = New System.Drawing.Size(248, 24)
        Me.pbBackgroundDarkColor.TabIndex = 15
        Me.pbBackgroundDarkColor.TabStop = False
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(16, 32)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(128, 16)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "Background Main Color"
        '
        'pbBackgroundColor
        '
        Me.pbBackgroundColor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbBackgroundColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbBackgroundColor.Location = New System.Drawing.Point(144, 24)
        Me.pbBackgroundColor.Name = "pbBackgroundColor"
        Me.pbBackgroundColor.Size = New System.Drawing.Size(248, 24)
        Me.pbBackgroundColor.TabIndex = 13
        Me.pbBackgroundColor.TabStop = False
        '
        'cdColorSelector
        '
        Me.cdColorSelector.FullOpen = True
        Me.cdColorSelector.SolidColorOnly = True
        '
        'EstabIconColorChooser
        '
        Me.Controls.Add(Me.GroupBox3)
        Me.Name = "EstabIconColorChooser"
        Me.Size = New System.Drawing.Size(408, 160)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
