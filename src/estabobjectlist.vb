''' <summary>
''' A user control that lists the XML elements of one object type from an EstabDocument and lets the
''' user select, open, delete, insert and drag-reorder them. PopulateEstabData binds the document
''' and fills the list from GetObjectsOfType. After that, the handlers for the document's
''' EstabAdded, EstabUpdated, EstabDeleted and EstabMoved events keep the list in step. Each entry
''' wraps its element, displays and sorts by the element's name child, and identifies itself by its
''' id attribute. The key and double-click handlers only raise events for the host, while a drop
''' calls MoveObject and the list reorders itself when EstabMoved comes back. The Sorted flag
''' switches between name order and document order, and drag reordering is refused while the list is
''' sorted.
''' </summary>
Public Class EstabObjectList

    Public Event EstabOpened(ByVal in_nObjectID As Integer)
    Public Event NewObject(ByVal in_strObjectType As String, ByVal in_nParentID As Integer)
    Public Event DeleteObject(ByVal in_nObjectID As Integer)
    Public Event DuplicateObject(ByVal in_nObjectID As Integer)
    Public Event SelectionChanged()

    ''' <summary>
    ''' WithEvents, so the Handles clauses for the document events attach as soon as
    ''' PopulateEstabData assigns a document. While it is Nothing, setting Sorted only stores the
    ''' flag.
    ''' </summary>
    Private WithEvents m_docEstabDocument As EstabEditor.EstabDocument

    ''' <summary>
    ''' Element name of the objects shown. Every document event handler and DragOver compare
    ''' XmlElement.Name against it, and the Delete and Insert keys do nothing while it is empty.
    ''' </summary>
    Dim m_strObjectType As String
    Dim m_bSorted As Boolean

    ''' <summary>
    ''' List entry wrapping one element. The list box displays ToString, which is the inner text of
    ''' the element's name child. CompareTo lets ArrayList.Sort order entries by that text. It casts
    ''' its argument without checking, so comparing with any other type throws InvalidCastException.
    ''' </summary>
    Private Class EstabEquipmentItem : Implements IComparable

        Public m_xmlXMLEquipment As System.Xml.XmlElement

        Public Overrides Function ToString() As String
            Return m_xmlXMLEquipment.SelectSingleNode("name").InnerText
        End Function

        Function ObjectID() As String
            ' Returns the id as a string. Callers compare it with Integers, relying on VB's
            ' implicit conversion, or with the raw attribute string.
            Return m_xmlXMLEquipment.GetAttribute("id")
        End Function

        Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
            Dim eli As EstabEquipmentItem
            eli = CType(obj, EstabEquipmentItem)

            Return String.Compare(Me.ToString, eli.ToString)
        End Function

    End Class

    ''' <summary>
    ''' Pixels the mouse must move in X or Y from the press point before a drag starts. A move of 4
    ''' does not start a drag; a move of 5 does.
    ''' </summary>
    Private Const kDragThreshold As Integer = 4

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Typed as Object but stored as a String. Setting it does not refill the list, so
    ''' PopulateEstabData must be called afterwards.
    ''' </summary>
    Property EstabObjectType() As Object
        Get
            Return m_strObjectType
        End Get
        Set(ByVal Value As Object)
            m_strObjectType = CType(Value, String)
        End Set
    End Property

    ''' <summary>
    ''' Acts only on a real change. Sort orders the entries by name, and Unsort restores the
    ''' document order. The context menu picks up the new flag only at the next UpdateUI.
    ''' </summary>
    Property Sorted() As Boolean
        Get
            Return m_bSorted
        End Get
        Set(ByVal Value As Boolean)
            If m_bSorted <> Value Then
                m_bSorted = Value

                If Not (m_docEstabDocument Is Nothing) Then
                    If m_bSorted Then
                        Sort()
                    Else
                        Unsort()
                    End If
                End If
            End If
        End Set
    End Property

    ReadOnly Property SelectedEstabID() As Integer
        Get
            ' With no selection this returns kObjectID_Null. Otherwise it returns the selected
            ' entry's id parsed to an Integer.
            If lbEstabs.SelectedIndex = -1 Then
                Return EstabEditorConstants.kObjectID_Null
            Else
                Dim eli As EstabEquipmentItem = CType(lbEstabs.Items(lbEstabs.SelectedIndex), EstabEquipmentItem)
                Return CInt(eli.ObjectID)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Wraps each element of the current type, in the order GetObjectsOfType returns it, in a new
    ''' item inside a fresh VB Collection.
    ''' </summary>
    Private Sub GetEquipmentItems(ByRef out_EquipmentCollection As Collection)

        Dim eli As EstabEquipmentItem
        Dim xmlEstab As System.Xml.XmlElement
        Dim xmlEstabList As ICollection

        out_EquipmentCollection = New Collection

        xmlEstabList = m_docEstabDocument.GetObjectsOfType(Me.m_strObjectType)

        For Each xmlEstab In xmlEstabList

            eli = New EstabEquipmentItem
            eli.m_xmlXMLEquipment = xmlEstab

            out_EquipmentCollection.Add(eli)

        Next

    End Sub

    Private Sub PopulateEquipmentList(ByVal in_colEquipmentCollection As Collection)

        Dim eli As EstabEquipmentItem

        ' BeginUpdate and EndUpdate suppress repainting while the list is cleared and refilled.
        ' The Clear call also drops the selection.
        lbEstabs.BeginUpdate()
        lbEstabs.Items.Clear()

        For Each eli In in_colEquipmentCollection

            lbEstabs.Items.Add(eli)

        Next

        lbEstabs.EndUpdate()

    End Sub

    Sub LocateEstab(ByVal in_xmlEstab As System.Xml.XmlElement)
        Dim nEstabID As Integer

        nEstabID = CInt(in_xmlEstab.GetAttribute("id"))


        ' Clears the selection first, so nothing stays selected if the id is not found. Any
        ' selection change raises SelectedIndexChanged, which rebuilds the menu and notifies the
        ' host.
        lbEstabs.SelectedItem = Nothing

        Dim eliEquipment As EstabEquipmentItem
        For Each eliEquipment In lbEstabs.Items
            If eliEquipment.ObjectID = nEstabID Then
                lbEstabs.SelectedItem = eliEquipment
                Exit Sub
            End If
        Next
    End Sub

    Sub PopulateEstabData(ByVal in_docEstabDocument As EstabDocument)
        Dim colEquipment As Collection

        ' Assigned before anything else so that later document events reach this list. Passing
        ' Nothing just empties the list.
        m_docEstabDocument = in_docEstabDocument

        If in_docEstabDocument Is Nothing Then
            lbEstabs.Items.Clear()
        Else
            GetEquipmentItems(colEquipment)

            PopulateEquipmentList(colEquipment)

            ' The items arrive in document order, so a sorted list must be re-sorted after
            ' filling.
            If m_bSorted Then Sort()
        End If

        UpdateUI()
    End Sub

    ''' <summary>
    ''' Rebuilds the context menu for the selected element. The menu context depends on the sort
    ''' flag, and with no selection the list gets no menu at all.
    ''' </summary>
    Private Sub UpdateUI()
        Dim eliEquipment As EstabEquipmentItem
        Dim xmlEstab As System.Xml.XmlElement

        Dim myContext As EstabEditor.EstabContextMenuModule.MenuContext

        If lbEstabs.SelectedIndex <> -1 Then
            eliEquipment = CType(lbEstabs.Items(lbEstabs.SelectedIndex), EstabEquipmentItem)
        Else
            lbEstabs.ContextMenu = Nothing
            Exit Sub
        End If

        xmlEstab = eliEquipment.m_xmlXMLEquipment

        myContext = EstabEditor.EstabContextMenuModule.MenuContext.Navigator
        If m_bSorted Then
            myContext = EstabEditor.EstabContextMenuModule.MenuContext.NavigatorSorted
        End If
        lbEstabs.ContextMenu = New EstabEditor.EstabContextMenuModule.EstabContextMenu(m_docEstabDocument, xmlEstab, myContext)
    End Sub

    ''' <summary>
    ''' Drag state written in MouseDown and read in MouseMove. When no item was under the press, the
    ''' dragged item is Nothing and no drag can start.
    ''' </summary>
    Dim m_bDetectedMouseDrag As Boolean
    Dim m_objDraggedEquipment As EstabEquipmentItem
    Dim m_ptDownPos As Point

    ' mouse down - remember where a drag may start, or select the item under the mouse on a right click
    Private Sub EquipmentLists_OnMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbEstabs.MouseDown
        Dim lbBox As ListBox
        Dim nIndex As Integer

        lbBox = CType(sender, ListBox)

        If e.Button = MouseButtons.Left Then

            m_bDetectedMouseDrag = False
            m_ptDownPos.X = e.X
            m_ptDownPos.Y = e.Y

            nIndex = lbBox.IndexFromPoint(e.X, e.Y)

            If nIndex = -1 Then
                m_objDraggedEquipment = Nothing
            Else
                m_objDraggedEquipment = CType(lbBox.Items(nIndex), EstabEquipmentItem)
            End If

        ElseIf e.Button = MouseButtons.Right Then
            ' select if the mouse is over an item
            Dim nNewIndex As Integer
            ' Setting SelectedIndex raises SelectedIndexChanged, so UpdateUI builds the menu for
            ' the item under the cursor. A right click on empty space clears the selection and
            ' removes the menu.
            nNewIndex = lbBox.IndexFromPoint(e.X, e.Y)

            If nNewIndex = -1 Then
                lbBox.SelectedIndex = -1
            Else
                lbBox.SelectedIndex = nNewIndex
            End If

        End If

    End Sub

    ' detect when a drag starts
    Private Sub EquipmentLists_OnMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbEstabs.MouseMove
        Dim lbBox As ListBox
        Dim nDeltaX As Integer
        Dim nDeltaY As Integer
        Dim strDragData As String

        lbBox = CType(sender, ListBox)

        If (e.Button = MouseButtons.Left) And Not (m_objDraggedEquipment Is Nothing) Then

            nDeltaX = System.Math.Abs(e.X - m_ptDownPos.X)
            nDeltaY = System.Math.Abs(e.Y - m_ptDownPos.Y)
            ' Example: a press at (10,10) followed by a move to (13,15) gives dX 3 and dY 5. Since
            ' 5 > 4, the drag starts.
            If (nDeltaX > kDragThreshold) Or (nDeltaY > kDragThreshold) Then

                ' make sure the dragged is item is selected
                lbBox.SelectedIndex = lbBox.Items.IndexOf(m_objDraggedEquipment)
                UpdateUI()

                ' The drag payload is built from the element name, the name text and the id.
                ' DragOver and DragDrop read it back with GetEstabDragDropObject.
                strDragData = EstabDragDrop.CreateEstabDragDropObject(m_objDraggedEquipment.m_xmlXMLEquipment.Name, m_objDraggedEquipment.m_xmlXMLEquipment.SelectSingleNode("name").InnerText, CInt(m_objDraggedEquipment.m_xmlXMLEquipment.GetAttribute("id")))

                ' DoDragDrop blocks until the drag ends, so a drop on this same list runs the
                ' DragDrop handler before this call returns.
                Me.DoDragDrop(strDragData, DragDropEffects.Move Or DragDropEffects.Link)

            End If
        End If

    End Sub

    Private Sub lbEstabs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbEstabs.SelectedIndexChanged
        UpdateUI()
        ' Every selection change, whether from the user or from code, rebuilds the menu and
        ' notifies the host.
        RaiseEvent SelectionChanged()
    End Sub

    Private Sub lbEstabs_DoubleClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbEstabs.DoubleClick
        Dim ElementClicked As EstabEquipmentItem
        Dim ObjectID As Integer

        ElementClicked = CType(lbEstabs.SelectedItem, EstabEquipmentItem)

        If Not ElementClicked Is Nothing Then
            ' Reads the id through the XPath "@id", the same attribute that ObjectID returns.
            ObjectID = CInt(ElementClicked.m_xmlXMLEquipment.SelectSingleNode("@id").InnerText)
            RaiseEvent EstabOpened(ObjectID)
        End If
    End Sub

#Region " Interactions with the document "

    Sub OnEstabAdded(ByVal in_xmlEstabXML As System.Xml.XmlElement) Handles m_docEstabDocument.EstabAdded
        Dim eliEquipment As EstabEquipmentItem

        ' Elements of other types belong to other lists and are ignored here.
        If in_xmlEstabXML.Name <> m_strObjectType Then Return

        lbEstabs.BeginUpdate()

        eliEquipment = New EstabEquipmentItem
        eliEquipment.m_xmlXMLEquipment = in_xmlEstabXML
        lbEstabs.Items.Add(eliEquipment)

        ' The new entry is appended at the end and moves to its name position only when the list
        ' is sorted.
        If m_bSorted Then Sort()

        lbEstabs.EndUpdate()
    End Sub

    Sub NotifyEstabUpdated(ByVal in_xmlEstabXML As System.Xml.XmlElement) Handles m_docEstabDocument.EstabUpdated
        Dim eliEquipment As EstabEquipmentItem
        Dim strEstabID As String
        Dim i As Integer
        Dim nCurrentSelection As Integer

        If in_xmlEstabXML.Name <> m_strObjectType Then Return

        lbEstabs.BeginUpdate()

        nCurrentSelection = lbEstabs.SelectedIndex

        strEstabID = in_xmlEstabXML.GetAttribute("id")
        For i = 0 To lbEstabs.Items.Count - 1
            eliEquipment = CType(lbEstabs.Items(i), EstabEquipmentItem)

            ' Removing and reinserting the same item at the same index makes the list box re-read
            ' ToString and show the new name. The removal drops the selection, so the selection is
            ' restored if it was this entry.
            If eliEquipment.ObjectID = strEstabID Then
                lbEstabs.Items.RemoveAt(i)
                lbEstabs.Items.Insert(i, eliEquipment)
                If nCurrentSelection = i Then
                    lbEstabs.SelectedIndex = nCurrentSelection
                End If
                Exit For
            End If
        Next

        ' Re-sorts because the update may have changed the name.
        If m_bSorted Then Sort()

        lbEstabs.EndUpdate()
    End Sub

    Sub NotifyEstabDeleted(ByVal in_nEstabID As Integer, ByVal in_xmlEstabXML As System.Xml.XmlElement) Handles m_docEstabDocument.EstabDeleted
        Dim eliEquipment As EstabEquipmentItem
        Dim nIndex As Integer
        Dim strEstabID As String

        If in_xmlEstabXML.Name <> m_strObjectType Then Return

        strEstabID = in_xmlEstabXML.GetAttribute("id")
        ' Removes the first entry whose id matches the element's id. The Exit For stops the
        ' enumeration right after the removal, because changing Items invalidates the For Each
        ' enumerator.
        For Each eliEquipment In lbEstabs.Items
            If eliEquipment.ObjectID = strEstabID Then

                nIndex = lbEstabs.Items.IndexOf(eliEquipment)
                lbEstabs.Items.RemoveAt(nIndex)

                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns the list position of the given id, or -1 when it is not shown.
    ''' </summary>
    Function IndexOfEstabObject(ByVal in_nEstabID As Integer) As Integer

        Dim eliEquipment As EstabEquipmentItem
        For Each eliEquipment In lbEstabs.Items
            If CInt(eliEquipment.ObjectID()) = in_nEstabID Then
                Return lbEstabs.Items.IndexOf(eliEquipment)
            End If
        Next

        Return -1

    End Function

