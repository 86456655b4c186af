Option Strict On
Option Explicit On

Imports System.Xml
Imports EstabContextMenuModule

Public Class EstabObjectEditorContainer

    Private WithEvents m_objEstabEditorPane As EstabEditor.IEstabObjectEditor

    Private m_docEstabDocument As EstabDocument
    Private m_mnuContextMenu As EstabContextMenu


    Public Sub New(ByVal in_objEstabEditorPane As IEstabObjectEditor, ByVal in_docEstabDocument As EstabDocument)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' No scaling from AutoScaleBaseSize on load, which would scale the restored size once more.
        Me.AutoScale = False

        ' save reference to the document
        m_docEstabDocument = in_docEstabDocument

        ' The pane must be a Control, or this cast throws.
        Me.Controls.Add(CType(in_objEstabEditorPane, System.Windows.Forms.Control))
        ' Index 0 puts the pane at the front of the z-order, so WinForms docks Panel1 (Dock
        ' Top) first and the Fill pane gets only the space below it. Otherwise the pane would
        ' fill the whole client area and sit under the button bar.
        Me.Controls.SetChildIndex(CType(in_objEstabEditorPane, System.Windows.Forms.Control), 0)
        CType(in_objEstabEditorPane, System.Windows.Forms.Control).Dock = DockStyle.Fill

        ' get last size and position settings from top window
        Preferences.Instance.GetWindowSize(in_objEstabEditorPane.GetType, Me)

        ' save the window
        m_objEstabEditorPane = in_objEstabEditorPane

        ' initialize the title bar
        Me.Text = m_objEstabEditorPane.ContainerTitlebar

        ' only show XML button if debugging
        cmdCopyXML.Visible = Preferences.Instance.DebugMode

        ' create the context menu for this object
        m_mnuContextMenu = New EstabContextMenu(m_docEstabDocument, in_objEstabEditorPane.GetViewedObjectID, _
                           MenuContext.ObjectEditor)

        ' hide context menu button if the menu is empty
        If m_mnuContextMenu.MenuItems.Count = 0 Then
            cmdContextMenu.Visible = False
        End If
    End Sub


    Public Sub Destroy()
        Me.Close()
    End Sub


#Region "EstabEditorPane Event Handlers"

    Private Sub m_objEstabEditorPane_UpdateContainerTitlebar() Handles m_objEstabEditorPane.UpdateContainerTitlebar
        Me.Text = m_objEstabEditorPane.ContainerTitlebar
    End Sub


    ''' <summary>
    ''' Closing here calls back into the pane through OnDestroyed.
    ''' </summary>
    Private Sub m_objEstabEditorPane_KillMe() Handles m_objEstabEditorPane.KillMe
        Me.Close()
    End Sub


    Private Sub m_objEstabEditorPane_ActivateMe() Handles m_objEstabEditorPane.ActivateMe
        Me.Activate()
    End Sub

#End Region

#Region "Window Event Handlers"

    ''' <summary>
    ''' Every close path (OK, Cancel, Destroy, KillMe or the title bar) ends here, so the pane
    ''' is always notified once the form closes.
    ''' </summary>
    Private Sub EstabObjectEditorContainer_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        If m_objEstabEditorPane IsNot Nothing Then
            'tell the editor pane we have been detached
            m_objEstabEditorPane.OnDestroyed()
        End If
    End Sub


    Private Sub EstabObjectEditorContainer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' the child editor pane is responsible for initialization
    End Sub


    Private Sub EstabObjectEditorContainer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Resize events raised before the constructor assigns the pane, such as while the
        ' stored size is restored, save nothing.
        If m_objEstabEditorPane IsNot Nothing Then
            ' store our new size and position
            Preferences.Instance.SaveWindowSize(m_objEstabEditorPane.GetType, Me)
        End If
    End Sub

#End Region

#Region "Button Click Event handlers"

    ''' <summary>
    ''' If UpdateEstabObject throws, Close is never reached and the window stays open with the
    ''' edits.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, _
           ByVal e As System.EventArgs) Handles cmdOK.Click

        ' save and close
        m_docEstabDocument.UpdateEstabObject(m_objEstabEditorPane.GetEstabXML)
        Me.Close()
    End Sub


    ''' <summary>
    ''' Changes already saved with Apply remain in the document.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' no save
        Me.Close()
    End Sub


    Private Sub cmdApply_Click(ByVal sender As System.Object, _
           ByVal e As System.EventArgs) Handles cmdApply.Click

        ' save without closing
        m_docEstabDocument.UpdateEstabObject(m_objEstabEditorPane.GetEstabXML)
    End Sub


    Private Sub cmdCopyXML_Click(ByVal sender As System.Object, _
           ByVal e As System.EventArgs) Handles cmdCopyXML.Click

        ' True keeps the text on the clipboard after the application exits.
        Clipboard.SetDataObject(m_objEstabEditorPane.GetEstabXML.OuterXml, True)
    End Sub


    Private Sub cmdContextMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContextMenu.Click

        Dim pt As Point

        ' get cursor position
        pt = System.Windows.Forms.Cursor.Position

        ' convert to form-relative co-ordinates
        pt = Me.PointToClient(pt)

        ' show context menu
        m_mnuContextMenu.Show(Me, pt)
    End Sub

#End Region

End Class
