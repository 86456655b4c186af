Partial Public Class EstabWeaponEditor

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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents imgselPicture As EstabEditor.EstabImageSelector
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtWeight As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtLength As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbPrimaryRole As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cbWeaponType As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtMuzzleVelocity As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtReliability As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtCrew As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkIsSingleShot As System.Windows.Forms.CheckBox
    Friend WithEvents lbFireType As System.Windows.Forms.CheckedListBox
    Friend WithEvents PerformanceEditor As EstabEditor.EstabWeaponPerformanceEditor
    Friend WithEvents chkMustDeployToFire As System.Windows.Forms.CheckBox
    Friend WithEvents equipArmaments As EstabEditor.EstabAssignedEquipmentList
    Friend WithEvents txtCalibre As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.chkMustDeployToFire = New System.Windows.Forms.CheckBox
        Me.cbPrimaryRole = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.cbWeaponType = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtWeight = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtLength = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtHeight = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtWidth = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.imgselPicture = New EstabEditor.EstabImageSelector
        Me.chkIsSingleShot = New System.Windows.Forms.CheckBox
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.PerformanceEditor = New EstabEditor.EstabWeaponPerformanceEditor
        Me.lbFireType = New System.Windows.Forms.CheckedListBox
        Me.txtMuzzleVelocity = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtReliability = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtCrew = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.equipArmaments = New EstabEditor.EstabAssignedEquipmentList
        Me.txtCalibre = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(80, 8)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(464, 20)
        Me.txtName.TabIndex = 1
        Me.txtName.Text = "TextBox1"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(8, 32)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(536, 320)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.chkMustDeployToFire)
        Me.TabPage1.Controls.Add(Me.cbPrimaryRole)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.cbWeaponType)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.txtWeight)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.txtLength)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.txtHeight)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtWidth)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.imgselPicture)
        Me.TabPage1.Controls.Add(Me.chkIsSingleShot)
        Me.TabPage1.Controls.Add(Me.txtDescription)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(528, 294)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        '
        'chkMustDeployToFire
        '
        Me.chkMustDeployToFire.Location = New System.Drawing.Point(80, 160)
        Me.chkMustDeployToFire.Name = "chkMustDeployToFire"
        Me.chkMustDeployToFire.Size = New System.Drawing.Size(128, 16)
        Me.chkMustDeployToFire.TabIndex = 7
        Me.chkMustDeployToFire.Text = "Must Deploy to Fire"
        '
        'cbPrimaryRole
        '
        Me.cbPrimaryRole.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPrimaryRole.Items.AddRange(New Object() {"anti-personnel", "anti-armour", "anti-air"})
        Me.cbPrimaryRole.Location = New System.Drawing.Point(80, 104)
        Me.cbPrimaryRole.Name = "cbPrimaryRole"
        Me.cbPrimaryRole.Size = New System.Drawing.Size(120, 21)
        Me.cbPrimaryRole.TabIndex = 5
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 104)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(72, 16)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "Primary Role"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cbWeaponType
        '
        Me.cbWeaponType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbWeaponType.Items.AddRange(New Object() {"small-arm", "rpg", "mortar", "gun", "rocket-launcher", "other"})
        Me.cbWeaponType.Location = New System.Drawing.Point(80, 80)
        Me.cbWeaponType.Name = "cbWeaponType"
        Me.cbWeaponType.Size = New System.Drawing.Size(120, 21)
        Me.cbWeaponType.TabIndex = 3
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 80)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(72, 16)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "Type"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(368, 240)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 16)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "kg"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(368, 216)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(32, 16)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "m"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(368, 192)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 16)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "m"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(368, 168)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 16)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "m"
        '
        'txtWeight
        '
        Me.txtWeight.Location = New System.Drawing.Point(296, 232)
        Me.txtWeight.Name = "txtWeight"
        Me.txtWeight.Size = New System.Drawing.Size(72, 20)
        Me.txtWeight.TabIndex = 20
        Me.txtWeight.Text = "TextBox3"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(224, 232)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 16)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Weight"
        '
        'txtLength
        '
        Me.txtLength.Location = New System.Drawing.Point(296, 208)
        Me.txtLength.Name = "txtLength"
        Me.txtLength.Size = New System.Drawing.Size(72, 20)
        Me.txtLength.TabIndex = 17
        Me.txtLength.Text = "TextBox4"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(224, 208)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Length"
        '
        'txtHeight
        '
        Me.txtHeight.Location = New System.Drawing.Point(296, 184)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(72, 20)
        Me.txtHeight.TabIndex = 14
        Me.txtHeight.Text = "TextBox2"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(224, 184)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 16)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Height"
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(296, 160)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(72, 20)
        Me.txtWidth.TabIndex = 11
        Me.txtWidth.Text = "TextBox1"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(224, 160)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Width"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(224, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Picture"
        '
        'imgselPicture
        '
        Me.imgselPicture.Document = Nothing
        Me.imgselPicture.Location = New System.Drawing.Point(224, 96)
        Me.imgselPicture.Name = "imgselPicture"
        Me.imgselPicture.SelectedImageID = 0
        Me.imgselPicture.Size = New System.Drawing.Size(176, 56)
        Me.imgselPicture.TabIndex = 9
        '
        'chkIsSingleShot
        '
        Me.chkIsSingleShot.Location = New System.Drawing.Point(80, 136)
        Me.chkIsSingleShot.Name = "chkIsSingleShot"
        Me.chkIsSingleShot.Size = New System.Drawing.Size(104, 16)
        Me.chkIsSingleShot.TabIndex = 6
        Me.chkIsSingleShot.Text = "Single Shot"
        '
        'txtDescription
        '
        Me.txtDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription.Location = New System.Drawing.Point(80, 8)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(440, 64)
        Me.txtDescription.TabIndex = 1
        Me.txtDescription.Text = "TextBox2"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Description"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtCalibre)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.PerformanceEditor)
        Me.TabPage2.Controls.Add(Me.lbFireType)
        Me.TabPage2.Controls.Add(Me.txtMuzzleVelocity)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.txtReliability)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.txtCrew)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(528, 294)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Performance"
        '
        'PerformanceEditor
        '
        Me.PerformanceEditor.AllowDrop = True
        Me.PerformanceEditor.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PerformanceEditor.Document = Nothing
        Me.PerformanceEditor.Location = New System.Drawing.Point(96, 48)
        Me.PerformanceEditor.Name = "PerformanceEditor"
        Me.PerformanceEditor.Size = New System.Drawing.Size(424, 240)
        Me.PerformanceEditor.TabIndex = 9
        '
        'lbFireType
        '
        Me.lbFireType.Items.AddRange(New Object() {"aair", "aarm", "aper", "bombard", "smoke"})
        Me.lbFireType.Location = New System.Drawing.Point(8, 48)
        Me.lbFireType.Name = "lbFireType"
        Me.lbFireType.Size = New System.Drawing.Size(80, 79)
        Me.lbFireType.TabIndex = 8
        '
        'txtMuzzleVelocity
        '
        Me.txtMuzzleVelocity.Location = New System.Drawing.Point(184, 16)
        Me.txtMuzzleVelocity.Name = "txtMuzzleVelocity"
        Me.txtMuzzleVelocity.Size = New System.Drawing.Size(64, 20)
        Me.txtMuzzleVelocity.TabIndex = 3
        Me.txtMuzzleVelocity.Text = "TextBox1"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(128, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(56, 24)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "Muzzle Velocity"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtReliability
        '
        Me.txtReliability.Location = New System.Drawing.Point(448, 16)
        Me.txtReliability.Name = "txtReliability"
        Me.txtReliability.Size = New System.Drawing.Size(64, 20)
        Me.txtReliability.TabIndex = 7
        Me.txtReliability.Text = "TextBox3"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(384, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 16)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Reliability"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtCrew
        '
        Me.txtCrew.Location = New System.Drawing.Point(304, 16)
        Me.txtCrew.Name = "txtCrew"
        Me.txtCrew.Size = New System.Drawing.Size(64, 20)
        Me.txtCrew.TabIndex = 5
        Me.txtCrew.Text = "TextBox3"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(264, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(40, 16)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Crew"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.equipArmaments)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(528, 294)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Armaments"
        '
        'equipArmaments
        '
        Me.equipArmaments.AllowDrop = True
        Me.equipArmaments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.equipArmaments.Document = Nothing
        Me.equipArmaments.Location = New System.Drawing.Point(8, 8)
        Me.equipArmaments.Name = "equipArmaments"
        Me.equipArmaments.Size = New System.Drawing.Size(512, 280)
        Me.equipArmaments.TabIndex = 0
        '
        'txtCalibre
        '
        Me.txtCalibre.Location = New System.Drawing.Point(56, 16)
        Me.txtCalibre.Name = "txtCalibre"
        Me.txtCalibre.Size = New System.Drawing.Size(56, 20)
        Me.txtCalibre.TabIndex = 1
        Me.txtCalibre.Text = "TextBox1"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(48, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Calibre"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'EstabWeaponEditor
        '
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label1)
        Me.Name = "EstabWeaponEditor"
        Me.Size = New System.Drawing.Size(552, 360)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
