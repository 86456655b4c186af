Imports System.ComponentModel
Partial Class EstabWeaponPerformanceEditor
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpFireTypeValues = New System.Windows.Forms.GroupBox()
        Me.cmdRemoveRange = New System.Windows.Forms.Button()
        Me.cmdAddRange = New System.Windows.Forms.Button()
        Me.txtAmmoLoad = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtMinRange = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtRangeArmourPenetration = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtRangeAccuracy = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtRangeDistance = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.lvRangeTable = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.txtShellWeight = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtBurstRadius = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtROF_Rapid = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtROF_Medium = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtROF_Slow = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblAmmoName = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.grpFireTypeValues.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpFireTypeValues
        '
        Me.grpFireTypeValues.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or _
            System.Windows.Forms.AnchorStyles.Left Or _
            System.Windows.Forms.AnchorStyles.Right Or _
            System.Windows.Forms.AnchorStyles.Top
        Me.grpFireTypeValues.Controls.Add(Me.cmdRemoveRange)
        Me.grpFireTypeValues.Controls.Add(Me.cmdAddRange)
        Me.grpFireTypeValues.Controls.Add(Me.txtAmmoLoad)
        Me.grpFireTypeValues.Controls.Add(Me.Label18)
        Me.grpFireTypeValues.Controls.Add(Me.txtMinRange)
        Me.grpFireTypeValues.Controls.Add(Me.Label19)
        Me.grpFireTypeValues.Controls.Add(Me.txtRangeArmourPenetration)
        Me.grpFireTypeValues.Controls.Add(Me.Label26)
        Me.grpFireTypeValues.Controls.Add(Me.txtRangeAccuracy)
        Me.grpFireTypeValues.Controls.Add(Me.Label27)
        Me.grpFireTypeValues.Controls.Add(Me.txtRangeDistance)
        Me.grpFireTypeValues.Controls.Add(Me.Label28)
        Me.grpFireTypeValues.Controls.Add(Me.lvRangeTable)
        Me.grpFireTypeValues.Controls.Add(Me.txtShellWeight)
        Me.grpFireTypeValues.Controls.Add(Me.Label25)
        Me.grpFireTypeValues.Controls.Add(Me.txtBurstRadius)
        Me.grpFireTypeValues.Controls.Add(Me.Label24)
        Me.grpFireTypeValues.Controls.Add(Me.Label23)
        Me.grpFireTypeValues.Controls.Add(Me.txtROF_Rapid)
        Me.grpFireTypeValues.Controls.Add(Me.Label22)
        Me.grpFireTypeValues.Controls.Add(Me.txtROF_Medium)
        Me.grpFireTypeValues.Controls.Add(Me.Label21)
        Me.grpFireTypeValues.Controls.Add(Me.txtROF_Slow)
        Me.grpFireTypeValues.Controls.Add(Me.Label20)
        Me.grpFireTypeValues.Controls.Add(Me.lblAmmoName)
        Me.grpFireTypeValues.Controls.Add(Me.Label14)
        Me.grpFireTypeValues.Location = New System.Drawing.Point(0, 0)
        Me.grpFireTypeValues.Name = "grpFireTypeValues"
        Me.grpFireTypeValues.Size = New System.Drawing.Size(440, 264)
        Me.grpFireTypeValues.TabIndex = 0
        Me.grpFireTypeValues.TabStop = False
        Me.grpFireTypeValues.Text = "aair"
        '
        'cmdRemoveRange
        '
        Me.cmdRemoveRange.Location = New System.Drawing.Point(328, 84)
        Me.cmdRemoveRange.Name = "cmdRemoveRange"
        Me.cmdRemoveRange.Size = New System.Drawing.Size(56, 20)
        Me.cmdRemoveRange.TabIndex = 24
        Me.cmdRemoveRange.Text = "Remove"
        '
        'cmdAddRange
        '
        Me.cmdAddRange.Location = New System.Drawing.Point(328, 56)
        Me.cmdAddRange.Name = "cmdAddRange"
        Me.cmdAddRange.Size = New System.Drawing.Size(56, 20)
        Me.cmdAddRange.TabIndex = 23
        Me.cmdAddRange.Text = "Add"
        '
        'txtAmmoLoad
        '
        Me.txtAmmoLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAmmoLoad.Location = New System.Drawing.Point(384, 24)
        Me.txtAmmoLoad.Name = "txtAmmoLoad"
        Me.txtAmmoLoad.Size = New System.Drawing.Size(48, 20)
        Me.txtAmmoLoad.TabIndex = 3
        Me.txtAmmoLoad.Text = "1"
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.Location = New System.Drawing.Point(352, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(32, 16)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "Load"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtMinRange
        '
        Me.txtMinRange.Location = New System.Drawing.Point(88, 48)
        Me.txtMinRange.Name = "txtMinRange"
        Me.txtMinRange.Size = New System.Drawing.Size(48, 20)
        Me.txtMinRange.TabIndex = 5
        Me.txtMinRange.Text = ""
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 48)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(64, 16)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "Min Range"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtRangeArmourPenetration
        '
        Me.txtRangeArmourPenetration.Location = New System.Drawing.Point(264, 80)
        Me.txtRangeArmourPenetration.Name = "txtRangeArmourPenetration"
        Me.txtRangeArmourPenetration.Size = New System.Drawing.Size(56, 20)
        Me.txtRangeArmourPenetration.TabIndex = 22
        Me.txtRangeArmourPenetration.Text = ""
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(264, 56)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(64, 24)
        Me.Label26.TabIndex = 21
        Me.Label26.Text = "Armour Penetration"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRangeAccuracy
        '
        Me.txtRangeAccuracy.Location = New System.Drawing.Point(200, 80)
        Me.txtRangeAccuracy.Name = "txtRangeAccuracy"
        Me.txtRangeAccuracy.Size = New System.Drawing.Size(56, 20)
        Me.txtRangeAccuracy.TabIndex = 20
        Me.txtRangeAccuracy.Text = ""
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(200, 64)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(56, 16)
        Me.Label27.TabIndex = 19
        Me.Label27.Text = "Accuracy"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRangeDistance
        '
        Me.txtRangeDistance.Location = New System.Drawing.Point(144, 80)
        Me.txtRangeDistance.Name = "txtRangeDistance"
        Me.txtRangeDistance.Size = New System.Drawing.Size(48, 20)
        Me.txtRangeDistance.TabIndex = 18
        Me.txtRangeDistance.Text = ""
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(144, 64)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(56, 16)
        Me.Label28.TabIndex = 17
        Me.Label28.Text = "Range"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lvRangeTable
        '
        Me.lvRangeTable.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvRangeTable.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvRangeTable.FullRowSelect = True
        Me.lvRangeTable.HideSelection = False
        Me.lvRangeTable.Location = New System.Drawing.Point(144, 104)
        Me.lvRangeTable.MultiSelect = False
        Me.lvRangeTable.Name = "lvRangeTable"
        Me.lvRangeTable.Size = New System.Drawing.Size(288, 152)
        Me.lvRangeTable.TabIndex = 25
        Me.lvRangeTable.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Range"
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Accuracy"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Armor Penetration"
        Me.ColumnHeader3.Width = 102
        '
        'txtShellWeight
        '
        Me.txtShellWeight.Location = New System.Drawing.Point(88, 200)
        Me.txtShellWeight.Name = "txtShellWeight"
        Me.txtShellWeight.Size = New System.Drawing.Size(48, 20)
        Me.txtShellWeight.TabIndex = 16
        Me.txtShellWeight.Text = ""
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 200)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(72, 16)
        Me.Label25.TabIndex = 15
        Me.Label25.Text = "Shell Weight"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtBurstRadius
        '
        Me.txtBurstRadius.Location = New System.Drawing.Point(88, 168)
        Me.txtBurstRadius.Name = "txtBurstRadius"
        Me.txtBurstRadius.Size = New System.Drawing.Size(48, 20)
        Me.txtBurstRadius.TabIndex = 14
        Me.txtBurstRadius.Text = ""
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(8, 168)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(72, 16)
        Me.Label24.TabIndex = 13
        Me.Label24.Text = "Burst Radius"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(8, 72)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(64, 16)
        Me.Label23.TabIndex = 6
        Me.Label23.Text = "Rate of fire:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtROF_Rapid
        '
        Me.txtROF_Rapid.Location = New System.Drawing.Point(88, 136)
        Me.txtROF_Rapid.Name = "txtROF_Rapid"
        Me.txtROF_Rapid.Size = New System.Drawing.Size(48, 20)
        Me.txtROF_Rapid.TabIndex = 12
        Me.txtROF_Rapid.Text = ""
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(32, 136)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(48, 16)
        Me.Label22.TabIndex = 11
        Me.Label22.Text = "Rapid"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtROF_Medium
        '
        Me.txtROF_Medium.Location = New System.Drawing.Point(88, 112)
        Me.txtROF_Medium.Name = "txtROF_Medium"
        Me.txtROF_Medium.Size = New System.Drawing.Size(48, 20)
        Me.txtROF_Medium.TabIndex = 10
        Me.txtROF_Medium.Text = ""
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(32, 112)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(48, 16)
        Me.Label21.TabIndex = 9
        Me.Label21.Text = "Normal"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtROF_Slow
        '
        Me.txtROF_Slow.Location = New System.Drawing.Point(88, 88)
        Me.txtROF_Slow.Name = "txtROF_Slow"
        Me.txtROF_Slow.Size = New System.Drawing.Size(48, 20)
        Me.txtROF_Slow.TabIndex = 8
        Me.txtROF_Slow.Text = ""
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(32, 88)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(48, 16)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "Slow"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblAmmoName
        '
        Me.lblAmmoName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAmmoName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAmmoName.Location = New System.Drawing.Point(88, 24)
        Me.lblAmmoName.Name = "lblAmmoName"
        Me.lblAmmoName.Size = New System.Drawing.Size(256, 16)
        Me.lblAmmoName.TabIndex = 1
        Me.lblAmmoName.Text = "<none specified - drag ammo here>"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 24)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(48, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Ammo"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'EstabWeaponPerformanceEditor
        '
        Me.AllowDrop = True
        Me.Controls.Add(Me.grpFireTypeValues)
        Me.Name = "EstabWeaponPerformanceEditor"
        Me.Size = New System.Drawing.Size(440, 264)
        Me.grpFireTypeValues.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpFireTypeValues As System.Windows.Forms.GroupBox
    Friend WithEvents txtAmmoLoad As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lvRangeTable As System.Windows.Forms.ListView
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblAmmoName As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtMinRange As System.Windows.Forms.TextBox
    Friend WithEvents txtRangeArmourPenetration As System.Windows.Forms.TextBox
    Friend WithEvents txtRangeAccuracy As System.Windows.Forms.TextBox
    Friend WithEvents txtRangeDistance As System.Windows.Forms.TextBox
    Friend WithEvents txtShellWeight As System.Windows.Forms.TextBox
    Friend WithEvents txtBurstRadius As System.Windows.Forms.TextBox
    Friend WithEvents txtROF_Rapid As System.Windows.Forms.TextBox
    Friend WithEvents txtROF_Medium As System.Windows.Forms.TextBox
    Friend WithEvents txtROF_Slow As System.Windows.Forms.TextBox
    Friend WithEvents cmdAddRange As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveRange As System.Windows.Forms.Button

End Class
