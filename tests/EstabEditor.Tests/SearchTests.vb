''' <summary>
''' Tests the three search kinds, first against a TestSearchHost that records rows and then through
''' the main window. Each search is bound to a document and given a host with Init, and it is filled
''' either by setting SearchText or by calling DoSearch. The tests then change the document by
''' renaming, deleting or adding equipment, and check that the rows follow without another search
''' call, which shows the search keeps listening to the document. Rows are compared as the values
''' from GetItemValues joined with "|". In the window tests the rows are compared as cells of the
''' results ListView, which sorts by Qty after a column click.
''' </summary>
Public Class SearchTests

    <Fact>
    Public Sub TextSearchMatchesNameOrDescriptionIgnoringCase()
        Dim doc As EstabDocument = OpenTestDocument()
        Dim host As New TestSearchHost()
        Dim search As New EstabSearch.EstabsContainingText(doc)
        search.Init(host)

        ' Upper-case text still finds "Allies", so matching ignores case.
        search.SearchText = "ALLIES"
        Assert.Equal(New String() {"side|Allies"}, host.Values().ToArray())
        search.SearchText = "brit"
        Assert.Equal(New String() {"nation|Britain"}, host.Values().ToArray())
        ' The Army's name does not contain "land", so this row comes from matching the
        ' description.
        search.SearchText = "Land"
        Assert.Equal(New String() {"service|Army"}, host.Values().ToArray())
        search.SearchText = "carrier"
        Assert.Equal(New String() {"vehicle|Carrier"}, host.Values().ToArray())
        search.SearchText = "rifle"
        ' The second text replaces the first search's rows: three rows remain, not six. The title
        ' keeps the text as it was typed.
        search.SearchText = "rIFLE"
        Assert.Equal(New String() {"force|Rifle Company", "weapon|Rifle", "ammo|Ball"}, host.Values().ToArray())
        Assert.Equal("Estabs containing 'rIFLE'", search.Title)

        ' A rename that stops matching removes the row; one that starts matching adds it.
        Dim xmlForce As XmlElement = CType(doc.FindObjectByObjectID(4).CloneNode(True), XmlElement)
        xmlForce.SelectSingleNode("name").InnerText = "Foot Company"
        doc.UpdateEstabObject(xmlForce)
        Assert.Equal(New String() {"weapon|Rifle", "ammo|Ball"}, host.Values().ToArray())
        Dim xmlMortar As XmlElement = CType(doc.FindObjectByObjectID(10).CloneNode(True), XmlElement)
        xmlMortar.SelectSingleNode("name").InnerText = "Rifle grenade"
        doc.UpdateEstabObject(xmlMortar)
        ' A newly matching object goes to the end of the rows, after the rows already there.
        Assert.Equal(New String() {"weapon|Rifle", "ammo|Ball", "weapon|Rifle grenade"}, host.Values().ToArray())
    End Sub

    <Fact>
    Public Sub EquipmentSearchListsUsersWithQuantitiesAndClosesWithTheWeapon()
        Dim doc As EstabDocument = OpenTestDocument()
        Dim host As New TestSearchHost()
        ' Weapon 9 is the Rifle.
        Dim search As New EstabSearch.EstabsUsingEquipment(doc, 9)
        search.Init(host)
        search.DoSearch()

        ' Each row holds the user's type, its name and the quantity of the weapon it carries.
        Assert.Equal(New String() {"force|Rifle Company|100", "force|Airfield Guard|20", "vehicle|Carrier|2"}, host.Values().ToArray())
        Assert.Equal("Estabs equipped with Rifle", search.Title)

        ' Deleting a different weapon (the Mortar, 10) leaves the search open. Only deleting its
        ' own weapon closes the host.
        doc.DeleteObject(10)
        Assert.False(host.Closed)
        doc.DeleteObject(9)
        Assert.True(host.Closed)
    End Sub

    <Fact>
    Public Sub AmmoSearchListsWeaponsWithTheirLoadAndClosesWithTheAmmo()
        Dim doc As EstabDocument = OpenTestDocument()
        Dim host As New TestSearchHost()
        ' Object 11 is the Ball ammo. Each row is a weapon name and its load of that ammo.
        Dim search As New EstabSearch.WeaponsUsingAmmo(doc, 11)
        search.Init(host)
        search.DoSearch()

        Assert.Equal(New String() {"Rifle|50"}, host.Values().ToArray())

        doc.DeleteObject(11)
        Assert.True(host.Closed)
    End Sub

    ' The main window opens a search once per equipment: the same search again brings the open one
    ' forward, and deleting the equipment closes it.
    <Fact>
    Public Sub SameSearchReusesTheOpenWindow()
        ' Deleting the prefs file makes the main window start from default preferences.
        ResetPreferences(True)
        Dim frm As frmMain = OpenMainWindowWithTestFile()
        Dim doc As EstabDocument = MainWindowDocument(frm)

        frm.OpenSearchWindow(New EstabSearch.EstabsUsingEquipment(doc, 9))
        frm.OpenSearchWindow(New EstabSearch.WeaponsUsingAmmo(doc, 11))
        frm.OpenSearchWindow(New EstabSearch.EstabsUsingEquipment(doc, 9))
        frm.OpenSearchWindow(New EstabSearch.WeaponsUsingAmmo(doc, 11))
        ' Four calls open only two windows, and they stay in the order they were first opened.
        Assert.Equal(New String() {"Estabs equipped with Rifle", "Weapons using Ball"}, frm.MdiChildren.Select(Function(f) f.Text).ToArray())

        ' Deleting weapon 9 closes only its own search window. The ammo search stays.
        doc.DeleteObject(9)
        Assert.Equal(New String() {"Weapons using Ball"}, frm.MdiChildren.Select(Function(f) f.Text).ToArray())
        Assert.Null(doc.FindOptionalObjectByObjectID(9))

        CloseMainWindow(frm)
    End Sub

    ' Once Qty has been clicked the list sorts at every add, so the placeholder, whose cells are
    ' empty, must be out of the list before the first real row goes in.
    <Fact>
    Public Sub UserAddedToAnEmptySearchSortedByQtyReplacesThePlaceholder()
        ResetPreferences(True)
        Dim frm As frmMain = OpenMainWindowWithTestFile()
        Dim doc As EstabDocument = MainWindowDocument(frm)
        ' A fresh top-level weapon has no users, so its search starts with the placeholder row.
        Dim xmlWeapon As XmlElement = doc.CreateNewObject("weapon", -2)
        Dim strWeaponID As String = xmlWeapon.GetAttribute("id")

        frm.OpenSearchWindow(New EstabSearch.EstabsUsingEquipment(doc, CInt(strWeaponID)))
        Dim lvResults As ListView = FindControl(Of ListView)(frm.MdiChildren(0), "lvSearchResults")
        ' Cells 1 and 2 are the name and Qty. The placeholder's Qty cell is empty, giving "<no
        ' results>|".
        Dim Rows = Function() lvResults.Items.Cast(Of ListViewItem).Select(Function(lvi) lvi.SubItems(1).Text & "|" & lvi.SubItems(2).Text).ToArray()
        Assert.Equal(New String() {"<no results>|"}, Rows())
        ' Clicking column 2 (Qty) through the protected handler turns on sorting by Qty, as a real
        ' click would.
        GetType(ListView).GetMethod("OnColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lvResults, New Object() {New ColumnClickEventArgs(2)})

        ' xmlUnarmed is an untouched copy of object 6, kept to undo the change later. xmlForce, a
        ' copy of that copy, gets the new equipment.
        Dim xmlUnarmed As XmlElement = CType(doc.FindObjectByObjectID(6).CloneNode(True), XmlElement)
        Dim xmlForce As XmlElement = CType(xmlUnarmed.CloneNode(True), XmlElement)
        ' The clone's owner is the document's XmlDocument, so an element made there can be
        ' appended to it.
        Dim xmlEquipment As XmlElement = xmlForce.OwnerDocument.CreateElement("equipment")
        xmlEquipment.SetAttribute("equipment-object-id", strWeaponID)
        xmlEquipment.SetAttribute("qty", "7")
        xmlForce.SelectSingleNode("equipment-list").AppendChild(xmlEquipment)
        ' Object 6 now carries 7 of the new weapon, which makes it the search's only user.
        doc.UpdateEstabObject(xmlForce)
        Assert.Equal(New String() {"anti-tank Platoon|7"}, Rows())

        ' The last user gone brings the placeholder back, and a user added again replaces it.
        doc.UpdateEstabObject(xmlUnarmed)
        Assert.Equal(New String() {"<no results>|"}, Rows())
        doc.UpdateEstabObject(xmlForce)
        Assert.Equal(New String() {"anti-tank Platoon|7"}, Rows())

        CloseMainWindow(frm)
    End Sub

End Class
