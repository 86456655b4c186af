''' <summary>
''' Checks the EstabObjectList control against the test document by reading the texts of its inner
''' "lbEstabs" ListBox after it is populated, sorted, unsorted, or after a weapon moves. The drag
''' test puts the list in a shown, sized form so its items have real rectangles. It then plays a
''' mouse drag by calling the protected OnDragOver and then OnDragDrop through reflection with one
''' shared DragEventArgs. Each test also reads the document afterwards, so a move must reach the
''' document and not only the list.
''' </summary>
Public Class ObjectListTests

    ''' <summary>
    ''' Each item becomes its ToString text. FindControl takes the first control named "lbEstabs"
    ''' anywhere under the list.
    ''' </summary>
    Private Shared Function Listed(ByVal in_lstList As EstabObjectList) As String()
        Return FindControl(Of ListBox)(in_lstList, "lbEstabs").Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray()
    End Function

    <Fact>
    Public Sub WeaponListShowsTheDocumentsWeaponsInOrderAndSorts()
        Dim doc As EstabDocument = OpenTestDocument()
        Using lstWeapons As New EstabObjectList()
            lstWeapons.EstabObjectType = "weapon"
            lstWeapons.PopulateEstabData(doc)
            ' With sorting off the list follows the document's weapon order: Rifle (id 9), then
            ' Mortar (id 10).
            Assert.Equal(New String() {"Rifle", "Mortar"}, Listed(lstWeapons))

            lstWeapons.Sorted = True
            Assert.Equal(New String() {"Mortar", "Rifle"}, Listed(lstWeapons))
            ' Clearing Sorted must bring back document order rather than keep the alphabetical
            ' order.
            lstWeapons.Sorted = False
            Assert.Equal(New String() {"Rifle", "Mortar"}, Listed(lstWeapons))

            ' A drag in the list moves the weapon in the document, and the list follows.
            doc.MoveObject(10, 9, Relationship.Before)
            ' The list is not populated again, so this order can only come from the list following
            ' the document's move.
            Assert.Equal(New String() {"Mortar", "Rifle"}, Listed(lstWeapons))
            Assert.Equal("10", doc.GetObjectsOfType("weapon").Cast(Of XmlElement)().First().GetAttribute("id"))
        End Using
    End Sub

    ' Drags the object over a point of the list and drops it there, as the mouse would.
    Private Shared Function DragAndDrop(ByVal in_lbList As ListBox, ByVal in_xmlObject As XmlElement, ByVal in_pntClient As Point) As DragDropEffects
        ' The object is wrapped as text in the same drag payload the list reads on a drop.
        Dim objData As New DataObject(DataFormats.Text, EstabDragDrop.CreateEstabDragDropObject(in_xmlObject))
        Dim pntScreen As Point = in_lbList.PointToScreen(in_pntClient)
        ' DragEventArgs wants screen coordinates, hence the conversion. Move is the only allowed
        ' effect and Effect starts at None, so the returned Effect is whatever the list chose.
        Dim e As New DragEventArgs(objData, 0, pntScreen.X, pntScreen.Y, DragDropEffects.Move, DragDropEffects.None)
        GetType(Control).GetMethod("OnDragOver", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(in_lbList, New Object() {e})
        ' The same args object goes to the drop, so the drop sees the effect set during drag-over.
        ' A None effect means the list refused.
        GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(in_lbList, New Object() {e})
        Return e.Effect
    End Function

    ' The lower half of the last weapon takes a drop to the bottom; the empty space below offers none.
    <Fact>
    Public Sub DropOnTheLastWeaponsLowerHalfMovesToTheBottomAndBelowItNothing()
        Dim doc As EstabDocument = OpenTestDocument()
        ' Only a shown, sized form gives GetItemRectangle on-screen positions. Index 1 is the last
        ' of the two weapons.
        Using frm As New Form()
            Dim lstWeapons As New EstabObjectList()
            lstWeapons.Dock = DockStyle.Fill
            frm.Controls.Add(lstWeapons)
            frm.Size = New Size(300, 400)
            frm.Show()
            lstWeapons.EstabObjectType = "weapon"
            lstWeapons.PopulateEstabData(doc)
            Dim lbEstabs As ListBox = FindControl(Of ListBox)(lstWeapons, "lbEstabs")
            Dim rcLast As Rectangle = lbEstabs.GetItemRectangle(1)

            ' 60 pixels below the last item's bottom is empty space. The list offers no effect
            ' there and the order stays as it was.
            Assert.Equal(DragDropEffects.None, DragAndDrop(lbEstabs, doc.FindObjectByObjectID(10), New Point(10, rcLast.Bottom + 60)))
            Assert.Equal(New String() {"Rifle", "Mortar"}, Listed(lstWeapons))

            ' 2 pixels above Mortar's bottom is its lower half. Dropping Rifle there makes Rifle
            ' last in both the list and the document.
            Assert.Equal(DragDropEffects.Move, DragAndDrop(lbEstabs, doc.FindObjectByObjectID(9), New Point(10, rcLast.Bottom - 2)))
            Assert.Equal(New String() {"Mortar", "Rifle"}, Listed(lstWeapons))
            Assert.Equal("9", doc.GetObjectsOfType("weapon").Cast(Of XmlElement)().Last().GetAttribute("id"))
        End Using
    End Sub

End Class
