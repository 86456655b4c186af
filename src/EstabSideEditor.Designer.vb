<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EstabSideEditor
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
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents imgselSmallInsignia As EstabImageSelector
    Friend WithEvents imgselLargeInsignia As EstabImageSelector
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtBasicsConsumptionRate As System.Windows.Forms.TextBox
    Friend WithEvents txtDefaultEnemyAPerFP As System.Windows.Forms.TextBox
    Friend WithEvents txtDefaultEnemyAArmFP As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.imgselSmallInsignia = New EstabImageSelector
        Me.imgselLargeInsignia = New EstabImageSelector
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtBasicsConsumptionRate = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtDefaultEnemyAPerFP = New System.Windows.Forms.TextBox
        Me.txtDefaultEnemyAArmFP = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'txtDescription
        '
        Me.txtDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription.Location = New System.Drawing.Point(80, 32)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(280, 64)
        Me.txtDescription.TabIndex = 3
        Me.txtDescription.Text = "TextBox2"
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(80, 8)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(280, 20)
        Me.txtName.TabIndex = 1
        Me.txtName.Text = "TextBox1"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 32)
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
        Me.imgselSmallInsignia.Location = New System.Drawing.Point(8, 120)
        Me.imgselSmallInsignia.Name = "imgselSmallInsignia"
        Me.imgselSmallInsignia.SelectedImageID = 0
        Me.imgselSmallInsignia.Size = New System.Drawing.Size(144, 48)
        Me.imgselSmallInsignia.TabIndex = 5
        '
        'imgselLargeInsignia
        '
        Me.imgselLargeInsignia.Document = Nothing
        Me.imgselLargeInsignia.Location = New System.Drawing.Point(168, 120)
        Me.imgselLargeInsignia.Name = "imgselLargeInsignia"
        Me.imgselLargeInsignia.SelectedImageID = 0
        Me.imgselLargeInsignia.Size = New System.Drawing.Size(144, 48)
        Me.imgselLargeInsignia.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Small Insignia"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(168, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Large Insignia"
        '
        'txtBasicsConsumptionRate
        '
        Me.txtBasicsConsumptionRate.Location = New System.Drawing.Point(152, 176)
        Me.txtBasicsConsumptionRate.Name = "txtBasicsConsumptionRate"
        Me.txtBasicsConsumptionRate.Size = New System.Drawing.Size(56, 20)
        Me.txtBasicsConsumptionRate.TabIndex = 9
        Me.txtBasicsConsumptionRate.Text = "txtBasicsConsumptionRate"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 176)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 16)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Basics Consumption Rate"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 200)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(136, 16)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Default Enemy APer FP"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 224)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(136, 16)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Default Enemy AArm FP"
        '
        'txtDefaultEnemyAPerFP
        '
        Me.txtDefaultEnemyAPerFP.Location = New System.Drawing.Point(152, 200)
        Me.txtDefaultEnemyAPerFP.Name = "txtDefaultEnemyAPerFP"
        Me.txtDefaultEnemyAPerFP.Size = New System.Drawing.Size(56, 20)
        Me.txtDefaultEnemyAPerFP.TabIndex = 11
        Me.txtDefaultEnemyAPerFP.Text = "TextBox2"
        '
        'txtDefaultEnemyAArmFP
        '
        Me.txtDefaultEnemyAArmFP.Location = New System.Drawing.Point(152, 224)
        Me.txtDefaultEnemyAArmFP.Name = "txtDefaultEnemyAArmFP"
        Me.txtDefaultEnemyAArmFP.Size = New System.Drawing.Size(56, 20)
        Me.txtDefaultEnemyAArmFP.TabIndex = 13
        Me.txtDefaultEnemyAArmFP.Text = "TextBox3"
        '
        'EstabSideEditor
        '
        Me.Controls.Add(Me.txtDefaultEnemyAArmFP)
        Me.Controls.Add(Me.txtDefaultEnemyAPerFP)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtBasicsConsumptionRate)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.imgselSmallInsignia)
        Me.Controls.Add(Me.imgselLargeInsignia)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "EstabSideEditor"
        Me.Size = New System.Drawing.Size(368, 256)
        Me.ResumeLayout(False)

    End Sub

End Class
