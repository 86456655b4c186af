Partial Public Class EstabServiceEditor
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

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents imgselSmallInsignia As EstabImageSelector
    Friend WithEvents imgselLargeInsignia As EstabImageSelector
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbRanks As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdAddRank As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveRank As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtRankFullName As System.Windows.Forms.TextBox
    Friend WithEvents txtRankShortName As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents pbSampleIconMilitary As System.Windows.Forms.PictureBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cbDefaultIconSymbolColor As System.Windows.Forms.ComboBox
    Friend WithEvents ccDefaultIconColors As EstabEditor.EstabIconColorChooser
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.imgselSmallInsignia = New EstabEditor.EstabImageSelector
        Me.imgselLargeInsignia = New EstabEditor.EstabImageSelector
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lbRanks = New System.Windows.Forms.ListBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtRankFullName = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmdAddRank = New System.Windows.Forms.Button
        Me.cmdRemoveRank = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtRankShortName = New System.Windows.Forms.TextBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label8 = New System.Windows.Forms.Label
        Me.pbSampleIconMilitary = New System.Windows.Forms.PictureBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.cbDefaultIconSymbolColor = New System.Windows.Forms.ComboBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.ccDefaultIconColors = New EstabEditor.EstabIconColorChooser
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDescription
        '
        Me.txtDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription.Location = New System.Drawing.Point(80, 8)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(344, 64)
        Me.txtDescription.TabIndex = 3
        Me.txtDescription.Text = "TextBox2"
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(80, 8)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(368, 20)
        Me.txtName.TabIndex = 1
        Me.txtName.Text = "TextBox1"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Description"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name"
        '
        'imgselSmallInsignia
        '
        Me.imgselSmallInsignia.Document = Nothing
        Me.imgselSmallInsignia.Location = New System.Drawing.Point(8, 96)
        Me.imgselSmallInsignia.Name = "imgselSmallInsignia"
        Me.imgselSmallInsignia.SelectedImageID = 0
        Me.imgselSmallInsignia.Size = New System.Drawing.Size(144, 48)
        Me.imgselSmallInsignia.TabIndex = 5
        '
        'imgselLargeInsignia
        '
        Me.imgselLargeInsignia.Document = Nothing
        Me.imgselLargeInsignia.Location = New System.Drawing.Point(168, 96)
        Me.imgselLargeInsignia.Name = "imgselLargeInsignia"
        Me.imgselLargeInsignia.SelectedImageID = 0
        Me.imgselLargeInsignia.Size = New System.Drawing.Size(144, 48)
        Me.imgselLargeInsignia.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Small Insignia"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(168, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Large Insignia"
        '
        'lbRanks
        '
        Me.lbRanks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbRanks.IntegralHeight = False
        Me.lbRanks.Location = New System.Drawing.Point(8, 208)
        Me.lbRanks.Name = "lbRanks"
        Me.lbRanks.Size = New System.Drawing.Size(416, 72)
        Me.lbRanks.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 152)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 16)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Commander Ranks"
        '
        'txtRankFullName
        '
        Me.txtRankFullName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRankFullName.Location = New System.Drawing.Point(8, 184)
        Me.txtRankFullName.Name = "txtRankFullName"
        Me.txtRankFullName.Size = New System.Drawing.Size(224, 20)
        Me.txtRankFullName.TabIndex = 10
        Me.txtRankFullName.Text = "TextBox1"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 168)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Full Name"
        '
        'cmdAddRank
        '
        Me.cmdAddRank.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.cmdAddRank.Location = New System.Drawing.Point(376, 176)
        Me.cmdAddRank.Name = "cmdAddRank"
        Me.cmdAddRank.Size = New System.Drawing.Size(48, 24)
        Me.cmdAddRank.TabIndex = 14
        Me.cmdAddRank.Text = "Add"
        '
        'cmdRemoveRank
        '
        Me.cmdRemoveRank.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.cmdRemoveRank.Location = New System.Drawing.Point(312, 176)
        Me.cmdRemoveRank.Name = "cmdRemoveRank"
        Me.cmdRemoveRank.Size = New System.Drawing.Size(56, 24)
        Me.cmdRemoveRank.TabIndex = 13
        Me.cmdRemoveRank.Text = "Remove"
        '
        'Label7
        '
        Me.Label7.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.Label7.Location = New System.Drawing.Point(240, 168)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Short Name"
        '
        'txtRankShortName
        '
        Me.txtRankShortName.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.txtRankShortName.Location = New System.Drawing.Point(240, 184)
        Me.txtRankShortName.Name = "txtRankShortName"
        Me.txtRankShortName.Size = New System.Drawing.Size(64, 20)
        Me.txtRankShortName.TabIndex = 12
        Me.txtRankShortName.Text = "TextBox1"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(8, 40)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(440, 312)
        Me.TabControl1.TabIndex = 16
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtRankShortName)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.cmdAddRank)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.cmdRemoveRank)
        Me.TabPage1.Controls.Add(Me.txtRankFullName)
        Me.TabPage1.Controls.Add(Me.lbRanks)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.imgselSmallInsignia)
        Me.TabPage1.Controls.Add(Me.imgselLargeInsignia)
        Me.TabPage1.Controls.Add(Me.txtDescription)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(432, 286)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ccDefaultIconColors)
        Me.TabPage2.Controls.Add(Me.cbDefaultIconSymbolColor)
        Me.TabPage2.Controls.Add(Me.Label27)
        Me.TabPage2.Controls.Add(Me.pbSampleIconMilitary)
        Me.TabPage2.Controls.Add(Me.Label37)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(432, 286)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Default Icon"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(248, 40)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "The following colors will be used as the default for new forces in this service."
        '
        'pbSampleIconMilitary
        '
        Me.pbSampleIconMilitary.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.pbSampleIconMilitary.Location = New System.Drawing.Point(336, 40)
        Me.pbSampleIconMilitary.Name = "pbSampleIconMilitary"
        Me.pbSampleIconMilitary.Size = New System.Drawing.Size(88, 40)
        Me.pbSampleIconMilitary.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbSampleIconMilitary.TabIndex = 24
        Me.pbSampleIconMilitary.TabStop = False
        '
        'Label37
        '
        Me.Label37.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.Label37.Location = New System.Drawing.Point(344, 8)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(72, 32)
        Me.Label37.TabIndex = 23
        Me.Label37.Text = "Sample Force Icon"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cbDefaultIconSymbolColor
        '
        Me.cbDefaultIconSymbolColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDefaultIconSymbolColor.Items.AddRange(New Object() {"black", "white"})
        Me.cbDefaultIconSymbolColor.Location = New System.Drawing.Point(96, 48)
        Me.cbDefaultIconSymbolColor.MaxDropDownItems = 16
        Me.cbDefaultIconSymbolColor.Name = "cbDefaultIconSymbolColor"
        Me.cbDefaultIconSymbolColor.Size = New System.Drawing.Size(136, 21)
        Me.cbDefaultIconSymbolColor.TabIndex = 26
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(8, 48)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(88, 16)
        Me.Label27.TabIndex = 25
        Me.Label27.Text = "Symbol Color"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'ccDefaultIconColors
        '
        Me.ccDefaultIconColors.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.ccDefaultIconColors.Location = New System.Drawing.Point(8, 88)
        Me.ccDefaultIconColors.Name = "ccDefaultIconColors"
        Me.ccDefaultIconColors.Size = New System.Drawing.Size(416, 160)
        Me.ccDefaultIconColors.TabIndex = 27
        '
        'EstabServiceEditor
        '
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label1)
        Me.Name = "EstabServiceEditor"
        Me.Size = New System.Drawing.Size(456, 360)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
