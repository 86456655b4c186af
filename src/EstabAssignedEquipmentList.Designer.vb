Partial Class EstabAssignedEquipmentList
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
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtSelectedEquipmentType As System.Windows.Forms.TextBox
    Friend WithEvents txtSelectedEquipmentName As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtSelectedEquipmentQty As System.Windows.Forms.TextBox
    Friend WithEvents lvEquipment As System.Windows.Forms.ListView
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtSelectedEquipmentType = New System.Windows.Forms.TextBox
        Me.txtSelectedEquipmentName = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtSelectedEquipmentQty = New System.Windows.Forms.TextBox
        Me.lvEquipment = New System.Windows.Forms.ListView
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.Label31 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(0, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(48, 16)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "Type"
        '
        'txtSelectedEquipmentType
        '
        Me.txtSelectedEquipmentType.Location = New System.Drawing.Point(0, 16)
        Me.txtSelectedEquipmentType.Name = "txtSelectedEquipmentType"
        Me.txtSelectedEquipmentType.ReadOnly = True
        Me.txtSelectedEquipmentType.Size = New System.Drawing.Size(48, 20)
        Me.txtSelectedEquipmentType.TabIndex = 1
        Me.txtSelectedEquipmentType.Text = "TextBox1"
        '
        'txtSelectedEquipmentName
        '
        Me.txtSelectedEquipmentName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSelectedEquipmentName.Location = New System.Drawing.Point(56, 16)
        Me.txtSelectedEquipmentName.Name = "txtSelectedEquipmentName"
        Me.txtSelectedEquipmentName.ReadOnly = True
        Me.txtSelectedEquipmentName.Size = New System.Drawing.Size(288, 20)
        Me.txtSelectedEquipmentName.TabIndex = 3
        Me.txtSelectedEquipmentName.Text = "TextBox1"
        '
        'Label30
        '
        Me.Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label30.Location = New System.Drawing.Point(352, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(64, 16)
        Me.Label30.TabIndex = 4
        Me.Label30.Text = "Quantity"
        '
        'txtSelectedEquipmentQty
        '
        Me.txtSelectedEquipmentQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSelectedEquipmentQty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSelectedEquipmentQty.Location = New System.Drawing.Point(352, 16)
        Me.txtSelectedEquipmentQty.Name = "txtSelectedEquipmentQty"
        Me.txtSelectedEquipmentQty.Size = New System.Drawing.Size(64, 20)
        Me.txtSelectedEquipmentQty.TabIndex = 5
        Me.txtSelectedEquipmentQty.Text = "TextBox1"
        '
        'lvEquipment
        '
        Me.lvEquipment.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvEquipment.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.lvEquipment.FullRowSelect = True
        Me.lvEquipment.HideSelection = False
        Me.lvEquipment.Location = New System.Drawing.Point(0, 40)
        Me.lvEquipment.MultiSelect = False
        Me.lvEquipment.Name = "lvEquipment"
        Me.lvEquipment.Size = New System.Drawing.Size(432, 168)
        Me.lvEquipment.TabIndex = 6
        Me.lvEquipment.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Type"
        Me.ColumnHeader4.Width = 50
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Name"
        Me.ColumnHeader5.Width = 250
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Qty"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label31
        '
        Me.Label31.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label31.Location = New System.Drawing.Point(56, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(288, 16)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "Equipment Name"
        '
        'EstabAssignedEquipmentList
        '
        Me.AllowDrop = True
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.txtSelectedEquipmentType)
        Me.Controls.Add(Me.txtSelectedEquipmentName)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.txtSelectedEquipmentQty)
        Me.Controls.Add(Me.lvEquipment)
        Me.Controls.Add(Me.Label31)
        Me.Name = "EstabAssignedEquipmentList"
        Me.Size = New System.Drawing.Size(432, 208)
        Me.ResumeLayout(False)

    End Sub
End Class
