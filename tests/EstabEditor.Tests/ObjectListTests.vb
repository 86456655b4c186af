Public Class ObjectListTests

    Private Shared Function Listed(ByVal in_lstList As EstabObjectList) As String()
        Return FindControl(Of ListBox)(in_lstList, "lbEstabs").Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray()
    End Function

    <Fact>
    Public Sub WeaponListShowsTheDocumentsWeaponsInOrderAndSorts()
        Dim doc As EstabDocument = OpenTestDocument()
        Using lstWeapons As New EstabObjectList()
            lstWeapons.EstabObjectType = "weapon"
            lstWeapons.PopulateEstabData(doc)
            Assert.Equal(New String() {"Rifle", "Mortar"}, Listed(lstWeapons))

            lstWeapons.Sorted = True
            Assert.Equal(New String() {"Mortar", "Rifle"}, Listed(lstWeapons))
            lstWeapons.Sorted = False
            Assert.Equal(New String() {"Rifle", "Mortar"}, Listed(lstWeapons))

            ' A drag in the list moves the weapon in the document, and the list follows.
            doc.MoveObject(10, 9, Relationship.Before)
            Assert.Equal(New String() {"Mortar", "Rifle"}, Listed(lstWeapons))
            Assert.Equal("10", doc.GetObjectsOfType("weapon").Cast(Of XmlElement)().First().GetAttribute("id"))
        End Using
    End Sub

End Class
