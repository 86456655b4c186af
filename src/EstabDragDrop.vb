''' <summary>
''' Turns an item into drag-and-drop text and back. An element is built through EstabXMLFunctions
''' from the item type, an id and a name, and is sent as its outer XML. Dropped text is parsed back
''' into an element.
''' </summary>
Public Module EstabDragDrop
	Public Function CreateEstabDragDropObject(ByVal in_strItemType As String, ByVal in_strItemName As String, _
														ByVal in_nItemObjectID As Integer) As String
		Dim l_xmlDoc As New System.Xml.XmlDocument
		Dim l_xmlItem As System.Xml.XmlElement = EstabXMLFunctions.CreateXMLElement(l_xmlDoc, in_strItemType, _
														EstabXMLFunctions.CreateXMLAttribute(l_xmlDoc, "id", in_nItemObjectID), _
														EstabXMLFunctions.CreateXMLElement(l_xmlDoc, "name", in_strItemName))
		Return (l_xmlItem.OuterXml)

	End Function

	Public Function CreateEstabDragDropObject(ByVal in_xmlObject As System.Xml.XmlElement) As String
		' Throws if the element has no name child or if its id attribute is not an integer.
		Return (CreateEstabDragDropObject(in_xmlObject.Name, in_xmlObject.SelectSingleNode("name").InnerText, _
														CInt(in_xmlObject.GetAttribute("id"))))

	End Function

	Public Function IsEstabDragDropObject(ByVal in_objData As IDataObject) As Boolean

		If GetEstabDragDropObject(in_objData) Is Nothing Then Return (False)

		Return (True)

	End Function

	Public Function GetEstabDragDropObject(ByVal in_objData As IDataObject) As System.Xml.XmlElement
		If Not (in_objData.GetDataPresent(DataFormats.Text)) Then Exit Function

		Dim l_xmlDoc As New System.Xml.XmlDocument
		' With no resolver, DTDs or entities in dropped text cannot pull in outside resources.
		l_xmlDoc.XmlResolver = Nothing

		Try
			l_xmlDoc.LoadXml(CType(in_objData.GetData(DataFormats.Text), String))
		Catch
			Return (Nothing)
		End Try

		' Any well-formed XML text passes, not only fragments made here.
		Return (l_xmlDoc.DocumentElement)

	End Function

End Module
