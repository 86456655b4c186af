' Shows the vehicles, weapons and ammo assigned to an object in a three-column list (type, name,
' quantity). The user adds entries by dragging objects in and edits each quantity in a text box,
' and nonzero quantities are written back out as XML. Populate builds rows from existing XML and
' Control_DragDrop adds rows; both go through InsertEquipmentItem, which keeps rows grouped as
' vehicles, then weapons, then ammo, using three running counts. Code that removes rows must keep
' those counts in step, through UncountEquipmentItem or Clear. The Document property must be set
' before Populate or a selection, since item lookups and context menus use it.
Option Explicit On 
Imports System.Xml

Public Class EstabAssignedEquipmentList
    ''' <summary>
    ''' Resolves object IDs in Populate and builds each row's context menu; set through the Document
    ''' property.
    ''' </summary>
    Private m_docEstabDocument As EstabDocument
    Private m_objListViewManager As EstabSortFunctions.EstabListViewManager
    ''' <summary>
    ''' Numbers of vehicle, weapon and ammo rows in the list. Together they mark where each group
    ''' ends, so InsertEquipmentItem can place a new row at the end of its group.
    ''' </summary>
    Private m_nVehicleCount As Integer
    Private m_nWeaponCount As Integer
    Private m_nAmmoCount As Integer
    ''' <summary>
    ''' Drag filters read by Control_DragOver: a dragged object whose type flag is False gets no
    ''' Link effect. All three start False.
    ''' </summary>
    Public AllowAmmo As Boolean = False
    Public AllowWeapons As Boolean = False
    Public AllowVehicles As Boolean = False

    ''' <summary>
    ''' Index of the Qty sub-item in each row, matching the third column added in the constructor.
    ''' </summary>
    Private Const kEquipmentListSubItemIndex_Quantity As Integer = 2

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        m_objListViewManager = New EstabSortFunctions.EstabListViewManager(Me.lvEquipment)
        ' Columns are added as Type, Name, Qty; lvEquipment_SizeChanged and
        ' kEquipmentListSubItemIndex_Quantity depend on that order, and Name has no fixed width
        ' because the resize handler sets it.
        Dim objColumnInfo As EstabSortFunctions.EstabListViewColumnInfo
        objColumnInfo = New EstabSortFunctions.EstabListViewColumnInfo
        objColumnInfo.Heading = "Type"
        objColumnInfo.FixedWidth = 50
        m_objListViewManager.AddColumn(objColumnInfo)
        objColumnInfo = New EstabSortFunctions.EstabListViewColumnInfo
        objColumnInfo.Heading = "Name"
        m_objListViewManager.AddColumn(objColumnInfo)
        objColumnInfo = New EstabSortFunctions.EstabListViewColumnInfo
        objColumnInfo.Heading = "Qty"
        objColumnInfo.FixedWidth = 60
        objColumnInfo.IsNumeric = True
        m_objListViewManager.AddColumn(objColumnInfo)
    End Sub

    ''' <summary>
    ''' One row's data, stored in that row's Tag; its quantity is what AddEquipmentXML writes out.
    ''' </summary>
    Public Class EstabAssignedEquipmentItem
        Public m_strType As String
        Public m_nObjectID As Integer
        Public m_nQty As Integer
        Public m_strName As String

        Public Sub Init(ByVal in_docEstabDocument As EstabDocument, ByVal in_xmlUnitEquipmentItem As XmlElement)
            ' Each element must carry a qty attribute and either an ammo-object-id or an
            ' equipment-object-id attribute. An object ID that no longer resolves in the document
            ' leaves the item without a type.
            m_nObjectID = CInt(in_xmlUnitEquipmentItem.SelectSingleNode("@ammo-object-id|@equipment-object-id").InnerText)
            m_nQty = CInt(in_xmlUnitEquipmentItem.SelectSingleNode("@qty").InnerText)

            Dim xmlEquipmentObject As XmlElement
            xmlEquipmentObject = in_docEstabDocument.FindObjectByObjectID(m_nObjectID)
            If xmlEquipmentObject Is Nothing Then Return
            ' The element name of the resolved object becomes the type that decides which group
            ' the row joins.
            m_strType = xmlEquipmentObject.Name
            m_strName = xmlEquipmentObject.SelectSingleNode("name").InnerText
        End Sub

        ''' <summary>
        ''' Builds an item from a dragged object: its id attribute becomes the object ID, and the
        ''' quantity starts at 0, so AddEquipmentXML skips it until the user enters a quantity.
        ''' </summary>
        Public Sub InitNewFromEstab(ByVal in_xmlEstabEquipmentItem As XmlElement)
            m_nObjectID = CInt(in_xmlEstabEquipmentItem.GetAttribute("id"))
            m_nQty = 0
            m_strType = in_xmlEstabEquipmentItem.Name
            m_strName = in_xmlEstabEquipmentItem.SelectSingleNode("name").InnerText
        End Sub
    End Class

    Public Property Document() As EstabDocument
        Get
            Return m_docEstabDocument
        End Get
        Set(ByVal Value As EstabDocument)
            m_docEstabDocument = Value
        End Set
    End Property

    ''' <summary>
    ''' Rows and group counts are reset together; leaving stale counts would push later inserts past
    ''' their group.
    ''' </summary>
    Public Sub Clear()
        Me.lvEquipment.Items.Clear()
        m_nAmmoCount = 0
        m_nVehicleCount = 0
        m_nWeaponCount = 0
    End Sub

    Private Sub txtSelectedEquipmentQty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSelectedEquipmentQty.KeyDown
        ' Up and Down are marked handled so the text box ignores them; instead they move the
        ' selection one row and refocus the quantity box, so quantities can be typed row after row
        ' without the mouse.
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Then
            e.Handled = True
        End If

        If Me.lvEquipment.SelectedItems.Count = 1 Then
            Dim nCurrentIndex As Integer
            Dim nNewIndex As Integer

            nCurrentIndex = Me.lvEquipment.SelectedIndices(0)
            nNewIndex = -1
            ' On the first or last row nNewIndex stays -1, and other keys leave it at -1, so
            ' nothing changes.
            If e.KeyCode = Keys.Down And nCurrentIndex < Me.lvEquipment.Items.Count - 1 Then
                nNewIndex = nCurrentIndex + 1
            ElseIf e.KeyCode = Keys.Up And nCurrentIndex > 0 Then
                nNewIndex = nCurrentIndex - 1
            End If
            If nNewIndex <> -1 Then
                Me.lvEquipment.Items(nNewIndex).Selected = True
                Me.EditSelectedEquipmentQty()
            End If
        End If
    End Sub

    Private Sub EditSelectedEquipmentQty()
        ' SelectAll makes typing replace the whole quantity instead of appending to it.
        Me.txtSelectedEquipmentQty.Focus()
        Me.txtSelectedEquipmentQty.SelectAll()
    End Sub

    Public Sub Populate(ByVal in_xmlItemList As XmlElement)
        Dim objEquipment As EstabAssignedEquipmentItem
        Dim xmlEquipmentItem As XmlElement

        Dim xmlEquipmentItems As XmlNodeList
        ' Equipment, ammo and armament children are all read; the object each one refers to
        ' decides its group, not the child's element name.
        xmlEquipmentItems = in_xmlItemList.SelectNodes("equipment|ammo|armament")

        'Add all the existing equipment items
        For Each xmlEquipmentItem In xmlEquipmentItems
            objEquipment = New EstabAssignedEquipmentItem
            objEquipment.Init(m_docEstabDocument, xmlEquipmentItem)
            ' A reference to an object deleted since is left out, as OnEstabDestroyed drops it from
            ' an open list.
            If objEquipment.m_strType IsNot Nothing Then
                InsertEquipmentItem(objEquipment)
            End If
        Next

        'Update our buttons
        UpdateSelectedEquipment()
    End Sub

    ''' <summary>
    ''' Appends one element per row whose type equals in_strItemType and whose quantity is not 0,
    ''' using the element and attribute names the caller supplies. Rows of other types and rows with
    ''' quantity 0 are skipped.
    ''' </summary>
    Public Sub AddEquipmentXML(ByVal in_xmlDoc As XmlDocument, ByVal in_xmlParentElement As XmlElement, ByVal in_strItemType As String, ByVal in_strItemElementName As String, ByVal in_strObjectIDAttributeName As String, ByVal in_strObjectNameAttributeName As String, ByVal in_strObjectQtyAttributeName As String)
        Dim lvi As ListViewItem
        Dim objEquipment As EstabAssignedEquipmentItem

        For Each lvi In lvEquipment.Items
            objEquipment = CType(lvi.Tag, EstabAssignedEquipmentItem)
            If objEquipment.m_strType = in_strItemType And objEquipment.m_nQty <> 0 Then
                in_xmlParentElement.AppendChild( _
                    EstabXMLFunctions.CreateXMLElement(in_xmlDoc, in_strItemElementName, _
                        EstabXMLFunctions.CreateXMLAttribute(in_xmlDoc, in_strObjectIDAttributeName, objEquipment.m_nObjectID), _
                        EstabXMLFunctions.CreateXMLAttribute(in_xmlDoc, in_strObjectNameAttributeName, objEquipment.m_strName), _
                        EstabXMLFunctions.CreateXMLAttribute(in_xmlDoc, in_strObjectQtyAttributeName, objEquipment.m_nQty) _
                    ) _
                )
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rows are matched by object ID, so dropping an object already listed selects its row instead
    ''' of adding a second one.
    ''' </summary>
    Private Sub Control_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        Dim xmlEstabObject As XmlElement
        Dim nObjectID As Integer
        xmlEstabObject = EstabDragDrop.GetEstabDragDropObject(e.Data)
        nObjectID = CInt(xmlEstabObject.GetAttribute("id"))

        Dim lviExistingEquipmentItem As ListViewItem = Nothing
        Dim lviNewEquipmentItem As ListViewItem
        Dim objExistingEquipment As EstabAssignedEquipmentItem

        'Test to see if the equipment item has already been flagged.
        'If so, select the line
        For Each lviNewEquipmentItem In Me.lvEquipment.Items
            objExistingEquipment = CType(lviNewEquipmentItem.Tag, EstabAssignedEquipmentItem)
            If objExistingEquipment.m_nObjectID = nObjectID Then
                lviExistingEquipmentItem = lviNewEquipmentItem
                Exit For
            End If
        Next

        'If nothing is selected because it's a new item, add the item
        If lviExistingEquipmentItem Is Nothing Then
            Dim objNewEquipment As EstabAssignedEquipmentItem
            objNewEquipment = New EstabAssignedEquipmentItem
            objNewEquipment.InitNewFromEstab(xmlEstabObject)
            lviExistingEquipmentItem = InsertEquipmentItem(objNewEquipment)
        End If

        'Make the added/existing item selected and in view
        'This lets you focus on the qty when it is dropped, so you can type it right away, or not
        Me.lvEquipment.SelectedItems.Clear()
        lviExistingEquipmentItem.Selected = True
        lviExistingEquipmentItem.EnsureVisible()
        Me.EditSelectedEquipmentQty()
    End Sub

    ''' <summary>
    ''' Sets the Link effect only for ammo, weapon or vehicle objects whose Allow flag is on. Any
    ''' other object, or no object, leaves e.Effect as it was.
    ''' </summary>
    Private Sub Control_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragOver
        Dim xmlEstabObject As XmlElement
        xmlEstabObject = EstabDragDrop.GetEstabDragDropObject(e.Data)
        If Not xmlEstabObject Is Nothing Then
            Select Case xmlEstabObject.Name
                Case "ammo"
                    If Me.AllowAmmo Then e.Effect = DragDropEffects.Link
                Case "weapon"
                    If Me.AllowWeapons Then e.Effect = DragDropEffects.Link
                Case "vehicle"
                    If Me.AllowVehicles Then e.Effect = DragDropEffects.Link
            End Select
        End If
    End Sub

    Private Sub lvEquipment_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvEquipment.SizeChanged
        'Do the following to autosize the name column, which is always the second column
        'This is what we want to show, since Name is the least restricted
        Dim nNameWidth As Integer = Me.lvEquipment.Width - Me.lvEquipment.Columns(0).Width - Me.lvEquipment.Columns(2).Width - 24
        Me.lvEquipment.Columns(1).Width = Math.Max(nNameWidth, 100)
    End Sub

    ''' <summary>
    ''' Places the row at the end of its group. Example: with 2 vehicles, 3 weapons and 1 ammo, a
    ''' new weapon is inserted at 2 + 3 = 5, ahead of the ammo row, and the weapon count becomes 4.
    ''' </summary>
    Private Function InsertEquipmentItem(ByVal in_objNewEquipment As EstabAssignedEquipmentItem) As ListViewItem
        Dim lvi As ListViewItem
        lvi = New ListViewItem
        lvi.Text = in_objNewEquipment.m_strType
        lvi.SubItems.Add(in_objNewEquipment.m_strName)
        lvi.SubItems.Add(CStr(in_objNewEquipment.m_nQty))

        ' The Tag links the row to its item, and every handler reads the item back from it.
        lvi.Tag = in_objNewEquipment

        Dim nInsertIndex As Integer
        If in_objNewEquipment.m_strType = "vehicle" Then
            nInsertIndex = m_nVehicleCount
            m_nVehicleCount += 1
        ElseIf in_objNewEquipment.m_strType = "weapon" Then
            nInsertIndex = m_nVehicleCount + m_nWeaponCount
            m_nWeaponCount += 1
        ElseIf in_objNewEquipment.m_strType = "ammo" Then
            nInsertIndex = m_nVehicleCount + m_nWeaponCount + m_nAmmoCount
            m_nAmmoCount += 1
        End If

        'Keep the index inside the list
        If nInsertIndex > Me.lvEquipment.Items.Count Then
            nInsertIndex = Me.lvEquipment.Items.Count
        End If

        Me.lvEquipment.Items.Insert(nInsertIndex, lvi)
        Return lvi
    End Function

    ''' <summary>
    ''' Takes a row that is being removed out of its group's count, so later rows land in the right
    ''' group.
    ''' </summary>
    Private Sub UncountEquipmentItem(ByVal in_lvi As ListViewItem)
        ' Other types were never counted by InsertEquipmentItem, so no count is decremented for
        ' them.
        Select Case CType(in_lvi.Tag, EstabAssignedEquipmentItem).m_strType
            Case "vehicle" : m_nVehicleCount -= 1
            Case "weapon" : m_nWeaponCount -= 1
            Case "ammo" : m_nAmmoCount -= 1
        End Select
    End Sub

    Private Sub UpdateSelectedEquipment()
        Dim lvi As ListViewItem
        Dim ourcontextmenu As System.Windows.Forms.ContextMenu

        If Me.lvEquipment.SelectedItems.Count > 0 Then
            lvi = Me.lvEquipment.SelectedItems(0)
            Dim objEquipment As EstabAssignedEquipmentItem
            objEquipment = CType(lvi.Tag, EstabAssignedEquipmentItem)

            Me.txtSelectedEquipmentType.Text = objEquipment.m_strType
            Me.txtSelectedEquipmentName.Text = objEquipment.m_strName

            ' The box is disabled while its text is set, so txtSelectedEquipmentQty_TextChanged,
            ' which writes back only when the box is enabled, does not treat the refresh as an
            ' edit.
            Me.txtSelectedEquipmentQty.Enabled = False
            Me.txtSelectedEquipmentQty.Text = CStr(objEquipment.m_nQty)
            Me.txtSelectedEquipmentQty.Enabled = True

            Dim commandhandler As AssignedEquipmentListCommandHandler
            ' create a new ContextMenu object
            ourcontextmenu = New EstabContextMenuModule.EstabContextMenu(m_docEstabDocument, objEquipment.m_nObjectID, EstabContextMenuModule.MenuContext.InsideObjectEditor)
            ourcontextmenu.MenuItems.Add("-")
            commandhandler = New AssignedEquipmentListCommandHandler(lvi)
            ourcontextmenu.MenuItems.Add("Remove item", New EventHandler(AddressOf commandhandler.RemoveEquipment))
            Me.lvEquipment.ContextMenu = ourcontextmenu
        Else
            Me.txtSelectedEquipmentType.Text = ""
            Me.txtSelectedEquipmentName.Text = "<no item selected>"

            Me.txtSelectedEquipmentQty.Enabled = False
            Me.txtSelectedEquipmentQty.Text = ""

            ' With no menu, lvEquipment_DoubleClick does nothing.
            Me.lvEquipment.ContextMenu = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Holds the row a Remove menu entry acts on, since the menu's event handler receives no row.
    ''' </summary>
    Public Class AssignedEquipmentListCommandHandler
        Private m_lviListItem As ListViewItem

        Public Sub New(ByVal in_lviListItem As ListViewItem)
            m_lviListItem = in_lviListItem
        End Sub

        Public Sub RemoveEquipment(ByVal sender As Object, ByVal e As System.EventArgs)
            Try
                ' The cast requires the ListView's parent to be this control. The row is uncounted
                ' before it leaves the list, and any exception, such as a row already removed, is
                ' shown in a dialog.
                CType(m_lviListItem.ListView.Parent, EstabAssignedEquipmentList).UncountEquipmentItem(m_lviListItem)
                m_lviListItem.Remove()
            Catch objException As Exception
                EstabStandardDialogs.DisplayException(objException)
            End Try
        End Sub
    End Class

    Private Sub lvEquipment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvEquipment.SelectedIndexChanged
        UpdateSelectedEquipment()
    End Sub

    Private Sub lvEquipment_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvEquipment.MouseUp
        ' A left click sends focus to the quantity box only while UpdateSelectedEquipment has
        ' enabled it, that is, while a row is selected.
        If e.Button = Windows.Forms.MouseButtons.Left And Me.txtSelectedEquipmentQty.Enabled = True Then
            EditSelectedEquipmentQty()
        End If
    End Sub

    Private Sub txtSelectedEquipmentQty_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSelectedEquipmentQty.TextChanged
        If Me.lvEquipment.SelectedItems.Count > 0 Then
            Dim nQty As Integer
            Dim bValidQty As Boolean
            ' Text that IsNumeric rejects, a number beyond the Integer range, or a negative number
            ' leaves bValidQty False, so the box turns red and the item keeps its last valid quantity.
            If IsNumeric(Me.txtSelectedEquipmentQty.Text) AndAlso Math.Abs(CDbl(Me.txtSelectedEquipmentQty.Text)) < Integer.MaxValue Then
                ' CInt rounds ties to the even integer, so "2.5" is stored as 2 and "3.5" as 4.
                nQty = CInt(Me.txtSelectedEquipmentQty.Text)
                If nQty < 0 Then
                    bValidQty = False
                Else
                    bValidQty = True
                End If
            End If

            If bValidQty Then
                Me.txtSelectedEquipmentQty.ForeColor = System.Drawing.SystemColors.WindowText
                ' While the box is disabled during a refresh, valid text only resets the colour
                ' and the item is left alone.
                If Me.txtSelectedEquipmentQty.Enabled Then
                    Dim lvi As ListViewItem
                    lvi = Me.lvEquipment.SelectedItems(0)
                    Dim objEquipment As EstabAssignedEquipmentItem
                    objEquipment = CType(lvi.Tag, EstabAssignedEquipmentItem)

                    objEquipment.m_nQty = nQty
                    ' The item and the row's Qty cell are both updated so the list and the
                    ' exported XML agree.
                    lvi.SubItems.Item(kEquipmentListSubItemIndex_Quantity).Text = CStr(nQty)
                End If
            Else
                Me.txtSelectedEquipmentQty.ForeColor = System.Drawing.Color.Red
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes a row whose object ID equals in_nEstabID, uncounting it first so the group counts
    ''' stay in step; in_xmlEstabXML is not read.
    ''' </summary>
    Public Sub OnEstabDestroyed(ByVal in_nEstabID As Integer, ByVal in_xmlEstabXML As XmlElement)
        'If this guy's in the list, whack him
        Dim lvi As ListViewItem
        Dim objEquipment As EstabAssignedEquipmentItem
        For Each lvi In Me.lvEquipment.Items
            objEquipment = CType(lvi.Tag, EstabAssignedEquipmentItem)
            If objEquipment.m_nObjectID = in_nEstabID Then
                UncountEquipmentItem(lvi)
                Me.lvEquipment.Items.Remove(lvi)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Double-click runs the default action of the context menu built for the selected row; with no
    ''' selection there is no menu and nothing happens.
    ''' </summary>
    Private Sub lvEquipment_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvEquipment.DoubleClick
        Dim ourcontextmenu As EstabContextMenuModule.EstabContextMenu
        ourcontextmenu = CType(Me.lvEquipment.ContextMenu, EstabContextMenuModule.EstabContextMenu)
        If Not ourcontextmenu Is Nothing Then ourcontextmenu.InvokeDefault()
    End Sub
End Class
