Option Strict On
Option Explicit On 

Imports System.Xml

''' <summary>
''' Types shared by all searches: the result item, the host pane and provider interfaces, and the
''' base provider.
''' </summary>
Public Module EstabSearchTypes

    ' Represents a single search item for the host ListView.
    Public MustInherit Class EstabSearchItem
        Public lviListItem As Windows.Forms.ListViewItem

        Public MustOverride Sub GetItemValues(ByVal io_colValues As System.Collections.IList)

        Public Overridable Sub OnDoubleClicked()
        End Sub

        Public Overridable Function GetContextMenu() As Windows.Forms.ContextMenu
            Return (Nothing)
        End Function

        Public Overridable Function GetDragObject() As Object
            Return (Nothing)
        End Function
    End Class

    ' Represents the hosting pane which contains the search results.
    ' Implemented by the pane.
    Public Interface IEstabSearchHost
        ''' <summary>
        ''' The provider calls these whenever its own result list changes, so the pane's list
        ''' follows that list.
        ''' </summary>
        Sub AddSearchResult(ByVal in_NewItem As EstabSearchItem)
        Sub RemoveSearchResult(ByVal in_RemovedItem As EstabSearchItem)
        Sub UpdateSearchResult(ByVal in_ChangedItem As EstabSearchItem)
        Sub ClearSearchResults()

        Sub Activate()
        Sub Close()
    End Interface

    ' Represents a searching mechanism.  Implemented by subclasses.
    Public Interface IEstabSearchProvider
        ''' <summary>
        ''' The host given here is used by DoSearch and by every document event handler.
        ''' </summary>
        Sub Init(ByVal in_SearchHost As IEstabSearchHost)
        Sub DoSearch()
        ReadOnly Property Title() As String
        Delegate Sub TitleChangedEventHandler()
        Event TitleChanged As TitleChangedEventHandler
        Function GetColumnCount() As Integer
        Sub GetColumnInfo(ByRef out_ColInfo() As EstabSortFunctions.EstabListViewColumnInfo)
        Function SameSearch(ByVal search As IEstabSearchProvider) As Boolean
        Sub OnDestroyed()
        Sub Activate()

        Function CreateSearchOptionsControl() As Windows.Forms.Control
    End Interface

    ' Implementation of the IEstabSearchProvider interface upon which all
    ' other search classes are based.
    Public MustInherit Class AbstractSearchProvider
        Implements IEstabSearchProvider

        ''' <summary>
        ''' Set only by Init. Until then it is Nothing.
        ''' </summary>
        Private m_SearchHost As IEstabSearchHost
        ''' <summary>
        ''' Declared WithEvents, so the provider follows added, updated and deleted entries and
        ''' document closing for as long as it lives, not only during DoSearch.
        ''' </summary>
        Private WithEvents m_docEstabDocument As EstabDocument

        ' Subclasses can set this to true for a specific type to ensure that      
        ' we search for it.
        Protected WantSides As Boolean = False
        Protected WantNations As Boolean = False
        Protected WantServices As Boolean = False
        Protected WantForces As Boolean = False
        Protected WantFormationEffects As Boolean = False
        Protected WantVehicles As Boolean = False
        Protected WantWeapons As Boolean = False
        Protected WantAmmo As Boolean = False

        ' The search result items currently displayed.
        Private m_colSearchResults As ArrayList = New ArrayList()

        ' Constructor.
        Sub New(ByVal in_docEstabDocument As EstabDocument)
            ' Assigning the WithEvents field hooks the document event handlers at once. This
            ' happens before Init supplies the host.
            m_docEstabDocument = in_docEstabDocument
        End Sub

        ' Called to initialize the search.
        Public Sub Init(ByVal in_SearchHost As IEstabSearchHost) Implements IEstabSearchProvider.Init
            m_SearchHost = in_SearchHost
        End Sub

        ' Called before destruction.
        Public Sub OnDestroyed() Implements IEstabSearchProvider.OnDestroyed
            ' Do any cleanup we must do upon destruction.
            m_docEstabDocument.DeregisterSearch(Me)
            ' Clearing the WithEvents field stops the document's events reaching a closed search.
            m_docEstabDocument = Nothing
        End Sub

        ' Activates the search result pane.
        Public Sub Activate() Implements IEstabSearchProvider.Activate
            m_SearchHost.Activate()
        End Sub

        ' Event raised when the title of the search is changed.
        Public Event TitleChanged() Implements IEstabSearchProvider.TitleChanged

        ' Used to actually perform the search->match->display procedure.
        Public Sub DoSearch() Implements IEstabSearchProvider.DoSearch
            ' Add ourselves as a search provider.
            m_docEstabDocument.RegisterSearch(Me)
            ' A search run again starts from no results, as its host does.
            m_colSearchResults.Clear()


            ' Search for each element type we are instructed to.
            If (WantSides) Then SearchObjectType("side")
            ' Types are scanned in this fixed order, starting with sides and ending with ammo, so
            ' results reach the host grouped by type.
            If (WantNations) Then SearchObjectType("nation")
            If (WantServices) Then SearchObjectType("service")
            If (WantForces) Then SearchObjectType("force")
            If (WantFormationEffects) Then SearchObjectType("formation-effects")
            If (WantVehicles) Then SearchObjectType("vehicle")
            If (WantWeapons) Then SearchObjectType("weapon")
            If (WantAmmo) Then SearchObjectType("ammo")
        End Sub

        ' Searches, and if appropriate, matches and sinks the search result, for a given object type.
        Private Sub SearchObjectType(ByVal in_strObjectType As String)
            ' For each search result of this type...
            For Each xmlResult As XmlElement In m_docEstabDocument.GetObjectsOfType(in_strObjectType)
                ' If we match the criteria for estab inclusion...
                If MatchesTypeAndCriteria(xmlResult) Then
                    ' ...Create and add the search result item.
                    Dim ResultItem As AbstractSearchItem
                    ' The item keeps the element and parses its id attribute now. An id that is
                    ' not numeric makes CInt throw here.
                    ResultItem = New AbstractSearchItem(Me, xmlResult)
                    ' Every Add or Remove on the local list is paired with the same call on the
                    ' host, so FindSearchItem sees the rows the pane shows.
                    m_colSearchResults.Add(ResultItem)
                    m_SearchHost.AddSearchResult(ResultItem)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Scans the results in order and returns the first item with this id, or Nothing if the
        ''' entry is not listed.
        ''' </summary>
        Private Function FindSearchItem(ByVal in_nObjectID As Integer) As AbstractSearchItem
            For Each ResultItem As AbstractSearchItem In m_colSearchResults
                If ResultItem.ObjectID = in_nObjectID Then
                    Return (ResultItem)
                End If
            Next

            Return (Nothing)
        End Function

        ' Fired when an estab object is added.
        Private Sub m_docEstabDocument_EstabAdded(ByVal in_xmlEstabXML As System.Xml.XmlElement) Handles m_docEstabDocument.EstabAdded
            ' Does this meet the criteria for being added?
            If MatchesTypeAndCriteria(in_xmlEstabXML) Then
                Dim ResultItem As AbstractSearchItem
                ResultItem = New AbstractSearchItem(Me, in_xmlEstabXML)
                m_colSearchResults.Add(ResultItem)
                m_SearchHost.AddSearchResult(ResultItem)
            End If
        End Sub


        Private Sub m_docEstabDocument_EstabDeleted(ByVal in_nEstabID As Integer, ByVal in_xmlEstabXML As System.Xml.XmlElement) Handles m_docEstabDocument.EstabDeleted
            ' If the search depends on the deleted entry, the whole pane is closed instead of a
            ' single row being removed.
            If (IsDependentOn(in_xmlEstabXML)) Then
                ' We are now dependent on a nonexistent estab.  Close this search.
                m_SearchHost.Close()
            Else
                ' The object is gone - remove us.
                Dim ResultItem As AbstractSearchItem = FindSearchItem(in_nEstabID)
                ' Deleting an entry that is not listed changes nothing.
                If (Not (ResultItem Is Nothing)) Then
                    m_colSearchResults.Remove(ResultItem)
                    m_SearchHost.RemoveSearchResult(ResultItem)
                End If
            End If
        End Sub

        Private Sub m_docEstabDocument_EstabUpdated(ByVal in_xmlEstabXML As System.Xml.XmlElement) Handles m_docEstabDocument.EstabUpdated
            ' Is the object in the search results?
            Dim ResultItem As AbstractSearchItem
            ' Looked up by the id attribute, which matches the id each item stored when it was
            ' created.
            ResultItem = FindSearchItem(CInt(in_xmlEstabXML.GetAttribute("id")))

            ' Does this meet the criteria for being added?
            Dim bMatched As Boolean
            bMatched = MatchesTypeAndCriteria(in_xmlEstabXML)

            ' Check dependency changes.  The check list is different from 
            ' the matched list.  EG: if we deselect all subclasses, then 
            ' we won't display subclasses, but we will care if the superclass 
            ' changes.
            If (IsDependentOn(in_xmlEstabXML)) Then
                ' A change to the entry this search refers to can change the title, for example
                ' its name, so listeners are told without any row being touched.
                RaiseEvent TitleChanged()
            End If

            ' An entry that neither matches nor is listed needs no action, so there is no fourth
            ' branch.
            If (bMatched And (Not (ResultItem Is Nothing))) Then
                ' Yep.  It is.
                m_SearchHost.UpdateSearchResult(ResultItem)
            ElseIf (bMatched And (ResultItem Is Nothing)) Then
                ' It meets the criteria for being added, but isn't.
                ' Add it.
                ResultItem = New AbstractSearchItem(Me, in_xmlEstabXML)
                m_colSearchResults.Add(ResultItem)
                m_SearchHost.AddSearchResult(ResultItem)
            ElseIf ((Not bMatched) And (Not (ResultItem Is Nothing))) Then
                ' It shouldn't be displayed, but is.  Remove it.
                m_colSearchResults.Remove(ResultItem)
                m_SearchHost.RemoveSearchResult(ResultItem)
            End If
        End Sub

        ' Determines whether a given node is of a wanted type and
        ' should be included in the match results.
        Private Function MatchesTypeAndCriteria(ByVal in_xmlEstab As XmlElement) As Boolean
            Dim strElType As String
            ' Only the listed element names with their Want flag set reach Matches. Everything
            ' else returns False, so a subclass's Matches only sees the types it enabled.
            strElType = in_xmlEstab.Name
            Select Case strElType
                Case "side"
                    If WantSides Then Return (Matches(in_xmlEstab))

                Case "nation"
                    If WantNations Then Return (Matches(in_xmlEstab))

                Case "service"
                    If WantServices Then Return (Matches(in_xmlEstab))

                Case "force"
                    If WantForces Then Return (Matches(in_xmlEstab))

                Case "formation-effects"
                    If WantFormationEffects Then Return (Matches(in_xmlEstab))

                Case "weapon"
                    If WantWeapons Then Return (Matches(in_xmlEstab))

                Case "vehicle"
                    If WantVehicles Then Return (Matches(in_xmlEstab))

                Case "ammo"
                    If WantAmmo Then Return (Matches(in_xmlEstab))
            End Select

            Return (False)
        End Function


        Private Sub m_docEstabDocument_DocumentClosing() Handles m_docEstabDocument.DocumentClosing
            ' The pane is closed together with the document.
            m_SearchHost.Close()
        End Sub

        Protected Function Document() As EstabDocument
            Return (m_docEstabDocument)
        End Function

        Protected Function SearchHost() As IEstabSearchHost
            Return (m_SearchHost)
        End Function

        ''' <summary>
        ''' Lets subclasses raise TitleChanged, which only the declaring class can raise.
        ''' </summary>
        Protected Sub NotifyTitleChanged()
            RaiseEvent TitleChanged()
        End Sub

        Public MustOverride Function GetColumnCount() As Integer Implements EstabSearchTypes.IEstabSearchProvider.GetColumnCount

        Public MustOverride Sub GetColumnInfo(ByRef out_ColInfo() As EstabSortFunctions.EstabListViewColumnInfo) Implements EstabSearchTypes.IEstabSearchProvider.GetColumnInfo
        ''' <summary>
        ''' The subclasses here add one value per column, in the order set by GetColumnInfo.
        ''' </summary>
        Public MustOverride Sub GetItemValues(ByVal in_xmlObject As XmlElement, ByVal io_colValues As System.Collections.IList)
        Public MustOverride ReadOnly Property Title() As String Implements EstabSearchTypes.IEstabSearchProvider.Title
        Protected MustOverride Function Matches(ByVal in_xmlEstab As XmlElement) As Boolean
        ''' <summary>
        ''' True when the element is the entry the search criteria refer to. Deleting that entry
        ''' closes the search, and updating it raises TitleChanged.
        ''' </summary>
        Protected MustOverride Function IsDependentOn(ByVal in_xmlEstab As XmlElement) As Boolean
        Public MustOverride Function SameSearch(ByVal search As EstabSearchTypes.IEstabSearchProvider) As Boolean Implements EstabSearchTypes.IEstabSearchProvider.SameSearch

        ' Called when a search item is double-clicked.
        Public Overridable Sub OnDoubleClicked(ByVal in_xmlEstab As XmlElement)
            Dim menu As EstabContextMenu
            ' A double-click runs the default action of the same menu that GetContextMenu gives
            ' for the item, in the Find context.
            menu = New EstabContextMenu(Document(), in_xmlEstab, MenuContext.Find)
            menu.InvokeDefault()
        End Sub

        ' Invoked to get the search item's context menu.
        Public Overridable Function GetContextMenu(ByVal in_xmlEstab As XmlElement) As Windows.Forms.ContextMenu
            Dim menu As EstabContextMenu
            menu = New EstabContextMenu(Document(), in_xmlEstab, MenuContext.Find)
            Return (menu)
        End Function

        Public Overridable Function GetDragObject(ByVal in_xmlEstab As XmlElement) As Object
            ' Only ammo, weapons and vehicles can be dragged out of the result list. Other types
            ' return Nothing.
            Select Case in_xmlEstab.Name
                Case "ammo", "weapon", "vehicle"
                    ' We can drag these types of estab.
                    Return (EstabDragDrop.CreateEstabDragDropObject(in_xmlEstab))

                Case Else
                    Return (Nothing)

            End Select
        End Function

        ''' <summary>
        ''' Returns Nothing unless a search overrides it to supply its own options control.
        ''' </summary>
        Public Overridable Function CreateSearchOptionsControl() As Windows.Forms.Control Implements EstabSearchTypes.IEstabSearchProvider.CreateSearchOptionsControl
            Return (Nothing)
        End Function

        ' Represents a search item for the AbstractSearchProvider class.
        ' This item implements all abstract methods using the derived
        ' search provider.
        Private Class AbstractSearchItem
            Inherits EstabSearchItem

            ''' <summary>
            ''' The item only carries its element and id. All behaviour is passed on to the provider
            ''' that created it.
            ''' </summary>
            Dim m_objSearch As AbstractSearchProvider
            Dim m_xmlObject As XmlElement
            Dim m_nObjectID As Integer

            Sub New(ByVal in_search As AbstractSearchProvider, ByVal in_xmlObject As XmlElement)
                MyBase.New()
                m_xmlObject = in_xmlObject
                m_objSearch = in_search
                ' Read once at creation. Update and delete lookups compare against this copy.
                m_nObjectID = CInt(in_xmlObject.GetAttribute("id"))
            End Sub

            ReadOnly Property ObjectID() As Integer
                Get
                    Return (m_nObjectID)
                End Get
            End Property

            Public Overrides Sub GetItemValues(ByVal io_colValues As System.Collections.IList)
                m_objSearch.GetItemValues(m_xmlObject, io_colValues)
            End Sub

            Public Overrides Sub OnDoubleClicked()
                m_objSearch.OnDoubleClicked(m_xmlObject)
            End Sub

            Public Overrides Function GetContextMenu() As Windows.Forms.ContextMenu
                Return (m_objSearch.GetContextMenu(m_xmlObject))
            End Function

            Public Overrides Function GetDragObject() As Object
                Return (m_objSearch.GetDragObject(m_xmlObject))
            End Function
        End Class
    End Class


End Module
