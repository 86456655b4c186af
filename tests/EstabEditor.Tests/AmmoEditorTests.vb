''' <summary>
''' Tests the ammo editor on the test document. One test reads ammo 11, checks that GetEstabXML
''' gives back each value and the title bar text, then types new values and shows that
''' UpdateEstabObject stores them. The other counts KillMe events while objects are deleted.
''' </summary>
Public Class AmmoEditorTests

    <Fact>
    Public Sub AmmoRoundTripsAndAnEditRenamesTheDocumentsAmmo()
        Dim doc As EstabDocument = OpenTestDocument()
        Using editor As New EstabAmmoEditor()
            editor.PopulateEditor(doc, doc.FindObjectByObjectID(11))

            Dim xmlAmmo As XmlElement = editor.GetEstabXML()
            Assert.Equal("ammo", xmlAmmo.Name)
            Assert.Equal("11", xmlAmmo.GetAttribute("id"))
            Assert.Equal("Ball", GetXMLString(xmlAmmo, "name"))
            Assert.Equal("Rifle cartridge", GetXMLString(xmlAmmo, "description"))
            Assert.Equal("25", GetXMLString(xmlAmmo, "min-order-weight"))
            Assert.Equal("1000", GetXMLString(xmlAmmo, "min-order-qty"))
            Assert.Equal("Ammo - Ball", editor.ContainerTitlebar)

            ' The private text boxes are found by their designer names, so renaming one breaks
            ' this test.
            FindControl(Of TextBox)(editor, "txtName").Text = "Ball Mk VII"
            FindControl(Of TextBox)(editor, "txtMinOrderQty").Text = "2000"
            doc.UpdateEstabObject(editor.GetEstabXML())

            Assert.Equal("Ball Mk VII", GetXMLString(doc.FindObjectByObjectID(11), "name"))
            Assert.Equal("2000", GetXMLString(doc.FindObjectByObjectID(11), "min-order-qty"))
        End Using
    End Sub

    <Fact>
    Public Sub AmmoEditorClosesWhenItsAmmoIsDeleted()
        Dim doc As EstabDocument = OpenTestDocument()
        Using editor As New EstabAmmoEditor()
            Dim nKills As Integer
            AddHandler editor.KillMe, Sub() nKills += 1
            editor.PopulateEditor(doc, doc.FindObjectByObjectID(12))
            Assert.Same(editor, doc.GetObjectWindow(12))

            ' Deleting ammo 11 must not close the editor of ammo 12, because OnEstabDestroyed
            ' compares the deleted id with its own.
            doc.DeleteObject(11)
            Assert.Equal(0, nKills)
            doc.DeleteObject(12)
            Assert.Equal(1, nKills)
        End Using
    End Sub

End Class
