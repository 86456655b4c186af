''' <summary>
''' Tests each editor opened through the main window. The tests compare the XML an editor gives back
''' with the stored object, type into named controls and check that the XML follows. They also check
''' the assigned equipment list, quantity checking and force icon drawing. Values flattens an object
''' into sorted path=value strings, so the comparison does not depend on the order of differently
''' named children. Populated opens an editor pane and fetches it from the document's register of
''' open windows.
''' </summary>
Public Class EditorTests

    ' Every attribute and text value of an object, as "path=value", child objects left out.
    Private Shared Function Values(ByVal in_xmlObject As XmlElement) As List(Of String)
        Dim colValues As New List(Of String)
        AddValues(in_xmlObject, in_xmlObject.Name, colValues)
        ' An ordinal sort makes the comparison ignore the order of differently named children. The
        ' [n] index in each path still ties same-named siblings to their order.
        colValues.Sort(StringComparer.Ordinal)
        Return colValues
    End Function

    Private Shared Sub AddValues(ByVal in_xmlElement As XmlElement, ByVal in_strPath As String, ByVal io_colValues As List(Of String))
        For Each xmlAttribute As XmlAttribute In in_xmlElement.Attributes
            io_colValues.Add(in_strPath & "/@" & xmlAttribute.Name & "=" & xmlAttribute.Value)
        Next
        ' nation, service and force elements are child objects with editors of their own, so they
        ' are skipped. Other elements, such as rank or icon, are descended into.
        Dim colChildren As List(Of XmlElement) = in_xmlElement.ChildNodes.OfType(Of XmlElement)().Where(Function(x) x.Name <> "nation" AndAlso x.Name <> "service" AndAlso x.Name <> "force").ToList()
        ' Only a leaf element records its text. An element with element children records just its
        ' attributes and its children's values.
        If colChildren.Count = 0 Then io_colValues.Add(in_strPath & "=" & in_xmlElement.InnerText)
        For Each xmlChild As XmlElement In colChildren
            ' The index counts from 1 among siblings with the same name, so the second rank
            ' becomes rank[2], as XPath numbers it.
            Dim nIndex As Integer = colChildren.Where(Function(x) x.Name = xmlChild.Name).ToList().IndexOf(xmlChild) + 1
            AddValues(xmlChild, in_strPath & "/" & xmlChild.Name & "[" & nIndex & "]", io_colValues)
        Next
    End Sub

    ' The editor pane the main window opens for an object of its document.
    Private Shared Function Populated(ByVal in_frm As frmMain, ByVal in_nObjectID As Integer) As IEstabObjectEditor
        ' The lookup works only if opening the window registers the editor with the document under
        ' this id.
        in_frm.OpenEstabEditorWindow(in_nObjectID)
        Return MainWindowDocument(in_frm).GetObjectWindow(in_nObjectID)
    End Function

    ' A force's description has no field in its editor; the document keeps it. Force 4 has ammo,
    ' force 5 is a regiment.
    <Theory>
    <InlineData(1)>
    <InlineData(2)>
    <InlineData(3)>
    <InlineData(4)>
    <InlineData(5)>
    <InlineData(13)>
    <InlineData(9)>
    <InlineData(14)>
    Public Sub EditorGivesBackTheObjectsValues(ByVal in_nObjectID As Integer)
        ResetPreferences(True)
        Dim frm As frmMain = OpenMainWindowWithTestFile()
        Dim editor As IEstabObjectEditor = Populated(frm, in_nObjectID)

        Dim colExpected As List(Of String) = Values(MainWindowDocument(frm).FindObjectByObjectID(in_nObjectID))
        ' Values writes paths such as "force/description[1]=...", which
        ' StartsWith("force/description") matches.
        colExpected.RemoveAll(Function(s) s.StartsWith("force/description"))
        ' Equal lists mean the editor writes back every attribute and leaf value it read, with
        ' nothing added.
        Assert.Equal(colExpected, Values(editor.GetEstabXML()))
        Assert.Equal(in_nObjectID, editor.GetViewedObjectID())
        CloseMainWindow(frm)
    End Sub

    <Fact>
    Public Sub EditsMadeInTheControlsComeBackInTheXml()
        ResetPreferences(True)
        Dim frm As frmMain = OpenMainWindowWithTestFile()

        Dim ctlSide As Control = CType(Populated(frm, 1), Control)
        FindControl(Of TextBox)(ctlSide, "txtBasicsConsumptionRate").Text = "400"
        Assert.Equal("400", GetXMLString(CType(ctlSide, IEstabObjectEditor).GetEstabXML(), "basics-consumption-rate"))

        Dim ctlNation As Control = CType(Populated(frm, 2), Control)
        FindControl(Of TextBox)(ctlNation, "txtNationality").Text = "English"
        Assert.Equal("English", GetXMLString(CType(ctlNation, IEstabObjectEditor).GetEstabXML(), "nationality"))

        Dim ctlService As Control = CType(Populated(frm, 3), Control)
        ' Selecting the second rank loads it into the detail box, and text typed there must change
        ' that rank, rank[2] in the XML.
        FindControl(Of ListBox)(ctlService, "lbRanks").SelectedIndex = 1
        FindControl(Of TextBox)(ctlService, "txtRankFullName").Text = "Serjeant"
        Assert.Equal("Serjeant", CType(CType(ctlService, IEstabObjectEditor).GetEstabXML().SelectSingleNode("rank-list/rank[2]"), XmlElement).GetAttribute("full-name"))

        ' A headquarters force made a line force loses its HQ flag.
        Dim ctlForce As Control = CType(Populated(frm, 5), Control)
        FindControl(Of ComboBox)(ctlForce, "cbCombatClass").SelectedIndex = 0
        ' Index 2 of the commander combo is written as "2", the rank's position in the service's
        ' list.
        FindControl(Of ComboBox)(ctlForce, "cbCommanderRank").SelectedIndex = 2
        Dim xmlForce As XmlElement = CType(ctlForce, IEstabObjectEditor).GetEstabXML()
        Assert.Equal("line", GetXMLString(xmlForce, "combat-class"))
        Assert.Equal("no", GetXMLString(xmlForce, "icon/is-hq"))
        Assert.Equal("2", GetXMLString(xmlForce, "commander-rank"))

        Dim ctlVehicle As Control = CType(Populated(frm, 13), Control)
        FindControl(Of CheckBox)(ctlVehicle, "chkHasTurret").Checked = True
        Assert.Equal("yes", GetXMLString(CType(ctlVehicle, IEstabObjectEditor).GetEstabXML(), "has-turret"))

        ' Unticking a fire type drops its performance.
        Dim ctlWeapon As Control = CType(Populated(frm, 9), Control)
        FindControl(Of CheckedListBox)(ctlWeapon, "lbFireType").SetItemChecked(4, False)
        FindControl(Of TextBox)(ctlWeapon, "txtCalibre").Text = "8"
        Dim xmlWeapon As XmlElement = CType(ctlWeapon, IEstabObjectEditor).GetEstabXML()
        Assert.Equal(New String() {"aper"}, xmlWeapon.SelectNodes("performance-list/performance/@fire-type").Cast(Of XmlNode)().Select(Function(n) n.Value).ToArray())
        Assert.Equal("8", GetXMLString(xmlWeapon, "calibre"))

        Dim ctlFormation As Control = CType(Populated(frm, 15), Control)
        ' Index 0 of the left security combo is written as "max".
        FindControl(Of ComboBox)(ctlFormation, "cbSecurityLeft").SelectedIndex = 0
        Assert.Equal("max", GetXMLString(CType(ctlFormation, IEstabObjectEditor).GetEstabXML(), "security/left"))
        CloseMainWindow(frm)
    End Sub

    ' A reference to a deleted object is left out, so the force or vehicle still opens.
    <Fact>
    Public Sub AssignedEquipmentWritesOnlyTheAskedTypeAboveZero()
        Dim doc As EstabDocument = OpenTestDocument()
        Dim xmlDoc As New XmlDocument()
        ' The four entries are rifle 9 with 100, carrier 13 with 3, mortar 10 with 0, and id 99,
        ' which names no object.
        xmlDoc.LoadXml("<equipment-list><equipment equipment-object-id=""9"" qty=""100"" /><equipment equipment-object-id=""13"" qty=""3"" /><equipment equipment-object-id=""10"" qty=""0"" /><equipment equipment-object-id=""99"" qty=""5"" /></equipment-list>")

        Using lstEquipment As New EstabAssignedEquipmentList()
            lstEquipment.Document = doc
            lstEquipment.Populate(xmlDoc.DocumentElement)
            ' The list drops id 99 and shows each other entry as type, name and quantity. The
            ' mortar is still listed with quantity 0.
            Assert.Equal(New String() {"vehicle|Carrier|3", "weapon|Rifle|100", "weapon|Mortar|0"}, _
                         FindControl(Of ListView)(lstEquipment, "lvEquipment").Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToArray())

            Dim xmlArmaments As XmlElement = xmlDoc.CreateElement("armaments")
            ' When asked for weapons only, the writer leaves out the carrier, and leaves out the
            ' mortar because its quantity is 0. The element and attribute names are passed in, so
            ' the same list can write equipment or armaments.
            lstEquipment.AddEquipmentXML(xmlDoc, xmlArmaments, "weapon", "armament", "equipment-object-id", "equipment-name", "qty")
            Assert.Equal("<armaments><armament equipment-object-id=""9"" equipment-name=""Rifle"" qty=""100"" /></armaments>", xmlArmaments.OuterXml)
        End Using
    End Sub

    ' A typed quantity is kept only while it is a whole number from 0 up within the Integer range.
    <Fact>
    Public Sub TypedQuantityOutOfRangeTurnsRedAndKeepsTheLastOne()
        ResetPreferences(True)
        Dim frm As frmMain = OpenMainWindowWithTestFile()
        Dim ctlForce As Control = CType(Populated(frm, 4), Control)
        Dim lvEquipment As ListView = FindControl(Of ListView)(ctlForce, "lvEquipment")
        Dim txtQty As TextBox = FindControl(Of TextBox)(ctlForce, "txtSelectedEquipmentQty")
        ' Page 1 of the tabs holds the equipment list, and row 1 of that list is the rifle.
        FindControl(Of TabControl)(ctlForce, "tabEditPages").SelectedIndex = 1
        lvEquipment.Items(1).Selected = True
        Assert.Equal("Rifle", lvEquipment.Items(1).SubItems(1).Text)

        ' 150 becomes the last value kept. Each later text (too large for Integer, negative, or
        ' not a number) turns the box red and changes neither the list row nor the XML.
        txtQty.Text = "150"
        For Each strTyped As String In New String() {"99999999999", "-3", "many"}
            txtQty.Text = strTyped
            Assert.Equal(Color.Red, txtQty.ForeColor)
        Next
        Assert.Equal("150", lvEquipment.Items(1).SubItems(2).Text)
        ' The force's XML is expected to carry a name attribute on each equipment entry.
        Assert.Equal("150", CType(CType(ctlForce, IEstabObjectEditor).GetEstabXML().SelectSingleNode("equipment-list/equipment[@name='Rifle']"), XmlElement).GetAttribute("qty"))
        CloseMainWindow(frm)
    End Sub

    <Fact>
    Public Sub ForceIconHasItsBackgroundColourInTheUpperPanel()
        Dim doc As EstabDocument = OpenTestDocument()
        Dim xmlIcon As XmlElement = CType(doc.FindObjectByObjectID(4).SelectSingleNode("icon"), XmlElement)

        For Each symbolOption As EstabEditorFunctions.EstabForceIconSymbolOption In New EstabEditorFunctions.EstabForceIconSymbolOption() {EstabEditorFunctions.EstabForceIconSymbolOption.UsePictureSymbol, EstabEditorFunctions.EstabForceIconSymbolOption.UseMilitarySymbol}
            Using bmpIcon As Bitmap = EstabEditorFunctions.CreateEstabForceIconImage(xmlIcon, symbolOption)
                ' With either symbol option the image is 36 by 33. The pixel at (30, 12) has the
                ' icon's background colour (0, 0, 160), and the pixel at (30, 28), lower down, is
                ' white.
                Assert.Equal(New Size(36, 33), bmpIcon.Size)
                Assert.Equal(Color.FromArgb(0, 0, 160).ToArgb(), bmpIcon.GetPixel(30, 12).ToArgb())
                Assert.Equal(Color.White.ToArgb(), bmpIcon.GetPixel(30, 28).ToArgb())
            End Using
        Next
    End Sub

End Class
