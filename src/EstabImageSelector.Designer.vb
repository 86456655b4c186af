<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EstabImageSelector
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents picImagePreview As System.Windows.Forms.PictureBox
    Friend WithEvents udImageID As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkNoImage As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.udImageID = New System.Windows.Forms.NumericUpDown
        Me.picImagePreview = New System.Windows.Forms.PictureBox
        Me.chkNoImage = New System.Windows.Forms.CheckBox
        CType(Me.udImageID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'udImageID
        '
        Me.udImageID.Location = New System.Drawing.Point(0, 0)
        Me.udImageID.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.udImageID.Name = "udImageID"
        Me.udImageID.Size = New System.Drawing.Size(64, 20)
        Me.udImageID.TabIndex = 0
        '
        'picImagePreview
        '
        Me.picImagePreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picImagePreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picImagePreview.Location = New System.Drawing.Point(72, 0)
        Me.picImagePreview.Name = "picImagePreview"
        Me.picImagePreview.Size = New System.Drawing.Size(80, 64)
        Me.picImagePreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picImagePreview.TabIndex = 7
        Me.picImagePreview.TabStop = False
        '
        'chkNoImage
        '
        Me.chkNoImage.Location = New System.Drawing.Point(0, 24)
        Me.chkNoImage.Name = "chkNoImage"
        Me.chkNoImage.Size = New System.Drawing.Size(72, 16)
        Me.chkNoImage.TabIndex = 1
        Me.chkNoImage.Text = "No Image"
        '
        'EstabImageSelector
        '
        Me.Controls.Add(Me.chkNoImage)
        Me.Controls.Add(Me.picImagePreview)
        Me.Controls.Add(Me.udImageID)
        Me.Name = "EstabImageSelector"
        Me.Size = New System.Drawing.Size(152, 64)
        CType(Me.udImageID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
