' Runs the main window of an editor for estab XML files: it owns the one open EstabDocument, and
' it reacts to menu commands and to events from the object navigator control. Opening, creating,
' closing and saving go through m_docEstab. UpdateUI then turns the menus on or off and rebuilds
' the recent-files menu. Per-object editor panes are built from the XML element name and hosted as
' MDI children, with at most one per object ID. Compiling applies all open editors, saves, and
' runs EM.exe. Its output appears in a lazily docked output window, where double-clicking an error
' line reopens the faulty object. Window size, navigator width and recent files persist through
' Preferences.Instance.
Option Strict On
Option Explicit On 
Imports System.Windows.Forms
Imports System.Xml

Public Class frmMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' The single open document, or Nothing when no file is loaded; UpdateUI enables the document
	''' menus based on this.
	''' </summary>
	Private m_docEstab As EstabDocument
	Private m_objEstabPane As IEstabObjectEditor
	''' <summary>
	''' Created on the first RunCommand and cleared by NotifyWindowClosed, so it is Nothing whenever
	''' the output window is not showing.
	''' </summary>
	Dim WithEvents m_objCommandOutput As CommandOutputWindow
	Private m_objCommandOutputSplitter As Splitter

	''' <summary>
	''' Captured once at load so that later changes to the current directory do not move the EM.exe
	''' path.
	''' </summary>
	Private m_strInitialDirectory As String

	''' <summary>
	''' Stays True until frmMain_Load finishes, so resizes caused by restoring the saved size are
	''' not written back to Preferences mid-load.
	''' </summary>
	Private m_bInitialising As Boolean = True
	''' <summary>
	''' Set in the constructor so objects without a form reference, such as RecentFileCommand, can
	''' reach the main window.
	''' </summary>
	Public Shared Instance As frmMain

	''' <summary>
	''' One instance per recent-files menu item, holding that item's filename so the shared click
	''' handler knows which file to open.
	''' </summary>
	Public Class RecentFileCommand
		Dim m_strFilename As String

		Public Sub New(ByVal in_strFilename As String)
			m_strFilename = in_strFilename
		End Sub

		''' <summary>
		''' Has the EventHandler signature so it can be passed with AddressOf straight to
		''' MenuItems.Add.
		''' </summary>
		Public Sub Invoke(ByVal sender As Object, ByVal e As System.EventArgs)
			frmMain.Instance.OpenRecentFile(m_strFilename)
		End Sub
	End Class

	Public Sub New()
		MyBase.New()
		' Assigned before InitializeComponent so Instance is already set while the designer code
		' runs.
		Instance = Me
		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		m_strInitialDirectory = CurDir()
		uctEstabObjectNavigator.PopulateEstabData(Nothing)

		' A stored width of 0 means no width was saved, so the designer width is kept.
		If Preferences.Instance.NavigatorWidth <> 0 Then
			uctEstabObjectNavigator.Width = Preferences.Instance.NavigatorWidth
		End If

		UpdateUI()
		mnuQuickOpen.Visible = False
		mnuRunCommand.Visible = False

		' Size(-1, -1) marks "no size saved yet"; in that case the current designer size and
		' Normal state are stored as the starting preferences.
		If Not Preferences.Instance.MainWindowSize.Equals(New Size(-1, -1)) Then
			Me.Size = Preferences.Instance.MainWindowSize
			Me.WindowState = Preferences.Instance.MainWindowState
		Else
			Preferences.Instance.MainWindowState = FormWindowState.Normal
			Preferences.Instance.MainWindowSize = Me.Size
		End If

		m_bInitialising = False
	End Sub

	Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
		If m_bInitialising Then
			Return
		End If

		' A minimized state is never saved, so the next start does not open minimized. Size is
		' saved only in the Normal state, so a maximized size never replaces the restore size.
		If Me.WindowState <> FormWindowState.Minimized Then
			Preferences.Instance.MainWindowState = Me.WindowState

			If Me.WindowState = FormWindowState.Normal Then
				Preferences.Instance.MainWindowSize = Me.Size
			End If
		End If
	End Sub

	''' <summary>
	''' Only asks for confirmation when a document is already open; declining leaves the current
	''' document untouched.
	''' </summary>
	Public Sub OpenRecentFile(ByVal in_strFilename As String)
		If Not m_docEstab Is Nothing Then
			If MsgBox("This will close the current estab file without saving.  Continue?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
				Return
			End If

		End If
		OpenEstabFile(in_strFilename)
	End Sub

	''' <summary>
	''' The new document is opened before the old one is closed, so a failed open leaves the current
	''' document loaded. A file that fails to open is also dropped from the recent list, and the
	''' menu is refreshed to match.
	''' </summary>
	Private Sub OpenEstabFile(ByVal in_strFilename As String)
		Try
			Dim docEstab As EstabDocument = New EstabDocument

			docEstab.Open(in_strFilename)
			If Not (m_docEstab Is Nothing) Then
				m_docEstab.Close()
				m_docEstab = Nothing
			End If

			Preferences.Instance.AddRecentFile(in_strFilename)

			m_docEstab = docEstab
			UpdateUI()
			uctEstabObjectNavigator.PopulateEstabData(docEstab)
		Catch exError As System.Exception
			EstabStandardDialogs.DisplayException(exError)
			Preferences.Instance.RemoveRecentFile(in_strFilename)
			UpdateUI()
		End Try
	End Sub

	Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal ev As System.EventArgs) Handles mnuFileOpen.Click
		Try
			Dim result As DialogResult

			result = ofdFileSelector.ShowDialog
			If (result = DialogResult.OK) Then
				OpenEstabFile(ofdFileSelector.FileName)
			End If
		Catch exError As System.Exception
			EstabStandardDialogs.DisplayException(exError)
		End Try
	End Sub

	''' <summary>
	''' Also rebuilds the recent-files menu, so any caller that changes the recent list only needs
	''' to call this.
	''' </summary>
	Private Sub UpdateUI()
		Dim bEstabLoaded As Boolean

		bEstabLoaded = ((m_docEstab Is Nothing) = False)

		mnuCompileEstab.Enabled = bEstabLoaded
		mnuFileSave.Enabled = bEstabLoaded
		mnuFileSaveAs.Enabled = bEstabLoaded
		mnuFileClose.Enabled = bEstabLoaded
		mnuFindEstabsByText.Enabled = bEstabLoaded

		Me.UpdateRecentFiles()
	End Sub

	Private Sub mnuQuickOpen_Click(ByVal sender As System.Object, ByVal ev As System.EventArgs) Handles mnuQuickOpen.Click
		Try
			' Hidden at load; the path is built from the current directory at click time, not the
			' startup directory.
			OpenEstabFile(CurDir() & "\estabs\mgestabtest.xml")
		Catch exError As System.Exception
			EstabStandardDialogs.DisplayException(exError)
		End Try
	End Sub

	Private Sub splTreeSplitter_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles splTreeSplitter.SplitterMoved
		Preferences.Instance.NavigatorWidth = uctEstabObjectNavigator.Width
	End Sub

	''' <summary>
	''' Chooses an editor from the element's tag name; for example, a "weapon" element gets an
	''' EstabWeaponEditor filled from the current document. Any other tag returns Nothing, and the
	''' caller then opens no window.
	''' </summary>
	Private Function CreateEstabObjectEditPane(ByVal in_xmlEstabObject As XmlElement) As IEstabObjectEditor
		Dim objEditor As IEstabObjectEditor
		Dim strName As String

		strName = in_xmlEstabObject.Name
		Select Case (strName)
			Case ("side")
				objEditor = New EstabSideEditor
			Case ("nation")
				objEditor = New EstabNationEditor
			Case ("service")
				objEditor = New EstabServiceEditor
			Case ("force")
				objEditor = New EstabForceEditor
			Case ("vehicle")
				objEditor = New EstabVehicleEditor
			Case ("weapon")
				objEditor = New EstabWeaponEditor
			Case ("ammo")
				objEditor = New EstabAmmoEditor
			Case ("formation-effects")
				objEditor = New EstabFormationEffectsEditor
			Case Else
				objEditor = Nothing
		End Select

		If Not (objEditor Is Nothing) Then
			objEditor.PopulateEditor(m_docEstab, in_xmlEstabObject)
		End If
		

		Return objEditor
	End Function

	Private Sub uctEstabObjectNavigator_EstabSelected(ByVal in_nObjectID As Integer) Handles uctEstabObjectNavigator.EstabSelected
	End Sub

	''' <summary>
	''' At most one editor window exists per object ID: if the document already tracks a window for
	''' this ID, it is brought forward instead of a second one being built.
	''' </summary>
	Public Sub OpenEstabEditorWindow(ByVal in_xmlEstabObject As XmlElement)
		Dim objEditorWindow As EstabObjectEditorContainer
		Dim objEstabEditorPane As IEstabObjectEditor
		Dim objExistingEditor As IEstabObjectEditor

		objExistingEditor = m_docEstab.GetObjectWindow(EstabXMLFunctions.GetEstabObjectID(in_xmlEstabObject))
		If Not (objExistingEditor Is Nothing) Then
			objExistingEditor.Activate()
			Return
		End If

		objEstabEditorPane = CreateEstabObjectEditPane(in_xmlEstabObject)

		If objEstabEditorPane Is Nothing Then
			Return
		End If

		objEditorWindow = New EstabObjectEditorContainer(objEstabEditorPane, m_docEstab)

		objEditorWindow.MdiParent = Me
		objEditorWindow.Show()
	End Sub

	''' <summary>
	''' Looks up the element by ID in the current document, then uses the element overload,
	''' including its one-window-per-object check.
	''' </summary>
	Public Sub OpenEstabEditorWindow(ByVal in_nObjectID As Integer)
		Dim xmlEstabObject As XmlElement

		xmlEstabObject = m_docEstab.FindObjectByObjectID(in_nObjectID)

		OpenEstabEditorWindow(xmlEstabObject)
	End Sub

	Private Sub uctEstabObjectNavigator_EstabOpened(ByVal in_nObjectID As Integer) Handles uctEstabObjectNavigator.EstabOpened
		Try
			OpenEstabEditorWindow(in_nObjectID)
		Catch exError As System.Exception
			EstabStandardDialogs.DisplayException(exError)
		End Try
	End Sub

	''' <summary>
	''' Returns True only when the user confirmed the dialog and the save went through, so callers
	''' can treat False as "cancelled".
	''' </summary>
	Private Function SaveAs() As Boolean
		Dim result As DialogResult

		result = sfdFileSelector.ShowDialog
		If (result = DialogResult.OK) Then
			m_docEstab.Save(sfdFileSelector.FileName)
			Preferences.Instance.AddRecentFile(sfdFileSelector.FileName)
			UpdateUI()
			Return True
		End If

		Return False
	End Function

	''' <summary>
	''' Saves silently to the known filename; a document without one, such as one made with New,
	''' falls through to the Save As dialog.
	''' </summary>
	Private Function Save() As Boolean
		If m_docEstab.HasFilename Then
			m_docEstab.Save(m_docEstab.Filename)
			Return True
		Else
			Return SaveAs()
		End If
	End Function

	Private Sub mnuFileSaveAs_Click(ByVal sender As System.Object, ByVal ev As System.EventArgs) Handles mnuFileSaveAs.Click
		Try
			SaveAs()
		Catch exError As System.Exception
			EstabStandardDialogs.DisplayException(exError)
		End Try
	End Sub

	Private Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal ev As System.EventArgs) Handles mnuFileSave.Click
		Try
			Save()
		Catch exError As System.Exception
			EstabStandardDialogs.DisplayException(exError)
		End Try
	End Sub

	''' <summary>
	''' The new object is selected in the navigator before its editor opens, so the tree and the
	''' editor point at the same element.
	''' </summary>
	Private Sub uctEstabObjectNavigator_NewObject(ByVal in_strObjectType As String, ByVal in_nParentObjectID As Integer) Handles uctEstabObjectNavigator.NewObject
		Dim xmlEstabObject As XmlElement
		Try
			xmlEstabObject = m_docEstab.CreateNewObject(in_strObjectType, in_nParentObjectID)
			Me.LocateEstab(xmlEstabObject)
			OpenEstabEditorWindow(xmlEstabObject)
		Catch exError As System.Exception
			EstabStandardDialogs.DisplayException(exError)
		End Try
	End Sub

	Private Sub uctEstabObjectNavigator_DeleteObject(ByVal in_nObjectID As Integer) Handles uctEstabObjectNavigator.DeleteObject
		Try
			Dim xmlEstabObject As XmlElement

			xmlEstabObject = m_docEstab.FindObjectByObjectID(in_nObjectID)
			' The element is passed to the confirmation dialog; the object is removed only if the
			' user agrees.
			If EstabStandardDialogs.ConfirmEstabDeletion(xmlEstabObject) Then
				m_docEstab.DeleteObject(in_nObjectID)
			End If
		Catch exError As System.Exception
			EstabStandardDialogs.DisplayException(exError)
		End Try
	End Sub

	Private Sub uctEstabObjectNavigator_DuplicateObject(ByVal in_nObjectID As Integer) Handles uctEstabObjectNavigator.DuplicateObject
		Try
			Dim xmlNewObject As XmlElement

			xmlNewObject = m_docEstab.DuplicateObject(in_nObjectID)
			OpenEstabEditorWindow(xmlNewObject)
		Catch exError As System.Exception
			EstabStandardDialogs.DisplayException(exError)
		End Try
	End Sub

	''' <summary>
	''' The old document is closed only after the user confirms; a fresh empty document then
	''' replaces it and is loaded into the navigator.
	''' </summary>
	Private Sub mnuFileNew_Click(ByVal sender As System.Object, ByVal ev As System.EventArgs) Handles mnuFileNew.Click
		Try
			If Not (m_docEstab Is Nothing) Then
				If MsgBox("Are you sure you wish to close the current estab file and create a new one?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
					Return
				End If
				m_docEstab.Close()
				m_docEstab = Nothing
			End If

			m_docEstab = New EstabDocument
			m_docEstab.Create()
			UpdateUI()
			uctEstabObjectNavigator.PopulateEstabData(m_docEstab)
		Catch exError As System.Exception
			EstabStandardDialogs.DisplayException(exError)
		End Try
	End Sub

	Private Sub mnuEstabManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEstabManager.Click
		Try
			System.Diagnostics.Process.Start(GetEstabManagerExePath())
		Catch exError As System.Exception
			EstabStandardDialogs.DisplayException(exError)
		End Try
	End Sub

	''' <summary>
	''' The output panel and its splitter are created once and reused; later calls only retitle,
	''' clear and start the next command.
	''' </summary>
	Private Sub RunCommand(ByVal in_strTitle As String, ByVal in_strCommand As String, ByVal in_strArguments As String)
		If (m_objCommandOutput Is Nothing) = True Then
			m_objCommandOutput = New CommandOutputWindow(Me)
			Me.Controls.Add(m_objCommandOutput)
			' Docking is laid out from the back of the z-order forward, so index 0 makes the panel
			' sit inside the existing bottom-docked controls.
			Me.Controls.SetChildIndex(m_objCommandOutput, 0)
			m_objCommandOutput.Dock = DockStyle.Bottom

			m_objCommandOutputSplitter = New Splitter
			m_objCommandOutputSplitter.Dock = DockStyle.Bottom
			Me.Controls.Add(m_objCommandOutputSplitter)
			' Putting the splitter at index 0 after the panel docks it directly above the output
			' panel, so the panel can be resized.
			Me.Controls.SetChildIndex(m_objCommandOutputSplitter, 0)

			m_objCommandOutput.Show()
		End If

		m_objCommandOutput.Title = in_strTitle
		m_objCommandOutput.Clear()
		m_objCommandOutput.RunCommand(in_strCommand, in_strArguments)
	End Sub

	Private Sub mnuRunCommand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRunCommand.Click
		Try
			Dim strCommand As String
			Dim strArgs As String

			strCommand = InputBox("Enter command", , )

			' An empty command stops here; the arguments prompt may be left empty.
			If strCommand = "" Then
				Return
			End If

			strArgs = InputBox("Enter arguments", , )

			RunCommand("", strCommand, strArgs)
		Catch exError As System.Exception
			EstabStandardDialogs.DisplayException(exError)
		End Try
	End Sub

	''' <summary>
	''' Drops the reference and removes the splitter when the output panel closes, so the next
	''' RunCommand builds a new panel and splitter.
	''' </summary>
	Public Sub NotifyWindowClosed(ByVal in_wndClosedWindow As Control)
		If (in_wndClosedWindow Is m_objCommandOutput) = True Then
			m_objCommandOutput = Nothing
			Me.Controls.Remove(m_objCommandOutputSplitter)
			m_objCommandOutputSplitter = Nothing
		End If
	End Sub

	Private Function GetEstabManagerExePath() As String
		Return m_strInitialDirectory & "\EM.exe"
	End Function

	Private Sub mnuCompileEstab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCompileEstab.Click
		Try
			' The warning dialog can be switched off for good through its "don't ask again"
			' option; answering No cancels the compile without saving.
			If EstabEditor.Preferences.Instance().WarnAboutSaveBeforeCompile = True Then
				Dim dlgConfirm As New CompileSaveWarning

				If (dlgConfirm.ShowDialog(Me) = DialogResult.No) Then
					dlgConfirm.Dispose()
					Return
				End If

				If dlgConfirm.DontAskAgain Then
					EstabEditor.Preferences.Instance().WarnAboutSaveBeforeCompile = False
				End If
				dlgConfirm.Dispose()
			End If

			' Unapplied edits in open editor windows are pushed into the document first, so the
			' saved file that the compiler reads contains them.
			m_docEstab.ApplyAllObjectWindows()

			' If the Save As dialog is cancelled, Save returns False and the compiler is not
			' started.
			If Save() Then
				' The filename is wrapped in quotes so a path with spaces stays one argument, e.g.
				' -compile "C:\My Estabs\a.xml".
				RunCommand("Compiler output", GetEstabManagerExePath(), "-compile """ & m_docEstab.Filename & """")
			End If
		Catch exError As System.Exception
			EstabStandardDialogs.DisplayException(exError)
		End Try
	End Sub

	Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
		Me.Close()
	End Sub

	Private Sub CloseAllWindows()
		Dim objWindow As EstabObjectEditorContainer

		For Each objWindow In Me.MdiChildren
			objWindow.Destroy()
		Next
	End Sub

	Private Sub mnuFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click
		Try
			' Confirmation is only asked when a document is open; the navigator is then
			' repopulated with Nothing to clear it.
			If Not (m_docEstab Is Nothing) Then
				If MsgBox("Are you sure you want to close the current estab file?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
					Return
				End If
				m_docEstab.Close()
			End If

			m_docEstab = Nothing
			UpdateUI()
			uctEstabObjectNavigator.PopulateEstabData(m_docEstab)
		Catch exError As System.Exception
			EstabStandardDialogs.DisplayException(exError)
		End Try
	End Sub

	Private Sub mnuFindEstabsByText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFindEstabsByText.Click
		Dim wndSearch As EstabSearchWindow

		wndSearch = New EstabSearchWindow(New EstabEditor.EstabSearch.EstabsContainingText(m_docEstab))
		wndSearch.MdiParent = Me
		wndSearch.Show()
	End Sub

	''' <summary>
	''' Lines such as "ERROR: object 42 (vehicle): bad range" give group 1 = "42", and the editor
	''' for object 42 is opened. Any other line is ignored.
	''' </summary>
	Private Sub m_objCommandOutput_CommandOutputDoubleClicked(ByVal in_strLine As String) Handles m_objCommandOutput.CommandOutputDoubleClicked
		Dim match As Text.RegularExpressions.Match
		Dim strObjectID As String
		Dim strObjectTypeName As String
		Dim strMessage As String

		match = System.Text.RegularExpressions.Regex.Match(in_strLine, "ERROR: object (\d+) \(([^)]+)\): (.+)")

		' Regex.Match returns Match.Empty when there is no match.
		If match Is System.Text.RegularExpressions.Match.Empty Then
			Return
		End If

		strObjectID = match.Groups(1).Value
		strObjectTypeName = match.Groups(2).Value
		strMessage = match.Groups(3).Value

		' Goes through the navigator handler so that a bad ID is shown in the standard exception
		' dialog instead of escaping the event.
		Me.uctEstabObjectNavigator_EstabOpened(CInt(strObjectID))
	End Sub

	''' <summary>
	''' When the document already has a matching search, that search is activated. The passed
	''' provider is then not shown, and OnDestroyed is called on it.
	''' </summary>
	Public Sub OpenSearchWindow(ByVal in_objSearch As EstabSearchTypes.IEstabSearchProvider)
		Dim objExistingSearch As EstabSearchTypes.IEstabSearchProvider

		objExistingSearch = m_docEstab.GetExistingSearch(in_objSearch)
		If objExistingSearch IsNot Nothing Then
			objExistingSearch.Activate()
			in_objSearch.OnDestroyed()
		Else
			Dim frmSearch As EstabSearchWindow

			frmSearch = New EstabSearchWindow(in_objSearch)
			frmSearch.MdiParent = Me
			frmSearch.Show()
		End If
	End Sub

	Private Sub uctEstabObjectNavigator_Search(ByVal in_objSearch As EstabSearchTypes.IEstabSearchProvider) Handles uctEstabObjectNavigator.Search
		Try
			OpenSearchWindow(in_objSearch)
		Catch exError As System.Exception
			EstabStandardDialogs.DisplayException(exError)
		End Try
	End Sub

	Public Sub LocateEstab(ByVal in_xmlEstabObject As Xml.XmlElement)
		Try
			uctEstabObjectNavigator.LocateEstab(in_xmlEstabObject)
		Catch exError As System.Exception
			EstabStandardDialogs.DisplayException(exError)
		End Try
	End Sub

	Public Sub UpdateRecentFiles()
		Dim objEntry As String
		Dim objRecentFileCommand As RecentFileCommand
		Dim objMenuItem As MenuItem

		' Rebuilt from scratch each time, and each entry gets its own RecentFileCommand carrying
		' that filename.
		mnuRecentFiles.MenuItems.Clear()

		For Each objEntry In Preferences.Instance().RecentFiles
			objRecentFileCommand = New RecentFileCommand(objEntry)
			mnuRecentFiles.MenuItems.Add(objEntry, AddressOf objRecentFileCommand.Invoke)
		Next

		' A disabled placeholder keeps the submenu from being empty when there are no recent
		' files.
		If mnuRecentFiles.MenuItems.Count = 0 Then
			objMenuItem = New MenuItem("(no entries)")
			objMenuItem.Enabled = False
			mnuRecentFiles.MenuItems.Add(objMenuItem)
		End If
	End Sub


	''' <summary>
	''' Preferences are written once at shutdown, covering window size and state, navigator width
	''' and recent files gathered during the session.
	''' </summary>
	Private Sub frmMain_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
		Try
			Preferences.Instance().Save()
		Catch exError As System.Exception
			EstabStandardDialogs.DisplayException(exError, "The following error occurred while trying to save the preferences")
		End Try
	End Sub


	Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		' Exit is only questioned while a document is open; if the user declines, the close is
		' cancelled.
		If (Not (m_docEstab Is Nothing)) AndAlso EstabStandardDialogs.ConfirmProgramExit() = False Then
			e.Cancel = True
		End If
	End Sub
End Class
