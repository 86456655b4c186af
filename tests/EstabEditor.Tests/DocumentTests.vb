''' <summary>
''' Tests EstabDocument on the test file and on small built documents. It covers opening and id
''' lookup, converting version-1 weapons, saving and reading back, and closing with open editors and
''' searches. It also covers deleting, duplicating and moving objects, rank list edits, colour
''' cascades into forces, and how the tree shows and sorts forces. The RecordingListener lists are
''' compared in order, so the order in which the document reports events is part of what is checked.
''' </summary>
Public Class DocumentTests

    ''' <summary>
    ''' Gives the id attributes of the elements in their order, the form most assertions here
    ''' compare against. Cast throws if the list holds a node that is not an element.
    ''' </summary>
    Private Shared Function Ids(ByVal in_colElements As IEnumerable) As String()
        Return in_colElements.Cast(Of XmlElement)().Select(Function(x) x.GetAttribute("id")).ToArray()
    End Function

    <Fact>
    Public Sub OpenIndexesEveryObjectAndRefusesBadFiles()
        Dim doc As EstabDocument = OpenTestDocument()
        ' The test file holds objects with ids 1 to 15, so the first free id is 16. Each call
        ' hands out a new id, so the second call gives 17.
        For nID As Integer = 1 To 15
            Assert.Equal(CStr(nID), doc.FindObjectByObjectID(nID).GetAttribute("id"))
        Next
        Assert.Equal(16, doc.DetermineNextObjectID())
        Assert.Equal(17, doc.DetermineNextObjectID())
        ' Id -2 looks up the root element, which the save test also uses as the parent of a new
        ' top-level object. For -1 the optional lookup gives Nothing.
        Assert.Same(doc.XMLDocument.DocumentElement, doc.FindObjectByObjectID(-2))
        Assert.Null(doc.FindOptionalObjectByObjectID(-1))

        Dim strFolder As String = NewTempFolder()
        Dim strNewer As String = IO.Path.Combine(strFolder, "newer.xml")
        ' The test file is version 3. Raising the version to 4 must make Open throw an Exception
        ' whose message names version 4.
        IO.File.WriteAllText(strNewer, IO.File.ReadAllText(TestFile).Replace("version=""3""", "version=""4"""))
        Dim exNewer As Exception = Assert.Throws(Of Exception)(Sub() doc.Open(strNewer))
        Assert.Contains("version 4", exNewer.Message)

        Dim strTwice As String = IO.Path.Combine(strFolder, "twice.xml")
        ' Renumbering ammo 12 to 11 gives two objects the same id, which must make Open throw
        ' ArgumentException.
        IO.File.WriteAllText(strTwice, IO.File.ReadAllText(TestFile).Replace("<ammo id=""12"">", "<ammo id=""11"">"))
        Dim docTwice As New EstabDocument()
        Assert.Throws(Of ArgumentException)(Sub() docTwice.Open(strTwice))
    End Sub

    <Fact>
    Public Sub Version1WeaponsGetTheirPerformancesInAList()
        Dim xmlOld As New XmlDocument()
        ' Weapon 1 has two performance elements with a crew element between them, and weapon 2 has
        ' none. The conversion must gather both into one performance-list in their order, leave no
        ' bare performance behind and still give weapon 2 a list.
        xmlOld.LoadXml("<estab-data><weapon id=""1""><name>A</name><performance fire-type=""aper"" /><crew>1</crew><performance fire-type=""smoke"" /></weapon><weapon id=""2""><name>B</name></weapon></estab-data>")
        ' The conversion changes this variable, so the parameter is ByRef. Both it and the root's
        ' version attribute must end at 2.
        Dim nVersion As Integer = 1

        Dim doc As New EstabDocument()
        doc.ConvertFileVersion1To2(xmlOld, nVersion)

        Assert.Equal(2, nVersion)
        Assert.Equal("2", xmlOld.DocumentElement.GetAttribute("version"))
        Assert.Equal(New String() {"aper", "smoke"}, xmlOld.SelectNodes("/estab-data/weapon[@id='1']/performance-list/performance").Cast(Of XmlElement)().Select(Function(x) x.GetAttribute("fire-type")).ToArray())
        Assert.Equal(0, xmlOld.SelectNodes("/estab-data/weapon/performance").Count)
        Assert.NotNull(xmlOld.SelectSingleNode("/estab-data/weapon[@id='2']/performance-list"))
    End Sub

    <Fact>
    Public Sub SaveWritesAFileThatReadsBackEqual()
        Dim doc As New EstabDocument()
        doc.Create()
        ' In a new document, the first ammo created under the root gets id 1 and the name "New
        ' ammo #1", which the read-back checks.
        doc.CreateNewObject("ammo", -2)
        Assert.False(doc.HasFilename)

        Dim strFile As String = IO.Path.Combine(NewTempFolder(), "saved.xml")
        doc.Save(strFile)
        Assert.True(doc.HasFilename)
        Assert.Equal(strFile, doc.Filename)

        Dim docRead As New EstabDocument()
        docRead.Open(strFile)
        ' Comparing the whole XML text shows that Open reads back exactly what Save wrote.
        Assert.Equal(doc.XML, docRead.XML)
        Assert.Equal("New ammo #1", GetXMLString(docRead.FindObjectByObjectID(1), "name"))

        docRead.Close()
        Assert.False(docRead.HasFilename)
    End Sub

    <Fact>
    Public Sub CloseReachesOpenEditorsAndSearches()
        ResetPreferences(True)
        Dim doc As EstabDocument = OpenTestDocument()
        Dim editor As New EstabSideEditor()
        editor.PopulateEditor(doc, doc.FindObjectByObjectID(1))
        ' The container is expected to take its title from the side editor, "Side - Allies" for
        ' side 1.
        Dim frmWindow As New EstabObjectEditorContainer(editor, doc)
        frmWindow.Show()
        Assert.Equal("Side - Allies", frmWindow.Text)

        Dim host As New TestSearchHost()
        Dim search As New EstabSearch.WeaponsUsingAmmo(doc, 11)
        search.Init(host)
        search.DoSearch()

        ' One Close must reach both the open editor window, which ends disposed, and the running
        ' search, whose host is marked closed.
        doc.Close()
        Assert.True(frmWindow.IsDisposed)
        Assert.True(host.Closed)
    End Sub

    <Fact>
    Public Sub DeletingAServiceDeletesItsForces()
        Dim doc As EstabDocument = OpenTestDocument()
        Dim listener As New RecordingListener()
        doc.AddListener(listener)

        ' Service 3 holds forces 4, 5 and 6. Deleting it reports the service and then each force
        ' in order, and leaves only force 8 and service 7.
        doc.DeleteObject(3)

        Assert.Equal(New Integer() {3, 4, 5, 6}, listener.Deleted.ToArray())
        For Each nID As Integer In New Integer() {3, 4, 5, 6}
            Assert.Null(doc.FindOptionalObjectByObjectID(nID))
        Next
        Assert.Equal(New String() {"8"}, Ids(doc.GetObjectsOfType("force")))
        Assert.Equal(New String() {"7"}, Ids(doc.GetObjectsOfType("service")))
    End Sub

    <Fact>
    Public Sub DuplicateIsACopyPlacedAfterItsSource()
        Dim doc As EstabDocument = OpenTestDocument()

        ' The context menu's Duplicate: the copy, then a move to just after its source.
        Dim xmlCopy As XmlElement = doc.DuplicateObject(9)
        ' The copy takes the next free id, 16, and its name gains the prefix "Copy of". Child data
        ' such as the performance list is copied unchanged.
        Assert.Equal("16", xmlCopy.GetAttribute("id"))
        Assert.Equal("Copy of Rifle", GetXMLString(xmlCopy, "name"))
        Assert.Equal(GetXMLString(doc.FindObjectByObjectID(9), "performance-list"), GetXMLString(xmlCopy, "performance-list"))
        doc.MoveObject(16, 9, Relationship.After)

        Assert.Equal(New String() {"9", "16", "10"}, Ids(doc.GetObjectsOfType("weapon")))

        ' A copied service's forces are new objects: saved and opened again, and deleted with the
        ' copy, they leave the originals as they were.
        Dim listener As New RecordingListener()
        doc.AddListener(listener)
        doc.DuplicateObject(3)
        ' The service copy takes id 17 and copies of its forces take 18 to 20, reported in that
        ' order.
        Assert.Equal(New Integer() {17, 18, 19, 20}, listener.Added.ToArray())
        Assert.Equal(New String() {"4", "5", "6", "8", "18", "19", "20"}, Ids(doc.GetObjectsOfType("force")))
        Dim strFile As String = IO.Path.Combine(NewTempFolder(), "copied.xml")
        doc.Save(strFile)
        Dim docRead As New EstabDocument()
        docRead.Open(strFile)
        Assert.Equal("Rifle Company", GetXMLString(docRead.FindObjectByObjectID(18), "name"))

        ' Deleting copy 17 removes forces 18 to 20 with it while force 4 keeps its name, so the
        ' copies share no nodes with the originals.
        doc.DeleteObject(17)
        Assert.Equal(New String() {"4", "5", "6", "8"}, Ids(doc.GetObjectsOfType("force")))
        Assert.Equal("Rifle Company", GetXMLString(doc.FindObjectByObjectID(4), "name"))
    End Sub

    <Fact>
    Public Sub MovesChangeTheDocumentAndTheTreeFollows()
        Dim doc As EstabDocument = OpenTestDocument()
        Using tree As New EstabTree()
            tree.PopulateTree(doc)
            ' Following the first child down four levels reaches the node of service 3, whose
            ' children are its forces.
            Dim nodService As TreeNode = FindControl(Of TreeView)(tree, "tvwEstabs").Nodes(0).Nodes(0).Nodes(0).Nodes(0)
            Dim xmlService As XmlElement = doc.FindObjectByObjectID(3)

            ' Before and After place a force next to a sibling. Child with the service as target
            ' makes the force its last child, so force 4 moves from first to last.
            doc.MoveObject(6, 4, Relationship.Before)
            Assert.Equal(New String() {"6", "4", "5"}, Ids(xmlService.SelectNodes("force")))
            doc.MoveObject(6, 5, Relationship.After)
            Assert.Equal(New String() {"4", "5", "6"}, Ids(xmlService.SelectNodes("force")))
            doc.MoveObject(4, 3, Relationship.Child)
            Assert.Equal(New String() {"5", "6", "4"}, Ids(xmlService.SelectNodes("force")))
            ' The tree, filled before the moves, must show the new order: force 5 Battalion HQ,
            ' then 6 anti-tank Platoon, then 4 Rifle Company.
            Assert.Equal(New String() {"Battalion HQ", "anti-tank Platoon", "Rifle Company"}, _
                         nodService.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())

            ' Each refused move throws and leaves the order as it was: a force made a child of
            ' nation 2, placed before weapon 9, or placed after itself.
            Assert.Throws(Of Exception)(Sub() doc.MoveObject(4, 2, Relationship.Child))
            Assert.Throws(Of Exception)(Sub() doc.MoveObject(4, 9, Relationship.Before))
            Assert.Throws(Of Exception)(Sub() doc.MoveObject(4, 4, Relationship.After))
            Assert.Equal(New String() {"5", "6", "4"}, Ids(xmlService.SelectNodes("force")))
        End Using
    End Sub

    <Fact>
    Public Sub EditedRankListRenumbersTheServicesForces()
        Dim doc As EstabDocument = OpenTestDocument()
        ' The edit works on a deep copy, as an editor would, so the document still holds the old
        ' rank list when RankUpdate compares the old list with the new one.
        Dim xmlService As XmlElement = CType(doc.FindObjectByObjectID(3).CloneNode(True), XmlElement)
        Dim xmlRankList As XmlNode = xmlService.SelectSingleNode("rank-list")
        ' Moving the first rank to the end twice turns Private, Sergeant, Captain into Captain,
        ' Private, Sergeant.
        xmlRankList.AppendChild(xmlRankList.FirstChild)
        xmlRankList.AppendChild(xmlRankList.FirstChild)

        Dim objUpdate As New EstabEditorFunctions.RankUpdate(doc.FindObjectByObjectID(3), xmlService)
        Assert.Equal(New String() {"Captain", "Private", "Sergeant"}, objUpdate.NewRanks)
        ' Old index 0 (Private) is now at 1 and old index 2 (Captain) is at 0.
        ' MapAllOldRanksToIndex(2) then sends every old rank to 2, but only within objUpdate.
        Assert.Equal(1, objUpdate.GetNewRankIndex(0))
        Assert.Equal(0, objUpdate.GetNewRankIndex(2))
        objUpdate.MapAllOldRanksToIndex(2)
        Assert.Equal(2, objUpdate.GetNewRankIndex(0))
        Assert.Equal(2, objUpdate.GetNewRankIndex(1))

        ' objUpdate is not passed here, so the renumbering below follows the rank names, not the
        ' MapAllOldRanksToIndex call.
        doc.UpdateEstabObject(xmlService)

        ' Captain (2), Sergeant (1) and Private (0) become 0, 2 and 1.
        Assert.Equal(New String() {"0", "2", "1"}, doc.FindObjectByObjectID(3).SelectNodes("force/commander-rank").Cast(Of XmlNode)().Select(Function(n) n.InnerText).ToArray())
        ' Force 8 is not under service 3, so its rank stays 1.
        Assert.Equal("1", GetXMLString(doc.FindObjectByObjectID(8), "commander-rank"))
    End Sub

    <Fact>
    Public Sub ServiceColoursCascadeIntoItsForcesIcons()
        Dim doc As EstabDocument = OpenTestDocument()
        Dim listener As New RecordingListener()
        doc.AddListener(listener)
        Dim xmlService As XmlElement = doc.FindObjectByObjectID(3)
        ' Only the background's green part and the symbol colour change. The cascade copies both
        ' to forces 4 to 6, keeps red 0 and blue 160, and leaves picture-symbol and force 8 as
        ' they were.
        CType(xmlService.SelectSingleNode("default-icon-colors/background-color"), XmlElement).SetAttribute("green", "99")
        xmlService.SelectSingleNode("default-icon-colors/symbol-color").InnerText = "black"

        doc.UpdateChildColours(xmlService)

        Assert.Equal(New Integer() {4, 5, 6}, listener.Updated.ToArray())
        For Each nID As Integer In New Integer() {4, 5, 6}
            Dim xmlIcon As XmlElement = CType(doc.FindObjectByObjectID(nID).SelectSingleNode("icon"), XmlElement)
            Assert.Equal(Color.FromArgb(0, 99, 160), EstabXMLFunctions.GetEstabXMLColor(CType(xmlIcon.SelectSingleNode("background-color"), XmlElement)))
            Assert.Equal("black", GetXMLString(xmlIcon, "symbol-color"))
            Assert.Equal("infantry", GetXMLString(xmlIcon, "picture-symbol"))
        Next
        Assert.Equal("0", CType(doc.FindObjectByObjectID(8).SelectSingleNode("icon/background-color"), XmlElement).GetAttribute("green"))
    End Sub

    <Fact>
    Public Sub SortedForcesListHeadquartersFirstThenNameIgnoringCase()
        Dim doc As EstabDocument = OpenTestDocument()
        Using tree As New EstabTree()
            tree.PopulateTree(doc)
            Dim nodService As TreeNode = FindControl(Of TreeView)(tree, "tvwEstabs").Nodes(0).Nodes(0).Nodes(0).Nodes(0)
            Dim fnNames As Func(Of String()) = Function() nodService.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray()

            tree.SortForces = True
            ' Sorting puts the HQ first, then orders by name ignoring case, so "anti-tank" comes
            ' before "Rifle" although ordinal order would put the capital R first. Turning sorting
            ' off brings back document order: 4, 5, 6.
            Assert.Equal(New String() {"Battalion HQ", "anti-tank Platoon", "Rifle Company"}, fnNames())
            tree.SortForces = False
            Assert.Equal(New String() {"Rifle Company", "Battalion HQ", "anti-tank Platoon"}, fnNames())
        End Using
    End Sub

End Class
