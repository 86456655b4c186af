Partial Class EstabObjectEditorContainer
    Inherits System.Windows.Forms.Form

    ' Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCopyXML As System.Windows.Forms.Button
    Friend WithEvents imgButtonIcons As System.Windows.Forms.ImageList
    Friend WithEvents cmdContextMenu As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(EstabObjectEditorContainer))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmdContextMenu = New System.Windows.Forms.Button
        Me.imgButtonIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdCopyXML = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdApply = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdContextMenu)
        Me.Panel1.Controls.Add(Me.cmdCopyXML)
        Me.Panel1.Controls.Add(Me.cmdOK)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdApply)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(368, 32)
        Me.Panel1.TabIndex = 0
        '
        'cmdContextMenu
        '
        Me.cmdContextMenu.ImageIndex = 0
        Me.cmdContextMenu.ImageList = Me.imgButtonIcons
        Me.cmdContextMenu.Location = New System.Drawing.Point(8, 8)
        Me.cmdContextMenu.Name = "cmdContextMenu"
        Me.cmdContextMenu.Size = New System.Drawing.Size(32, 23)
        Me.cmdContextMenu.TabIndex = 4
        '
        'imgButtonIcons
        '
        Me.imgButtonIcons.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgButtonIcons.ImageStream = CType(resources.GetObject("imgButtonIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgButtonIcons.TransparentColor = System.Drawing.Color.Magenta
        '
        'cmdCopyXML
        '
        Me.cmdCopyXML.Location = New System.Drawing.Point(48, 8)
        Me.cmdCopyXML.Name = "cmdCopyXML"
        Me.cmdCopyXML.TabIndex = 3
        Me.cmdCopyXML.Text = "Copy XML"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(176, 8)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(56, 23)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(240, 8)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(56, 23)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdApply
        '
        Me.cmdApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdApply.Location = New System.Drawing.Point(304, 8)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(56, 23)
        Me.cmdApply.TabIndex = 2
        Me.cmdApply.Text = "Apply"
        '
        'EstabObjectEditorContainer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(368, 262)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "EstabObjectEditorContainer"
        Me.Text = "EstabObjectEditorWindow"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
