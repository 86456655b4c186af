Partial Class frmMain

#Region " Windows Form Designer generated code "

	'Form overrides dispose to clean up the component list.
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
	Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.mnuMain = New System.Windows.Forms.MainMenu
		Me.MenuItem1 = New System.Windows.Forms.MenuItem
		Me.mnuFileNew = New System.Windows.Forms.MenuItem
		Me.mnuFileOpen = New System.Windows.Forms.MenuItem
		Me.mnuFileClose = New System.Windows.Forms.MenuItem
		Me.mnuFileSave = New System.Windows.Forms.MenuItem
		Me.mnuFileSaveAs = New System.Windows.Forms.MenuItem
		Me.MenuItem4 = New System.Windows.Forms.MenuItem
		Me.mnuEstabManager = New System.Windows.Forms.MenuItem
		Me.mnuRunCommand = New System.Windows.Forms.MenuItem
		Me.mnuCompileEstab = New System.Windows.Forms.MenuItem
		Me.MenuItem3 = New System.Windows.Forms.MenuItem
		Me.mnuExit = New System.Windows.Forms.MenuItem
		Me.mnuQuickOpen = New System.Windows.Forms.MenuItem
		Me.MenuItem2 = New System.Windows.Forms.MenuItem
		Me.mnuFindEstabsByText = New System.Windows.Forms.MenuItem
		Me.splTreeSplitter = New System.Windows.Forms.Splitter
		Me.ofdFileSelector = New System.Windows.Forms.OpenFileDialog
		Me.uctEstabObjectNavigator = New EstabEditor.EstabObjectNavigator
		Me.sfdFileSelector = New System.Windows.Forms.SaveFileDialog
		Me.mnuRecentFiles = New System.Windows.Forms.MenuItem
		Me.MenuItem6 = New System.Windows.Forms.MenuItem
		Me.SuspendLayout()
		'
		'mnuMain
		'
		Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.mnuQuickOpen, Me.MenuItem2})
		'
		'MenuItem1
		'
		Me.MenuItem1.Index = 0
		Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.mnuFileClose, Me.mnuFileSave, Me.mnuFileSaveAs, Me.MenuItem6, Me.mnuRecentFiles, Me.MenuItem4, Me.mnuEstabManager, Me.mnuRunCommand, Me.mnuCompileEstab, Me.MenuItem3, Me.mnuExit})
		Me.MenuItem1.Text = "File"
		'
		'mnuFileNew
		'
		Me.mnuFileNew.Index = 0
		Me.mnuFileNew.Text = "New"
		'
		'mnuFileOpen
		'
		Me.mnuFileOpen.Index = 1
		Me.mnuFileOpen.Text = "Open"
		'
		'mnuFileClose
		'
		Me.mnuFileClose.Index = 2
		Me.mnuFileClose.Text = "Close"
		'
		'mnuFileSave
		'
		Me.mnuFileSave.Enabled = False
		Me.mnuFileSave.Index = 3
		Me.mnuFileSave.Text = "Save"
		'
		'mnuFileSaveAs
		'
		Me.mnuFileSaveAs.Index = 4
		Me.mnuFileSaveAs.Text = "Save As..."
		'
		'MenuItem4
		'
		Me.MenuItem4.Index = 7
		Me.MenuItem4.Text = "-"
		'
		'mnuEstabManager
		'
		Me.mnuEstabManager.Index = 8
		Me.mnuEstabManager.Text = "Run Estab Manager"
		'
		'mnuRunCommand
		'
		Me.mnuRunCommand.Index = 9
		Me.mnuRunCommand.Text = "Run command"
		'
		'mnuCompileEstab
		'
		Me.mnuCompileEstab.Index = 10
		Me.mnuCompileEstab.Text = "Compile Estab File"
		'
		'MenuItem3
		'
		Me.MenuItem3.Index = 11
		Me.MenuItem3.Text = "-"
		'
		'mnuExit
		'
		Me.mnuExit.Index = 12
		Me.mnuExit.Text = "Exit"
		'
		'mnuQuickOpen
		'
		Me.mnuQuickOpen.Index = 1
		Me.mnuQuickOpen.Text = "QUICK OPEN!"
		'
		'MenuItem2
		'
		Me.MenuItem2.Index = 2
		Me.MenuItem2.MdiList = True
		Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFindEstabsByText})
		Me.MenuItem2.Text = "Window"
		'
		'mnuFindEstabsByText
		'
		Me.mnuFindEstabsByText.Index = 0
		Me.mnuFindEstabsByText.Text = "Find Estabs by Text"
		'
		'splTreeSplitter
		'
		Me.splTreeSplitter.Location = New System.Drawing.Point(336, 0)
		Me.splTreeSplitter.Name = "splTreeSplitter"
		Me.splTreeSplitter.Size = New System.Drawing.Size(3, 489)
		Me.splTreeSplitter.TabIndex = 1
		Me.splTreeSplitter.TabStop = False
		'
		'ofdFileSelector
		'
		Me.ofdFileSelector.Filter = "XML Filles (*.xml)|*.xml|All Files (*.*)|*.*||"
		'
		'uctEstabObjectNavigator
		'
		Me.uctEstabObjectNavigator.Dock = System.Windows.Forms.DockStyle.Left
		Me.uctEstabObjectNavigator.Location = New System.Drawing.Point(0, 0)
		Me.uctEstabObjectNavigator.Name = "uctEstabObjectNavigator"
		Me.uctEstabObjectNavigator.Size = New System.Drawing.Size(336, 489)
		Me.uctEstabObjectNavigator.TabIndex = 6
		'
		'sfdFileSelector
		'
		Me.sfdFileSelector.DefaultExt = "xml"
		Me.sfdFileSelector.FileName = "Estabs"
		Me.sfdFileSelector.Filter = "XML Filles (*.xml)|*.xml|All Files (*.*)|*.*||"
		'
		'mnuRecentFiles
		'
		Me.mnuRecentFiles.Index = 6
		Me.mnuRecentFiles.Text = "Recent Files"
		'
		'MenuItem6
		'
		Me.MenuItem6.Index = 5
		Me.MenuItem6.Text = "-"
		'
		'frmMain
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(832, 489)
		Me.Controls.Add(Me.splTreeSplitter)
		Me.Controls.Add(Me.uctEstabObjectNavigator)
		Me.IsMdiContainer = True
		Me.Menu = Me.mnuMain
		Me.Name = "frmMain"
		Me.Text = "Estab Editor for Command Ops"
		Me.ResumeLayout(False)

	End Sub

#End Region
	Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFileSave As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFileSaveAs As System.Windows.Forms.MenuItem
	Friend WithEvents ofdFileSelector As System.Windows.Forms.OpenFileDialog
	Friend WithEvents splTreeSplitter As System.Windows.Forms.Splitter
	Friend WithEvents uctEstabObjectNavigator As EstabObjectNavigator
	Friend WithEvents mnuQuickOpen As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
	Friend WithEvents sfdFileSelector As System.Windows.Forms.SaveFileDialog
	Friend WithEvents mnuFileNew As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuEstabManager As System.Windows.Forms.MenuItem
	Friend WithEvents mnuRunCommand As System.Windows.Forms.MenuItem
	Friend WithEvents mnuCompileEstab As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFileOpen As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFileClose As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFindEstabsByText As System.Windows.Forms.MenuItem
	Friend WithEvents mnuRecentFiles As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem

End Class
