Partial Class EstabForceEditor
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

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
    Friend WithEvents tabEditPages As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents pbForceIcon As System.Windows.Forms.PictureBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents pnlColumn1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtDeploymentDuration_Fortified As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtDeploymentDuration_Entrenched As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtDeploymentDuration_DugIn As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtDeploymentDuration_Deployed As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cbCommanderRank As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cbForceSize As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cbMoveClass As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbTargetClass As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbCombatClass As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbForceType As System.Windows.Forms.ComboBox
    Friend WithEvents pnlColumn2 As System.Windows.Forms.Panel
    Friend WithEvents txtReconValue As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtInfValue As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtPersonnel As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtSpeedMax As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtSpeedNormal As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtStaffCapacity As System.Windows.Forms.TextBox
    Friend WithEvents chkCanBombard As System.Windows.Forms.CheckBox
    Friend WithEvents txtEngValue As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtReadyDuration_Bombard As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents cbIconSymbolColor As System.Windows.Forms.ComboBox
    Friend WithEvents cbIconMilitarySymbol As System.Windows.Forms.ComboBox
    Friend WithEvents cbIconPictureSymbol As System.Windows.Forms.ComboBox
    Friend WithEvents cbIconSizeIcon As System.Windows.Forms.ComboBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents pbSampleIconPicture As System.Windows.Forms.PictureBox
    Friend WithEvents pbSampleIconMilitary As System.Windows.Forms.PictureBox
    Friend WithEvents cdColorSelector As System.Windows.Forms.ColorDialog
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtFuelLoad As System.Windows.Forms.TextBox
    Friend WithEvents txtBasicsConsumptionRate As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents equipAssignedEquipment As EstabEditor.EstabAssignedEquipmentList
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtPersonnelClone As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents cbSubForceType As System.Windows.Forms.ComboBox
    Friend WithEvents ccForceIconColors As EstabEditor.EstabIconColorChooser
