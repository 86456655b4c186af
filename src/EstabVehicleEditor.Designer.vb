Partial Class EstabVehicleEditor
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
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
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents imgselPicture As EstabImageSelector
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cbVehicleType As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtReliability As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtCrew As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtBattleWeight As System.Windows.Forms.TextBox
    Friend WithEvents chkHasOpenTop As System.Windows.Forms.CheckBox
    Friend WithEvents chkHasTurret As System.Windows.Forms.CheckBox
    Friend WithEvents txtArmour_Top As System.Windows.Forms.TextBox
    Friend WithEvents txtArmour_Rear As System.Windows.Forms.TextBox
    Friend WithEvents txtArmour_Side As System.Windows.Forms.TextBox
    Friend WithEvents txtArmour_Front As System.Windows.Forms.TextBox
    Friend WithEvents txtRonsonability As System.Windows.Forms.TextBox
    Friend WithEvents txtFuelCapacity As System.Windows.Forms.TextBox
    Friend WithEvents txtTakeCoverMod As System.Windows.Forms.TextBox
    Friend WithEvents txtPayloadCapacity As System.Windows.Forms.TextBox
    Friend WithEvents txtBulkFuelCapacity As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonnelCapacity As System.Windows.Forms.TextBox
    Friend WithEvents txtTowingCapacity As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxTrenchWidth As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxFordingDepth As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxGradient As System.Windows.Forms.TextBox
    Friend WithEvents txtFuelConsumption_MaxSpeed As System.Windows.Forms.TextBox
    Friend WithEvents txtFuelConsumption_NormalSpeed As System.Windows.Forms.TextBox
    Friend WithEvents txtCrossCountry_MaxSpeed As System.Windows.Forms.TextBox
    Friend WithEvents txtRoad_MaxSpeed As System.Windows.Forms.TextBox
    Friend WithEvents txtCrossCountry_NormalSpeed As System.Windows.Forms.TextBox
    Friend WithEvents txtRoad_NormalSpeed As System.Windows.Forms.TextBox
    Friend WithEvents equipArmaments As EstabAssignedEquipmentList
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label14 = New System.Windows.Forms.Label
        Me.cbVehicleType = New System.Windows.Forms.ComboBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.txtBattleWeight = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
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
        Me.imgselPicture = New EstabImageSelector
        Me.chkHasOpenTop = New System.Windows.Forms.CheckBox
        Me.chkHasTurret = New System.Windows.Forms.CheckBox
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txtArmour_Top = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtArmour_Rear = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.txtArmour_Side = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.txtArmour_Front = New System.Windows.Forms.TextBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.txtRonsonability = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtFuelCapacity = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtReliability = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtCrew = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtTakeCoverMod = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.txtPayloadCapacity = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtBulkFuelCapacity = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtPersonnelCapacity = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtTowingCapacity = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.txtMaxTrenchWidth = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtMaxFordingDepth = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtMaxGradient = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtFuelConsumption_MaxSpeed = New System.Windows.Forms.TextBox
        Me.txtFuelConsumption_NormalSpeed = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtCrossCountry_MaxSpeed = New System.Windows.Forms.TextBox
        Me.txtRoad_MaxSpeed = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtCrossCountry_NormalSpeed = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtRoad_NormalSpeed = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.equipArmaments = New EstabAssignedEquipmentList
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
        Me.txtName.Size = New System.Drawing.Size(384, 20)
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
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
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
        Me.TabControl1.Size = New System.Drawing.Size(456, 312)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.cbVehicleType)
        Me.TabPage1.Controls.Add(Me.Label42)
        Me.TabPage1.Controls.Add(Me.txtBattleWeight)
        Me.TabPage1.Controls.Add(Me.Label36)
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
        Me.TabPage1.Controls.Add(Me.chkHasOpenTop)
        Me.TabPage1.Controls.Add(Me.chkHasTurret)
        Me.TabPage1.Controls.Add(Me.txtDescription)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(448, 286)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 80)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 16)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "Type"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cbVehicleType
        '
        Me.cbVehicleType.Items.AddRange(New Object() {"tank", "tank-destroyer", "assault-gun", "self-propelled-artillery", "armoured-car", "other-afv", "truck", "car", "motor-cycle", "construction-vehicle"})
        Me.cbVehicleType.Location = New System.Drawing.Point(80, 80)
        Me.cbVehicleType.Name = "cbVehicleType"
        Me.cbVehicleType.Size = New System.Drawing.Size(120, 21)
        Me.cbVehicleType.TabIndex = 3
        Me.cbVehicleType.Text = "ComboBox1"
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(368, 264)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(32, 16)
        Me.Label42.TabIndex = 22
        Me.Label42.Text = "kg"
        '
        'txtBattleWeight
        '
        Me.txtBattleWeight.Location = New System.Drawing.Point(296, 256)
        Me.txtBattleWeight.Name = "txtBattleWeight"
        Me.txtBattleWeight.Size = New System.Drawing.Size(72, 20)
        Me.txtBattleWeight.TabIndex = 21
        Me.txtBattleWeight.Text = "TextBox3"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(224, 256)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(72, 16)
        Me.Label36.TabIndex = 20
        Me.Label36.Text = "Battle Weight"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(368, 240)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(16, 16)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "kg"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(368, 216)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(32, 16)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "m"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(368, 192)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 16)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "m"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(368, 168)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(16, 16)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "m"
        '
        'txtWeight
        '
        Me.txtWeight.Location = New System.Drawing.Point(296, 232)
        Me.txtWeight.Name = "txtWeight"
        Me.txtWeight.Size = New System.Drawing.Size(72, 20)
        Me.txtWeight.TabIndex = 18
        Me.txtWeight.Text = "TextBox3"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(224, 232)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 16)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Weight"
        '
        'txtLength
        '
        Me.txtLength.Location = New System.Drawing.Point(296, 208)
        Me.txtLength.Name = "txtLength"
        Me.txtLength.Size = New System.Drawing.Size(72, 20)
        Me.txtLength.TabIndex = 15
        Me.txtLength.Text = "TextBox4"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(224, 208)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Length"
        '
        'txtHeight
        '
        Me.txtHeight.Location = New System.Drawing.Point(296, 184)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(72, 20)
        Me.txtHeight.TabIndex = 12
        Me.txtHeight.Text = "TextBox2"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(224, 184)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Height"
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(296, 160)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(72, 20)
        Me.txtWidth.TabIndex = 9
        Me.txtWidth.Text = "TextBox1"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(224, 160)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Width"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(224, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Picture"
        '
        'imgselPicture
        '
        Me.imgselPicture.Document = Nothing
        Me.imgselPicture.Location = New System.Drawing.Point(224, 96)
        Me.imgselPicture.Name = "imgselPicture"
        Me.imgselPicture.SelectedImageID = 0
        Me.imgselPicture.Size = New System.Drawing.Size(176, 56)
        Me.imgselPicture.TabIndex = 7
        '
        'chkHasOpenTop
        '
        Me.chkHasOpenTop.Location = New System.Drawing.Point(80, 136)
        Me.chkHasOpenTop.Name = "chkHasOpenTop"
        Me.chkHasOpenTop.Size = New System.Drawing.Size(80, 16)
        Me.chkHasOpenTop.TabIndex = 5
        Me.chkHasOpenTop.Text = "Open Top"
        '
        'chkHasTurret
        '
        Me.chkHasTurret.Location = New System.Drawing.Point(80, 112)
        Me.chkHasTurret.Name = "chkHasTurret"
        Me.chkHasTurret.Size = New System.Drawing.Size(56, 16)
        Me.chkHasTurret.TabIndex = 4
        Me.chkHasTurret.Text = "Turret"
        '
        'txtDescription
        '
        Me.txtDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription.Location = New System.Drawing.Point(80, 8)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(360, 64)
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
        Me.TabPage2.Controls.Add(Me.txtArmour_Top)
        Me.TabPage2.Controls.Add(Me.Label38)
        Me.TabPage2.Controls.Add(Me.txtArmour_Rear)
        Me.TabPage2.Controls.Add(Me.Label39)
        Me.TabPage2.Controls.Add(Me.txtArmour_Side)
        Me.TabPage2.Controls.Add(Me.Label40)
        Me.TabPage2.Controls.Add(Me.txtArmour_Front)
        Me.TabPage2.Controls.Add(Me.Label41)
        Me.TabPage2.Controls.Add(Me.Label37)
        Me.TabPage2.Controls.Add(Me.txtRonsonability)
        Me.TabPage2.Controls.Add(Me.Label27)
        Me.TabPage2.Controls.Add(Me.txtFuelCapacity)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.txtReliability)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.txtCrew)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.txtTakeCoverMod)
        Me.TabPage2.Controls.Add(Me.Label35)
        Me.TabPage2.Controls.Add(Me.txtPayloadCapacity)
        Me.TabPage2.Controls.Add(Me.Label34)
        Me.TabPage2.Controls.Add(Me.txtBulkFuelCapacity)
        Me.TabPage2.Controls.Add(Me.Label33)
        Me.TabPage2.Controls.Add(Me.txtPersonnelCapacity)
        Me.TabPage2.Controls.Add(Me.Label32)
        Me.TabPage2.Controls.Add(Me.txtTowingCapacity)
        Me.TabPage2.Controls.Add(Me.Label31)
        Me.TabPage2.Controls.Add(Me.txtMaxTrenchWidth)
        Me.TabPage2.Controls.Add(Me.Label30)
        Me.TabPage2.Controls.Add(Me.txtMaxFordingDepth)
        Me.TabPage2.Controls.Add(Me.Label29)
        Me.TabPage2.Controls.Add(Me.txtMaxGradient)
        Me.TabPage2.Controls.Add(Me.Label28)
        Me.TabPage2.Controls.Add(Me.Label26)
        Me.TabPage2.Controls.Add(Me.Label25)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.txtFuelConsumption_MaxSpeed)
        Me.TabPage2.Controls.Add(Me.txtFuelConsumption_NormalSpeed)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.txtCrossCountry_MaxSpeed)
        Me.TabPage2.Controls.Add(Me.txtRoad_MaxSpeed)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.txtCrossCountry_NormalSpeed)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.txtRoad_NormalSpeed)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(448, 286)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Performance"
        '
        'txtArmour_Top
        '
        Me.txtArmour_Top.Location = New System.Drawing.Point(376, 248)
        Me.txtArmour_Top.Name = "txtArmour_Top"
        Me.txtArmour_Top.Size = New System.Drawing.Size(64, 20)
        Me.txtArmour_Top.TabIndex = 47
        Me.txtArmour_Top.Text = "TextBox3"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(328, 248)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(48, 16)
        Me.Label38.TabIndex = 46
        Me.Label38.Text = "Top"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtArmour_Rear
        '
        Me.txtArmour_Rear.Location = New System.Drawing.Point(376, 224)
        Me.txtArmour_Rear.Name = "txtArmour_Rear"
        Me.txtArmour_Rear.Size = New System.Drawing.Size(64, 20)
        Me.txtArmour_Rear.TabIndex = 45
        Me.txtArmour_Rear.Text = "TextBox4"
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(328, 224)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(48, 16)
        Me.Label39.TabIndex = 44
        Me.Label39.Text = "Rear"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtArmour_Side
        '
        Me.txtArmour_Side.Location = New System.Drawing.Point(376, 200)
        Me.txtArmour_Side.Name = "txtArmour_Side"
        Me.txtArmour_Side.Size = New System.Drawing.Size(64, 20)
        Me.txtArmour_Side.TabIndex = 43
        Me.txtArmour_Side.Text = "TextBox2"
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(328, 200)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(48, 16)
        Me.Label40.TabIndex = 42
        Me.Label40.Text = "Side"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtArmour_Front
        '
        Me.txtArmour_Front.Location = New System.Drawing.Point(376, 176)
        Me.txtArmour_Front.Name = "txtArmour_Front"
        Me.txtArmour_Front.Size = New System.Drawing.Size(64, 20)
        Me.txtArmour_Front.TabIndex = 41
        Me.txtArmour_Front.Text = "TextBox1"
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(328, 176)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(48, 16)
        Me.Label41.TabIndex = 40
        Me.Label41.Text = "Front"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(376, 160)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(72, 16)
        Me.Label37.TabIndex = 39
        Me.Label37.Text = "Armour"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtRonsonability
        '
        Me.txtRonsonability.Location = New System.Drawing.Point(304, 56)
        Me.txtRonsonability.Name = "txtRonsonability"
        Me.txtRonsonability.Size = New System.Drawing.Size(64, 20)
        Me.txtRonsonability.TabIndex = 17
        Me.txtRonsonability.Text = "TextBox3"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(200, 56)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(104, 16)
        Me.Label27.TabIndex = 16
        Me.Label27.Text = "Ronsonability"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtFuelCapacity
        '
        Me.txtFuelCapacity.Location = New System.Drawing.Point(112, 64)
        Me.txtFuelCapacity.Name = "txtFuelCapacity"
        Me.txtFuelCapacity.Size = New System.Drawing.Size(64, 20)
        Me.txtFuelCapacity.TabIndex = 5
        Me.txtFuelCapacity.Text = "TextBox3"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 64)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(104, 16)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "Fuel Capacity"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtReliability
        '
        Me.txtReliability.Location = New System.Drawing.Point(304, 8)
        Me.txtReliability.Name = "txtReliability"
        Me.txtReliability.Size = New System.Drawing.Size(64, 20)
        Me.txtReliability.TabIndex = 13
        Me.txtReliability.Text = "TextBox3"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(200, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(104, 16)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Reliability"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtCrew
        '
        Me.txtCrew.Location = New System.Drawing.Point(112, 8)
        Me.txtCrew.Name = "txtCrew"
        Me.txtCrew.Size = New System.Drawing.Size(64, 20)
        Me.txtCrew.TabIndex = 1
        Me.txtCrew.Text = "TextBox3"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(104, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Crew"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtTakeCoverMod
        '
        Me.txtTakeCoverMod.Location = New System.Drawing.Point(304, 32)
        Me.txtTakeCoverMod.Name = "txtTakeCoverMod"
        Me.txtTakeCoverMod.Size = New System.Drawing.Size(64, 20)
        Me.txtTakeCoverMod.TabIndex = 15
        Me.txtTakeCoverMod.Text = "TextBox3"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(200, 32)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(104, 16)
        Me.Label35.TabIndex = 14
        Me.Label35.Text = "Take Cover Mod"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtPayloadCapacity
        '
        Me.txtPayloadCapacity.Location = New System.Drawing.Point(112, 112)
        Me.txtPayloadCapacity.Name = "txtPayloadCapacity"
        Me.txtPayloadCapacity.Size = New System.Drawing.Size(64, 20)
        Me.txtPayloadCapacity.TabIndex = 9
        Me.txtPayloadCapacity.Text = "TextBox3"
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(8, 112)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(104, 16)
        Me.Label34.TabIndex = 8
        Me.Label34.Text = "Payload Capacity"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtBulkFuelCapacity
        '
        Me.txtBulkFuelCapacity.Location = New System.Drawing.Point(112, 88)
        Me.txtBulkFuelCapacity.Name = "txtBulkFuelCapacity"
        Me.txtBulkFuelCapacity.Size = New System.Drawing.Size(64, 20)
        Me.txtBulkFuelCapacity.TabIndex = 7
        Me.txtBulkFuelCapacity.Text = "TextBox3"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(8, 88)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(104, 16)
        Me.Label33.TabIndex = 6
        Me.Label33.Text = "Bulk Fuel Capacity"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtPersonnelCapacity
        '
        Me.txtPersonnelCapacity.Location = New System.Drawing.Point(112, 32)
        Me.txtPersonnelCapacity.Name = "txtPersonnelCapacity"
        Me.txtPersonnelCapacity.Size = New System.Drawing.Size(64, 20)
        Me.txtPersonnelCapacity.TabIndex = 3
        Me.txtPersonnelCapacity.Text = "TextBox3"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(8, 32)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(104, 16)
        Me.Label32.TabIndex = 2
        Me.Label32.Text = "Personnel Capacity"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtTowingCapacity
        '
        Me.txtTowingCapacity.Location = New System.Drawing.Point(112, 136)
        Me.txtTowingCapacity.Name = "txtTowingCapacity"
        Me.txtTowingCapacity.Size = New System.Drawing.Size(64, 20)
        Me.txtTowingCapacity.TabIndex = 11
        Me.txtTowingCapacity.Text = "TextBox3"
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(8, 136)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(104, 16)
        Me.Label31.TabIndex = 10
        Me.Label31.Text = "Towing Capacity"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtMaxTrenchWidth
        '
        Me.txtMaxTrenchWidth.Location = New System.Drawing.Point(304, 136)
        Me.txtMaxTrenchWidth.Name = "txtMaxTrenchWidth"
        Me.txtMaxTrenchWidth.Size = New System.Drawing.Size(64, 20)
        Me.txtMaxTrenchWidth.TabIndex = 23
        Me.txtMaxTrenchWidth.Text = "TextBox3"
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(200, 136)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(104, 16)
        Me.Label30.TabIndex = 22
        Me.Label30.Text = "Max Trench Width"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtMaxFordingDepth
        '
        Me.txtMaxFordingDepth.Location = New System.Drawing.Point(304, 112)
        Me.txtMaxFordingDepth.Name = "txtMaxFordingDepth"
        Me.txtMaxFordingDepth.Size = New System.Drawing.Size(64, 20)
        Me.txtMaxFordingDepth.TabIndex = 21
        Me.txtMaxFordingDepth.Text = "TextBox3"
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(200, 112)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(104, 16)
        Me.Label29.TabIndex = 20
        Me.Label29.Text = "Max Fording Depth"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtMaxGradient
        '
        Me.txtMaxGradient.Location = New System.Drawing.Point(304, 88)
        Me.txtMaxGradient.Name = "txtMaxGradient"
        Me.txtMaxGradient.Size = New System.Drawing.Size(64, 20)
        Me.txtMaxGradient.TabIndex = 19
        Me.txtMaxGradient.Text = "TextBox3"
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(200, 88)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(104, 16)
        Me.Label28.TabIndex = 18
        Me.Label28.Text = "Max Gradient"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(280, 248)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(32, 16)
        Me.Label26.TabIndex = 138
        Me.Label26.Text = "lph"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(176, 248)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(32, 16)
        Me.Label25.TabIndex = 37
        Me.Label25.Text = "lph"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(280, 224)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(32, 16)
        Me.Label24.TabIndex = 136
        Me.Label24.Text = "kph"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(280, 200)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(32, 16)
        Me.Label23.TabIndex = 30
        Me.Label23.Text = "kph"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(176, 224)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(32, 16)
        Me.Label22.TabIndex = 33
        Me.Label22.Text = "kph"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(176, 200)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(32, 16)
        Me.Label21.TabIndex = 28
        Me.Label21.Text = "kph"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtFuelConsumption_MaxSpeed
        '
        Me.txtFuelConsumption_MaxSpeed.Location = New System.Drawing.Point(216, 248)
        Me.txtFuelConsumption_MaxSpeed.Name = "txtFuelConsumption_MaxSpeed"
        Me.txtFuelConsumption_MaxSpeed.Size = New System.Drawing.Size(64, 20)
        Me.txtFuelConsumption_MaxSpeed.TabIndex = 38
        Me.txtFuelConsumption_MaxSpeed.Text = "TextBox6"
        '
        'txtFuelConsumption_NormalSpeed
        '
        Me.txtFuelConsumption_NormalSpeed.Location = New System.Drawing.Point(112, 248)
        Me.txtFuelConsumption_NormalSpeed.Name = "txtFuelConsumption_NormalSpeed"
        Me.txtFuelConsumption_NormalSpeed.Size = New System.Drawing.Size(64, 20)
        Me.txtFuelConsumption_NormalSpeed.TabIndex = 36
        Me.txtFuelConsumption_NormalSpeed.Text = "TextBox7"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(16, 248)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(96, 16)
        Me.Label20.TabIndex = 35
        Me.Label20.Text = "Fuel Consumption"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(216, 184)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(72, 16)
        Me.Label19.TabIndex = 25
        Me.Label19.Text = "Max Speed"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtCrossCountry_MaxSpeed
        '
        Me.txtCrossCountry_MaxSpeed.Location = New System.Drawing.Point(216, 224)
        Me.txtCrossCountry_MaxSpeed.Name = "txtCrossCountry_MaxSpeed"
        Me.txtCrossCountry_MaxSpeed.Size = New System.Drawing.Size(64, 20)
        Me.txtCrossCountry_MaxSpeed.TabIndex = 34
        Me.txtCrossCountry_MaxSpeed.Text = "TextBox4"
        '
        'txtRoad_MaxSpeed
        '
        Me.txtRoad_MaxSpeed.Location = New System.Drawing.Point(216, 200)
        Me.txtRoad_MaxSpeed.Name = "txtRoad_MaxSpeed"
        Me.txtRoad_MaxSpeed.Size = New System.Drawing.Size(64, 20)
        Me.txtRoad_MaxSpeed.TabIndex = 29
        Me.txtRoad_MaxSpeed.Text = "TextBox3"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(112, 184)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(80, 16)
        Me.Label18.TabIndex = 24
        Me.Label18.Text = "Normal Speed"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtCrossCountry_NormalSpeed
        '
        Me.txtCrossCountry_NormalSpeed.Location = New System.Drawing.Point(112, 224)
        Me.txtCrossCountry_NormalSpeed.Name = "txtCrossCountry_NormalSpeed"
        Me.txtCrossCountry_NormalSpeed.Size = New System.Drawing.Size(64, 20)
        Me.txtCrossCountry_NormalSpeed.TabIndex = 32
        Me.txtCrossCountry_NormalSpeed.Text = "TextBox3"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(16, 224)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 16)
        Me.Label17.TabIndex = 31
        Me.Label17.Text = "Cross Country"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtRoad_NormalSpeed
        '
        Me.txtRoad_NormalSpeed.Location = New System.Drawing.Point(112, 200)
        Me.txtRoad_NormalSpeed.Name = "txtRoad_NormalSpeed"
        Me.txtRoad_NormalSpeed.Size = New System.Drawing.Size(64, 20)
        Me.txtRoad_NormalSpeed.TabIndex = 27
        Me.txtRoad_NormalSpeed.Text = "TextBox3"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(16, 200)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(88, 16)
        Me.Label16.TabIndex = 26
        Me.Label16.Text = "Road"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.equipArmaments)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(448, 286)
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
        Me.equipArmaments.Size = New System.Drawing.Size(432, 272)
        Me.equipArmaments.TabIndex = 0
        '
        'EstabVehicleEditor
        '
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label1)
        Me.Name = "EstabVehicleEditor"
        Me.Size = New System.Drawing.Size(472, 352)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
