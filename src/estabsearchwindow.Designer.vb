Partial Public Class EstabSearchWindow
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents lvSearchResults As System.Windows.Forms.ListView
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lvSearchResults = New System.Windows.Forms.ListView()
        Me.SuspendLayout()
        '
        'lvSearchResults
        '
        Me.lvSearchResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvSearchResults.FullRowSelect = True
        Me.lvSearchResults.HideSelection = False
        Me.lvSearchResults.Location = New System.Drawing.Point(0, 0)
        Me.lvSearchResults.Name = "lvSearchResults"
        Me.lvSearchResults.Size = New System.Drawing.Size(384, 334)
        Me.lvSearchResults.TabIndex = 3
        Me.lvSearchResults.View = System.Windows.Forms.View.Details
        '
        'EstabSearchWindow
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(384, 334)
        Me.Controls.Add(Me.lvSearchResults)
        Me.Name = "EstabSearchWindow"
        Me.Text = "Search"
        Me.ResumeLayout(False)

    End Sub

End Class
