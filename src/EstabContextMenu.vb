' Builds the right-click menu for one object of an estab XML document. The items depend on the
' object's element name, whether it is the root object, and the context the menu is shown in. Both
' constructors store the document, the element and its ID, then call InitMenu, which calls
' IsContainerObject to learn which child type the "Add New" item creates. Each item handler works
' on the stored document through the object ID: it creates, duplicates, moves, deletes or
' searches, then asks the main form to locate and open the result, and it shows any exception in a
' dialog. InvokeDefault lets a caller run the default item, which is "Open" when that item was
' added.
Imports System.Xml
Public Module EstabContextMenuModule

#Region "ENUMS"
    ''' <summary>
    ''' Where the menu is shown. InitMenu compares against these values to decide whether to include
    ''' Open, Locate, Delete, Duplicate, Insert and Add New.
    ''' </summary>
    Public Enum MenuContext
        Navigator
        NavigatorSorted
        ObjectEditor
        InsideObjectEditor
        Find
    End Enum
#End Region

#Region "CLASSES"

    Public Class EstabContextMenu : Inherits ContextMenu

#Region "PRIVATE FIELDS"

        Private m_docEstabDocument As EstabDocument
        Private m_nObjectID As Integer
        Private m_xmlObject As XmlElement
        Private m_Environment As MenuContext
        ''' <summary>
        ''' Set only by IsContainerObject. InitMenu uses it in the "Add New" label, and
        ''' InsertNewChild uses it as the type to create.
        ''' </summary>
        Private m_strChildObjectType As String


#End Region