#End Region

#Region " Drag and drop "

    ''' <summary>
    ''' Slot whose insertion line is currently drawn, or -1 for none. The value can equal
    ''' Items.Count, which means after the last item.
    ''' </summary>
    Private m_nOldHighlight As Integer = -1

    ''' <summary>
    ''' Computes the rectangle from item 0 plus ItemHeight times the index, so it also works for the
    ''' Count slot past the end. Example: item 0 top 0 with height 13 gives index 3 a top of 39.
    ''' </summary>
    Private Function GetItemRectSafe(ByVal in_nIndex As Integer)
        Dim rcItem As Rectangle
        Dim nItemHeight As Integer

        nItemHeight = lbEstabs.ItemHeight

        rcItem = lbEstabs.GetItemRectangle(0)
        rcItem.Offset(0, nItemHeight * in_nIndex)

        Return rcItem
    End Function

    Private Sub EquipmentListBox_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lbEstabs.DragOver
        Dim myPointClient As Point
        Dim myPoint As Point
        Dim nIndex As Integer
        Dim g As Graphics

        ' Data that is not an estab payload leaves the effect as it was and draws nothing.
        Dim xmlEstab As System.Xml.XmlElement = EstabDragDrop.GetEstabDragDropObject(e.Data)

        If xmlEstab Is Nothing Then
            Return
        End If

        ' Another type, or any sorted list, refuses the drop, because a dropped position would not
        ' survive the next sort.
        If (xmlEstab.Name <> m_strObjectType) Or m_bSorted Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If

        If (e.AllowedEffect And DragDropEffects.Move) <> 0 Then
            ' find which item we're over
            myPoint = New Point(e.X, e.Y)
            ' e.X and e.Y are screen coordinates and must be converted before hit-testing.
            myPointClient = lbEstabs.PointToClient(myPoint)

            nIndex = lbEstabs.IndexFromPoint(myPointClient.X, myPointClient.Y)
            'See if we should be inserting before or after this entry
            Dim rcEstab As Rectangle = GetItemRectSafe(nIndex)
            ' Moves to the slot after this item when the cursor is nearer its bottom edge than its
            ' top. Example: top 26, bottom 39, Y 35 gives 4 < 9, so the index becomes one higher.
            ' Below the last item the index stays -1, which offers no drop.
            If nIndex <> -1 And rcEstab.Bottom - myPointClient.Y < (myPointClient.Y - rcEstab.Top) Then
                nIndex = nIndex + 1
            End If

            ' Within 50 pixels of the bottom or top edge, the list scrolls by one item on each
            ' DragOver event.
            If (myPointClient.Y > (lbEstabs.Height - 50)) Then
                lbEstabs.TopIndex += 1
            ElseIf (myPointClient.Y < 50) Then
                lbEstabs.TopIndex -= 1
            End If

            ' change the highlight from the old one to the new one
            g = lbEstabs.CreateGraphics

            ' Only when the slot changes, this draws the new line in ForeColor and then erases the
            ' old one in BackColor, so repeated DragOver events do not redraw anything.
            If (nIndex <> m_nOldHighlight) Then

                If (nIndex <> -1) Then
                    Dim rcNew As Rectangle = GetItemRectSafe(nIndex)
                    Using penLine As New Pen(lbEstabs.ForeColor)
                        g.DrawLine(penLine, rcNew.Left, rcNew.Top, rcNew.Right, rcNew.Top)
                    End Using
                End If

                If (m_nOldHighlight <> -1) Then
                    Dim rcNew As Rectangle = GetItemRectSafe(m_nOldHighlight)
                    Using penLine As New Pen(lbEstabs.BackColor)
                        g.DrawLine(penLine, rcNew.Left, rcNew.Top, rcNew.Right, rcNew.Top)
                    End Using
                End If

                m_nOldHighlight = nIndex
            End If
            g.Dispose()

            If (nIndex <> -1) Then
                e.Effect = DragDropEffects.Move
            Else
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub

    Private Sub EquipmentListBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lbEstabs.DragDrop
        Dim xmlEstab As System.Xml.XmlElement
        Dim eliOver As EstabEquipmentItem
        Dim Rel As Relationship
        Dim nEstabID As Integer
        xmlEstab = EstabDragDrop.GetEstabDragDropObject(e.Data)
        ' The drop target comes from the slot highlighted by the last DragOver rather than from
        ' the drop point. Example: in a five-item list, slot 3 moves the dragged object before
        ' item 3, and slot 5 moves it after item 4.
        nEstabID = CInt(xmlEstab.GetAttribute("id"))

        If (m_nOldHighlight <> -1) Then
            'insert at the bottom of the list
            If m_nOldHighlight = lbEstabs.Items.Count Then
                eliOver = CType(lbEstabs.Items(lbEstabs.Items.Count - 1), EstabEquipmentItem)
                Rel = Relationship.After
            Else
                eliOver = CType(lbEstabs.Items(m_nOldHighlight), EstabEquipmentItem)
                Rel = Relationship.Before
            End If


            ' A move is requested only when the target differs from the dragged object. The list
            ' itself reorders when EstabMoved arrives. Dropping onto itself just repaints to erase
            ' the line.
            If nEstabID <> eliOver.ObjectID Then
                m_docEstabDocument.MoveObject(nEstabID, CInt(eliOver.ObjectID), Rel)
            Else
                Me.Refresh()
            End If

            m_nOldHighlight = -1
        End If
    End Sub

    ''' <summary>
    ''' Erases any drawn insertion line and clears the slot, so the next DragOver starts fresh.
    ''' </summary>
    Private Sub EquipmentListBox_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbEstabs.DragLeave
        Dim g As Graphics
        g = lbEstabs.CreateGraphics

        If (m_nOldHighlight <> -1) Then
            Dim rcOld As Rectangle = GetItemRectSafe(m_nOldHighlight)
            Using penLine As New Pen(lbEstabs.BackColor)
                g.DrawLine(penLine, rcOld.Left, rcOld.Top, rcOld.Right, rcOld.Top)
            End Using
        End If
        g.Dispose()

        m_nOldHighlight = -1
    End Sub

    Private Sub m_docEstabDocument_EstabMoved(ByVal in_xmlEstabXML As System.Xml.XmlElement, ByVal in_xmlRelativeEstabXML As System.Xml.XmlElement, ByVal in_Relation As Relationship) Handles m_docEstabDocument.EstabMoved
        Dim nTargetIndex As Integer
        Dim nInsertionIndex As Integer

        Dim nIndexOfMovingEstab As Integer

        If in_xmlEstabXML.Name <> m_strObjectType Then Return

        nIndexOfMovingEstab = Me.IndexOfEstabObject(CInt(in_xmlEstabXML.GetAttribute("id")))

        nTargetIndex = Me.IndexOfEstabObject(CInt(in_xmlRelativeEstabXML.GetAttribute("id")))
        nInsertionIndex = nTargetIndex
        If in_Relation = Relationship.After Then nInsertionIndex = nInsertionIndex + 1

        ' The entry is inserted at its new slot first and the old copy removed afterwards.
        ' Example: moving index 4 before index 1 inserts at 1, removes the old copy now at 5, and
        ' selects 1. With A B C D E, moving B after D inserts at 4, removes index 1, and selects
        ' 3.
        lbEstabs.Items.Insert(nInsertionIndex, lbEstabs.Items.Item(nIndexOfMovingEstab))
        If nIndexOfMovingEstab > nInsertionIndex Then
            lbEstabs.Items.RemoveAt(nIndexOfMovingEstab + 1)
        Else
            lbEstabs.Items.RemoveAt(nIndexOfMovingEstab)
            nInsertionIndex = nInsertionIndex - 1
        End If

        lbEstabs.SelectedIndex = nInsertionIndex
    End Sub

#End Region

    ''' <summary>
    ''' These keys only raise requests; any resulting document change returns through the document
    ''' events.
    ''' </summary>
    Private Sub lbEstabs_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lbEstabs.KeyDown

        If m_strObjectType = "" Then Exit Sub

        If e.KeyCode = Keys.Delete Then
            If lbEstabs.SelectedIndex <> -1 Then
                Dim eli As EstabEquipmentItem = CType(lbEstabs.Items(lbEstabs.SelectedIndex), EstabEquipmentItem)
                RaiseEvent DeleteObject(CInt(eli.ObjectID))

            End If

        ElseIf e.KeyCode = Keys.Insert Then
            ' Insert requests a new record of the type this list shows, with parent -2.
            RaiseEvent NewObject(m_strObjectType, EstabEditorConstants.kObjectID_Root)
        End If
    End Sub

    ''' <summary>
    ''' Copies the entries, sorts them by name through CompareTo, and lets Reorder move them in
    ''' place.
    ''' </summary>
    Private Sub Sort()
        Dim alEquipment As ArrayList
        Dim eliEquipment As EstabEquipmentItem

        alEquipment = New ArrayList
        For Each eliEquipment In lbEstabs.Items
            alEquipment.Add(eliEquipment)
        Next

        alEquipment.Sort()

        Reorder(alEquipment)

    End Sub

    Private Sub Unsort()
        Dim hashEquipment As Hashtable
        Dim eliEquipment As EstabEquipmentItem
        Dim alEquipment As ArrayList
        Dim objEstab As System.Xml.XmlElement

        hashEquipment = New Hashtable
        For Each eliEquipment In lbEstabs.Items
            ' Maps each id to its entry. Hashtable.Add throws ArgumentException if two entries
            ' share an id.
            hashEquipment.Add(CInt(eliEquipment.ObjectID), eliEquipment)
        Next

        alEquipment = New ArrayList
        ' Walks the document order and looks up each element's entry by id, so every element of
        ' the type must already be shown.
        For Each objEstab In m_docEstabDocument.GetObjectsOfType(m_strObjectType)
            alEquipment.Add(hashEquipment(CInt(objEstab.GetAttribute("id"))))
        Next

        Reorder(alEquipment)
    End Sub

    ''' <summary>
    ''' Fixes the list one position at a time: if the item at i is not the wanted one, the wanted
    ''' one is removed and inserted at i, while earlier positions are already final. Example: C A B
    ''' targeting A B C becomes A C B, then A B C. The order must hold exactly the list's own items,
    ''' and i starts at 0 by default.
    ''' </summary>
    Private Sub Reorder(ByVal in_colEstabOrder As ArrayList)
        Dim eliEquipment As EstabEquipmentItem

        Dim i As Integer
        Dim eliCurrent As EstabEquipmentItem

        lbEstabs.BeginUpdate()

        If lbEstabs.SelectedIndex <> -1 Then
            eliCurrent = CType(lbEstabs.Items(lbEstabs.SelectedIndex), EstabEquipmentItem)
        End If

        For Each eliEquipment In in_colEstabOrder

            If Not lbEstabs.Items.Item(i) Is eliEquipment Then
                lbEstabs.Items.Remove(eliEquipment)
                lbEstabs.Items.Insert(i, eliEquipment)

                ' Moving an item clears its selection, so the selection is reapplied when the
                ' moved item was the selected one.
                If eliEquipment Is eliCurrent Then
                    lbEstabs.SelectedIndex = i
                End If

            End If

            i = i + 1
        Next

        lbEstabs.EndUpdate()
    End Sub

End Class
