<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EstabFormationEffectsEditor
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cbSecurityFront As System.Windows.Forms.ComboBox
    Friend WithEvents cbSecurityRear As System.Windows.Forms.ComboBox
    Friend WithEvents cbSecurityLeft As System.Windows.Forms.ComboBox
    Friend WithEvents cbSecurityRight As System.Windows.Forms.ComboBox
    Friend WithEvents txtMovingCohesionLevel As System.Windows.Forms.TextBox
    Friend WithEvents txtTargetPercentFront As System.Windows.Forms.TextBox
    Friend WithEvents txtTargetPercentRear As System.Windows.Forms.TextBox
    Friend WithEvents txtTargetPercentLeft As System.Windows.Forms.TextBox
    Friend WithEvents txtTargetPercentRight As System.Windows.Forms.TextBox
    Friend WithEvents txtFiringPercentRight As System.Windows.Forms.TextBox
    Friend WithEvents txtFiringPercentLeft As System.Windows.Forms.TextBox
    Friend WithEvents txtFiringPercentRear As System.Windows.Forms.TextBox
    Friend WithEvents txtFiringPercentFront As System.Windows.Forms.TextBox
    Friend WithEvents txtFrontagePerMan As System.Windows.Forms.TextBox
    Friend WithEvents txtDepthPerMan As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtFormationName As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtMovingCohesionLevel = New System.Windows.Forms.TextBox()
        Me.txtFormationName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtTargetPercentFront = New System.Windows.Forms.TextBox()
        Me.txtTargetPercentRear = New System.Windows.Forms.TextBox()
        Me.txtTargetPercentLeft = New System.Windows.Forms.TextBox()
        Me.txtTargetPercentRight = New System.Windows.Forms.TextBox()
        Me.cbSecurityFront = New System.Windows.Forms.ComboBox()
        Me.cbSecurityRear = New System.Windows.Forms.ComboBox()
        Me.cbSecurityLeft = New System.Windows.Forms.ComboBox()
        Me.cbSecurityRight = New System.Windows.Forms.ComboBox()
        Me.txtFiringPercentRight = New System.Windows.Forms.TextBox()
        Me.txtFiringPercentLeft = New System.Windows.Forms.TextBox()
        Me.txtFiringPercentRear = New System.Windows.Forms.TextBox()
        Me.txtFiringPercentFront = New System.Windows.Forms.TextBox()
        Me.txtFrontagePerMan = New System.Windows.Forms.TextBox()
        Me.txtDepthPerMan = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtMovingCohesionLevel
        '
        Me.txtMovingCohesionLevel.Location = New System.Drawing.Point(80, 40)
        Me.txtMovingCohesionLevel.Multiline = True
        Me.txtMovingCohesionLevel.Name = "txtMovingCohesionLevel"
        Me.txtMovingCohesionLevel.Size = New System.Drawing.Size(64, 24)
        Me.txtMovingCohesionLevel.TabIndex = 3
        Me.txtMovingCohesionLevel.Text = "TextBox2"
        '
        'txtFormationName
        '
        Me.txtFormationName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFormationName.Location = New System.Drawing.Point(80, 8)
        Me.txtFormationName.Name = "txtFormationName"
        Me.txtFormationName.ReadOnly = True
        Me.txtFormationName.Size = New System.Drawing.Size(248, 20)
        Me.txtFormationName.TabIndex = 1
        Me.txtFormationName.Text = "txtFormation"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 40)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Moving Cohesion Level"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Formation"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 24)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Frontage"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 120)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 24)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Depth"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(40, 184)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 24)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Front"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(40, 216)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 24)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Rear"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(40, 248)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 24)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Left"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(40, 280)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 24)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Right"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(176, 152)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 28)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Firing Percentages"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(96, 152)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 28)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Target Percentages"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(256, 160)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 16)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Security"
        '
        'txtTargetPercentFront
        '
        Me.txtTargetPercentFront.Location = New System.Drawing.Point(96, 184)
        Me.txtTargetPercentFront.Multiline = True
        Me.txtTargetPercentFront.Name = "txtTargetPercentFront"
        Me.txtTargetPercentFront.Size = New System.Drawing.Size(64, 24)
        Me.txtTargetPercentFront.TabIndex = 17
        Me.txtTargetPercentFront.Text = "TextBox2"
        '
        'txtTargetPercentRear
        '
        Me.txtTargetPercentRear.Location = New System.Drawing.Point(96, 216)
        Me.txtTargetPercentRear.Multiline = True
        Me.txtTargetPercentRear.Name = "txtTargetPercentRear"
        Me.txtTargetPercentRear.Size = New System.Drawing.Size(64, 24)
        Me.txtTargetPercentRear.TabIndex = 18
        Me.txtTargetPercentRear.Text = "TextBox2"
        '
        'txtTargetPercentLeft
        '
        Me.txtTargetPercentLeft.Location = New System.Drawing.Point(96, 248)
        Me.txtTargetPercentLeft.Multiline = True
        Me.txtTargetPercentLeft.Name = "txtTargetPercentLeft"
        Me.txtTargetPercentLeft.Size = New System.Drawing.Size(64, 24)
        Me.txtTargetPercentLeft.TabIndex = 19
        Me.txtTargetPercentLeft.Text = "TextBox3"
        '
        'txtTargetPercentRight
        '
        Me.txtTargetPercentRight.Location = New System.Drawing.Point(96, 280)
        Me.txtTargetPercentRight.Multiline = True
        Me.txtTargetPercentRight.Name = "txtTargetPercentRight"
        Me.txtTargetPercentRight.Size = New System.Drawing.Size(64, 24)
        Me.txtTargetPercentRight.TabIndex = 20
        Me.txtTargetPercentRight.Text = "TextBox4"
        '
        'cbSecurityFront
        '
        Me.cbSecurityFront.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSecurityFront.Items.AddRange(New Object() {"max", "normal", "min"})
        Me.cbSecurityFront.Location = New System.Drawing.Point(256, 184)
        Me.cbSecurityFront.Name = "cbSecurityFront"
        Me.cbSecurityFront.Size = New System.Drawing.Size(72, 21)
        Me.cbSecurityFront.TabIndex = 25
        '
        'cbSecurityRear
        '
        Me.cbSecurityRear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSecurityRear.Items.AddRange(New Object() {"Do not edit, this will be populated from the first combo box"})
        Me.cbSecurityRear.Location = New System.Drawing.Point(256, 216)
        Me.cbSecurityRear.Name = "cbSecurityRear"
        Me.cbSecurityRear.Size = New System.Drawing.Size(72, 21)
        Me.cbSecurityRear.TabIndex = 26
        '
        'cbSecurityLeft
        '
        Me.cbSecurityLeft.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSecurityLeft.Location = New System.Drawing.Point(256, 248)
        Me.cbSecurityLeft.Name = "cbSecurityLeft"
        Me.cbSecurityLeft.Size = New System.Drawing.Size(72, 21)
        Me.cbSecurityLeft.TabIndex = 27
        '
        'cbSecurityRight
        '
        Me.cbSecurityRight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSecurityRight.Location = New System.Drawing.Point(256, 280)
        Me.cbSecurityRight.Name = "cbSecurityRight"
        Me.cbSecurityRight.Size = New System.Drawing.Size(72, 21)
        Me.cbSecurityRight.TabIndex = 28
        '
        'txtFiringPercentRight
        '
        Me.txtFiringPercentRight.Location = New System.Drawing.Point(176, 280)
        Me.txtFiringPercentRight.Multiline = True
        Me.txtFiringPercentRight.Name = "txtFiringPercentRight"
        Me.txtFiringPercentRight.Size = New System.Drawing.Size(64, 24)
        Me.txtFiringPercentRight.TabIndex = 24
        Me.txtFiringPercentRight.Text = "TextBox5"
        '
        'txtFiringPercentLeft
        '
        Me.txtFiringPercentLeft.Location = New System.Drawing.Point(176, 248)
        Me.txtFiringPercentLeft.Multiline = True
        Me.txtFiringPercentLeft.Name = "txtFiringPercentLeft"
        Me.txtFiringPercentLeft.Size = New System.Drawing.Size(64, 24)
        Me.txtFiringPercentLeft.TabIndex = 23
        Me.txtFiringPercentLeft.Text = "TextBox6"
        '
        'txtFiringPercentRear
        '
        Me.txtFiringPercentRear.Location = New System.Drawing.Point(176, 216)
        Me.txtFiringPercentRear.Multiline = True
        Me.txtFiringPercentRear.Name = "txtFiringPercentRear"
        Me.txtFiringPercentRear.Size = New System.Drawing.Size(64, 24)
        Me.txtFiringPercentRear.TabIndex = 22
        Me.txtFiringPercentRear.Text = "TextBox7"
        '
        'txtFiringPercentFront
        '
        Me.txtFiringPercentFront.Location = New System.Drawing.Point(176, 184)
        Me.txtFiringPercentFront.Multiline = True
        Me.txtFiringPercentFront.Name = "txtFiringPercentFront"
        Me.txtFiringPercentFront.Size = New System.Drawing.Size(64, 24)
        Me.txtFiringPercentFront.TabIndex = 21
        Me.txtFiringPercentFront.Text = "TextBox2"
        '
        'txtFrontagePerMan
        '
        Me.txtFrontagePerMan.Location = New System.Drawing.Point(80, 80)
        Me.txtFrontagePerMan.Multiline = True
        Me.txtFrontagePerMan.Name = "txtFrontagePerMan"
        Me.txtFrontagePerMan.Size = New System.Drawing.Size(64, 24)
        Me.txtFrontagePerMan.TabIndex = 5
        Me.txtFrontagePerMan.Text = "TextBox2"
        '
        'txtDepthPerMan
        '
        Me.txtDepthPerMan.Location = New System.Drawing.Point(80, 120)
        Me.txtDepthPerMan.Multiline = True
        Me.txtDepthPerMan.Name = "txtDepthPerMan"
        Me.txtDepthPerMan.Size = New System.Drawing.Size(64, 24)
        Me.txtDepthPerMan.TabIndex = 8
        Me.txtDepthPerMan.Text = "TextBox2"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(144, 80)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(88, 24)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "metres per man"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(144, 120)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(88, 24)
        Me.Label14.TabIndex = 9
        Me.Label14.Text = "metres per man"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EstabFormationEffectsEditor
        '
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtDepthPerMan)
        Me.Controls.Add(Me.txtFrontagePerMan)
        Me.Controls.Add(Me.txtFiringPercentRight)
        Me.Controls.Add(Me.txtFiringPercentLeft)
        Me.Controls.Add(Me.txtFiringPercentRear)
        Me.Controls.Add(Me.txtFiringPercentFront)
        Me.Controls.Add(Me.cbSecurityRight)
        Me.Controls.Add(Me.cbSecurityLeft)
        Me.Controls.Add(Me.cbSecurityRear)
        Me.Controls.Add(Me.cbSecurityFront)
        Me.Controls.Add(Me.txtTargetPercentRight)
        Me.Controls.Add(Me.txtTargetPercentLeft)
        Me.Controls.Add(Me.txtTargetPercentRear)
        Me.Controls.Add(Me.txtTargetPercentFront)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtMovingCohesionLevel)
        Me.Controls.Add(Me.txtFormationName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "EstabFormationEffectsEditor"
        Me.Size = New System.Drawing.Size(336, 312)
        Me.ResumeLayout(False)

    End Sub

End Class