#Region "CONSTRUCTOR"
        Public Sub New(ByVal in_docEstabDocument As EstabDocument, _
          ByVal in_xmlObject As XmlElement, _
          ByVal in_Environment As MenuContext)

            m_docEstabDocument = in_docEstabDocument
            m_xmlObject = in_xmlObject
            ' The ID is read from the element, so the stored element and the stored ID always
            ' refer to the same object.
            m_nObjectID = EstabXMLFunctions.GetEstabObjectID(in_xmlObject)
            m_Environment = in_Environment
            InitMenu()

        End Sub

        Public Sub New(ByVal in_docEstabDocument As EstabDocument, _
          ByVal in_nObjectID As Integer, _
          ByVal in_Environment As MenuContext)

            m_docEstabDocument = in_docEstabDocument
            m_nObjectID = in_nObjectID
            ' The ID must name an object in the document, because InitMenu reads the found
            ' element's Name straight away.
            m_xmlObject = in_docEstabDocument.FindObjectByObjectID(in_nObjectID)
            m_Environment = in_Environment
            InitMenu()

        End Sub

        ''' <summary>
        ''' Follows the hierarchy estab-data, side, nation, service, force and records the next
        ''' level down as a side effect. For example, a "nation" element sets the child type to
        ''' "service" and returns True. Any other element name returns False.
        ''' </summary>
        Private Function IsContainerObject() As Boolean
            Select Case m_xmlObject.Name
                Case "estab-data"
                    m_strChildObjectType = "side"
                    Return True
                Case "side"
                    m_strChildObjectType = "nation"
                    Return True
                Case "nation"
                    m_strChildObjectType = "service"
                    Return True
                Case "service"
                    m_strChildObjectType = "force"
                    Return True
                Case Else
                    m_strChildObjectType = "'"
                    Return False
            End Select
        End Function


        Private Sub InitMenu()

            ' A formation-effects element gets no items at all, so InvokeDefault on such a menu
            ' does nothing.
            If m_xmlObject.Name = "formation-effects" Then Exit Sub
            Dim mnu As MenuItem
            ' Open is left out for the root object and when the menu is already shown inside an
            ' object editor. It is the only item this class marks as default.
            If m_nObjectID <> EstabEditorConstants.kObjectID_Root And m_Environment <> MenuContext.ObjectEditor Then
                mnu = MenuItems.Add("Open", AddressOf Open)
                mnu.DefaultItem = True
            End If

            Select Case m_xmlObject.Name
                Case "weapon"
                    MenuItems.Add("Find Estabs Using Weapon", AddressOf FindEstabsUsingEquipment)
                Case "vehicle"
                    MenuItems.Add("Find Estabs Using Vehicle", AddressOf FindEstabsUsingEquipment)
                Case "ammo"
                    MenuItems.Add("Find Weapons Using Ammo", AddressOf FindWeaponsUsingAmmo)

            End Select

            ' Locate is offered only outside the two navigator views, because there the object is
            ' already in view.
            If m_Environment <> MenuContext.Navigator And m_Environment <> MenuContext.NavigatorSorted Then
                MenuItems.Add("Locate", AddressOf LocateInNavigator)
            End If

            If m_Environment <> MenuContext.InsideObjectEditor And m_nObjectID <> EstabEditorConstants.kObjectID_Root Then
                MenuItems.Add("-")
                MenuItems.Add("Delete", AddressOf DeleteEstab)
            End If


            ' Example: in Navigator, a non-root "side" element skips Duplicate because it is a
            ' container. It gets Insert New side Above and Below, and it gets Add New nation.
            If m_Environment <> MenuContext.InsideObjectEditor Then
                MenuItems.Add("-")
                Dim bIsContainerObject As Boolean = IsContainerObject()
                If bIsContainerObject = False Then
                    MenuItems.Add("Duplicate", AddressOf Duplicate)
                End If
                If m_Environment = MenuContext.Navigator And m_nObjectID <> EstabEditorConstants.kObjectID_Root Then
                    MenuItems.Add("Insert New " + m_xmlObject.Name + " Above", AddressOf InsertNewBefore)
                    MenuItems.Add("Insert New " + m_xmlObject.Name + " Below", AddressOf InsertNewAfter)
                End If
                ' Add New is offered for container objects, except in the Find context.
                If bIsContainerObject And Not m_Environment = MenuContext.InsideObjectEditor And Not m_Environment = MenuContext.Find Then
                    MenuItems.Add("Add New " + m_strChildObjectType, AddressOf InsertNewChild)
                End If

                ' Earlier sections may have added nothing before this separator. For example, the
                ' root in Navigator gets no Open, Locate or Delete, so leading "-" entries are
                ' stripped.
                While (MenuItems(0).Text = "-")
                    MenuItems.RemoveAt(0)
                End While
            End If


        End Sub

        ''' <summary>
        ''' Clicks the first item flagged as default and stops. If no item is flagged, nothing
        ''' happens.
        ''' </summary>
        Public Sub InvokeDefault()
            Dim mnuItem As MenuItem
            For Each mnuItem In MenuItems
                If mnuItem.DefaultItem Then
                    mnuItem.PerformClick()
                    Exit Sub
                End If
            Next
        End Sub


#End Region

#Region "EVENT HANDLERS"

        Public Sub Open()
            Const FUNC_NAME As String = "Open"

            ' Looks the element up again by ID and opens the element currently in the document,
            ' rather than the one stored when the menu was built.
            frmMain.Instance.OpenEstabEditorWindow(m_docEstabDocument.FindObjectByObjectID(m_nObjectID))
        End Sub

        ''' <summary>
        ''' Adapts the menu Click signature to the parameterless Open, so the public Open can also
        ''' be called directly.
        ''' </summary>
        Private Sub Open(ByVal sender As Object, ByVal e As EventArgs)
            Open()
        End Sub

        Public Sub Duplicate(ByVal sender As Object, ByVal e As EventArgs)
            Const FUNC_NAME As String = "Duplicate"

            Try

                ' The copy is then moved to directly after the original, and is located and opened
                ' for editing.
                Dim xmlEstabElement As XmlElement = m_docEstabDocument.DuplicateObject(m_nObjectID)
                Dim nID As Integer = EstabXMLFunctions.GetEstabObjectID(xmlEstabElement)
                m_docEstabDocument.MoveObject(nID, m_nObjectID, Relationship.After)
                frmMain.Instance.LocateEstab(xmlEstabElement)
                frmMain.Instance.OpenEstabEditorWindow(xmlEstabElement)

            Catch excError As Exception
                EstabStandardDialogs.DisplayException(excError)
            End Try
        End Sub

        Public Sub InsertNewBefore(ByVal sender As Object, ByVal e As EventArgs)
            Const FUNC_NAME As String = "InsertNewBefore"

            Try
                ' Creating the object under the clicked object's parent, then moving it Before
                ' that object, makes the new object its preceding sibling of the same type.
                Dim nParentID As Integer = EstabXMLFunctions.GetEstabObjectParentID(m_xmlObject)
                Dim xmlEstabElement As XmlElement = m_docEstabDocument.CreateNewObject(m_xmlObject.Name, nParentID)
                Dim nID As Integer = EstabXMLFunctions.GetEstabObjectID(xmlEstabElement)
                m_docEstabDocument.MoveObject(nID, m_nObjectID, Relationship.Before)
                frmMain.Instance.LocateEstab(xmlEstabElement)
                frmMain.Instance.OpenEstabEditorWindow(xmlEstabElement)

            Catch excError As Exception
                EstabStandardDialogs.DisplayException(excError)
            End Try
        End Sub

        Public Sub InsertNewAfter(ByVal sender As Object, ByVal e As EventArgs)
            Const FUNC_NAME As String = "InsertNewAfter"

            Try

                Dim nParentID As Integer = EstabXMLFunctions.GetEstabObjectParentID(m_xmlObject)
                Dim xmlEstabElement As XmlElement = m_docEstabDocument.CreateNewObject(m_xmlObject.Name, nParentID)
                ' The ID is read from the "id" attribute. If CInt fails on that value, the
                ' exception is shown by the Catch below.
                Dim nID As Integer = CInt(xmlEstabElement.GetAttribute("id"))
                m_docEstabDocument.MoveObject(nID, m_nObjectID, Relationship.After)
                frmMain.Instance.LocateEstab(xmlEstabElement)
                frmMain.Instance.OpenEstabEditorWindow(xmlEstabElement)

            Catch excError As Exception
                EstabStandardDialogs.DisplayException(excError)
            End Try
        End Sub

        Public Sub InsertNewChild(ByVal sender As Object, ByVal e As EventArgs)
            Const FUNC_NAME As String = "InsertNewChild"
            Try
                ' Creates the child under this object, using the type that IsContainerObject set
                ' while the menu was built. No move follows, so the child stays wherever
                ' CreateNewObject placed it.
                Dim xmlEstabElement As XmlElement = m_docEstabDocument.CreateNewObject(m_strChildObjectType, m_nObjectID)
                frmMain.Instance.LocateEstab(xmlEstabElement)
                frmMain.Instance.OpenEstabEditorWindow(xmlEstabElement)
            Catch excError As Exception
                EstabStandardDialogs.DisplayException(excError)
            End Try
        End Sub

        Public Sub FindEstabsUsingEquipment(ByVal sender As Object, ByVal e As EventArgs)
            Const FUNC_NAME As String = "FindEstabsUsingEquipment"

            Try

                ' Builds the search window for this object's ID and hands it to the main form to
                ' show.
                Dim frmSearch As New EstabSearch.EstabsUsingEquipment(m_docEstabDocument, m_nObjectID)
                frmMain.Instance.OpenSearchWindow(frmSearch)

            Catch excError As Exception
                EstabStandardDialogs.DisplayException(excError)
            End Try
        End Sub

        Public Sub FindWeaponsUsingAmmo(ByVal sender As Object, ByVal e As EventArgs)
            Const FUNC_NAME As String = "FindWeaponsUsingAmmo"

            Try
                Dim frmSearch As New EstabSearch.WeaponsUsingAmmo(m_docEstabDocument, m_nObjectID)
                frmMain.Instance.OpenSearchWindow(frmSearch)

            Catch excError As Exception
                EstabStandardDialogs.DisplayException(excError)
            End Try
        End Sub


        Public Sub DeleteEstab(ByVal sender As Object, ByVal e As EventArgs)
            Const FUNC_NAME As String = "DeleteEstab"

            Try


                ' Deletes only after the user confirms. The confirmation dialog gets the element
                ' looked up again by ID.
                If EstabStandardDialogs.ConfirmEstabDeletion(m_docEstabDocument.FindObjectByObjectID(m_nObjectID)) Then
                    m_docEstabDocument.DeleteObject(m_nObjectID)
                End If

            Catch excError As Exception
                EstabStandardDialogs.DisplayException(excError)
            End Try
        End Sub

        Public Sub LocateInNavigator(ByVal sender As Object, ByVal e As EventArgs)
            ' Uses the element stored at construction, not a fresh lookup by ID.
            frmMain.Instance.LocateEstab(m_xmlObject)
        End Sub


#End Region

    End Class


#End Region

End Module
