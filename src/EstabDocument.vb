' Holds one estab XML document in memory and is the single place where its objects are created,
' copied, moved, edited and deleted. Objects are looked up through an integer-id index that
' RebuildObjectIndex fills after Open or Create and that each add or delete keeps in step. Each
' change is reported in two ways: registered IEstabDocumentListener objects are called first and
' the matching event is raised after. Open or Create must run before any other member, because
' they create the collections that the rest use, and Close sets them back to Nothing. Older files
' are upgraded step by step to the current version while they are opened.
Imports System.IO
Imports System.Xml

Public Class EstabDocument
    Private m_xmlEstabXML As XmlDocument
    ''' <summary>
    ''' Next id to hand out; RebuildObjectIndex sets it to one more than the highest id loaded, and
    ''' DetermineNextObjectID advances it.
    ''' </summary>
    Private m_lngNextID As Long
    Private m_colListeners As ArrayList
    ''' <summary>
    ''' Maps each object's integer id to its XmlElement. The root element is never stored here; the
    ''' lookup methods handle the root id separately.
    ''' </summary>
    Private m_colEstabIndex As Hashtable

    Private m_strFilename As String

    ''' <summary>
    ''' Editor windows keyed by the id of the object each one shows, so an id has at most one window
    ''' and a later registration replaces an earlier one.
    ''' </summary>
    Private m_colObjectWindows As Hashtable

    Private m_colSearchProviders As ArrayList

    Public Event EstabAdded(ByVal in_xmlEstabXML As XmlElement)
    Public Event EstabUpdated(ByVal in_xmlEstabXML As XmlElement)
    Public Event EstabDeleted(ByVal in_nEstabID As Integer, ByVal in_xmlEstabXML As XmlElement)
    Public Event EstabMoved(ByVal in_xmlEstabXML As XmlElement, ByVal in_xmlRelativeEstabXML As XmlElement, ByVal in_Relationship As Relationship)

    Public Event DocumentClosing()

    Public Event ServiceRanksChanged(ByVal in_nServiceID As Integer, ByVal in_RankChanges As EstabEditorFunctions.RankUpdate)
    Public Event ForceRanksChanged(ByVal in_nForceID As Integer, ByVal in_RankChanges As EstabEditorFunctions.RankUpdate)

    Public Sub RegisterObjectWindow(ByVal in_Window As IEstabObjectEditor)
        ' The window's viewed-object id becomes the key, so DeregisterObjectWindow must see the
        ' same id for the removal to find the entry.
        m_colObjectWindows(in_Window.GetViewedObjectID) = in_Window
    End Sub

    Public Sub DeregisterObjectWindow(ByVal in_Window As IEstabObjectEditor)
        m_colObjectWindows.Remove(in_Window.GetViewedObjectID)
    End Sub

    Public Function GetObjectWindow(ByVal in_nObjectID As Integer) As IEstabObjectEditor
        If (m_colObjectWindows.ContainsKey(in_nObjectID)) Then
            Return CType(m_colObjectWindows(in_nObjectID), IEstabObjectEditor)
        End If

        Return Nothing
    End Function

    Public Sub ApplyAllObjectWindows()
        ' Pushes each open editor's pending XML through UpdateEstabObject, so any service-rank and
        ' colour-cascade handling still applies.
        For Each objEstabEditor As IEstabObjectEditor In m_colObjectWindows.Values
            UpdateEstabObject(objEstabEditor.GetEstabXML)
        Next
    End Sub

    Public Sub RegisterSearch(ByVal in_objSearch As EstabSearchTypes.IEstabSearchProvider)
        m_colSearchProviders.Add(in_objSearch)
    End Sub

    Public Sub DeregisterSearch(ByVal in_objSearch As EstabSearchTypes.IEstabSearchProvider)
        m_colSearchProviders.Remove(in_objSearch)
    End Sub

    Public Function GetExistingSearch(ByVal in_objSearch As EstabSearchTypes.IEstabSearchProvider) As EstabSearchTypes.IEstabSearchProvider
        ' Returns the first registered provider that reports the same search, or Nothing, so a
        ' caller can reuse an open search instead of adding a duplicate.
        For Each objSearch As EstabSearchTypes.IEstabSearchProvider In m_colSearchProviders
            If objSearch.SameSearch(in_objSearch) Then
                Return objSearch
            End If
        Next

        Return Nothing
    End Function

    Public ReadOnly Property Filename() As String
        Get
            Return m_strFilename
        End Get
    End Property

    Public ReadOnly Property HasFilename() As Boolean
        Get
            ' A new document from Create has no filename until Save gives it one.
            Return m_strFilename IsNot Nothing
        End Get
    End Property

    Public ReadOnly Property XML() As String
        Get
            Return m_xmlEstabXML.OuterXml
        End Get
    End Property

    Public ReadOnly Property XMLDocument() As XmlDocument
        Get
            Return m_xmlEstabXML
        End Get
    End Property

    Public Function DetermineNextObjectID() As Long
        ' Post-increment: with 8 stored, this returns 8 and leaves 9 for the next caller.
        Dim lngNextID As Long = m_lngNextID
        m_lngNextID = m_lngNextID + 1

        Return lngNextID
    End Function

    Public Sub AddListener(ByVal in_objListener As IEstabDocumentListener)
        m_colListeners.Add(in_objListener)
    End Sub

    Public Sub RemoveListener(ByVal in_objListener As IEstabDocumentListener)
        ' Matches by reference and removes only the first match, so a listener added twice needs
        ' two calls.
        For i As Integer = 0 To m_colListeners.Count - 1
            If m_colListeners.Item(i) Is in_objListener Then
                m_colListeners.RemoveAt(i)
                Return
            End If
        Next
    End Sub

    Public Function FindObjectByObjectID(ByVal in_nObjectID As Integer) As XmlElement
        ' The root is not in the index, so it is answered from the document itself. Any other id
        ' missing from the Hashtable gives Nothing.
        If in_nObjectID = EstabEditorConstants.kObjectID_Root Then Return m_xmlEstabXML.DocumentElement

        Return CType(m_colEstabIndex(in_nObjectID), XmlElement)
    End Function

    Public Function FindOptionalObjectByObjectID(ByVal in_nObjectID As Integer) As XmlElement
        ' Unlike FindObjectByObjectID, the null id and unknown ids both give Nothing here, so a
        ' caller can test an optional reference.
        If in_nObjectID = EstabEditorConstants.kObjectID_Null Then Return Nothing
        If in_nObjectID = EstabEditorConstants.kObjectID_Root Then Return m_xmlEstabXML.DocumentElement
        If m_colEstabIndex.ContainsKey(in_nObjectID) Then
            Return CType(m_colEstabIndex(in_nObjectID), XmlElement)
        Else
            Return Nothing
        End If
    End Function

    Public Function GetObjectsOfType(ByVal in_strObjectType As String) As ICollection
        Dim colObjectsOfType As New ArrayList()

        Dim strXMLQuery As String
        ' Each query is relative to the document element: sides and the shared weapon, ammo,
        ' vehicle and formation-effects lists sit directly under it, while nations, services and
        ' forces are reached down the side hierarchy. An unknown type name throws.
        Select Case in_strObjectType
            Case "side"
                strXMLQuery = "side"
            Case "nation"
                strXMLQuery = "side/nation"
            Case "service"
                strXMLQuery = "side/nation/service"
            Case "force"
                strXMLQuery = "side/nation/service/force"
            Case "weapon"
                strXMLQuery = "weapon"
            Case "ammo"
                strXMLQuery = "ammo"
            Case "vehicle"
                strXMLQuery = "vehicle"
            Case "formation-effects"
                strXMLQuery = "formation-effects"
            Case Else
                Throw New System.Exception("Unknown object type " + in_strObjectType)
        End Select

        For Each objEstabObject As XmlElement In m_xmlEstabXML.DocumentElement.SelectNodes(strXMLQuery)
            colObjectsOfType.Add(objEstabObject)
        Next

        Return colObjectsOfType
    End Function

    Public Function GetAllObjects() As ICollection
        Dim colAllObjects As New ArrayList()

        ' The order is fixed: all sides, then nations, services, forces, then the shared lists.
        ' RebuildObjectIndex walks this collection to fill the index.
        colAllObjects.AddRange(GetObjectsOfType("side"))
        colAllObjects.AddRange(GetObjectsOfType("nation"))
        colAllObjects.AddRange(GetObjectsOfType("service"))
        colAllObjects.AddRange(GetObjectsOfType("force"))
        colAllObjects.AddRange(GetObjectsOfType("weapon"))
        colAllObjects.AddRange(GetObjectsOfType("ammo"))
        colAllObjects.AddRange(GetObjectsOfType("vehicle"))
        colAllObjects.AddRange(GetObjectsOfType("formation-effects"))

        Return colAllObjects
    End Function

    Public Sub UpdateEstabObject(ByVal in_xmlEstabObject As XmlElement)
        Dim lngEstabObjectID As Long
        ' An element without an id is looked up as the null id, which the index does not hold.
        If in_xmlEstabObject.HasAttribute("id") Then
            lngEstabObjectID = CInt(in_xmlEstabObject.GetAttribute("id"))
        Else
            lngEstabObjectID = EstabEditorConstants.kObjectID_Null
        End If

        ' The element already in the tree is updated in place later on, so its node identity, its
        ' index entry and any references held by listeners stay valid.
        Dim xmlEstabObjectOld As XmlElement = FindObjectByObjectID(lngEstabObjectID)

        ' When a service's rank list changes, the commander rank of each of its forces is remapped
        ' from the old rank index to the new one before the new XML is merged in. Listeners then
        ' learn the mapping through ServiceRanksChanged.
        If xmlEstabObjectOld.Name = "service" Then
            Dim objRankUpdate As EstabEditorFunctions.RankUpdate = New EstabEditorFunctions.RankUpdate(xmlEstabObjectOld, in_xmlEstabObject)

            For Each xmlForceRank As XmlElement In xmlEstabObjectOld.SelectNodes("force/commander-rank")
                xmlForceRank.InnerText = objRankUpdate.GetNewRankIndex(CInt(xmlForceRank.InnerText))
            Next

            RaiseEvent ServiceRanksChanged(lngEstabObjectID, objRankUpdate)
        End If

        Dim blnCascadeColorChanges As Boolean = False
        ' The four default icon colours of the old and new service are compared by colour name,
        ' and a change in any one of them starts the cascade prompt.
        If xmlEstabObjectOld.Name = "service" Then
            Dim xmlServiceIconColors As XmlElement = CType(in_xmlEstabObject.SelectSingleNode("default-icon-colors"), XmlElement)
            Dim objNewLightBackground As Color = EstabXMLFunctions.GetEstabXMLColor(CType(xmlServiceIconColors.SelectSingleNode("background-light-color"), XmlElement))
            Dim objNewBackground As Color = EstabXMLFunctions.GetEstabXMLColor(CType(xmlServiceIconColors.SelectSingleNode("background-color"), XmlElement))
            Dim objNewDarkBackground As Color = EstabXMLFunctions.GetEstabXMLColor(CType(xmlServiceIconColors.SelectSingleNode("background-dark-color"), XmlElement))
            Dim objNewDesignation As Color = EstabXMLFunctions.GetEstabXMLColor(CType(xmlServiceIconColors.SelectSingleNode("designation-color"), XmlElement))

            Dim xmlServiceOldIconColors As XmlElement = CType(xmlEstabObjectOld.SelectSingleNode("default-icon-colors"), XmlElement)
            Dim objOldLightBackground As Color = EstabXMLFunctions.GetEstabXMLColor(CType(xmlServiceOldIconColors.SelectSingleNode("background-light-color"), XmlElement))
            Dim objOldBackground As Color = EstabXMLFunctions.GetEstabXMLColor(CType(xmlServiceOldIconColors.SelectSingleNode("background-color"), XmlElement))
            Dim objOldDarkBackground As Color = EstabXMLFunctions.GetEstabXMLColor(CType(xmlServiceOldIconColors.SelectSingleNode("background-dark-color"), XmlElement))
            Dim objOldDesignation As Color = EstabXMLFunctions.GetEstabXMLColor(CType(xmlServiceOldIconColors.SelectSingleNode("designation-color"), XmlElement))

            If objNewLightBackground.Name <> objOldLightBackground.Name Or _
                    objNewBackground.Name <> objOldBackground.Name Or _
                    objNewDarkBackground.Name <> objOldDarkBackground.Name Or _
                    objNewDesignation.Name <> objOldDesignation.Name Then

                Dim intAffectedChildren As Integer = 0
                Dim strXMLQuery As String = "nation|service|force"
                ' A relative query returns only direct nation, service or force children, so the
                ' count covers the first level below this object and not deeper ones.
                For Each xmlChild As XmlElement In xmlEstabObjectOld.SelectNodes(strXMLQuery)
                    intAffectedChildren = intAffectedChildren + 1
                Next

                ' No question is asked when there are no children; one child and several children
                ' use different wording.
                If intAffectedChildren = 1 Then
                    Dim strChildName As String = in_xmlEstabObject.SelectSingleNode("name").InnerText
                    If MsgBoxResult.Yes = MsgBox("Cascade colour changes to the " + CStr(intAffectedChildren) + " child of " + strChildName + "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) Then
                        blnCascadeColorChanges = True
                    End If
                ElseIf intAffectedChildren > 1 Then
                    Dim strChildName As String = in_xmlEstabObject.SelectSingleNode("name").InnerText
                    If MsgBoxResult.Yes = MsgBox("Cascade colour changes to the " + CStr(intAffectedChildren) + " childeren of " + strChildName + "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) Then
                        blnCascadeColorChanges = True
                    End If
                End If
            End If
        End If

        ' The new content is merged into the existing element, so the updated old element is what
        ' listeners and events receive.
        EstabXMLFunctions.UpdateXMLElement(xmlEstabObjectOld, in_xmlEstabObject)

        For Each objEstabDocumentListener As IEstabDocumentListener In m_colListeners
            objEstabDocumentListener.NotifyEstabUpdated(xmlEstabObjectOld)
        Next

        RaiseEvent EstabUpdated(xmlEstabObjectOld)

        ' The cascade runs after the merge, so UpdateChildColours reads the service's new
        ' default-icon-colors rather than the old ones.
        If blnCascadeColorChanges Then
            UpdateChildColours(xmlEstabObjectOld)
        End If
    End Sub

    ''' <summary>
    ''' Pushes a parent's colours down to each direct nation, service or force child, then recurses
    ''' into any child that has children of its own. Each updated child is reported to listeners and
    ''' through EstabUpdated.
    ''' </summary>
    Public Sub UpdateChildColours(ByVal in_xmlEstabForce As XmlElement)
        Dim strXMLQuery As String = "nation|service|force"

        ' The parent may carry an icon, a default-icon-colors block, both or neither; whichever
        ' exists decides which child branch runs below.
        Dim xmlForceIcon As XmlElement = CType(in_xmlEstabForce.SelectSingleNode("icon"), XmlElement)

        Dim xmlForceIconColors As XmlElement = CType(in_xmlEstabForce.SelectSingleNode("default-icon-colors"), XmlElement)

        Dim xmlForceIconColor_BackgroundColor As XmlElement
        Dim xmlForceIconColor_BackgroundDarkColor As XmlElement
        Dim xmlForceIconColor_BackgroundLightColor As XmlElement
        Dim xmlForceIconColor_DesignationColor As XmlElement
        If xmlForceIcon IsNot Nothing Then
            xmlForceIconColor_BackgroundColor = CType(xmlForceIcon.SelectSingleNode("background-color"), XmlElement)
            xmlForceIconColor_BackgroundDarkColor = CType(xmlForceIcon.SelectSingleNode("background-dark-color"), XmlElement)
            xmlForceIconColor_BackgroundLightColor = CType(xmlForceIcon.SelectSingleNode("background-light-color"), XmlElement)
            xmlForceIconColor_DesignationColor = CType(xmlForceIcon.SelectSingleNode("designation-color"), XmlElement)
        End If

        Dim xmlServiceIconColor_BackgroundColor As XmlElement
        Dim xmlServiceIconColor_BackgroundDarkColor As XmlElement
        Dim xmlServiceIconColor_BackgroundLightColor As XmlElement
        Dim xmlServiceIconColor_DesignationColor As XmlElement
        If xmlForceIconColors IsNot Nothing Then
            xmlServiceIconColor_BackgroundColor = CType(xmlForceIconColors.SelectSingleNode("background-color"), XmlElement)
            xmlServiceIconColor_BackgroundDarkColor = CType(xmlForceIconColors.SelectSingleNode("background-dark-color"), XmlElement)
            xmlServiceIconColor_BackgroundLightColor = CType(xmlForceIconColors.SelectSingleNode("background-light-color"), XmlElement)
            xmlServiceIconColor_DesignationColor = CType(xmlForceIconColors.SelectSingleNode("designation-color"), XmlElement)
        End If

        For Each xmlChild As XmlElement In in_xmlEstabForce.SelectNodes(strXMLQuery)
            Dim xmlChildIcon As XmlElement = CType(xmlChild.SelectSingleNode("icon"), XmlElement)
            Dim xmlChildIconColors As XmlElement = CType(xmlChild.SelectSingleNode("default-icon-colors"), XmlElement)

            If xmlChildIconColors IsNot Nothing And xmlForceIconColors IsNot Nothing Then
                xmlChildIconColors = xmlForceIconColors

            ElseIf xmlForceIconColors IsNot Nothing Then
                EstabXMLFunctions.UpdateXMLElement(xmlChildIcon, xmlForceIconColors)

            ElseIf xmlForceIcon IsNot Nothing Then
                Dim xmlChildIcon_BackgroundColor As XmlElement = CType(xmlChildIcon.SelectSingleNode("background-color"), XmlElement)
                Dim xmlChildIcon_BackgroundDarkColor As XmlElement = CType(xmlChildIcon.SelectSingleNode("background-dark-color"), XmlElement)
                Dim xmlChildIcon_BackgroundLightColor As XmlElement = CType(xmlChildIcon.SelectSingleNode("background-light-color"), XmlElement)
                Dim xmlChildIcon_DesignationColor As XmlElement = CType(xmlChildIcon.SelectSingleNode("designation-color"), XmlElement)

                EstabXMLFunctions.UpdateXMLElement(xmlChildIcon_BackgroundColor, xmlForceIconColor_BackgroundColor)
                EstabXMLFunctions.UpdateXMLElement(xmlChildIcon_BackgroundDarkColor, xmlForceIconColor_BackgroundDarkColor)
                EstabXMLFunctions.UpdateXMLElement(xmlChildIcon_BackgroundLightColor, xmlForceIconColor_BackgroundLightColor)
                EstabXMLFunctions.UpdateXMLElement(xmlChildIcon_DesignationColor, xmlForceIconColor_DesignationColor)
            End If

            For Each objEstabDocumentListener As IEstabDocumentListener In m_colListeners
                objEstabDocumentListener.NotifyEstabUpdated(xmlChild)
            Next

            RaiseEvent EstabUpdated(xmlChild)

            ' Recursion happens only when this child has at least one nation, service or force
            ' child, so leaf forces end the descent.
            Dim xmlChildOfChild As XmlElement = CType(xmlChild.SelectSingleNode(strXMLQuery), XmlElement)
            If xmlChildOfChild IsNot Nothing Then
                UpdateChildColours(xmlChild)
            End If
        Next
    End Sub

    Private Function GetObjectTemplate(ByVal in_strObjectType As String) As XmlDocument
        ' The embedded resource name is built from the type; for "force" it is
        ' "EstabEditor.Template_force.xml".
        Dim strTemplateResource As String = "EstabEditor.Template_" & in_strObjectType & ".xml"

        Dim xmlTemplate As New XmlDocument()
        Dim theStream As Stream = Me.GetType().Assembly.GetManifestResourceStream(strTemplateResource)
        xmlTemplate.Load(theStream)
        ' The stream is closed after Load has read it all, because the returned XmlDocument no
        ' longer needs it.
        theStream.Close()

        Return xmlTemplate
    End Function

    Public Function CreateNewObject(ByVal in_strObjectType As String, ByVal in_nParentID As Integer) As XmlElement
        ' The parent's element name must equal the type that GetParentForEstabType gives for the
        ' new object's type, otherwise nothing is created and an exception is thrown.
        Dim xmlParent As XmlElement = FindObjectByObjectID(in_nParentID)
        Dim strParentType As String = EstabEditorFunctions.GetParentForEstabType(in_strObjectType)
        If xmlParent.Name <> strParentType Then
            Throw New System.Exception("Failed to create a " + in_strObjectType + " because the parent object is not a " + strParentType)
        End If

        Dim xmlTemplate As XmlDocument = GetObjectTemplate(in_strObjectType)
        ' The template belongs to a separate XmlDocument, so it is deep-imported into this
        ' document before it can be appended.
        Dim xmlNewObject As XmlElement = CType(m_xmlEstabXML.ImportNode(xmlTemplate.DocumentElement, True), XmlElement)

        If (in_strObjectType = "force") Then
            'Add defaults from parent
            Dim xmlForceIcon As XmlElement = CType(xmlNewObject.SelectSingleNode("icon"), XmlElement)
            Dim xmlForceDefaultIconColors As XmlElement = CType(xmlParent.SelectSingleNode("default-icon-colors"), XmlElement)
            EstabXMLFunctions.UpdateXMLElement(xmlForceIcon, xmlForceDefaultIconColors)
        End If

        ' The id is set before NotifyNewObjectAdded, which reads it back from the attribute to
        ' index the element. With next id 12, a new force is named "New force #12".
        Dim nNewID As Integer = DetermineNextObjectID()
        xmlNewObject.SetAttribute("id", nNewID)

        Dim xmlName As XmlElement = CType(xmlNewObject.SelectSingleNode("name"), XmlElement)
        xmlName.InnerText = "New " + in_strObjectType + " #" + CStr(nNewID)

        ' New objects always go last among the parent's children.
        xmlParent.AppendChild(xmlNewObject)

        NotifyNewObjectAdded(xmlNewObject)

        Return xmlNewObject
    End Function

    Public Function DuplicateObject(ByVal in_nObjectID As Integer) As XmlElement
        Dim xmlExistingObject As XmlElement = FindObjectByObjectID(in_nObjectID)
        ' FindObjectByObjectID gives Nothing for an id that is missing from the index, which this
        ' check turns into an exception.
        If xmlExistingObject Is Nothing Then
            Throw New System.Exception("Cannot duplicate an estab because it does not seem to exist")
        End If

        ' Clone copies the whole subtree, including nested nations, services and forces, which all
        ' still carry the source's ids until they are renumbered below.
        Dim xmlNewObject As XmlElement = CType(xmlExistingObject.Clone, XmlElement)

        xmlNewObject.SetAttribute("id", DetermineNextObjectID())
        xmlNewObject.SelectSingleNode("name").InnerText = "Copy of " + xmlNewObject.SelectSingleNode("name").InnerText

        ' The copy is appended at the end of the original's parent, not directly after the
        ' original.
        xmlExistingObject.ParentNode.AppendChild(xmlNewObject)

        NotifyNewObjectAdded(xmlNewObject)
        ' Copied nations, services and forces are new objects too, so each gets its own id and
        ' is added after its parent.
        For Each xmlChild As XmlElement In xmlNewObject.SelectNodes(".//nation|.//service|.//force")
            xmlChild.SetAttribute("id", DetermineNextObjectID())
            NotifyNewObjectAdded(xmlChild)
        Next

        Return xmlNewObject
    End Function

    Public Sub MoveObject(ByVal in_nObjectID As Integer, ByVal in_nRelativeObjectID As Integer, ByVal in_Relationship As Relationship)
        ' Moving an object relative to itself would make the InsertBefore or InsertAfter calls
        ' below meaningless.
        If in_nObjectID = in_nRelativeObjectID Then
            Throw New System.Exception("Cannot move item " + CStr(in_nObjectID) + " relative to itself")
        End If

        Dim xmlMovedObject As XmlElement = FindObjectByObjectID(in_nObjectID)
        Dim xmlRelativeObject As XmlElement = FindObjectByObjectID(in_nRelativeObjectID)

        ' For Child the relative object must be the expected parent type; for Before and After
        ' both objects must be the same type, so that siblings stay alike.
        If in_Relationship = Relationship.Child Then
            If EstabEditorFunctions.GetParentForEstabType(xmlMovedObject.Name) <> xmlRelativeObject.Name Then
                Throw New System.Exception("Cannot make object " + CStr(in_nObjectID) + " (" + xmlMovedObject.Name + ") a child of object " + CStr(in_nRelativeObjectID) + " (" + xmlRelativeObject.Name + ") - this is an invalid relationship.")
            End If
        Else
            If xmlMovedObject.Name <> xmlRelativeObject.Name Then
                Throw New System.Exception("Cannot move object " + CStr(in_nObjectID) + " (" + xmlMovedObject.Name + ") relative to object " + CStr(in_nRelativeObjectID) + " (" + xmlRelativeObject.Name + ") - the objects are not of the same type.")
            End If
        End If

        Dim xmlOriginalParent As XmlElement = CType(xmlMovedObject.ParentNode, XmlElement)
        Dim xmlNewParent As XmlElement
        If in_Relationship = Relationship.Child Then
            xmlNewParent = xmlRelativeObject
        Else
            xmlNewParent = CType(xmlRelativeObject.ParentNode, XmlElement)
        End If

        Dim objRankUpdate As EstabEditorFunctions.RankUpdate = Nothing
        ' Only a force that lands under a different service needs its commander rank mapped into
        ' the new service's rank list.
        If xmlMovedObject.Name = "force" And xmlOriginalParent IsNot xmlNewParent Then
            'Serivce has changed - changing rank of commander
            Dim objRankChangeSelect As New RankChangeSelect()
            objRankChangeSelect.SetMessage("The force '" + xmlMovedObject.SelectSingleNode("name").InnerText + "' has changed services.  What rank do you wish to assign to its commander?")
            objRankChangeSelect.AllowCancel = True

            Dim strRankName As String
            ' The dialog lists the full names of the new service's ranks in rank-list order.
            For Each xmlRank As XmlElement In xmlNewParent.SelectNodes("rank-list/rank")
                strRankName = xmlRank.GetAttribute("full-name")
                objRankChangeSelect.AddRank(strRankName)
            Next

            ' Cancelling leaves the document untouched, because the tree is not changed until
            ' after this dialog.
            If objRankChangeSelect.ShowDialog(frmMain.Instance) = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            ' The RankUpdate is built from the old and new services and then told to map every old
            ' rank to the index chosen in the dialog.
            objRankUpdate = New EstabEditorFunctions.RankUpdate(xmlOriginalParent, xmlNewParent)
            objRankUpdate.MapAllOldRanksToIndex(objRankChangeSelect.GetNewRank)
        End If

        Select Case in_Relationship
            Case Relationship.Before
                xmlNewParent = CType(xmlRelativeObject.ParentNode, XmlElement)
                xmlOriginalParent = CType(xmlMovedObject.ParentNode, XmlElement)
                ' InsertBefore and InsertAfter also remove the node from its old position, so
                ' there is no separate removal step.
                xmlRelativeObject.ParentNode.InsertBefore(xmlMovedObject, xmlRelativeObject)
            Case Relationship.After
                xmlNewParent = CType(xmlRelativeObject.ParentNode, XmlElement)
                xmlOriginalParent = CType(xmlMovedObject.ParentNode, XmlElement)
                xmlRelativeObject.ParentNode.InsertAfter(xmlMovedObject, xmlRelativeObject)
            Case Relationship.Child
                xmlRelativeObject.AppendChild(xmlMovedObject)
        End Select

        ' Unlike the other changes, a move is reported only through this event and not through the
        ' listener interface.
        RaiseEvent EstabMoved(xmlMovedObject, xmlRelativeObject, in_Relationship)

        If objRankUpdate IsNot Nothing Then
            'Update the rank on the commander
            Dim nOldRank As Integer = CInt(xmlMovedObject.SelectSingleNode("commander-rank").InnerText)
            ' The commander rank is rewritten only after the node has moved, and ForceRanksChanged
            ' follows so that views can refresh.
            xmlMovedObject.SelectSingleNode("commander-rank").InnerText = objRankUpdate.GetNewRankIndex(nOldRank)
            RaiseEvent ForceRanksChanged(in_nObjectID, objRankUpdate)
        End If
    End Sub

    Public Sub DeleteObject(ByVal in_nObjectID As Integer)
        Dim xmlDeletedObject As XmlElement = FindObjectByObjectID(in_nObjectID)

        ' Listeners and the event are told before the element leaves the tree, so they can still
        ' read its parent and content.
        For Each objEstabDocumentListener As IEstabDocumentListener In m_colListeners
            objEstabDocumentListener.NotifyEstabDeleted(in_nObjectID, xmlDeletedObject)
        Next

        RaiseEvent EstabDeleted(in_nObjectID, xmlDeletedObject)

        'Delete all of the children
        Dim strXMLQuery As String = "nation|service|force"
        ' Each pass deletes the first direct child depth first and then queries again, because the
        ' recursive call has already removed that child from the tree. The loop ends when no
        ' nation, service or force child is left.
        Dim xmlChildObject As XmlElement = CType(xmlDeletedObject.SelectSingleNode(strXMLQuery), XmlElement)
        While xmlChildObject IsNot Nothing
            DeleteObject(Int32.Parse(xmlChildObject.GetAttribute("id")))
            xmlChildObject = CType(xmlDeletedObject.SelectSingleNode(strXMLQuery), XmlElement)
        End While

        'Remove the object from the indexes
        m_colEstabIndex.Remove(in_nObjectID)

        'Remove the object from the XML
        Dim xmlParent As XmlElement = CType(xmlDeletedObject.ParentNode, XmlElement)
        ' The element is detached last, after its whole subtree has been removed from both the
        ' tree and the index.
        xmlParent.RemoveChild(xmlDeletedObject)
    End Sub

    Private Sub NotifyNewObjectAdded(ByVal in_xmlNewObject As XmlElement)
        Dim nNewID As Integer = CInt(in_xmlNewObject.GetAttribute("id"))

        ' Hashtable.Add throws on a key that is already present, so every new object must carry an
        ' id not yet in the index.
        m_colEstabIndex.Add(nNewID, in_xmlNewObject)

        For Each objEstabDocumentListener As IEstabDocumentListener In m_colListeners
            objEstabDocumentListener.NotifyEstabAdded(in_xmlNewObject)
        Next

        RaiseEvent EstabAdded(in_xmlNewObject)
    End Sub

    Public Sub ConvertFileVersion1To2(ByVal in_xmlEstabXML As XmlDocument, ByRef io_nVersion As Integer)
        ' Each converter skips a document that is already at or past its target version, and it
        ' raises io_nVersion by reference so the next converter in the chain sees the new value.
        If io_nVersion >= 2 Then
            Exit Sub
        End If

        'Add performance-list objects to all weapons
        For Each xmlWeapon As XmlElement In in_xmlEstabXML.SelectNodes("/estab-data/weapon")
            Dim xmlPerformanceList As XmlElement = EstabXMLFunctions.CreateXMLElement(in_xmlEstabXML, "performance-list")
            Dim xmlFirstPerformanceXML As XmlElement = CType(xmlWeapon.SelectSingleNode("performance"), XmlElement)
            If xmlFirstPerformanceXML Is Nothing Then
                xmlWeapon.AppendChild(xmlPerformanceList)
                GoTo FinishedWithPerformances
            End If

            xmlWeapon.InsertBefore(xmlPerformanceList, xmlFirstPerformanceXML)

NextPerformance:
            ' AppendChild moves the node out of the weapon, so the next SelectSingleNode finds the
            ' next remaining performance, and the loop stops when none are left.
            xmlPerformanceList.AppendChild(xmlFirstPerformanceXML)
            xmlFirstPerformanceXML = CType(xmlWeapon.SelectSingleNode("performance"), XmlElement)
            If xmlFirstPerformanceXML IsNot Nothing Then
                GoTo NextPerformance
            End If

FinishedWithPerformances:
        Next

        in_xmlEstabXML.DocumentElement.SetAttribute("version", 2)
        io_nVersion = 2
    End Sub

    Public Sub ConvertFileVersion2To3(ByVal in_xmlEstabXML As XmlDocument, ByRef io_nVersion As Integer)
        If io_nVersion >= 3 Then
            Exit Sub
        End If

        ' The force template is imported into the file's own document once, so that its icon
        ' colour elements can be moved into service elements.
        Dim xmlForceTemplate As XmlDocument = GetObjectTemplate("force")
        Dim xmlForceTemplateElement As XmlElement = CType(in_xmlEstabXML.ImportNode(xmlForceTemplate.DocumentElement, True), XmlElement)
        Dim xmlForceIcon As XmlElement = CType(xmlForceTemplateElement.SelectSingleNode("icon"), XmlElement)
        For Each xmlService As XmlElement In in_xmlEstabXML.SelectNodes("/estab-data/side/nation/service")
            Dim xmlServiceDefaultIconColors As XmlElement = EstabXMLFunctions.CreateXMLElement(in_xmlEstabXML, "default-icon-colors")
            ' A fresh deep copy of the icon is made for each service, because AppendChild moves
            ' the colour nodes out of the copy and each service needs its own set.
            Dim xmlServiceTemplateIcon As XmlElement = CType(xmlForceIcon.CloneNode(True), XmlElement)
            xmlServiceDefaultIconColors.AppendChild(xmlServiceTemplateIcon.SelectSingleNode("background-color"))
            xmlServiceDefaultIconColors.AppendChild(xmlServiceTemplateIcon.SelectSingleNode("background-dark-color"))
            xmlServiceDefaultIconColors.AppendChild(xmlServiceTemplateIcon.SelectSingleNode("background-light-color"))
            xmlServiceDefaultIconColors.AppendChild(xmlServiceTemplateIcon.SelectSingleNode("designation-color"))
            ' Five colours are moved here, including the symbol colour, which the cascade logic
            ' above does not compare or copy.
            xmlServiceDefaultIconColors.AppendChild(xmlServiceTemplateIcon.SelectSingleNode("symbol-color"))
            xmlService.AppendChild(xmlServiceDefaultIconColors)
        Next

        in_xmlEstabXML.DocumentElement.SetAttribute("version", 3)
        io_nVersion = 3
    End Sub

    Private Sub RebuildObjectIndex()
        ' The id counter restarts at 1 and ends one past the highest id found; for ids 3, 7 and 5
        ' the next id is 8. A duplicate id makes Add throw, and a missing or non-numeric id makes
        ' CInt throw.
        m_colEstabIndex = New Hashtable()
        m_lngNextID = 1

        Dim nObjectID As Integer
        For Each xmlNextObject As XmlElement In GetAllObjects()
            nObjectID = CInt(xmlNextObject.GetAttribute("id"))

            m_colEstabIndex.Add(nObjectID, xmlNextObject)

            If nObjectID >= m_lngNextID Then
                m_lngNextID = nObjectID + 1
            End If
        Next
    End Sub

    Public Sub Open(ByVal in_strFilename As String)
        m_strFilename = in_strFilename
        m_xmlEstabXML = New XmlDocument()
        ' With no resolver, external references in the file such as DTDs or external entities are
        ' not fetched while the document loads.
        m_xmlEstabXML.XmlResolver = Nothing
        m_xmlEstabXML.Load(in_strFilename)

        Dim nDocumentVersion As Integer

        Dim strDocVersion As String = m_xmlEstabXML.DocumentElement.GetAttribute("version")
        ' A file without a version attribute is read as version 1.
        If strDocVersion = "" Then
            strDocVersion = "1"
        End If

        nDocumentVersion = Integer.Parse(strDocVersion)
        If nDocumentVersion > EstabEditorConstants.kEstabXML_CurrentFileVersion Then
            ' Newer files are rejected outright; older ones are shown a notice and then passed
            ' through every converter in order, and each converter skips itself once the version
            ' is already high enough.
            Throw New System.Exception("This file is version " & nDocumentVersion & ", but this editor can only open version " & EstabEditorConstants.kEstabXML_CurrentFileVersion & " or lower.")
        ElseIf nDocumentVersion < EstabEditorConstants.kEstabXML_CurrentFileVersion Then
            MsgBox("This file is a version " + nDocumentVersion.ToString + " file, and will be converted to version " + CStr(EstabEditorConstants.kEstabXML_CurrentFileVersion) + " during loading.")
            ConvertFileVersion1To2(m_xmlEstabXML, nDocumentVersion)
            ConvertFileVersion2To3(m_xmlEstabXML, nDocumentVersion)

            ' If the chain cannot reach the current version, loading stops here before any index
            ' or collection is built.
            If nDocumentVersion <> EstabEditorConstants.kEstabXML_CurrentFileVersion Then
                Throw New Exception("The file was unable to be converted!")
            End If
        End If

        ' The window and search registries are recreated, so registrations from an earlier
        ' document are dropped.
        m_colObjectWindows = New Hashtable()
        m_colSearchProviders = New ArrayList()

        RebuildObjectIndex()

        ' The listener list is also recreated, so listeners must be added again after each Open.
        m_colListeners = New ArrayList()
    End Sub

    Public Sub Create()
        m_strFilename = Nothing
        ' A new document starts from the embedded "EstabDocument" template and needs no version
        ' conversion.
        m_xmlEstabXML = GetObjectTemplate("EstabDocument")

        m_colObjectWindows = New Hashtable()
        m_colSearchProviders = New ArrayList()

        m_colListeners = New ArrayList()

        RebuildObjectIndex()
    End Sub

    Public Sub Save(ByVal in_strFilename As String)
        ' The stored filename changes only after a successful save, so a save that throws keeps
        ' the previous name.
        m_xmlEstabXML.Save(in_strFilename)
        m_strFilename = in_strFilename
    End Sub

    Public Sub Close()
        ' Handlers run while every field is still set, so they can still read the document before
        ' it is released.
        RaiseEvent DocumentClosing()

        m_strFilename = Nothing
        m_xmlEstabXML = Nothing
        m_colEstabIndex = Nothing
        m_colObjectWindows = Nothing
        m_colSearchProviders = Nothing
        m_colListeners = Nothing
    End Sub

End Class
