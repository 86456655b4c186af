''' <summary>
''' Tests building documents from nothing: Create, CreateNewObject from templates, and the
''' conversion of a version 2 file to version 3. In an empty document each new object gets the next
''' id from 1 and the name "New &lt;type&gt; #&lt;id&gt;". It sits under the parent whose id was
''' passed, and it is loaded into its matching editor, whose output must keep that name. The
''' conversion test strips every default-icon-colors element from the test file and marks it as
''' version 2. It then checks that conversion raises the version and gives each service its five
''' colours back.
''' </summary>
Public Class TemplateTests

    <Fact>
    Public Sub CreateGivesAnEmptyVersion3Document()
        Dim doc As New EstabDocument()
        doc.Create()

        Assert.Equal("estab-data", doc.XMLDocument.DocumentElement.Name)
        Assert.Equal("3", doc.XMLDocument.DocumentElement.GetAttribute("version"))
        Assert.Equal(0, doc.GetAllObjects().Count)
        Assert.False(doc.HasFilename)
    End Sub

    ' Each new object opens in its editor, so each template must hold what that editor reads.
    <Fact>
    Public Sub NewObjectsComeFromTheirTemplatesAndOpenInTheirEditors()
        Dim doc As New EstabDocument()
        doc.Create()

        ' The second argument is the parent id. With -2 the side, weapon, ammo and vehicle go
        ' under the root element. Nation, service and force go under the object created just
        ' before them.
        Dim xmlSide As XmlElement = doc.CreateNewObject("side", -2)
        Dim xmlNation As XmlElement = doc.CreateNewObject("nation", 1)
        Dim xmlService As XmlElement = doc.CreateNewObject("service", 2)
        Dim xmlForce As XmlElement = doc.CreateNewObject("force", 3)
        Dim xmlWeapon As XmlElement = doc.CreateNewObject("weapon", -2)
        Dim xmlAmmo As XmlElement = doc.CreateNewObject("ammo", -2)
        Dim xmlVehicle As XmlElement = doc.CreateNewObject("vehicle", -2)

        ' The four arrays line up by index, one entry per object type.
        Dim aTypes() As String = {"side", "nation", "service", "force", "weapon", "ammo", "vehicle"}
        Dim aParents() As XmlElement = {doc.XMLDocument.DocumentElement, xmlSide, xmlNation, xmlService, doc.XMLDocument.DocumentElement, doc.XMLDocument.DocumentElement, doc.XMLDocument.DocumentElement}
        Dim aNew() As XmlElement = {xmlSide, xmlNation, xmlService, xmlForce, xmlWeapon, xmlAmmo, xmlVehicle}
        Dim aEditors() As IEstabObjectEditor = {New EstabSideEditor(), New EstabNationEditor(), New EstabServiceEditor(), New EstabForceEditor(), New EstabWeaponEditor(), New EstabAmmoEditor(), New EstabVehicleEditor()}

        For i As Integer = 0 To aTypes.Length - 1
            Assert.Equal(aTypes(i), aNew(i).Name)
            Assert.Same(aParents(i), aNew(i).ParentNode)
            ' The document starts empty, so ids follow creation order: the fourth object, the
            ' force, gets id 4.
            Assert.Equal(CStr(i + 1), aNew(i).GetAttribute("id"))
            ' For example the force is named "New force #4".
            Assert.Equal("New " & aTypes(i) & " #" & (i + 1), GetXMLString(aNew(i), "name"))
            Assert.Same(aNew(i), doc.FindObjectByObjectID(i + 1))

            ' The editor reads the object and writes it back, so the template must hold every part
            ' that editor reads.
            aEditors(i).PopulateEditor(doc, aNew(i))
            Assert.Equal(GetXMLString(aNew(i), "name"), GetXMLString(aEditors(i).GetEstabXML(), "name"))
        Next

        ' A new force takes its service's default icon colours.
        Assert.Equal(xmlService.SelectSingleNode("default-icon-colors/background-color").OuterXml, xmlForce.SelectSingleNode("icon/background-color").OuterXml)
        ' Id 2 is a nation, not a service, so a force there must fail with exactly Exception,
        ' because Assert.Throws checks the exact type.
        Assert.Throws(Of Exception)(Function() doc.CreateNewObject("force", 2))
    End Sub

    <Fact>
    Public Sub Version2FileGetsDefaultIconColoursOnEveryService()
        Dim xmlOld As New XmlDocument()
        ' The file is loaded into a plain XmlDocument so the test can make it into a version 2
        ' file before any conversion.
        xmlOld.Load(TestFile)
        For Each xmlColours As XmlNode In xmlOld.SelectNodes("//default-icon-colors")
            xmlColours.ParentNode.RemoveChild(xmlColours)
        Next
        xmlOld.DocumentElement.SetAttribute("version", "2")

        Dim nVersion As Integer = 2
        Dim doc As New EstabDocument()
        doc.ConvertFileVersion2To3(xmlOld, nVersion)

        ' The version passed in must come back raised to 3.
        Assert.Equal(3, nVersion)
        Assert.Equal("3", xmlOld.DocumentElement.GetAttribute("version"))
        Dim xmlServices As XmlNodeList = xmlOld.SelectNodes("/estab-data/side/nation/service")
        ' The test file holds two services, and each must get the colours.
        Assert.Equal(2, xmlServices.Count)
        For Each xmlService As XmlElement In xmlServices
            Dim xmlColours As XmlElement = CType(xmlService.SelectSingleNode("default-icon-colors"), XmlElement)
            ' The five colour elements must appear in this order.
            Assert.Equal(New String() {"background-color", "background-dark-color", "background-light-color", "designation-color", "symbol-color"}, _
                         xmlColours.ChildNodes.Cast(Of XmlNode)().Select(Function(n) n.Name).ToArray())
        Next
    End Sub

End Class
