Option Strict On
Option Explicit On 

Partial Class EstabObjectNavigator
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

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

    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents ctrlForceTree As EstabTree
    Friend WithEvents tabNavigator As System.Windows.Forms.TabControl
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents lbFormations As System.Windows.Forms.ListBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdNewWeapon As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdNewAmmo As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cmdNewVehicle As System.Windows.Forms.Button
    Friend WithEvents cmdDeleteVehicle As System.Windows.Forms.Button
    Friend WithEvents cmdDeleteAmmo As System.Windows.Forms.Button
    Friend WithEvents cmdDeleteWeapon As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents chkSortForces As System.Windows.Forms.CheckBox
    Friend WithEvents ctrlWeapons As EstabObjectList
    Friend WithEvents ctrlAmmo As EstabObjectList
    Friend WithEvents ctrlVehicles As EstabObjectList
    Friend WithEvents chkSortWeapons As System.Windows.Forms.CheckBox
    Friend WithEvents chkSortAmmo As System.Windows.Forms.CheckBox
    Friend WithEvents chkSortVehicles As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.tabNavigator = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ctrlForceTree = New EstabTree()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.chkSortForces = New System.Windows.Forms.CheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ctrlWeapons = New EstabObjectList()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkSortWeapons = New System.Windows.Forms.CheckBox()
        Me.cmdDeleteWeapon = New System.Windows.Forms.Button()
        Me.cmdNewWeapon = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ctrlAmmo = New EstabObjectList()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkSortAmmo = New System.Windows.Forms.CheckBox()
        Me.cmdDeleteAmmo = New System.Windows.Forms.Button()
        Me.cmdNewAmmo = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.ctrlVehicles = New EstabObjectList()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.chkSortVehicles = New System.Windows.Forms.CheckBox()
        Me.cmdDeleteVehicle = New System.Windows.Forms.Button()
        Me.cmdNewVehicle = New System.Windows.Forms.Button()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.lbFormations = New System.Windows.Forms.ListBox()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.tabNavigator.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabNavigator
        '
        Me.tabNavigator.Controls.Add(Me.TabPage1)
        Me.tabNavigator.Controls.Add(Me.TabPage2)
        Me.tabNavigator.Controls.Add(Me.TabPage3)
        Me.tabNavigator.Controls.Add(Me.TabPage4)
        Me.tabNavigator.Controls.Add(Me.TabPage5)
        Me.tabNavigator.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabNavigator.Location = New System.Drawing.Point(0, 0)
        Me.tabNavigator.Name = "tabNavigator"
        Me.tabNavigator.SelectedIndex = 0
        Me.tabNavigator.Size = New System.Drawing.Size(328, 360)
        Me.tabNavigator.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ctrlForceTree)
        Me.TabPage1.Controls.Add(Me.Panel4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(320, 334)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Forces"
        '
        'ctrlForceTree
        '
        Me.ctrlForceTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctrlForceTree.Location = New System.Drawing.Point(0, 32)
        Me.ctrlForceTree.Name = "ctrlForceTree"
        Me.ctrlForceTree.Size = New System.Drawing.Size(320, 302)
        Me.ctrlForceTree.SortForces = False
        Me.ctrlForceTree.TabIndex = 1
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.chkSortForces)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(320, 32)
        Me.Panel4.TabIndex = 0
        '
        'chkSortForces
        '
        Me.chkSortForces.Location = New System.Drawing.Point(8, 4)
        Me.chkSortForces.Name = "chkSortForces"
        Me.chkSortForces.Size = New System.Drawing.Size(160, 24)
        Me.chkSortForces.TabIndex = 0
        Me.chkSortForces.Text = "Sort Forces by HQ/Name"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ctrlWeapons)
        Me.TabPage2.Controls.Add(Me.Panel1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(320, 334)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Weapons"
        '
        'ctrlWeapons
        '
        Me.ctrlWeapons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctrlWeapons.EstabObjectType = Nothing
        Me.ctrlWeapons.Location = New System.Drawing.Point(0, 40)
        Me.ctrlWeapons.Name = "ctrlWeapons"
        Me.ctrlWeapons.Size = New System.Drawing.Size(320, 294)
        Me.ctrlWeapons.Sorted = False
        Me.ctrlWeapons.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkSortWeapons)
        Me.Panel1.Controls.Add(Me.cmdDeleteWeapon)
        Me.Panel1.Controls.Add(Me.cmdNewWeapon)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(320, 40)
        Me.Panel1.TabIndex = 0
        '
        'chkSortWeapons
        '
        Me.chkSortWeapons.Location = New System.Drawing.Point(208, 8)
        Me.chkSortWeapons.Name = "chkSortWeapons"
        Me.chkSortWeapons.Size = New System.Drawing.Size(64, 24)
        Me.chkSortWeapons.TabIndex = 2
        Me.chkSortWeapons.Text = "Sorted"
        '
        'cmdDeleteWeapon
        '
        Me.cmdDeleteWeapon.Location = New System.Drawing.Point(104, 8)
        Me.cmdDeleteWeapon.Name = "cmdDeleteWeapon"
        Me.cmdDeleteWeapon.Size = New System.Drawing.Size(96, 23)
        Me.cmdDeleteWeapon.TabIndex = 1
        Me.cmdDeleteWeapon.Text = "Delete Weapon"
        '
        'cmdNewWeapon
        '
        Me.cmdNewWeapon.Location = New System.Drawing.Point(8, 8)
        Me.cmdNewWeapon.Name = "cmdNewWeapon"
        Me.cmdNewWeapon.Size = New System.Drawing.Size(88, 23)
        Me.cmdNewWeapon.TabIndex = 0
        Me.cmdNewWeapon.Text = "New Weapon"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.ctrlAmmo)
        Me.TabPage3.Controls.Add(Me.Panel2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(320, 334)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Ammo"
        '
        'ctrlAmmo
        '
        Me.ctrlAmmo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctrlAmmo.EstabObjectType = Nothing
        Me.ctrlAmmo.Location = New System.Drawing.Point(0, 40)
        Me.ctrlAmmo.Name = "ctrlAmmo"
        Me.ctrlAmmo.Size = New System.Drawing.Size(320, 294)
        Me.ctrlAmmo.Sorted = False
        Me.ctrlAmmo.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkSortAmmo)
        Me.Panel2.Controls.Add(Me.cmdDeleteAmmo)
        Me.Panel2.Controls.Add(Me.cmdNewAmmo)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(320, 40)
        Me.Panel2.TabIndex = 0
        '
        'chkSortAmmo
        '
        Me.chkSortAmmo.Location = New System.Drawing.Point(200, 8)
        Me.chkSortAmmo.Name = "chkSortAmmo"
        Me.chkSortAmmo.Size = New System.Drawing.Size(64, 24)
        Me.chkSortAmmo.TabIndex = 2
        Me.chkSortAmmo.Text = "Sorted"
        '
        'cmdDeleteAmmo
        '
        Me.cmdDeleteAmmo.Location = New System.Drawing.Point(104, 8)
        Me.cmdDeleteAmmo.Name = "cmdDeleteAmmo"
        Me.cmdDeleteAmmo.Size = New System.Drawing.Size(88, 23)
        Me.cmdDeleteAmmo.TabIndex = 1
        Me.cmdDeleteAmmo.Text = "Delete Ammo"
        '
        'cmdNewAmmo
        '
        Me.cmdNewAmmo.Location = New System.Drawing.Point(8, 8)
        Me.cmdNewAmmo.Name = "cmdNewAmmo"
        Me.cmdNewAmmo.Size = New System.Drawing.Size(88, 23)
        Me.cmdNewAmmo.TabIndex = 0
        Me.cmdNewAmmo.Text = "New Ammo"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.ctrlVehicles)
        Me.TabPage4.Controls.Add(Me.Panel3)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(320, 334)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Vehicles"
        '
        'ctrlVehicles
        '
        Me.ctrlVehicles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctrlVehicles.EstabObjectType = Nothing
        Me.ctrlVehicles.Location = New System.Drawing.Point(0, 40)
        Me.ctrlVehicles.Name = "ctrlVehicles"
        Me.ctrlVehicles.Size = New System.Drawing.Size(320, 294)
        Me.ctrlVehicles.Sorted = False
        Me.ctrlVehicles.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.chkSortVehicles)
        Me.Panel3.Controls.Add(Me.cmdDeleteVehicle)
        Me.Panel3.Controls.Add(Me.cmdNewVehicle)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(320, 40)
        Me.Panel3.TabIndex = 0
        '
        'chkSortVehicles
        '
        Me.chkSortVehicles.Location = New System.Drawing.Point(200, 8)
        Me.chkSortVehicles.Name = "chkSortVehicles"
        Me.chkSortVehicles.Size = New System.Drawing.Size(64, 24)
        Me.chkSortVehicles.TabIndex = 2
        Me.chkSortVehicles.Text = "Sorted"
        '
        'cmdDeleteVehicle
        '
        Me.cmdDeleteVehicle.Location = New System.Drawing.Point(104, 8)
        Me.cmdDeleteVehicle.Name = "cmdDeleteVehicle"
        Me.cmdDeleteVehicle.Size = New System.Drawing.Size(88, 23)
        Me.cmdDeleteVehicle.TabIndex = 1
        Me.cmdDeleteVehicle.Text = "Delete Vehicle"
        '
        'cmdNewVehicle
        '
        Me.cmdNewVehicle.Location = New System.Drawing.Point(8, 8)
        Me.cmdNewVehicle.Name = "cmdNewVehicle"
        Me.cmdNewVehicle.Size = New System.Drawing.Size(88, 23)
        Me.cmdNewVehicle.TabIndex = 0
        Me.cmdNewVehicle.Text = "New Vehicle"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.lbFormations)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(320, 334)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Formations"
        '
        'lbFormations
        '
        Me.lbFormations.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lbFormations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbFormations.IntegralHeight = False
        Me.lbFormations.Location = New System.Drawing.Point(0, 0)
        Me.lbFormations.Name = "lbFormations"
        Me.lbFormations.Size = New System.Drawing.Size(320, 334)
        Me.lbFormations.TabIndex = 0
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        '
        'EstabObjectNavigator
        '
        Me.Controls.Add(Me.tabNavigator)
        Me.Name = "EstabObjectNavigator"
        Me.Size = New System.Drawing.Size(328, 360)
        Me.tabNavigator.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