#Region "Initialize Component"
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.tabEditPages = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.pnlColumn2 = New System.Windows.Forms.Panel
        Me.txtReadyDuration_Bombard = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtReconValue = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtInfValue = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtPersonnel = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtSpeedMax = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtSpeedNormal = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtStaffCapacity = New System.Windows.Forms.TextBox
        Me.chkCanBombard = New System.Windows.Forms.CheckBox
        Me.txtEngValue = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.pnlColumn1 = New System.Windows.Forms.Panel
        Me.Label22 = New System.Windows.Forms.Label
        Me.cbSubForceType = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtDeploymentDuration_Fortified = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtDeploymentDuration_Entrenched = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtDeploymentDuration_DugIn = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtDeploymentDuration_Deployed = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cbCommanderRank = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cbForceSize = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cbMoveClass = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cbTargetClass = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cbCombatClass = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbForceType = New System.Windows.Forms.ComboBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txtBasicsConsumptionRate = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtFuelLoad = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.pbSampleIconMilitary = New System.Windows.Forms.PictureBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.pbSampleIconPicture = New System.Windows.Forms.PictureBox
        Me.cbIconSizeIcon = New System.Windows.Forms.ComboBox
        Me.cbIconPictureSymbol = New System.Windows.Forms.ComboBox
        Me.cbIconMilitarySymbol = New System.Windows.Forms.ComboBox
        Me.cbIconSymbolColor = New System.Windows.Forms.ComboBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.pbForceIcon = New System.Windows.Forms.PictureBox
        Me.cdColorSelector = New System.Windows.Forms.ColorDialog
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtPersonnelClone = New System.Windows.Forms.TextBox
        Me.equipAssignedEquipment = New EstabEditor.EstabAssignedEquipmentList
        Me.ccForceIconColors = New EstabEditor.EstabIconColorChooser
        Me.tabEditPages.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.pnlColumn2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnlColumn1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.pbSampleIconMilitary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSampleIconPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbForceIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(64, 8)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(200, 20)
        Me.txtName.TabIndex = 1
        Me.txtName.Text = "TextBox1"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'tabEditPages
        '
        Me.tabEditPages.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabEditPages.Controls.Add(Me.TabPage1)
        Me.tabEditPages.Controls.Add(Me.TabPage2)
        Me.tabEditPages.Controls.Add(Me.TabPage3)
        Me.tabEditPages.Location = New System.Drawing.Point(8, 40)
        Me.tabEditPages.Name = "tabEditPages"
        Me.tabEditPages.SelectedIndex = 0
        Me.tabEditPages.Size = New System.Drawing.Size(400, 360)
        Me.tabEditPages.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.pnlColumn2)
        Me.TabPage1.Controls.Add(Me.pnlColumn1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(392, 334)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        '
        'pnlColumn2
        '
        Me.pnlColumn2.Controls.Add(Me.txtReadyDuration_Bombard)
        Me.pnlColumn2.Controls.Add(Me.Label24)
        Me.pnlColumn2.Controls.Add(Me.txtReconValue)
        Me.pnlColumn2.Controls.Add(Me.Label16)
        Me.pnlColumn2.Controls.Add(Me.Label6)
        Me.pnlColumn2.Controls.Add(Me.txtInfValue)
        Me.pnlColumn2.Controls.Add(Me.Label14)
        Me.pnlColumn2.Controls.Add(Me.txtPersonnel)
        Me.pnlColumn2.Controls.Add(Me.GroupBox1)
        Me.pnlColumn2.Controls.Add(Me.Label15)
        Me.pnlColumn2.Controls.Add(Me.txtStaffCapacity)
        Me.pnlColumn2.Controls.Add(Me.chkCanBombard)
        Me.pnlColumn2.Controls.Add(Me.txtEngValue)
        Me.pnlColumn2.Controls.Add(Me.Label17)
        Me.pnlColumn2.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlColumn2.Location = New System.Drawing.Point(200, 0)
        Me.pnlColumn2.Name = "pnlColumn2"
        Me.pnlColumn2.Size = New System.Drawing.Size(192, 334)
        Me.pnlColumn2.TabIndex = 1
        '
        'txtReadyDuration_Bombard
        '
        Me.txtReadyDuration_Bombard.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReadyDuration_Bombard.Enabled = False
        Me.txtReadyDuration_Bombard.Location = New System.Drawing.Point(96, 176)
        Me.txtReadyDuration_Bombard.Name = "txtReadyDuration_Bombard"
        Me.txtReadyDuration_Bombard.Size = New System.Drawing.Size(88, 20)
        Me.txtReadyDuration_Bombard.TabIndex = 12
        Me.txtReadyDuration_Bombard.Text = "TextBox3"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(8, 176)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(80, 16)
        Me.Label24.TabIndex = 11
        Me.Label24.Text = "Reload Time:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtReconValue
        '
        Me.txtReconValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReconValue.Location = New System.Drawing.Point(96, 96)
        Me.txtReconValue.Name = "txtReconValue"
        Me.txtReconValue.Size = New System.Drawing.Size(88, 20)
        Me.txtReconValue.TabIndex = 7
        Me.txtReconValue.Text = "TextBox2"
        Me.txtReconValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 96)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(88, 16)
        Me.Label16.TabIndex = 6
        Me.Label16.Text = "Recon Value"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 16)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Infantry Value"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtInfValue
        '
        Me.txtInfValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInfValue.Location = New System.Drawing.Point(96, 72)
        Me.txtInfValue.Name = "txtInfValue"
        Me.txtInfValue.Size = New System.Drawing.Size(88, 20)
        Me.txtInfValue.TabIndex = 5
        Me.txtInfValue.Text = "TextBox2"
        Me.txtInfValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(88, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Personnel"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtPersonnel
        '
        Me.txtPersonnel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPersonnel.Location = New System.Drawing.Point(96, 8)
        Me.txtPersonnel.Name = "txtPersonnel"
        Me.txtPersonnel.Size = New System.Drawing.Size(88, 20)
        Me.txtPersonnel.TabIndex = 1
        Me.txtPersonnel.Text = "TextBox1"
        Me.txtPersonnel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtSpeedMax)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtSpeedNormal)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 208)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(176, 80)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Speed"
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.Location = New System.Drawing.Point(136, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 16)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "KPH"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 16)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Max"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtSpeedMax
        '
        Me.txtSpeedMax.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSpeedMax.Location = New System.Drawing.Point(56, 48)
        Me.txtSpeedMax.Name = "txtSpeedMax"
        Me.txtSpeedMax.Size = New System.Drawing.Size(72, 20)
        Me.txtSpeedMax.TabIndex = 4
        Me.txtSpeedMax.Text = "TextBox2"
        Me.txtSpeedMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.Location = New System.Drawing.Point(136, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(32, 16)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "KPH"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Normal"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtSpeedNormal
        '
        Me.txtSpeedNormal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSpeedNormal.Location = New System.Drawing.Point(56, 24)
        Me.txtSpeedNormal.Name = "txtSpeedNormal"
        Me.txtSpeedNormal.Size = New System.Drawing.Size(72, 20)
        Me.txtSpeedNormal.TabIndex = 1
        Me.txtSpeedNormal.Text = "TextBox1"
        Me.txtSpeedNormal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 40)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(88, 16)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "Staff Capacity"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtStaffCapacity
        '
        Me.txtStaffCapacity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStaffCapacity.Location = New System.Drawing.Point(96, 40)
        Me.txtStaffCapacity.Name = "txtStaffCapacity"
        Me.txtStaffCapacity.Size = New System.Drawing.Size(88, 20)
        Me.txtStaffCapacity.TabIndex = 3
        Me.txtStaffCapacity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkCanBombard
        '
        Me.chkCanBombard.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCanBombard.Location = New System.Drawing.Point(8, 152)
        Me.chkCanBombard.Name = "chkCanBombard"
        Me.chkCanBombard.Size = New System.Drawing.Size(184, 16)
        Me.chkCanBombard.TabIndex = 10
        Me.chkCanBombard.Text = "Can Bombard/On-call Support"
        '
        'txtEngValue
        '
        Me.txtEngValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEngValue.Location = New System.Drawing.Point(96, 120)
        Me.txtEngValue.Name = "txtEngValue"
        Me.txtEngValue.Size = New System.Drawing.Size(88, 20)
        Me.txtEngValue.TabIndex = 9
        Me.txtEngValue.Text = "TextBox2"
        Me.txtEngValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 120)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(88, 16)
        Me.Label17.TabIndex = 8
        Me.Label17.Text = "Engineer Value"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'pnlColumn1
        '
        Me.pnlColumn1.BackColor = System.Drawing.SystemColors.Control
        Me.pnlColumn1.Controls.Add(Me.Label22)
        Me.pnlColumn1.Controls.Add(Me.cbSubForceType)
        Me.pnlColumn1.Controls.Add(Me.GroupBox2)
        Me.pnlColumn1.Controls.Add(Me.Label8)
        Me.pnlColumn1.Controls.Add(Me.cbCommanderRank)
        Me.pnlColumn1.Controls.Add(Me.Label7)
        Me.pnlColumn1.Controls.Add(Me.cbForceSize)
        Me.pnlColumn1.Controls.Add(Me.Label5)
        Me.pnlColumn1.Controls.Add(Me.cbMoveClass)
        Me.pnlColumn1.Controls.Add(Me.Label4)
        Me.pnlColumn1.Controls.Add(Me.cbTargetClass)
        Me.pnlColumn1.Controls.Add(Me.Label3)
        Me.pnlColumn1.Controls.Add(Me.cbCombatClass)
        Me.pnlColumn1.Controls.Add(Me.Label2)
        Me.pnlColumn1.Controls.Add(Me.cbForceType)
        Me.pnlColumn1.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlColumn1.Location = New System.Drawing.Point(0, 0)
        Me.pnlColumn1.Name = "pnlColumn1"
        Me.pnlColumn1.Size = New System.Drawing.Size(200, 334)
        Me.pnlColumn1.TabIndex = 0
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(8, 34)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(96, 16)
        Me.Label22.TabIndex = 13
        Me.Label22.Text = "Sub Force Type"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cbSubForceType
        '
        Me.cbSubForceType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbSubForceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSubForceType.Location = New System.Drawing.Point(104, 34)
        Me.cbSubForceType.MaxDropDownItems = 16
        Me.cbSubForceType.Name = "cbSubForceType"
        Me.cbSubForceType.Size = New System.Drawing.Size(88, 21)
        Me.cbSubForceType.TabIndex = 14
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.txtDeploymentDuration_Fortified)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.txtDeploymentDuration_Entrenched)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.txtDeploymentDuration_DugIn)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.txtDeploymentDuration_Deployed)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 186)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(184, 128)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Deployment Duration"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(8, 96)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(80, 16)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "Fortified"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtDeploymentDuration_Fortified
        '
        Me.txtDeploymentDuration_Fortified.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDeploymentDuration_Fortified.Location = New System.Drawing.Point(96, 96)
        Me.txtDeploymentDuration_Fortified.Name = "txtDeploymentDuration_Fortified"
        Me.txtDeploymentDuration_Fortified.Size = New System.Drawing.Size(80, 20)
        Me.txtDeploymentDuration_Fortified.TabIndex = 7
        Me.txtDeploymentDuration_Fortified.Text = "TextBox3"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 72)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(80, 16)
        Me.Label20.TabIndex = 4
        Me.Label20.Text = "Entrenched"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtDeploymentDuration_Entrenched
        '
        Me.txtDeploymentDuration_Entrenched.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDeploymentDuration_Entrenched.Location = New System.Drawing.Point(96, 72)
        Me.txtDeploymentDuration_Entrenched.Name = "txtDeploymentDuration_Entrenched"
        Me.txtDeploymentDuration_Entrenched.Size = New System.Drawing.Size(80, 20)
        Me.txtDeploymentDuration_Entrenched.TabIndex = 5
        Me.txtDeploymentDuration_Entrenched.Text = "TextBox2"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 48)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(80, 16)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "Dug-in"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtDeploymentDuration_DugIn
        '
        Me.txtDeploymentDuration_DugIn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDeploymentDuration_DugIn.Location = New System.Drawing.Point(96, 48)
        Me.txtDeploymentDuration_DugIn.Name = "txtDeploymentDuration_DugIn"
        Me.txtDeploymentDuration_DugIn.Size = New System.Drawing.Size(80, 20)
        Me.txtDeploymentDuration_DugIn.TabIndex = 3
        Me.txtDeploymentDuration_DugIn.Text = "TextBox1"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(8, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(80, 16)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Deployed"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtDeploymentDuration_Deployed
        '
        Me.txtDeploymentDuration_Deployed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDeploymentDuration_Deployed.Location = New System.Drawing.Point(96, 24)
        Me.txtDeploymentDuration_Deployed.Name = "txtDeploymentDuration_Deployed"
        Me.txtDeploymentDuration_Deployed.Size = New System.Drawing.Size(80, 20)
        Me.txtDeploymentDuration_Deployed.TabIndex = 1
        Me.txtDeploymentDuration_Deployed.Text = "TextBox1"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 154)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 16)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Commander Rank"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cbCommanderRank
        '
        Me.cbCommanderRank.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbCommanderRank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCommanderRank.Location = New System.Drawing.Point(104, 154)
        Me.cbCommanderRank.MaxDropDownItems = 16
        Me.cbCommanderRank.Name = "cbCommanderRank"
        Me.cbCommanderRank.Size = New System.Drawing.Size(88, 21)
        Me.cbCommanderRank.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 130)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 16)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Force Size"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cbForceSize
        '
        Me.cbForceSize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbForceSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbForceSize.Items.AddRange(New Object() {"army-group", "army", "corps", "division", "brigade", "regiment", "battalion", "company", "platoon", "section"})
        Me.cbForceSize.Location = New System.Drawing.Point(104, 130)
        Me.cbForceSize.MaxDropDownItems = 16
        Me.cbForceSize.Name = "cbForceSize"
        Me.cbForceSize.Size = New System.Drawing.Size(88, 21)
        Me.cbForceSize.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 106)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 16)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Move Class"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cbMoveClass
        '
        Me.cbMoveClass.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbMoveClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMoveClass.Items.AddRange(New Object() {"bicycle", "foot", "half-track", "horse", "tracked", "wheeled", "air", "sea", "sub"})
        Me.cbMoveClass.Location = New System.Drawing.Point(104, 106)
        Me.cbMoveClass.MaxDropDownItems = 16
        Me.cbMoveClass.Name = "cbMoveClass"
        Me.cbMoveClass.Size = New System.Drawing.Size(88, 21)
        Me.cbMoveClass.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 82)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Target Class"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cbTargetClass
        '
        Me.cbTargetClass.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbTargetClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTargetClass.Items.AddRange(New Object() {"hard", "mixed", "soft"})
        Me.cbTargetClass.Location = New System.Drawing.Point(104, 82)
        Me.cbTargetClass.MaxDropDownItems = 16
        Me.cbTargetClass.Name = "cbTargetClass"
        Me.cbTargetClass.Size = New System.Drawing.Size(88, 21)
        Me.cbTargetClass.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Combat Class"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cbCombatClass
        '
        Me.cbCombatClass.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbCombatClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCombatClass.Items.AddRange(New Object() {"line", "line-support", "support", "hq", "base", "static"})
        Me.cbCombatClass.Location = New System.Drawing.Point(104, 58)
        Me.cbCombatClass.MaxDropDownItems = 16
        Me.cbCombatClass.Name = "cbCombatClass"
        Me.cbCombatClass.Size = New System.Drawing.Size(88, 21)
        Me.cbCombatClass.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Force Type"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cbForceType
        '
        Me.cbForceType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbForceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbForceType.Items.AddRange(New Object() {"infantry", "armour", "artillery", "logistics"})
        Me.cbForceType.Location = New System.Drawing.Point(104, 8)
        Me.cbForceType.MaxDropDownItems = 16
        Me.cbForceType.Name = "cbForceType"
        Me.cbForceType.Size = New System.Drawing.Size(88, 21)
        Me.cbForceType.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.equipAssignedEquipment)
        Me.TabPage2.Controls.Add(Me.txtBasicsConsumptionRate)
        Me.TabPage2.Controls.Add(Me.Label26)
        Me.TabPage2.Controls.Add(Me.txtFuelLoad)
        Me.TabPage2.Controls.Add(Me.Label38)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(392, 334)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Equipment/Supply"
        '
        'txtBasicsConsumptionRate
        '
        Me.txtBasicsConsumptionRate.Location = New System.Drawing.Point(144, 8)
        Me.txtBasicsConsumptionRate.Name = "txtBasicsConsumptionRate"
        Me.txtBasicsConsumptionRate.Size = New System.Drawing.Size(72, 20)
        Me.txtBasicsConsumptionRate.TabIndex = 1
        Me.txtBasicsConsumptionRate.Text = "384.0"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(8, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(144, 16)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Basics Consumption Rate:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtFuelLoad
        '
        Me.txtFuelLoad.Location = New System.Drawing.Point(280, 8)
        Me.txtFuelLoad.Name = "txtFuelLoad"
        Me.txtFuelLoad.Size = New System.Drawing.Size(72, 20)
        Me.txtFuelLoad.TabIndex = 3
        Me.txtFuelLoad.Text = "TextBox1"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(224, 8)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(80, 16)
        Me.Label38.TabIndex = 2
        Me.Label38.Text = "Fuel Load:"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.ccForceIconColors)
        Me.TabPage3.Controls.Add(Me.pbSampleIconMilitary)
        Me.TabPage3.Controls.Add(Me.Label37)
        Me.TabPage3.Controls.Add(Me.pbSampleIconPicture)
        Me.TabPage3.Controls.Add(Me.cbIconSizeIcon)
        Me.TabPage3.Controls.Add(Me.cbIconPictureSymbol)
        Me.TabPage3.Controls.Add(Me.cbIconMilitarySymbol)
        Me.TabPage3.Controls.Add(Me.cbIconSymbolColor)
        Me.TabPage3.Controls.Add(Me.Label30)
        Me.TabPage3.Controls.Add(Me.Label29)
        Me.TabPage3.Controls.Add(Me.Label28)
        Me.TabPage3.Controls.Add(Me.Label27)
        Me.TabPage3.Controls.Add(Me.Label36)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(392, 334)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Icon"
        '
        'pbSampleIconMilitary
        '
        Me.pbSampleIconMilitary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbSampleIconMilitary.Location = New System.Drawing.Point(296, 40)
        Me.pbSampleIconMilitary.Name = "pbSampleIconMilitary"
        Me.pbSampleIconMilitary.Size = New System.Drawing.Size(88, 40)
        Me.pbSampleIconMilitary.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbSampleIconMilitary.TabIndex = 22
        Me.pbSampleIconMilitary.TabStop = False
        '
        'Label37
        '
        Me.Label37.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label37.Location = New System.Drawing.Point(296, 8)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(88, 32)
        Me.Label37.TabIndex = 10
        Me.Label37.Text = "Icon with  Military Symbol"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pbSampleIconPicture
        '
        Me.pbSampleIconPicture.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbSampleIconPicture.Location = New System.Drawing.Point(216, 40)
        Me.pbSampleIconPicture.Name = "pbSampleIconPicture"
        Me.pbSampleIconPicture.Size = New System.Drawing.Size(80, 40)
        Me.pbSampleIconPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbSampleIconPicture.TabIndex = 15
        Me.pbSampleIconPicture.TabStop = False
        '
        'cbIconSizeIcon
        '
        Me.cbIconSizeIcon.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbIconSizeIcon.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbIconSizeIcon.Items.AddRange(New Object() {"army-group", "army", "corps", "division", "brigade", "regiment", "battalion", "company", "platoon", "section"})
        Me.cbIconSizeIcon.Location = New System.Drawing.Point(96, 80)
        Me.cbIconSizeIcon.MaxDropDownItems = 16
        Me.cbIconSizeIcon.Name = "cbIconSizeIcon"
        Me.cbIconSizeIcon.Size = New System.Drawing.Size(97, 21)
        Me.cbIconSizeIcon.TabIndex = 7
        '
        'cbIconPictureSymbol
        '
        Me.cbIconPictureSymbol.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbIconPictureSymbol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbIconPictureSymbol.Items.AddRange(New Object() {"tank", "assault-gun", "light-tank", "armoured-car", "artillery", "at-gun", "heavy-flak", "light-flak", "rockets", "sp-artillery", "engineer", "bridging", "mech-inf", "motor-inf", "infantry", "para", "hq", "hmg", "mortar", "base", "ammo", "fuel", "bridge", "heavy-tank", "inf-gun", "manpack", "motorcycle"})
        Me.cbIconPictureSymbol.Location = New System.Drawing.Point(96, 56)
        Me.cbIconPictureSymbol.MaxDropDownItems = 16
        Me.cbIconPictureSymbol.Name = "cbIconPictureSymbol"
        Me.cbIconPictureSymbol.Size = New System.Drawing.Size(97, 21)
        Me.cbIconPictureSymbol.TabIndex = 5
        '
        'cbIconMilitarySymbol
        '
        Me.cbIconMilitarySymbol.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbIconMilitarySymbol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbIconMilitarySymbol.Items.AddRange(New Object() {"kMilSymArmyGroup", "kMilSymArmy", "kMilSymCorps", "kMilSymRecon", "kMilSymArmour", "kMilSymArmRecon", "kMilSymArmCar", "kMilSymAsltGun", "kMilSymArty", "kMilSymMotArty", "kMilSymSPArty", "kMilSymParaArty", "kMilSymAbnArty", "kMilSymRL", "kMilSymMotRL", "kMilSymSPRL", "kMilSymAT", "kMilSymMotAT", "kMilSymSPAT", "kMilSymFlak", "kMilSymMotFlak", "kMilSymSPFlak", "kMilSymInf", "kMilSymMotInf", "kMilSymMechInf", "kMilSymMtn", "kMilSymMotMtn", "kMilSymPara", "kMilSymMotPara", "kMilSymAbn", "kMilSymMotAbn", "kMilSymSF", "kMilSymMotSF", "kMilSymMG", "kMilSymMotMG", "kMilSymHvyWpn", "kMilSymMotHvyWpn", "kMilSymAbnRecon", "kMilSymMotAbnRecon", "kMilSymEng", "kMilSymMotEng", "kMilSymMechEng", "kMilSymBridgeEng", "kMilSymMotBridgeEng", "kMilSymSPBridgeEng", "kMilSymTransport", "kMilSymSupply", "kMilSymInfGun", "kMilSymMotInfGun", "kMilSymSPInfGun"})
        Me.cbIconMilitarySymbol.Location = New System.Drawing.Point(96, 32)
        Me.cbIconMilitarySymbol.MaxDropDownItems = 16
        Me.cbIconMilitarySymbol.Name = "cbIconMilitarySymbol"
        Me.cbIconMilitarySymbol.Size = New System.Drawing.Size(97, 21)
        Me.cbIconMilitarySymbol.TabIndex = 3
        '
        'cbIconSymbolColor
        '
        Me.cbIconSymbolColor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbIconSymbolColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbIconSymbolColor.Items.AddRange(New Object() {"black", "white"})
        Me.cbIconSymbolColor.Location = New System.Drawing.Point(96, 8)
        Me.cbIconSymbolColor.MaxDropDownItems = 16
        Me.cbIconSymbolColor.Name = "cbIconSymbolColor"
        Me.cbIconSymbolColor.Size = New System.Drawing.Size(97, 21)
        Me.cbIconSymbolColor.TabIndex = 1
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(8, 80)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(88, 16)
        Me.Label30.TabIndex = 6
        Me.Label30.Text = "Force Size Icon"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(8, 56)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(88, 16)
        Me.Label29.TabIndex = 4
        Me.Label29.Text = "Picture Symbol"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(8, 32)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(88, 16)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "Military Symbol"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(8, 8)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(88, 16)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "Symbol Color"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label36
        '
        Me.Label36.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label36.Location = New System.Drawing.Point(216, 8)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(80, 32)
        Me.Label36.TabIndex = 9
        Me.Label36.Text = "Icon with Picture Symbol"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pbForceIcon
        '
        Me.pbForceIcon.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbForceIcon.Location = New System.Drawing.Point(368, 8)
        Me.pbForceIcon.Name = "pbForceIcon"
        Me.pbForceIcon.Size = New System.Drawing.Size(40, 36)
        Me.pbForceIcon.TabIndex = 21
        Me.pbForceIcon.TabStop = False
        '
        'cdColorSelector
        '
        Me.cdColorSelector.FullOpen = True
        Me.cdColorSelector.SolidColorOnly = True
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.Location = New System.Drawing.Point(272, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(32, 16)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "Pers"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtPersonnelClone
        '
        Me.txtPersonnelClone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPersonnelClone.Location = New System.Drawing.Point(304, 8)
        Me.txtPersonnelClone.Name = "txtPersonnelClone"
        Me.txtPersonnelClone.ReadOnly = True
        Me.txtPersonnelClone.Size = New System.Drawing.Size(48, 20)
        Me.txtPersonnelClone.TabIndex = 4
        Me.txtPersonnelClone.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'equipAssignedEquipment
        '
        Me.equipAssignedEquipment.AllowDrop = True
        Me.equipAssignedEquipment.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.equipAssignedEquipment.Document = Nothing
        Me.equipAssignedEquipment.Location = New System.Drawing.Point(8, 40)
        Me.equipAssignedEquipment.Name = "equipAssignedEquipment"
        Me.equipAssignedEquipment.Size = New System.Drawing.Size(376, 288)
        Me.equipAssignedEquipment.TabIndex = 4
        '
        'ccForceIconColors
        '
        Me.ccForceIconColors.Location = New System.Drawing.Point(8, 112)
        Me.ccForceIconColors.Name = "ccForceIconColors"
        Me.ccForceIconColors.Size = New System.Drawing.Size(376, 160)
        Me.ccForceIconColors.TabIndex = 23
        '
        'EstabForceEditor
        '
        Me.AllowDrop = True
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtPersonnelClone)
        Me.Controls.Add(Me.pbForceIcon)
        Me.Controls.Add(Me.tabEditPages)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label1)
        Me.Name = "EstabForceEditor"
        Me.Size = New System.Drawing.Size(416, 408)
        Me.tabEditPages.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.pnlColumn2.ResumeLayout(False)
        Me.pnlColumn2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlColumn1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.pbSampleIconMilitary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSampleIconPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbForceIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
