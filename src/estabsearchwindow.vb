' A form that hosts a search provider: the constructor restores the saved window size and keeps
' the provider, and Load hands the provider this host, docks its optional options control, builds
' the list columns from its column info and starts the search. The provider then adds, updates,
' removes and clears result rows through the host methods, and each row's Tag points back to its
' search item. Double-click, selection and drag on a row are passed to that item. While the list
' is empty, a "<no results>" placeholder row with no Tag fills it, and the handlers skip it
' because its Tag is Nothing.
Partial Public Class EstabSearchWindow
    Implements EstabSearchTypes.IEstabSearchHost

    ''' <summary>
    ''' WithEvents wires the TitleChanged handler; Resize and Closed check for Nothing because the
    ''' constructor restores the size before this field is assigned.
    ''' </summary>
    Private WithEvents m_Search As EstabSearchTypes.IEstabSearchProvider
    ''' <summary>
    ''' One entry per provider column, created empty in Load and then filled by the provider.
    ''' </summary>
    Private m_ColumnInfo() As EstabSortFunctions.EstabListViewColumnInfo
    Private m_ctrlControl As Windows.Forms.Control

    ''' <summary>
    ''' The current placeholder row; each empty list gets a new one.
    ''' </summary>
    Private m_lviDummyItem As ListViewItem

    Private m_objListViewManager As EstabSortFunctions.EstabListViewManager

    Public Sub New(ByVal in_Search As EstabSearchTypes.IEstabSearchProvider)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' No scaling from AutoScaleBaseSize on load, which would scale the restored size once more.
        Me.AutoScale = False

        ' Sizes are keyed by the provider's runtime type, so every window for one provider type
        ' shares a saved size.
        Preferences.Instance.GetWindowSize(in_Search.GetType, Me)

        m_Search = in_Search

        ' The manager is built here, once InitializeComponent has created lvSearchResults.
        m_objListViewManager = New EstabSortFunctions.EstabListViewManager(lvSearchResults)
    End Sub

    Private Sub EstabSearchWindow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Init runs first so the provider has its host before any other call; the title is then
        ' read once directly, not left to TitleChanged.
        m_Search.Init(Me)
        m_Search_TitleChanged()

        Dim ctrlControl As Control = m_Search.CreateSearchOptionsControl
        If ctrlControl IsNot Nothing Then
            ctrlControl.Dock = DockStyle.Top
            Me.Controls.Add(ctrlControl)
            ctrlControl.Show()
        End If

        Dim iCount As Integer = m_Search.GetColumnCount
        ' With a count of zero this gives an empty array, and neither loop runs.
        ReDim m_ColumnInfo(iCount - 1)
        Dim i As Integer
        For i = 0 To iCount - 1
            m_ColumnInfo(i) = New EstabSortFunctions.EstabListViewColumnInfo()
        Next

        ' The provider fills the objects created above rather than supplying its own.
        m_Search.GetColumnInfo(m_ColumnInfo)
        Dim ci As EstabSortFunctions.EstabListViewColumnInfo
        For Each ci In m_ColumnInfo
            m_objListViewManager.AddColumn(ci)
        Next

        ' The search runs after the columns exist, since AddSearchResult adds one cell per column.
        m_Search.DoSearch()

        UpdateDummySearchItem()
    End Sub

    Private Sub UpdateDummySearchItem()
        ' AddSearchResult takes the placeholder out, so only an empty list needs it back.
        If lvSearchResults.Items.Count = 0 Then
            Dim colh As ColumnHeader
            m_lviDummyItem = New ListViewItem("")
            ' Strict greater-than keeps the first of equal widths: widths 100, 250, 250 put the
            ' text in column 1.
            Dim iWidestIndex As Integer
            Dim iWidestWidth As Integer
            For Each colh In lvSearchResults.Columns
                ' Column 0's cell is the item's own text, so only the other columns need a
                ' subitem.
                If Not colh.Index = 0 Then
                    m_lviDummyItem.SubItems.Add("")
                End If
                If colh.Width > iWidestWidth Then
                    iWidestIndex = colh.Index
                    iWidestWidth = colh.Width
                End If
            Next

            m_lviDummyItem.SubItems(iWidestIndex).Text = "<no results>"

            lvSearchResults.Items.Add(m_lviDummyItem)
        End If
    End Sub

    Private Sub m_Search_TitleChanged() Handles m_Search.TitleChanged
        Dim strTitle As String = m_Search.Title
        ' An empty provider title falls back to a generic caption.
        If strTitle = "" Then
            Me.Text = "Search ..."
        Else
            Me.Text = strTitle
        End If
    End Sub

    Private Sub EstabSearchWindow_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If Not (m_Search Is Nothing) Then
            m_Search.OnDestroyed()
        End If
    End Sub

    Private Sub lvSearchResults_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvSearchResults.DoubleClick
        Dim lviItem As ListViewItem
        Dim objSearchItem As EstabSearchTypes.EstabSearchItem

        If (lvSearchResults.SelectedItems.Count = 0) Then Exit Sub

        lviItem = lvSearchResults.SelectedItems(0)
        ' The placeholder row has no Tag, so the cast gives Nothing and the click is ignored.
        objSearchItem = CType(lviItem.Tag, EstabSearchTypes.EstabSearchItem)

        If Not objSearchItem Is Nothing Then
            objSearchItem.OnDoubleClicked()
        End If
    End Sub

    Private Sub lvSearchResults_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvSearchResults.SelectedIndexChanged
        Dim lviItem As ListViewItem
        Dim objSearchItem As EstabSearchTypes.EstabSearchItem

        If (lvSearchResults.SelectedItems.Count = 0) Then
            lvSearchResults.ContextMenu = Nothing
        Else
            lviItem = lvSearchResults.SelectedItems(0)
            objSearchItem = CType(lviItem.Tag, EstabSearchTypes.EstabSearchItem)

            ' For the placeholder, the earlier context menu is left as it was.
            If Not objSearchItem Is Nothing Then
                lvSearchResults.ContextMenu = objSearchItem.GetContextMenu()
            End If
        End If
    End Sub

    Public Overloads Sub Activate() Implements EstabSearchTypes.IEstabSearchHost.Activate
        MyBase.Activate()
    End Sub

    Public Sub AddSearchResult(ByVal in_NewItem As EstabSearchTypes.EstabSearchItem) Implements EstabSearchTypes.IEstabSearchHost.AddSearchResult
        Dim Values As New Collection
        Dim i As Integer

        in_NewItem.lviListItem = New ListViewItem
        in_NewItem.lviListItem.Tag = in_NewItem
        in_NewItem.GetItemValues(Values)
        ' Values is a 1-based Collection and must hold at least as many entries as there are
        ' columns; with 3 columns, value 1 becomes the item text and values 2 and 3 become
        ' subitems.
        For i = 1 To m_Search.GetColumnCount
            If i = 1 Then
                in_NewItem.lviListItem.Text = CType(Values.Item(i), String)
            Else
                in_NewItem.lviListItem.SubItems.Add(Values.Item(i))
            End If
        Next
        ' The placeholder goes before the new row comes in: once a column has been clicked, the
        ' add sorts the list at once, and the placeholder's cells are empty.
        If Not m_lviDummyItem Is Nothing Then
            m_lviDummyItem.Selected = False
            lvSearchResults.Items.Remove(m_lviDummyItem)
        End If
        lvSearchResults.Items.Add(in_NewItem.lviListItem)
    End Sub

    Public Sub ClearSearchResults() Implements EstabSearchTypes.IEstabSearchHost.ClearSearchResults
        lvSearchResults.Items.Clear()

        UpdateDummySearchItem()
    End Sub

    Public Overloads Sub Close() Implements EstabSearchTypes.IEstabSearchHost.Close
        MyBase.Close()
    End Sub

    Public Sub RemoveSearchResult(ByVal in_RemovedItem As EstabSearchTypes.EstabSearchItem) Implements EstabSearchTypes.IEstabSearchHost.RemoveSearchResult
        ' The row is deselected before removal, so the selection handler updates the context menu.
        If in_RemovedItem.lviListItem.Selected Then
            in_RemovedItem.lviListItem.Selected = False
        End If
        lvSearchResults.Items.Remove(in_RemovedItem.lviListItem)

        UpdateDummySearchItem()
    End Sub

    Public Sub UpdateSearchResult(ByVal in_ChangedItem As EstabSearchTypes.EstabSearchItem) Implements EstabSearchTypes.IEstabSearchHost.UpdateSearchResult
        Dim Values As New Collection
        in_ChangedItem.GetItemValues(Values)

        Dim i As Integer
        For i = 1 To m_Search.GetColumnCount
            ' Subitem 0 is the item text, so value i goes to subitem i-1: value 1 rewrites the
            ' text and value 2 the second column.
            in_ChangedItem.lviListItem.SubItems(i - 1).Text = CType(Values.Item(i), String)
        Next
    End Sub

    Private Sub lvSearchResults_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles lvSearchResults.ItemDrag
        Dim lviItem As ListViewItem
        Dim objSearchItem As EstabSearchTypes.EstabSearchItem
        Dim objData As Object

        lviItem = CType(e.Item, ListViewItem)
        objSearchItem = CType(lviItem.Tag, EstabSearchTypes.EstabSearchItem)
        ' The placeholder row has no Tag, so dragging it does nothing.
        If objSearchItem Is Nothing Then Exit Sub

        objData = objSearchItem.GetDragObject
        If Not (objData Is Nothing) Then
            ' Only a link effect is offered, so a drop target can reference the object but not
            ' move or copy it.
            Me.DoDragDrop(objData, DragDropEffects.Link)
        End If
    End Sub

    Private Sub EstabSearchWindow_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Not (m_Search Is Nothing) Then
            ' Every resize event saves the size, so the stored value follows the last size the
            ' window had.
            Preferences.Instance.SaveWindowSize(m_Search.GetType, Me)
        End If
    End Sub
End Class
