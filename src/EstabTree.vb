' Shows the side, nation, service and force elements of an estab XML document as a tree and keeps
' the tree in step with that document. PopulateTree builds the nodes recursively and registers
' this object as a listener, after which the document's add, update and delete notifications and
' its EstabMoved event patch individual nodes rather than rebuilding the tree. Each node's Tag
' holds the integer object id, which is how every handler maps a node back to its XML through
' FindObjectByObjectID. Selection, double-click and the menu handlers are passed on as events,
' right-click opens a context menu, and a drop is handed to the document's MoveObject. When
' SortForces is on, the forces under each service are ordered by reordering the existing nodes,
' and turning it off restores the order of the force elements in the XML.
Imports System.Xml
Imports System.Drawing
Imports System.Collections.Generic
Imports System.Runtime.InteropServices

Public Class EstabTree
    Implements IEstabDocumentListener

    Public Event EstabSelected(ByVal in_nObjectID As Integer)
    Public Event EstabOpened(ByVal in_nObjectID As Integer)
    Public Event NewObject(ByVal in_strObjectType As String, ByVal in_nParentID As Integer)
    Public Event DeleteObject(ByVal in_nObjectID As Integer)
    Public Event DuplicateObject(ByVal in_nObjectID As Integer)
    Public Event CopyObject(ByVal in_nObjectID As Integer)
    Public Event PasteObject(ByVal in_nObjectID As Integer)
    Private WithEvents m_docEstabDocument As EstabDocument

    ''' <summary>
    ''' Set by a right-button MouseDown that hit a node, so MouseUp only opens the context menu when
    ''' the press landed on a node; MouseUp clears it again.
    ''' </summary>
    Private m_bRightClickedOnNode As Boolean
    ''' <summary>
    ''' Read by every add, update, move and drag path, because sorted forces may not be placed by
    ''' hand and must be re-sorted after each change.
    ''' </summary>
    Private m_bSortForces As Boolean

    Private m_fntNormalNodeFont As Font
    Private m_fntTemplateNodeFont As Font

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Distance in pixels from the top or bottom edge of the tree within which DragOver sends the
    ''' scroll message, e.g. with 50 any pointer at client Y below 50 scrolls with wParam 0.
    ''' </summary>
    Private Const kAutoScrollDistance As Integer = 50

    <DllImport("user32", EntryPoint:="SendMessageA", ExactSpelling:=True, CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> Private Shared Function SendMessage(ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function

    ''' <summary>
    ''' Clears all nodes before rebuilding, so calling it again with a new document replaces the old
    ''' tree; passing Nothing leaves an empty tree and registers no listener.
    ''' </summary>
    Public Sub PopulateTree(ByVal in_docEstabDocument As EstabDocument)
        m_docEstabDocument = in_docEstabDocument
        Me.tvwEstabs.Nodes.Clear()
        If Not (m_docEstabDocument Is Nothing) Then
            m_docEstabDocument.AddListener(Me)
            PopulateTree(in_docEstabDocument.XMLDocument.DocumentElement, Nothing)

            ' Nodes are built in XML order, so sorting is applied once over the whole tree after
            ' it is built.
            If (m_bSortForces) Then
                SortAllForces()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The element's id must match a node already in the tree, since the found node is selected and
    ''' then scrolled into view.
    ''' </summary>
    Public Sub LocateEstab(ByVal in_xmlEstab As XmlElement)
        Dim nObjectID As Integer = CType(in_xmlEstab.GetAttribute("id"), Integer)
        Dim nodNode As TreeNode = FindNodeFromObjectID(nObjectID)
        Me.tvwEstabs.SelectedNode = nodNode
        nodNode.EnsureVisible()
    End Sub

    Public Property SortForces() As Boolean
        Get
            Return m_bSortForces
        End Get
        Set(ByVal toSortForces As Boolean)
            ' Only a real change does any work, and with no document loaded only the flag is
            ' stored; PopulateTree applies it when a document arrives.
            If (m_bSortForces <> toSortForces) Then
                m_bSortForces = toSortForces
                If Not (m_docEstabDocument Is Nothing) Then
                    If (m_bSortForces) Then
                        SortAllForces()
                    Else
                        UnsortAllForces()
                    End If
                End If
            End If
        End Set
    End Property

    Private Sub NotifyEstabAdded(ByVal in_xmlEstabObjectXML As XmlElement) Implements IEstabDocumentListener.NotifyEstabAdded
        ' Elements of any other kind get no node, matching CreateNodeFromEstabXML.
        If (in_xmlEstabObjectXML.Name = "side" Or in_xmlEstabObjectXML.Name = "nation" Or in_xmlEstabObjectXML.Name = "service" Or in_xmlEstabObjectXML.Name = "force") Then
            Dim xmlParent As XmlElement = CType(in_xmlEstabObjectXML.ParentNode, XmlElement)
            Dim strParentId As String = xmlParent.GetAttribute("id")
            ' The document element carries no id and its node is tagged with kObjectID_Root, so a
            ' parent without an id is mapped to the root node, e.g. a new side added directly
            ' under the document element.
            If (strParentId = "") Then
                strParentId = EstabEditorConstants.kObjectID_Root.ToString()
            End If
            Dim nodParentNode As TreeNode = FindNodeFromObjectID(CType(strParentId, Integer))

            Dim nodNewNode As TreeNode = CreateNodeFromEstabXML(in_xmlEstabObjectXML)
            nodParentNode.Nodes.Add(nodNewNode)

            ' A new force is appended at the end, so its service is re-sorted to move it into
            ' place.
            If (in_xmlEstabObjectXML.Name = "force" And m_bSortForces) Then
                SortForcesOfService(nodParentNode)
            End If
        End If
    End Sub

    Private Sub NotifyEstabUpdated(ByVal in_xmlEstabObjectXML As XmlElement) Implements IEstabDocumentListener.NotifyEstabUpdated
        Dim nObjectID As Integer = CType(in_xmlEstabObjectXML.GetAttribute("id"), Integer)
        Dim nodTreeNode As TreeNode = FindNodeFromObjectID(nObjectID)
        If Not (nodTreeNode Is Nothing) Then
            ' Only the node text is refreshed from the element's name child; the node's position
            ' and children are left as they are.
            nodTreeNode.Text = in_xmlEstabObjectXML.SelectSingleNode("name").InnerText

            ' A rename can change a force's place in the name order, so its service is re-sorted.
            If (in_xmlEstabObjectXML.Name = "force" And m_bSortForces) Then
                SortForcesOfService(nodTreeNode.Parent)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The lookup is by id, so an object with no node in the tree is ignored.
    ''' </summary>
    Private Sub NotifyEstabDeleted(ByVal in_nObjectID As Integer, ByVal in_xmlEstabObjectXML As XmlElement) Implements IEstabDocumentListener.NotifyEstabDeleted
        Dim nodTreeNode As TreeNode = FindNodeFromObjectID(in_nObjectID)
        If Not (nodTreeNode Is Nothing) Then
            nodTreeNode.Remove()
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing for every element except the document root and the four tree types, and
    ''' callers use that Nothing to skip the element. The root, named estab-data, is labelled Estabs
    ''' and has no id, so it falls back to kObjectID_Root.
    ''' </summary>
    Private Function CreateNodeFromEstabXML(ByVal in_xmlEstab As XmlElement) As TreeNode
        Dim strText As String = in_xmlEstab.Name
        If (strText = "estab-data") Then
            strText = "Estabs"
        ElseIf (strText = "side" Or strText = "nation" Or strText = "service" Or strText = "force") Then
            strText = in_xmlEstab.SelectSingleNode("name").InnerText
        Else
            ' Not of interest to the tree, so ignore.
            Return Nothing
        End If

        Dim nObjectID As Integer = EstabEditorConstants.kObjectID_Root
        If (in_xmlEstab.HasAttribute("id")) Then
            nObjectID = CType(in_xmlEstab.GetAttribute("id"), Integer)
        End If

        Dim nodTreeNode As New TreeNode()
        nodTreeNode.Text = strText
        nodTreeNode.Tag = nObjectID
        Return nodTreeNode
    End Function

    ''' <summary>
    ''' Recursive, depth-first builder: the node is attached before its children are added, and when
    ''' an element yields no node its whole subtree is skipped. Services start collapsed so forces
    ''' are hidden at first, while all other nodes are expanded after their children exist.
    ''' </summary>
    Private Sub PopulateTree(ByVal in_xmlEstab As XmlElement, ByVal in_tvnParentNode As TreeNode)
        Dim nodTreeNode As TreeNode = CreateNodeFromEstabXML(in_xmlEstab)
        If (nodTreeNode Is Nothing) Then
            Exit Sub
        End If

        Dim bShouldExpand As Boolean = True
        If (in_xmlEstab.Name = "service") Then
            bShouldExpand = False
        End If

        If (in_tvnParentNode Is Nothing) Then
            Me.tvwEstabs.Nodes.Add(nodTreeNode)
        Else
            in_tvnParentNode.Nodes.Add(nodTreeNode)
        End If

        ' Text, comment and other non-element children are skipped.
        For Each xmlNode As XmlNode In (in_xmlEstab.ChildNodes)
            If (TypeOf xmlNode Is XmlElement) Then
                PopulateTree(CType(xmlNode, XmlElement), nodTreeNode)
            End If
        Next

        If (bShouldExpand) Then
            nodTreeNode.Expand()
        End If
    End Sub

    Private Function GetEstabXMLFromNode(ByVal in_nodTreeNode As TreeNode) As XmlElement
        Dim nObjectID As Integer = CType(in_nodTreeNode.Tag, Integer)
        Return m_docEstabDocument.FindObjectByObjectID(nObjectID)
    End Function

    ''' <summary>
    ''' Pre-order, depth-first search that returns the first node whose Tag equals the id, or
    ''' Nothing when none matches; each lookup can visit the whole tree.
    ''' </summary>
    Private Function FindChildNodeFromObjectID(ByVal in_colNodes As TreeNodeCollection, ByVal in_nObjectID As Integer) As TreeNode
        Dim nodTreeNode As TreeNode
        For Each nodTreeNode In in_colNodes
            If (CType(nodTreeNode.Tag, Integer) = in_nObjectID) Then
                Return nodTreeNode
            End If

            Dim nodChildTreeNode As TreeNode = FindChildNodeFromObjectID(nodTreeNode.Nodes, in_nObjectID)
            If Not (nodChildTreeNode Is Nothing) Then
                Return nodChildTreeNode
            End If
        Next

        Return Nothing
    End Function

    Private Function FindNodeFromObjectID(ByVal in_nObjectID As Integer) As TreeNode
        Return FindChildNodeFromObjectID(Me.tvwEstabs.Nodes, in_nObjectID)
    End Function

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Passes on the object id of whatever node became selected, including selections made in code
    ''' by LocateEstab, drags and menu clicks.
    ''' </summary>
    Private Sub tvwEstabs_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwEstabs.AfterSelect
        RaiseEvent EstabSelected(CType(e.Node.Tag, Integer))
    End Sub

    Private Sub tvwEstabs_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvwEstabs.DoubleClick
        If Not (Me.tvwEstabs.SelectedNode Is Nothing) Then
            ' A double-click toggles the node open or shut and also raises EstabOpened for it.
            If Me.tvwEstabs.SelectedNode.IsExpanded Then
                Me.tvwEstabs.SelectedNode.Collapse()
            Else
                Me.tvwEstabs.SelectedNode.Expand()
            End If

            RaiseEvent EstabOpened(CType(Me.tvwEstabs.SelectedNode.Tag, Integer))
        End If
    End Sub

    Private Sub tvwEstabs_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvwEstabs.MouseUp
        ' The menu context tells the menu whether the target is a force inside a sorted view,
        ' presumably so order-changing entries can differ.
        If e.Button = System.Windows.Forms.MouseButtons.Right And m_bRightClickedOnNode Then
            m_bRightClickedOnNode = False
            Dim nObjectID As Integer = CType(Me.tvwEstabs.SelectedNode.Tag, Integer)
            Dim xmlChildEstab As XmlElement = m_docEstabDocument.FindObjectByObjectID(nObjectID)

            Dim mnuContext As EstabContextMenuModule.MenuContext = EstabContextMenuModule.MenuContext.Navigator
            If (xmlChildEstab.Name = "force" And m_bSortForces) Then
                mnuContext = EstabContextMenuModule.MenuContext.NavigatorSorted
            End If

            Dim mnuEstabContextMenu As New EstabContextMenuModule.EstabContextMenu(m_docEstabDocument, xmlChildEstab, mnuContext)
            mnuEstabContextMenu.Show(Me.tvwEstabs, New System.Drawing.Point(e.X, e.Y))
        End If
    End Sub

    Private Sub tvwEstabs_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvwEstabs.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            m_bRightClickedOnNode = False
            ' GetNodeAt uses client coordinates, which MouseEventArgs already gives, so no
            ' conversion is needed here, unlike in DragOver.
            Dim nodTreeNode As TreeNode = Me.tvwEstabs.GetNodeAt(New System.Drawing.Point(e.X, e.Y))
            If Not (nodTreeNode Is Nothing) Then
                ' Selecting on press makes the right-clicked node the one MouseUp reads from
                ' SelectedNode.
                Me.tvwEstabs.SelectedNode = nodTreeNode
                m_bRightClickedOnNode = True
            End If
        End If
    End Sub

    Private Sub mnuEstabRootNewSide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The selected node's id is passed as the parent of the new object; the other New handlers
        ' below follow the same pattern, each for the next level down.
        RaiseEvent NewObject("side", CType(Me.tvwEstabs.SelectedNode.Tag, Integer))
    End Sub

    Private Sub mnuSideNewNation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent NewObject("nation", CType(Me.tvwEstabs.SelectedNode.Tag, Integer))
    End Sub

    Private Sub mnuNationNewService_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent NewObject("service", CType(Me.tvwEstabs.SelectedNode.Tag, Integer))
    End Sub

    Private Sub mnuServiceNewForce_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent NewObject("force", CType(Me.tvwEstabs.SelectedNode.Tag, Integer))
    End Sub

    Private Sub mnuForceDuplicate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent DuplicateObject(CType(Me.tvwEstabs.SelectedNode.Tag, Integer))
    End Sub

    Private Sub mnuForceDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent DeleteObject(CType(Me.tvwEstabs.SelectedNode.Tag, Integer))
    End Sub

    Private Sub tvwEstabs_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles tvwEstabs.ItemDrag
        Dim nodTreeNode As TreeNode = CType(e.Item, TreeNode)
        Me.tvwEstabs.SelectedNode = nodTreeNode

        Dim nObjectID As Integer = CType(nodTreeNode.Tag, Integer)
        ' The root node stands for the whole document and is never offered for dragging.
        If (nObjectID <> EstabEditorConstants.kObjectID_Root) Then
            Dim xmlDragEstab As XmlElement = m_docEstabDocument.FindObjectByObjectID(nObjectID)
            DoDragDrop(EstabDragDrop.CreateEstabDragDropObject(xmlDragEstab), DragDropEffects.Move)
        End If
    End Sub

    ''' <summary>
    ''' The node and relationship last drawn by DragOver, kept so the next DragOver or DragLeave can
    ''' erase that mark by drawing it again in the background colour.
    ''' </summary>
    Private m_nodHighlightNode As TreeNode
    Private m_HighlightRelationship As Relationship

    Private Sub tvwEstabs_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvwEstabs.DragOver
        Dim pntDragPosition As Point = New Point(e.X, e.Y)
        ' DragEventArgs gives screen coordinates, so they are converted before hit-testing and
        ' before comparing with the tree's height.
        pntDragPosition = tvwEstabs.PointToClient(pntDragPosition)
        Dim xmlDragEstab As XmlElement = EstabDragDrop.GetEstabDragDropObject(e.Data)
        If (xmlDragEstab Is Nothing) Then
            Exit Sub
        End If
        If (Not xmlDragEstab.Name = "side" And Not xmlDragEstab.Name = "nation" And Not xmlDragEstab.Name = "service" And Not xmlDragEstab.Name = "force") Then
            Exit Sub
        End If

        If ((e.AllowedEffect And DragDropEffects.Move) = 0) Then
            Exit Sub
        End If

        ' Pointer within 50 pixels of the top sends message 277 with wParam 0, within 50 of the
        ' bottom with wParam 1; nothing is sent in between.
        If (pntDragPosition.Y < kAutoScrollDistance) Then
            SendMessage(tvwEstabs.Handle, 277, 0, 0)
        ElseIf (pntDragPosition.Y > tvwEstabs.Height - kAutoScrollDistance) Then
            SendMessage(tvwEstabs.Handle, 277, 1, 0)
        End If

        Dim nodTarget As TreeNode = tvwEstabs.GetNodeAt(pntDragPosition)
        Dim relRelationship As Relationship
        If Not (nodTarget Is Nothing) Then
            Dim nObjectID As Integer = CType(nodTarget.Tag, Integer)
            Dim xmlTarget As XmlElement = m_docEstabDocument.FindObjectByObjectID(nObjectID)
            ' Same type means reordering among siblings: the half of the node the pointer is in
            ' picks the side. With Top 20 and Bottom 36, Y 30 gives 6 < 10, so After; Y 24 gives
            ' 12 < 4 false, so Before.
            If (xmlTarget.Name = xmlDragEstab.Name) Then
                ' When forces are sorted their order comes from the sort, so dropping a force
                ' beside another force is refused.
                If (xmlDragEstab.Name = "force" And m_bSortForces) Then
                    nodTarget = Nothing
                Else
                    Dim rectBounds As Rectangle = nodTarget.Bounds
                    If (rectBounds.Bottom - pntDragPosition.Y < pntDragPosition.Y - rectBounds.Top) Then
                        relRelationship = Relationship.After
                    Else
                        relRelationship = Relationship.Before
                    End If
                End If
            Else
                ' A different type is only accepted if the target is the allowed parent type for
                ' the dragged type, making the drop a Child move; any other target is refused.
                Dim strParentType As String = CStr(EstabEditorFunctions.GetParentForEstabType(xmlDragEstab.Name))
                If strParentType = xmlTarget.Name Then
                    relRelationship = Relationship.Child
                Else
                    nodTarget = Nothing
                End If
            End If
        End If

        Dim grDevice As System.Drawing.Graphics = tvwEstabs.CreateGraphics
        ' The old mark is erased before the new one is drawn so only one mark is on screen at a
        ' time.
        DrawHighlight(grDevice, m_nodHighlightNode, m_HighlightRelationship, tvwEstabs.BackColor)
        DrawHighlight(grDevice, nodTarget, relRelationship, tvwEstabs.ForeColor)

        m_nodHighlightNode = nodTarget
        m_HighlightRelationship = relRelationship
        grDevice.Dispose()

        ' A refused target leaves no mark and shows the no-drop cursor, and DragDrop then uses the
        ' stored Nothing node.
        If nodTarget Is Nothing Then
            e.Effect = DragDropEffects.None
        Else
            e.Effect = DragDropEffects.Move
        End If
    End Sub

    ''' <summary>
    ''' Child outlines the node's bounds; Before and After draw a line two pixels thick at the top
    ''' or bottom edge. The same call with the background colour erases a mark drawn earlier.
    ''' </summary>
    Private Sub DrawHighlight(ByVal in_grGraphics As System.Drawing.Graphics, ByVal in_nodNodeToDraw As System.Windows.Forms.TreeNode, ByVal in_Relationship As Relationship, ByVal in_colColor As System.Drawing.Color)
        If in_nodNodeToDraw Is Nothing Then
            Exit Sub
        End If

        Dim rectBounds As System.Drawing.Rectangle = in_nodNodeToDraw.Bounds()
        Dim drwPen As New System.Drawing.Pen(in_colColor)

        If in_Relationship = Relationship.Child Then
            in_grGraphics.DrawRectangle(drwPen, rectBounds)
        Else
            Dim nLine As Integer
            If in_Relationship = Relationship.Before Then
                nLine = rectBounds.Top
            Else
                nLine = rectBounds.Bottom
            End If

            in_grGraphics.DrawLine(drwPen, rectBounds.Left, nLine - 1, rectBounds.Right, nLine - 1)
            in_grGraphics.DrawLine(drwPen, rectBounds.Left, nLine, rectBounds.Right, nLine)
        End If
        drwPen.Dispose()
    End Sub

    Private Sub tvwEstabs_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvwEstabs.DragLeave
        Dim grDevice As System.Drawing.Graphics = tvwEstabs.CreateGraphics
        DrawHighlight(grDevice, m_nodHighlightNode, m_HighlightRelationship, tvwEstabs.BackColor)
        ' Clearing the stored node means a later DragOver has no stale mark to erase.
        m_nodHighlightNode = Nothing
        grDevice.Dispose()
    End Sub

    Private Sub m_docEstabDocument_EstabMoved(ByVal in_xmlEstabXML As XmlElement, ByVal in_xmlRelativeEstabXML As XmlElement, ByVal in_Relationship As Relationship) Handles m_docEstabDocument.EstabMoved
        If (Not in_xmlEstabXML.Name = "side" And Not in_xmlEstabXML.Name = "nation" And Not in_xmlEstabXML.Name = "service" And Not in_xmlEstabXML.Name = "force") Then
            Exit Sub
        End If

        ' Both elements must already have nodes. The moved node is detached first, so the relative
        ' node's Index used below already accounts for its removal.
        Dim nodTargetNode As TreeNode = FindNodeFromObjectID(CType(in_xmlEstabXML.GetAttribute("id"), Integer))
        Dim nodRelativeNode As TreeNode = FindNodeFromObjectID(CType(in_xmlRelativeEstabXML.GetAttribute("id"), Integer))

        nodTargetNode.Remove()
        Select Case in_Relationship
            Case Relationship.Before
                ' Before and After insert among the relative node's siblings; Child appends to the
                ' relative node's own children.
                nodRelativeNode.Parent.Nodes.Insert(nodRelativeNode.Index, nodTargetNode)
                Exit Select
            Case Relationship.After
                nodRelativeNode.Parent.Nodes.Insert(nodRelativeNode.Index + 1, nodTargetNode)
                Exit Select
            Case Relationship.Child
                nodRelativeNode.Nodes.Add(nodTargetNode)
                Exit Select
        End Select

        ' Forces dropped under a service in sorted mode are moved to their sorted place straight
        ' away.
        If (in_xmlEstabXML.Name = "force" And m_bSortForces) Then
            SortForcesOfService(nodTargetNode.Parent)
        End If

        Me.tvwEstabs.SelectedNode = nodTargetNode
    End Sub

    ''' <summary>
    ''' The target and relationship come from the last DragOver rather than from the drop point. The
    ''' tree is not changed here; node positions change in the EstabMoved handler.
    ''' </summary>
    Private Sub tvwEstabs_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvwEstabs.DragDrop
        Try
            Dim xmlDragEstab As XmlElement = EstabDragDrop.GetEstabDragDropObject(e.Data)
            Dim nDragId As Integer = CType(xmlDragEstab.GetAttribute("id"), Integer)
            Dim nTargetID As Integer = CType(m_nodHighlightNode.Tag, Integer)

            ' Dropping a node onto itself is a no-op.
            If (nDragId <> nTargetID) Then
                m_docEstabDocument.MoveObject(nDragId, nTargetID, m_HighlightRelationship)
            End If

            m_nodHighlightNode = Nothing
            ' Refresh repaints the tree, which removes the highlight drawn straight onto the
            ' control.
            tvwEstabs.Refresh()
        Catch ex As Exception
            ' Any failure in the move, such as a missing target, is shown in a dialog and the
            ' highlight is still cleared, so the drag ends cleanly either way.
            EstabStandardDialogs.DisplayException(ex)
            m_nodHighlightNode = Nothing
            tvwEstabs.Refresh()
        End Try
    End Sub

    ''' <summary>
    ''' Pairs a tree node with its XML so the comparer can read the HQ flag and name while the
    ''' sorted list keeps hold of the nodes.
    ''' </summary>
    Public Class SortForceNode
        Public Node As TreeNode
        Public EstabData As XmlElement
    End Class

    Public Class EstabForceCompare
        Implements IComparer

#Region "IComparer Members"

        ''' <summary>
        ''' Orders HQ forces before all others, then by name with case ignored. For example, an HQ
        ''' named Zulu comes before a non-HQ Alpha, and among non-HQ forces Alpha comes before
        ''' bravo.
        ''' </summary>
        Public Function Compare(ByVal in_node1 As Object, ByVal in_node2 As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim nod1 As SortForceNode = CType(in_node1, SortForceNode)
            Dim nod2 As SortForceNode = CType(in_node2, SortForceNode)

            Dim bIsHQ1 As Boolean = EstabXMLFunctions.GetEstabXMLBoolean(nod1.EstabData, "icon/is-hq")
            Dim bIsHQ2 As Boolean = EstabXMLFunctions.GetEstabXMLBoolean(nod2.EstabData, "icon/is-hq")

            If (bIsHQ1 And Not bIsHQ2) Then
                Return -1
            End If
            If (bIsHQ2 And Not bIsHQ1) Then
                Return 1
            End If

            Dim strName1 As String = nod1.EstabData.SelectSingleNode("name").InnerText
            Dim strName2 As String = nod2.EstabData.SelectSingleNode("name").InnerText
            Return String.Compare(strName1, strName2, True)
        End Function

#End Region
    End Class

    ''' <summary>
    ''' Records the selected node and whether it was visible before nodes are moved, so Restore can
    ''' select that same node again and, only if it was visible, scroll it back into view.
    ''' </summary>
    Public Class SelectionState
        Private m_tvwTree As TreeView
        Private m_nodSelectedNode As TreeNode
        Private m_bWasSelectedNodeVisible As Boolean

        Public Sub New(ByVal in_tvwTree As TreeView)
            m_tvwTree = in_tvwTree
            m_nodSelectedNode = in_tvwTree.SelectedNode
            If Not m_nodSelectedNode Is Nothing Then
                m_bWasSelectedNodeVisible = m_nodSelectedNode.IsVisible
            End If
        End Sub

        Public Sub Restore()
            If Not m_nodSelectedNode Is Nothing Then
                m_tvwTree.SelectedNode = m_nodSelectedNode
                If m_bWasSelectedNodeVisible Then
                    m_nodSelectedNode.EnsureVisible()
                End If
            End If
        End Sub
    End Class

    Public Sub SortAllForces()
        Dim ssSelectionState As SelectionState = New SelectionState(Me.tvwEstabs)
        Me.tvwEstabs.BeginUpdate()

        ' Every service in the document is sorted, looked up by its id; each must have a node in
        ' the tree.
        For Each xmlService As XmlElement In m_docEstabDocument.GetObjectsOfType("service")
            Dim nodService As TreeNode = FindNodeFromObjectID(CType(xmlService.GetAttribute("id"), Integer))
            SortForcesOfService(nodService)
        Next

        Me.tvwEstabs.EndUpdate()
        ssSelectionState.Restore()
    End Sub

    Public Sub UnsortAllForces()
        Dim ssSelectionState As SelectionState = New SelectionState(Me.tvwEstabs)
        Me.tvwEstabs.BeginUpdate()

        ' Unsorting rebuilds each service's child order from the order of its force elements in
        ' the XML.
        For Each xmlService As XmlElement In m_docEstabDocument.GetObjectsOfType("service")
            UnsortForcesOfService(xmlService)
        Next

        Me.tvwEstabs.EndUpdate()
        ssSelectionState.Restore()
    End Sub

    Private Sub UnsortForcesOfService(ByVal in_xmlService As XmlElement)
        Dim nodService As TreeNode = FindNodeFromObjectID(CType(in_xmlService.GetAttribute("id"), Integer))
        Dim colNodeOrder As ArrayList = New ArrayList()
        For Each xmlForce As XmlElement In in_xmlService.SelectNodes("force")
            Dim nodForce As TreeNode = FindNodeFromObjectID(CType(xmlForce.GetAttribute("id"), Integer))
            colNodeOrder.Add(nodForce)
        Next
        ReorderNodes(colNodeOrder)
    End Sub

    Private Sub SortForcesOfService(ByVal in_nodService As TreeNode)
        ' A service with no children is left alone.
        If (in_nodService.FirstNode Is Nothing) Then
            Exit Sub
        End If

        Dim colSortNodes As ArrayList = New ArrayList()
        For Each nodForce As TreeNode In in_nodService.Nodes
            Dim rlsSortNode As SortForceNode = New SortForceNode()
            rlsSortNode.Node = nodForce
            rlsSortNode.EstabData = m_docEstabDocument.FindObjectByObjectID(CType(nodForce.Tag, Integer))
            colSortNodes.Add(rlsSortNode)
        Next
        ' ArrayList.Sort is not a stable sort, so the order of forces with equal HQ flag and equal
        ' name is not fixed.
        colSortNodes.Sort(New EstabForceCompare())

        Dim colNodeOrder As ArrayList = New ArrayList()
        Dim rlsReferenceNode As SortForceNode
        For Each rlsReferenceNode In colSortNodes
            colNodeOrder.Add(rlsReferenceNode.Node)
        Next

        ReorderNodes(colNodeOrder)
    End Sub

    ''' <summary>
    ''' Takes nodes that are siblings and puts them in list order. The first node stays where it is,
    ''' and each later node is moved to sit right after the one before it unless it is already
    ''' there. For example, with A, B, C and the order C, A, B, A is moved after C and then B after
    ''' A, giving C, A, B.
    ''' </summary>
    Private Sub ReorderNodes(ByVal in_colNodeOrder As ArrayList)
        Dim ssSelectionState As SelectionState = New SelectionState(Me.tvwEstabs)
        Me.tvwEstabs.BeginUpdate()

        Dim nodLastNode As TreeNode
        For Each nodNode As TreeNode In in_colNodeOrder
            ' Nodes already after the right predecessor are not touched, so a list that is already
            ' in order moves nothing.
            If Not (nodLastNode Is Nothing) And Not (nodNode.PrevNode Is nodLastNode) Then
                nodNode.Remove()
                nodLastNode.Parent.Nodes.Insert(nodLastNode.Index + 1, nodNode)
            End If
            nodLastNode = nodNode
        Next

        Me.tvwEstabs.EndUpdate()
        ssSelectionState.Restore()
    End Sub

    Private Sub EstabTree_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The tree's current font is kept as the normal font, and a bold copy of it is made for
        ' template nodes.
        m_fntNormalNodeFont = tvwEstabs.Font
        m_fntTemplateNodeFont = New Font(tvwEstabs.Font, FontStyle.Bold)
    End Sub

End Class
